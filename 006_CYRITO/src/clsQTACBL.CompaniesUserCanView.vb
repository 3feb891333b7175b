Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Reflection

Partial Public Class clsQTACBL

    Private Const cstrModule As String = mstr_MODULE_NAME

#Region "Companies the user can view"

    ''' <summary>
    ''' Open companies linked to the user through tblUserCompany with view rights, optionally only
    ''' those of one section, ordered by company name or, with vblnByClientNumber, by client number
    ''' and then name.
    ''' </summary>
    Private Function SelectCompaniesUserCanView(ByVal vlngPKUser As Integer, ByRef rrstCompanys As ADODB.Recordset, ByVal vblnBySection As Boolean, ByVal vlngFKSection As Integer, ByVal vblnByClientNumber As Boolean) As Boolean

        Dim cmdDB As ADODB.Command
        Dim strSQL As String

        rrstCompanys = New ADODB.Recordset
        With rrstCompanys
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdDB = New ADODB.Command
        cmdDB.CommandTimeout = TimeDelay

        strSQL = "SELECT tblCompany.* FROM tblCompany INNER JOIN tblUserCompany ON tblCompany.lngPKCompany = tblUserCompany.lngFKCompany" & _
                 " WHERE tblUserCompany.lngFKUser = ? AND tblUserCompany.blnCompanyView = 1 AND tblCompany.blnClosed = 0"

        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
            .Parameters.Append(.CreateParameter("lngFKUser", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngPKUser))
            If vblnBySection Then
                strSQL = strSQL & " AND tblCompany.lngFKSection = ?"
                .Parameters.Append(.CreateParameter("lngFKSection", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKSection))
            End If
            If vblnByClientNumber Then
                strSQL = strSQL & " ORDER BY tblCompany.strClientNumber, tblCompany.strCompanyName"
            Else
                strSQL = strSQL & " ORDER BY tblCompany.strCompanyName"
            End If
            .CommandText = strSQL
        End With

        SelectCompaniesUserCanView = mobjQtacDA.QtacGetRecordset(cmdDB, rrstCompanys, 1)

    End Function

    Public Function TorteTecSelectCompaniesUserCanView(ByVal vlngPKUser As Integer, ByRef rcolCompanys As clsCompanys) As Boolean

        Dim rstDB As ADODB.Recordset = Nothing

        On Error GoTo PROC_ERR

        If SelectCompaniesUserCanView(vlngPKUser, rstDB, False, 0, False) Then
            TorteTecSelectCompaniesUserCanView = CopyRstToCollForCompany(rstDB, rcolCompanys)
        End If

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectCompaniesUserCanView"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function TorteTecSelectCompaniesUserCanViewBySection(ByVal vlngPKUser As Integer, ByRef rcolCompanys As clsCompanys, ByVal vlngFKSection As Integer) As Boolean

        Dim rstDB As ADODB.Recordset = Nothing

        On Error GoTo PROC_ERR

        If SelectCompaniesUserCanView(vlngPKUser, rstDB, True, vlngFKSection, False) Then
            TorteTecSelectCompaniesUserCanViewBySection = CopyRstToCollForCompany(rstDB, rcolCompanys)
        End If

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectCompaniesUserCanViewBySection"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function TorteTecSelectCompaniesUserCanViewRst(ByVal vlngPKUser As Integer, ByRef rRst As ADODB.Recordset) As Boolean

        On Error GoTo PROC_ERR

        TorteTecSelectCompaniesUserCanViewRst = SelectCompaniesUserCanView(vlngPKUser, rRst, False, 0, False)

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectCompaniesUserCanViewRst"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function TorteTecSelectCompaniesUserCanViewBySectionRst(ByVal vlngPKUser As Integer, ByRef rRst As ADODB.Recordset, ByVal vlngFKSection As Integer, ByVal vblnCompRefInCompCbo As Boolean) As Boolean

        On Error GoTo PROC_ERR

        TorteTecSelectCompaniesUserCanViewBySectionRst = SelectCompaniesUserCanView(vlngPKUser, rRst, True, vlngFKSection, vblnCompRefInCompCbo)

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectCompaniesUserCanViewBySectionRst"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

#Region "Selects by reference"

    ''' <summary>
    ''' Open companies whose tax reference (the part after the district's slash) equals the value.
    ''' </summary>
    Public Function TorteTecSelectCompanyByTaxRef(ByVal vstrTaxRef As String, ByRef rcolCompanys As clsCompanys) As Boolean

        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset

        On Error GoTo PROC_ERR

        rstDB = New ADODB.Recordset
        With rstDB
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdDB = New ADODB.Command
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandText = "SELECT tblCompany.* FROM tblCompany WHERE tblCompany.blnClosed = 0 AND tblCompany.strTaxRef = ?"
            .CommandType = CommandTypeEnum.adCmdText
            .Parameters.Append(.CreateParameter("strTaxRef", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, Math.Max(Len(vstrTaxRef), 1), vstrTaxRef & ""))
        End With

        If mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1) Then
            TorteTecSelectCompanyByTaxRef = CopyRstToCollForCompany(rstDB, rcolCompanys)
        End If

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectCompanyByTaxRef"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' The bank accounts that the company's employees are paid into.
    ''' </summary>
    Public Function TorteTecSelectEmployeeBankAccountsForCompany(ByVal vlngFKCompany As Integer, ByRef rcolBankAccounts As clsBankAccounts) As Boolean

        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset

        On Error GoTo PROC_ERR

        rstDB = New ADODB.Recordset
        With rstDB
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdDB = New ADODB.Command
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandText = "SELECT tblBankAccount.* FROM tblBankAccount INNER JOIN tblEmployee ON tblEmployee.lngFKBankAccount = tblBankAccount.lngPKBankAccount WHERE tblEmployee.lngFKCompany = ?"
            .CommandType = CommandTypeEnum.adCmdText
            .Parameters.Append(.CreateParameter("lngFKCompany", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        If mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1) Then
            TorteTecSelectEmployeeBankAccountsForCompany = CopyRstToCollForBankAccount(rstDB, rcolBankAccounts)
        End If

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeeBankAccountsForCompany"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

#Region "Copy and validation helpers"

    ''' <summary>
    ''' Copies every readable property of the source entity into the target property of the same
    ''' name, where the target has one that can be written. Properties the target lacks are
    ''' skipped. vstrEntityType names the source entity for the error source. An object of another
    ''' class (last year's) also gives its own key, PKxxx, to the target's FKxxxPreviousYear, xxx being
    ''' vstrEntityType, where both are there.
    ''' </summary>
    Public Function CopyTableObjectValues(ByVal vstrEntityType As String, ByVal vobjSource As Object, ByRef robjTarget As Object) As Boolean

        Dim objSourceProperty As PropertyInfo
        Dim objTargetProperty As PropertyInfo

        On Error GoTo PROC_ERR

        For Each objSourceProperty In vobjSource.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
            If objSourceProperty.CanRead And objSourceProperty.GetIndexParameters().Length = 0 Then
                objTargetProperty = robjTarget.GetType().GetProperty(objSourceProperty.Name, BindingFlags.Public Or BindingFlags.Instance)
                If Not objTargetProperty Is Nothing Then
                    If objTargetProperty.CanWrite And objTargetProperty.GetIndexParameters().Length = 0 Then
                        objTargetProperty.SetValue(robjTarget, CTypeDynamic(objSourceProperty.GetValue(vobjSource, Nothing), objTargetProperty.PropertyType), Nothing)
                    End If
                End If
            End If
        Next objSourceProperty

        If Not vobjSource.GetType() Is robjTarget.GetType() Then
            objSourceProperty = vobjSource.GetType().GetProperty("PK" & vstrEntityType, BindingFlags.Public Or BindingFlags.Instance)
            objTargetProperty = robjTarget.GetType().GetProperty("FK" & vstrEntityType & "PreviousYear", BindingFlags.Public Or BindingFlags.Instance)
            If Not objSourceProperty Is Nothing And Not objTargetProperty Is Nothing Then
                objTargetProperty.SetValue(robjTarget, CTypeDynamic(objSourceProperty.GetValue(vobjSource, Nothing), objTargetProperty.PropertyType), Nothing)
            End If
        End If

        CopyTableObjectValues = True

        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyTableObjectValues(" & vstrEntityType & ")"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' True when every character of the name, upper-cased, is one of vstrValidCharacters. Spaces
    ''' separate the parts of a name and are allowed; an empty name passes, since whether a name is
    ''' required is checked elsewhere.
    ''' </summary>
    Public Function ValidateName(ByVal vstrName As String, ByVal vstrValidCharacters As String) As Boolean

        Dim lngPosition As Integer
        Dim strCharacter As String

        For lngPosition = 1 To Len(vstrName)
            strCharacter = UCase(Mid(vstrName, lngPosition, 1))
            If strCharacter <> " " And InStr(1, vstrValidCharacters, strCharacter, CompareMethod.Binary) = 0 Then
                Return False
            End If
        Next lngPosition

        Return True

    End Function

    ''' <summary>
    ''' Checks an ECON (E3nnnnnn) or SCON (S2nnnnnn, S4nnnnnn) and its suffix letter, the modulus 19
    ''' check character. The seven digits are weighted 8 down to 2 and added to the constant of the
    ''' leading letter (glng_MODULUS_19_ECON or glng_MODULUS_19_SCON); the remainder picks the
    ''' letter from gstr_ECON_SCON_TABLE_LETTERS.
    ''' </summary>
    Private Function ValidateECONSCON(ByVal vstrNumber As String, ByVal vstrSuffix As String, ByVal vblnIsECON As Boolean) As Boolean

        Dim strNumber As String
        Dim lngTotal As Integer
        Dim lngPosition As Integer

        strNumber = UCase(Trim(vstrNumber))

        If vblnIsECON Then
            If Left(strNumber, 1) = "E" Then strNumber = Mid(strNumber, 2)
            lngTotal = glng_MODULUS_19_ECON
        Else
            If Left(strNumber, 1) = "S" Then strNumber = Mid(strNumber, 2)
            lngTotal = glng_MODULUS_19_SCON
        End If

        If Len(strNumber) <> 7 Or Len(vstrSuffix) <> 1 Then Return False

        For lngPosition = 1 To 7
            If Not Char.IsDigit(strNumber, lngPosition - 1) Then Return False
            lngTotal = lngTotal + CInt(Mid(strNumber, lngPosition, 1)) * (9 - lngPosition)
        Next lngPosition

        Return UCase(vstrSuffix) = Mid(gstr_ECON_SCON_TABLE_LETTERS, (lngTotal Mod Len(gstr_ECON_SCON_TABLE_LETTERS)) + 1, 1)

    End Function

    ''' <summary>
    ''' Checks an Accounts Office reference: three digits, P, the check letter, seven digits and a
    ''' digit or X (13 characters). The office digits and the last eight characters (X counting
    ''' 10) are weighted 9, 10, 11 and 13, 8, 7, 6, 5, 4, 3, 2; the remainder modulus 23 picks the
    ''' check letter from gstr_OFFICE_REF_TABLE_LETTERS.
    ''' </summary>
    Public Function ValidateAccountOfficeRef(ByVal vstrAccountOfficeRef As String) As Boolean

        Dim strRef As String
        Dim lngTotal As Integer
        Dim lngIndex As Integer
        Dim lngValue As Integer
        Dim intPositions() As Integer = {1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13}
        Dim intWeights() As Integer = {9, 10, 11, 13, 8, 7, 6, 5, 4, 3, 2}

        strRef = UCase(Trim(vstrAccountOfficeRef))

        If Len(strRef) <> 13 Or Mid(strRef, 4, 1) <> "P" Then Return False

        For lngIndex = 0 To UBound(intPositions)
            If intPositions(lngIndex) = 13 And Mid(strRef, 13, 1) = "X" Then
                lngValue = 10
            ElseIf Char.IsDigit(strRef, intPositions(lngIndex) - 1) Then
                lngValue = CInt(Mid(strRef, intPositions(lngIndex), 1))
            Else
                Return False
            End If
            lngTotal = lngTotal + lngValue * intWeights(lngIndex)
        Next lngIndex

        Return Mid(strRef, 5, 1) = Mid(gstr_OFFICE_REF_TABLE_LETTERS, (lngTotal Mod glng_MODULUS_23) + 1, 1)

    End Function

#End Region

End Class
