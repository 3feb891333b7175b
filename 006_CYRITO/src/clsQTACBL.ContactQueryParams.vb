' Fills an ADODB command's parameter collection from a contact object, so that a query can be run
' against that contact's data. Each contact field becomes one input parameter, appended in a fixed
' sequence. Each text field that is Nothing is first set to an empty string on the contact itself,
' before it is appended. Any failure along the way is re-raised to the caller, with the error
' source tagged with the method name when the error came from this assembly.
Imports System.Data.SqlClient
Imports System.Reflection
Imports ADODB
Imports GALNETECDA.clsQTACDA
Imports GalneRen.clsGalneRen

Partial Public Class clsQTACBL

#Region " Private "

  ''' <summary>
  ''' Appends the contact fields to rcmdTorteTec in a set order. The order of the Append calls is
  ''' the order the parameters take in the collection, so inserting, removing or moving one shifts
  ''' every later position the command's text relies on. The method returns True when every append
  ''' succeeds; on failure it raises an error rather than returning False.
  ''' </summary>
  Private Function AppendContactQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjContact As clsContact) As Boolean

    ' Any failure jumps to ErrLabel, for example CreateParameter rejecting a value. Parameters
    ' appended before the failure stay on the command, so a caller that catches the error holds a
    ' partly filled collection.
    On Error GoTo ErrLabel

    With rcmdTorteTec
      ' Integer and Boolean parameters leave the size argument empty, because their width is fixed
      ' by the data type. Only the adVarChar parameters give a size.
      .Parameters.Append(.CreateParameter("lngFKLUTitle:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjContact.FKLUTitle))
      ' The Nothing check assigns "" to the contact's own property rather than to a local, so
      ' after this call the object passed in holds empty strings where it held Nothing. The same
      ' pattern comes before every string parameter below.
      If vobjContact.Surname Is Nothing Then vobjContact.Surname = ""
      ' The size of 50 is the declared maximum length for this varchar parameter. Each string
      ' parameter carries its own limit, such as 4, 6, 9, 10, 20, 50, 100, 255, 250, 2000 or 4000.
      .Parameters.Append(.CreateParameter("strSurname:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.Surname))
      If vobjContact.Forename Is Nothing Then vobjContact.Forename = ""
      .Parameters.Append(.CreateParameter("strForename:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.Forename))
      If vobjContact.Email Is Nothing Then vobjContact.Email = ""
      .Parameters.Append(.CreateParameter("strEmail:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.Email))
      If vobjContact.EmailType Is Nothing Then vobjContact.EmailType = ""
      ' The type fields for email, telephone and fax are each declared with size 4, while the
      ' numbers and extensions use 20 and 10.
      .Parameters.Append(.CreateParameter("strEmailType:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 4, vobjContact.EmailType))
      ' EmailPreferred and the other Boolean flags go straight in with no Nothing check.
      .Parameters.Append(.CreateParameter("blnEmailPreferred:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjContact.EmailPreferred))
      If vobjContact.TelephoneNumber Is Nothing Then vobjContact.TelephoneNumber = ""
      .Parameters.Append(.CreateParameter("strTelephoneNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjContact.TelephoneNumber))
      .Parameters.Append(.CreateParameter("blnTelephoneMobile:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjContact.TelephoneMobile))
      If vobjContact.TelephoneType Is Nothing Then vobjContact.TelephoneType = ""
      .Parameters.Append(.CreateParameter("strTelephoneType:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 4, vobjContact.TelephoneType))
      .Parameters.Append(.CreateParameter("blnTelephonePreferred:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjContact.TelephonePreferred))
      If vobjContact.TelephoneExtension Is Nothing Then vobjContact.TelephoneExtension = ""
      .Parameters.Append(.CreateParameter("strTelephoneExtension:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjContact.TelephoneExtension))
      If vobjContact.FaxNumber Is Nothing Then vobjContact.FaxNumber = ""
      .Parameters.Append(.CreateParameter("strFaxNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 20, vobjContact.FaxNumber))
      .Parameters.Append(.CreateParameter("blnFaxMobile:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjContact.FaxMobile))
      If vobjContact.FaxType Is Nothing Then vobjContact.FaxType = ""
      .Parameters.Append(.CreateParameter("strFaxType:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 4, vobjContact.FaxType))
      .Parameters.Append(.CreateParameter("blnFaxPreferred:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjContact.FaxPreferred))
      If vobjContact.FaxExtension Is Nothing Then vobjContact.FaxExtension = ""
      .Parameters.Append(.CreateParameter("strFaxExtension:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 10, vobjContact.FaxExtension))
      .Parameters.Append(.CreateParameter("blnBureau:", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, , vobjContact.Bureau))
      If vobjContact.CompanyName Is Nothing Then vobjContact.CompanyName = ""
      .Parameters.Append(.CreateParameter("strCompanyName:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.CompanyName))
      If vobjContact.BacsNo Is Nothing Then vobjContact.BacsNo = ""
      ' BacsNo is declared with size 6, one of the shortest limits in this list.
      .Parameters.Append(.CreateParameter("strBacsNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 6, vobjContact.BacsNo))
      If vobjContact.Address1 Is Nothing Then vobjContact.Address1 = ""
      .Parameters.Append(.CreateParameter("strAddress1:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.Address1))
      If vobjContact.Address2 Is Nothing Then vobjContact.Address2 = ""
      .Parameters.Append(.CreateParameter("strAddress2:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.Address2))
      If vobjContact.Address3 Is Nothing Then vobjContact.Address3 = ""
      .Parameters.Append(.CreateParameter("strAddress3:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.Address3))
      If vobjContact.Address4 Is Nothing Then vobjContact.Address4 = ""
      .Parameters.Append(.CreateParameter("strAddress4:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.Address4))
      If vobjContact.Postcode Is Nothing Then vobjContact.Postcode = ""
      ' Postcode uses size 9, unlike the 50 used for the address lines above it.
      .Parameters.Append(.CreateParameter("strPostcode:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 9, vobjContact.Postcode))
      If vobjContact.Country Is Nothing Then vobjContact.Country = ""
      .Parameters.Append(.CreateParameter("strCountry:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.Country))
      If vobjContact.LogoLocation Is Nothing Then vobjContact.LogoLocation = ""
      .Parameters.Append(.CreateParameter("strLogoLocation:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjContact.LogoLocation))
      If vobjContact.Website Is Nothing Then vobjContact.Website = ""
      .Parameters.Append(.CreateParameter("strWebsite:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, vobjContact.Website))
      If vobjContact.WorkTimes Is Nothing Then vobjContact.WorkTimes = ""
      .Parameters.Append(.CreateParameter("strWorkTimes:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.WorkTimes))
      If vobjContact.Signature Is Nothing Then vobjContact.Signature = ""
      ' Signature, EmailSubject, EmailMessage, CompanyEmailSubject and CompanyEmailMessage all use
      ' this same very large size. That gives those long text fields a far wider limit than the 50
      ' to 4000 used elsewhere.
      .Parameters.Append(.CreateParameter("strSignature:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjContact.Signature))
      If vobjContact.Footer Is Nothing Then vobjContact.Footer = ""
      .Parameters.Append(.CreateParameter("strFooter:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 250, vobjContact.Footer))
      If vobjContact.EmailSubject Is Nothing Then vobjContact.EmailSubject = ""
      .Parameters.Append(.CreateParameter("strEmailSubject:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjContact.EmailSubject))
      If vobjContact.EmailMessage Is Nothing Then vobjContact.EmailMessage = ""
      .Parameters.Append(.CreateParameter("strEmailMessage:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjContact.EmailMessage))
      If vobjContact.CompanyEmailSubject Is Nothing Then vobjContact.CompanyEmailSubject = ""
      .Parameters.Append(.CreateParameter("strCompanyEmailSubject:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjContact.CompanyEmailSubject))
      If vobjContact.CompanyEmailMessage Is Nothing Then vobjContact.CompanyEmailMessage = ""
      .Parameters.Append(.CreateParameter("strCompanyEmailMessage:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1073741823, vobjContact.CompanyEmailMessage))
      If vobjContact.InvoicePrefix Is Nothing Then vobjContact.InvoicePrefix = ""
      .Parameters.Append(.CreateParameter("strInvoicePrefix:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.InvoicePrefix))
      If vobjContact.InvoiceSuffix Is Nothing Then vobjContact.InvoiceSuffix = ""
      .Parameters.Append(.CreateParameter("strInvoiceSuffix:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.InvoiceSuffix))
      ' InvoiceNumberSeed is passed as an integer, like the foreign-key values FKLUTitle,
      ' FKPriceList and FKContactPreviousYear.
      .Parameters.Append(.CreateParameter("lngInvoiceNumberSeed:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjContact.InvoiceNumberSeed))
      If vobjContact.CompaniesHouseNumber Is Nothing Then vobjContact.CompaniesHouseNumber = ""
      .Parameters.Append(.CreateParameter("strCompaniesHouseNumber:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, vobjContact.CompaniesHouseNumber))
      If vobjContact.VATNo Is Nothing Then vobjContact.VATNo = ""
      .Parameters.Append(.CreateParameter("strVATNo:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.VATNo))
      If vobjContact.InvoicePaymentMessage Is Nothing Then vobjContact.InvoicePaymentMessage = ""
      ' InvoicePaymentMessage is declared with size 4000, and InvoiceFooter below it with size
      ' 2000.
      .Parameters.Append(.CreateParameter("strInvoicePaymentMessage:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 4000, vobjContact.InvoicePaymentMessage))
      If vobjContact.InvoiceFooter Is Nothing Then vobjContact.InvoiceFooter = ""
      .Parameters.Append(.CreateParameter("strInvoiceFooter:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 2000, vobjContact.InvoiceFooter))
      .Parameters.Append(.CreateParameter("lngFKPriceList:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjContact.FKPriceList))
      If vobjContact.InvoiceLogoLocation Is Nothing Then vobjContact.InvoiceLogoLocation = ""
      .Parameters.Append(.CreateParameter("strInvoiceLogoLocation:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 50, vobjContact.InvoiceLogoLocation))
      ' FKContactPreviousYear is the last parameter appended, so anything that reads parameters by
      ' position expects it at the end of this method's block.
      .Parameters.Append(.CreateParameter("lngFKContactPreviousYear:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vobjContact.FKContactPreviousYear))
    End With

    ' Return exits before ErrLabel, so the error handler runs only when a jump from On Error lands
    ' there.
    Return True

' Control reaches here only through the On Error jump, with Err already holding the failure's
' number, description and source.
ErrLabel:
    With Err
      ' When the error's source is this assembly's own name, it is replaced with the class and
      ' method name so the caller can see where the failure happened. Errors whose source is
      ' anything else, such as those raised by ADODB, keep their original source.
      If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendContactQueryParams"
      ' The error is raised again with the same number and description. The caller therefore
      ' receives the failure itself and never a False return value.
      .Raise(Err.Number, Source:=.Source, Description:=Err.Description)
    End With

  End Function

#End Region

End Class
