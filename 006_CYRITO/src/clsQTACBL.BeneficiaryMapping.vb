' Maps batch-number, beneficiary and beneficiary-type objects to and from ADODB. The Append
' methods add an object's properties to a caller's command as input parameters, and the order of
' their Append calls fixes the order of the parameters. The CopyRstToColl methods go through a
' recordset from its first row and fill one new collection item per row, replacing DBNull with -1,
' "" or False. The Append methods change the object they are given: string properties that are
' Nothing become "", and a beneficiary that has no key and no ID gets a new GUID. Every method
' raises its errors again after relabelling their source, and the copy methods carry on past ADO
' error 3265.
Option Strict Off
Option Explicit On

Imports GALNETECCO.clsGeneral
Imports GALNETECDA
Imports System.Math
Imports GALNETECCO

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Appends the batch number and default path parameters to rcmdTorteTec. Returns True on success.
    ''' Any error is re-raised with this method as its source.
    ''' </summary>
    Private Function AppendBatchNumberQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjBatchNumber As clsBatchNumber) As Boolean

        ' Nothing in the body recovers from an error, so any failure while creating a parameter or
        ' reading a property goes to ErrLabel and is raised again to the caller.
        On Error GoTo ErrLabel

        With rcmdTorteTec
            '@lngBatchNumber 
            .Parameters.Append(.CreateParameter("lngBatchNumber:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBatchNumber.BatchNumber))

            ' A Nothing DefaultPath is written back as "" on the caller's own object, so the
            ' varchar parameter always gets a string, and the caller sees the change after this
            ' returns.
            If vobjBatchNumber.DefaultPath Is Nothing Then
                vobjBatchNumber.DefaultPath = ""
            End If
            '@strDefaultPath 
            .Parameters.Append(.CreateParameter("strDefaultPath:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjBatchNumber.DefaultPath))
        End With

        ' This line is reached only when both appends succeed; the error path raises instead of
        ' returning, so a caller never sees False from this method.
        AppendBatchNumberQueryParams = True

        Exit Function

ErrLabel:
        With Err
            ' Only errors whose Source is this assembly's name are renamed to this method; errors
            ' raised by ADODB or other components keep their source. The number and description
            ' pass through unchanged.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendBatchNumberQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function


    End Function
    ''' <summary>
    ''' Builds a new clsBatchNumbers from every row of rst and hands it back through rcol. It
    ''' returns True when the recordset had rows and False when BOF was set at entry, as for an
    ''' empty recordset.
    ''' </summary>
    Private Function CopyRstToCollForBatchNumber(ByRef rst As ADODB.Recordset, ByRef rcol As clsBatchNumbers) As Boolean

        'copies each record in a recordset into a collection

        Dim objColln As clsBatchNumbers
        Dim objThing As clsBatchNumber

        On Error GoTo ErrLabel

        objColln = New clsBatchNumbers
        ' This first instance is replaced by the item that Add returns on each row, so it is never
        ' filled or stored.
        objThing = New clsBatchNumber

        With rst
            If Not .BOF Then
                ' Rewinding to the first row means rows the caller already moved past are still
                ' copied; the loop leaves rst at EOF, so a caller that reads it again must move
                ' the cursor itself.
                .MoveFirst()
                Do While Not .EOF
                    ' Add("") creates the item inside the collection and returns it, and the field
                    ' values below are then set on that returned object, so the item is filled in
                    ' place and needs no second insert.
                    objThing = objColln.Add("")
                    'ID 
                    If IsDBNull(.Fields("lngPKBatchNumber").Value) Then
                        ' DBNull numeric fields become -1 and DBNull strings become "". For
                        ' example, a row with a null lngBatchNumber and strDefaultPath "X" gives
                        ' BatchNumber -1 and DefaultPath "X".
                        objThing.PKBatchNumber = -1
                    Else
                        objThing.PKBatchNumber = .Fields("lngPKBatchNumber").Value
                    End If
                    'BatchNumber 
                    If IsDBNull(.Fields("lngBatchNumber").Value) Then
                        objThing.BatchNumber = -1
                    Else
                        objThing.BatchNumber = .Fields("lngBatchNumber").Value
                    End If
                    'DefaultPath 
                    If IsDBNull(.Fields("strDefaultPath").Value) Then
                        objThing.DefaultPath = ""
                    Else
                        objThing.DefaultPath = .Fields("strDefaultPath").Value
                    End If


                    ' Without this MoveNext the loop would read the same row forever and keep
                    ' adding items.
                    .MoveNext()
                Loop

                objThing = Nothing

                CopyRstToCollForBatchNumber = True
            Else
                CopyRstToCollForBatchNumber = False
            End If
        End With

        ' rcol is assigned in both branches, so a recordset with no rows still yields an empty
        ' collection rather than leaving rcol unchanged.
        rcol = objColln

        objThing = Nothing
        ' Clearing the local reference does not clear rcol, which still refers to the same
        ' collection.
        objColln = Nothing

        Exit Function

ErrLabel:
        With Err
            ' 3265 is the ADO error for a name that is not found in a collection, such as a field
            ' missing from the recordset. Resume Next continues after the failing statement, so
            ' one absent column does not stop the copy.
            If .Number = 3265 Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForBatchNumber"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function

    ''' <summary>
    ''' Appends all beneficiary fields to rcmdTorteTec in query order and gives a new beneficiary an ID
    ''' when it has none. Returns True on success. Any error is re-raised with this method as its
    ''' source.
    ''' </summary>
    Private Function AppendBeneficiaryQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjBeneficiary As clsBeneficiary) As Boolean

        On Error GoTo ErrLabel

        ' Each parameter below is appended in a fixed order, from the bank-account key through to
        ' the ID. Adding, removing or reordering any append changes the position of every
        ' parameter after it.
        With rcmdTorteTec
            '@lngFKBankAccount 
            .Parameters.Append(.CreateParameter("lngFKBankAccount:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBeneficiary.FKBankAccount))

            '@blnPensions 
            .Parameters.Append(.CreateParameter("blnPensions:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBeneficiary.Pensions))

            ' The same rule applies to each string property below: Nothing is replaced by "" on
            ' the caller's object before its parameter is created.
            If vobjBeneficiary.Beneficiary Is Nothing Then
                vobjBeneficiary.Beneficiary = ""
            End If
            '@strBeneficiary 
            .Parameters.Append(.CreateParameter("strBeneficiary:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 100, vobjBeneficiary.Beneficiary))

            If vobjBeneficiary.Address1 Is Nothing Then
                vobjBeneficiary.Address1 = ""
            End If
            '@strAddress1 
            .Parameters.Append(.CreateParameter("strAddress1:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjBeneficiary.Address1))

            If vobjBeneficiary.Address2 Is Nothing Then
                vobjBeneficiary.Address2 = ""
            End If
            '@strAddress2 
            .Parameters.Append(.CreateParameter("strAddress2:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjBeneficiary.Address2))

            If vobjBeneficiary.Address3 Is Nothing Then
                vobjBeneficiary.Address3 = ""
            End If
            '@strAddress3 
            .Parameters.Append(.CreateParameter("strAddress3:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjBeneficiary.Address3))

            If vobjBeneficiary.Address4 Is Nothing Then
                vobjBeneficiary.Address4 = ""
            End If
            '@strAddress4 
            .Parameters.Append(.CreateParameter("strAddress4:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjBeneficiary.Address4))

            If vobjBeneficiary.Postcode Is Nothing Then
                vobjBeneficiary.Postcode = ""
            End If
            '@strPostcode 
            .Parameters.Append(.CreateParameter("strPostcode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 9, vobjBeneficiary.Postcode))

            If vobjBeneficiary.PhoneNumber Is Nothing Then
                vobjBeneficiary.PhoneNumber = ""
            End If
            '@strPhoneNumber 
            .Parameters.Append(.CreateParameter("strPhoneNumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, vobjBeneficiary.PhoneNumber))

            If vobjBeneficiary.Email Is Nothing Then
                vobjBeneficiary.Email = ""
            End If
            '@strEmail 
            .Parameters.Append(.CreateParameter("strEmail:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjBeneficiary.Email))

            '@blnDefaultRecord 
            .Parameters.Append(.CreateParameter("blnDefaultRecord:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBeneficiary.DefaultRecord))

            ' The NOW codes are declared with size 4, the scheme indicator with size 3 and the
            ' NEST reference with size 12. These sizes are the lengths declared for the
            ' parameters.
            If vobjBeneficiary.NOWScheme Is Nothing Then
                vobjBeneficiary.NOWScheme = ""
            End If
            '@strNOWScheme 
            .Parameters.Append(.CreateParameter("strNOWScheme:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 4, vobjBeneficiary.NOWScheme))

            If vobjBeneficiary.NOWSchemeCategory Is Nothing Then
                vobjBeneficiary.NOWSchemeCategory = ""
            End If
            '@strNOWSchemeCategory 
            .Parameters.Append(.CreateParameter("strNOWSchemeCategory:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 4, vobjBeneficiary.NOWSchemeCategory))

            If vobjBeneficiary.NOWPayPointCode Is Nothing Then
                vobjBeneficiary.NOWPayPointCode = ""
            End If
            '@strNOWPayPointCode 
            .Parameters.Append(.CreateParameter("strNOWPayPointCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 4, vobjBeneficiary.NOWPayPointCode))

            If vobjBeneficiary.NOWEmployerIdentifier Is Nothing Then
                vobjBeneficiary.NOWEmployerIdentifier = ""
            End If
            '@strNOWEmployerIdentifier 
            .Parameters.Append(.CreateParameter("strNOWEmployerIdentifier:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 4, vobjBeneficiary.NOWEmployerIdentifier))

            If vobjBeneficiary.NOWSchemeIndicator Is Nothing Then
                vobjBeneficiary.NOWSchemeIndicator = ""
            End If
            '@strNOWSchemeIndicator 
            .Parameters.Append(.CreateParameter("strNOWSchemeIndicator:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 3, vobjBeneficiary.NOWSchemeIndicator))

            If vobjBeneficiary.NESTEmployerRef Is Nothing Then
                vobjBeneficiary.NESTEmployerRef = ""
            End If
            '@strNESTEmployerRef 
            .Parameters.Append(.CreateParameter("strNESTEmployerRef:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 12, vobjBeneficiary.NESTEmployerRef))

            '@lngFKBeneficiaryType 
            .Parameters.Append(.CreateParameter("lngFKBeneficiaryType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBeneficiary.FKBeneficiaryType))

            '@lngWPKBeneficiary 
            .Parameters.Append(.CreateParameter("lngWPKBeneficiary:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBeneficiary.WPKBeneficiary))

            '@lngenmPortalRowStatus 
            .Parameters.Append(.CreateParameter("lngenmPortalRowStatus:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBeneficiary.enmPortalRowStatus))

            '@blnLocked 
            .Parameters.Append(.CreateParameter("blnLocked:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBeneficiary.Locked))

            '@lngFKBeneficiaryPreviousYear 
            .Parameters.Append(.CreateParameter("lngFKBeneficiaryPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBeneficiary.FKBeneficiaryPreviousYear))

            ' A new GUID is made only for a beneficiary with no stored key (PKBeneficiary below 1)
            ' and no ID. For example, PK 0 with ID "" gets a new GUID, whose 36 characters match
            ' the parameter size. PK 12 with ID "" keeps "" and sends it unchanged.
            If vobjBeneficiary.PKBeneficiary < 1 And (vobjBeneficiary.ID Is Nothing Or vobjBeneficiary.ID = "") Then
                ' The GUID is written back onto the object, so the caller can use the same ID
                ' after the command runs; a second call on the same object reuses it instead of
                ' making another.
                vobjBeneficiary.ID = System.Guid.NewGuid.ToString()
            End If
            '@strID 
            .Parameters.Append(.CreateParameter("strID:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 36, vobjBeneficiary.ID))

        End With

        ' As with the other Append methods, the error path raises instead of returning, so False
        ' is never the result.
        AppendBeneficiaryQueryParams = True

        Exit Function

ErrLabel:
        With Err
            ' Errors from this assembly are renamed to this method; others keep their source, and
            ' the number and description are kept.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendBeneficiaryQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function


    End Function
    ''' <summary>
    ''' Builds a new clsBeneficiarys with one item per row of rst and returns it through rcol. It
    ''' returns True if rows were present and False when BOF was set at entry, and the collection is
    ''' assigned either way.
    ''' </summary>
    Private Function CopyRstToCollForBeneficiary(ByRef rst As ADODB.Recordset, ByRef rcol As clsBeneficiarys) As Boolean

        'copies each record in a recordset into a collection

        Dim objColln As clsBeneficiarys
        Dim objThing As clsBeneficiary

        On Error GoTo ErrLabel

        objColln = New clsBeneficiarys
        ' This instance is replaced by Add's return on the first row and never enters the
        ' collection.
        objThing = New clsBeneficiary

        With rst
            If Not .BOF Then
                ' Rewinding to the first row means every row is copied whatever the cursor
                ' position was; the loop leaves rst at EOF.
                .MoveFirst()
                Do While Not .EOF
                    ' Each row gets a new item from Add(""), and every field below is set on that
                    ' returned object.
                    objThing = objColln.Add("")
                    'PKBeneficiary 
                    If IsDBNull(.Fields("lngPKBeneficiary").Value) Then
                        ' Null key and foreign-key fields become -1, null strings become "", and
                        ' null flags become False, so every property holds a plain value after the
                        ' copy.
                        objThing.PKBeneficiary = -1
                    Else
                        objThing.PKBeneficiary = .Fields("lngPKBeneficiary").Value
                    End If
                    'FKBankAccount 
                    If IsDBNull(.Fields("lngFKBankAccount").Value) Then
                        objThing.FKBankAccount = -1
                    Else
                        objThing.FKBankAccount = .Fields("lngFKBankAccount").Value
                    End If
                    'Pensions 
                    If IsDBNull(.Fields("blnPensions").Value) Then
                        objThing.Pensions = False
                    Else
                        objThing.Pensions = .Fields("blnPensions").Value
                    End If
                    'Beneficiary 
                    If IsDBNull(.Fields("strBeneficiary").Value) Then
                        objThing.Beneficiary = ""
                    Else
                        objThing.Beneficiary = .Fields("strBeneficiary").Value
                    End If
                    'Address1 
                    If IsDBNull(.Fields("strAddress1").Value) Then
                        objThing.Address1 = ""
                    Else
                        objThing.Address1 = .Fields("strAddress1").Value
                    End If
                    'Address2 
                    If IsDBNull(.Fields("strAddress2").Value) Then
                        objThing.Address2 = ""
                    Else
                        objThing.Address2 = .Fields("strAddress2").Value
                    End If
                    'Address3 
                    If IsDBNull(.Fields("strAddress3").Value) Then
                        objThing.Address3 = ""
                    Else
                        objThing.Address3 = .Fields("strAddress3").Value
                    End If
                    'Address4 
                    If IsDBNull(.Fields("strAddress4").Value) Then
                        objThing.Address4 = ""
                    Else
                        objThing.Address4 = .Fields("strAddress4").Value
                    End If
                    'Postcode 
                    If IsDBNull(.Fields("strPostcode").Value) Then
                        objThing.Postcode = ""
                    Else
                        objThing.Postcode = .Fields("strPostcode").Value
                    End If
                    'PhoneNumber 
                    If IsDBNull(.Fields("strPhoneNumber").Value) Then
                        objThing.PhoneNumber = ""
                    Else
                        objThing.PhoneNumber = .Fields("strPhoneNumber").Value
                    End If
                    'Email 
                    If IsDBNull(.Fields("strEmail").Value) Then
                        objThing.Email = ""
                    Else
                        objThing.Email = .Fields("strEmail").Value
                    End If
                    'DefaultRecord 
                    If IsDBNull(.Fields("blnDefaultRecord").Value) Then
                        objThing.DefaultRecord = False
                    Else
                        objThing.DefaultRecord = .Fields("blnDefaultRecord").Value
                    End If
                    'NOWScheme 
                    If IsDBNull(.Fields("strNOWScheme").Value) Then
                        objThing.NOWScheme = ""
                    Else
                        objThing.NOWScheme = .Fields("strNOWScheme").Value
                    End If
                    'NOWSchemeCategory 
                    If IsDBNull(.Fields("strNOWSchemeCategory").Value) Then
                        objThing.NOWSchemeCategory = ""
                    Else
                        objThing.NOWSchemeCategory = .Fields("strNOWSchemeCategory").Value
                    End If
                    'NOWPayPointCode 
                    If IsDBNull(.Fields("strNOWPayPointCode").Value) Then
                        objThing.NOWPayPointCode = ""
                    Else
                        objThing.NOWPayPointCode = .Fields("strNOWPayPointCode").Value
                    End If
                    'NOWEmployerIdentifier 
                    If IsDBNull(.Fields("strNOWEmployerIdentifier").Value) Then
                        objThing.NOWEmployerIdentifier = ""
                    Else
                        objThing.NOWEmployerIdentifier = .Fields("strNOWEmployerIdentifier").Value
                    End If
                    'NOWSchemeIndicator 
                    If IsDBNull(.Fields("strNOWSchemeIndicator").Value) Then
                        objThing.NOWSchemeIndicator = ""
                    Else
                        objThing.NOWSchemeIndicator = .Fields("strNOWSchemeIndicator").Value
                    End If
                    'NESTEmployerRef 
                    If IsDBNull(.Fields("strNESTEmployerRef").Value) Then
                        objThing.NESTEmployerRef = ""
                    Else
                        objThing.NESTEmployerRef = .Fields("strNESTEmployerRef").Value
                    End If
                    'FKBeneficiaryType 
                    If IsDBNull(.Fields("lngFKBeneficiaryType").Value) Then
                        objThing.FKBeneficiaryType = -1
                    Else
                        objThing.FKBeneficiaryType = .Fields("lngFKBeneficiaryType").Value
                    End If
                    'WPKBeneficiary 
                    If IsDBNull(.Fields("lngWPKBeneficiary").Value) Then
                        objThing.WPKBeneficiary = -1
                    Else
                        objThing.WPKBeneficiary = .Fields("lngWPKBeneficiary").Value
                    End If
                    'enmPortalRowStatus 
                    If IsDBNull(.Fields("lngenmPortalRowStatus").Value) Then
                        ' A null status is stored as -1 like the keys, not as 0.
                        objThing.enmPortalRowStatus = -1
                    Else
                        objThing.enmPortalRowStatus = .Fields("lngenmPortalRowStatus").Value
                    End If
                    'Locked 
                    If IsDBNull(.Fields("blnLocked").Value) Then
                        objThing.Locked = False
                    Else
                        objThing.Locked = .Fields("blnLocked").Value
                    End If
                    'FKBeneficiaryPreviousYear 
                    If IsDBNull(.Fields("lngFKBeneficiaryPreviousYear").Value) Then
                        objThing.FKBeneficiaryPreviousYear = -1
                    Else
                        objThing.FKBeneficiaryPreviousYear = .Fields("lngFKBeneficiaryPreviousYear").Value
                    End If
                    'ID 
                    If IsDBNull(.Fields("strID").Value) Then
                        ' A null strID becomes "". If the row's key was also null, PKBeneficiary
                        ' is -1, so passing this item to AppendBeneficiaryQueryParams would give
                        ' it a new GUID.
                        objThing.ID = ""
                    Else
                        objThing.ID = .Fields("strID").Value
                    End If


                    ' Without MoveNext the loop would keep adding copies of the same row.
                    .MoveNext()
                Loop

                objThing = Nothing

                CopyRstToCollForBeneficiary = True
            Else
                CopyRstToCollForBeneficiary = False
            End If
        End With

        ' rcol gets the collection even when no rows were read, so an empty result is an empty
        ' collection.
        rcol = objColln

        objThing = Nothing
        objColln = Nothing

        Exit Function

ErrLabel:
        With Err
            ' Error 3265 means a field named above is not in the recordset. Resume Next lets the
            ' remaining fields and rows still be copied instead of raising.
            If .Number = 3265 Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForBeneficiary"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function

    ''' <summary>
    ''' Appends the beneficiary type, sync flag and previous-year key to rcmdTorteTec in query order.
    ''' Returns True on success. Any error is re-raised with this method as its source.
    ''' </summary>
    Private Function AppendBeneficiaryTypeQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjBeneficiaryType As clsBeneficiaryType) As Boolean

        On Error GoTo ErrLabel

        ' These three parameters are appended in this fixed order, which is the order they take on
        ' the command.
        With rcmdTorteTec

            ' A Nothing type name is written back as "" on the caller's object before the varchar
            ' parameter is built from it.
            If vobjBeneficiaryType.BeneficiaryType Is Nothing Then
                vobjBeneficiaryType.BeneficiaryType = ""
            End If
            '@strBeneficiaryType 
            .Parameters.Append(.CreateParameter("strBeneficiaryType:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjBeneficiaryType.BeneficiaryType))

            '@blnPensionSync 
            .Parameters.Append(.CreateParameter("blnPensionSync:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBeneficiaryType.PensionSync))

            '@lngFKBeneficiaryTypePreviousYear 
            .Parameters.Append(.CreateParameter("lngFKBeneficiaryTypePreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjBeneficiaryType.FKBeneficiaryTypePreviousYear))

        End With

        ' This line is reached only when all three appends succeed; any failure raises from
        ' ErrLabel instead of returning False.
        AppendBeneficiaryTypeQueryParams = True

        Exit Function

ErrLabel:
        With Err
            ' Errors from this assembly are renamed to this method before being raised again;
            ' ADODB errors keep their own source.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendBeneficiaryTypeQueryParams"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

        Exit Function


    End Function


End Class
