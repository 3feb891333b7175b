Option Strict Off
Option Explicit On

''' <summary>
''' The general helpers of the migration: the standard message boxes, dates and text boxes.
''' </summary>
Module modGeneric

    Private Const mstr_MODULE_NAME As String = "modGeneric"

    ''' <summary>
    ''' Shows an error raised in the program: its number, where it came from and its description.
    ''' </summary>
    Public Sub DisplayErrorMessage(ByVal vobjError As ErrObject)
        MsgBox("Error " & vobjError.Number & " in " & vobjError.Source & vbNewLine & vbNewLine & vobjError.Description, MsgBoxStyle.Critical, MessageTitle())
    End Sub

    Public Sub DisplayWarningMessage(ByVal vstrMessage As String)
        MsgBox(vstrMessage, MsgBoxStyle.Exclamation, MessageTitle())
    End Sub

    Public Sub DisplayInformationMessage(ByVal vstrMessage As String)
        MsgBox(vstrMessage, MsgBoxStyle.Information, MessageTitle())
    End Sub

    Private Function MessageTitle() As String
        If gobjGlobalData IsNot Nothing AndAlso Not String.IsNullOrEmpty(gobjGlobalData.ApplicationTitle) Then
            Return gobjGlobalData.ApplicationTitle
        End If
        Return My.Application.Info.Title
    End Function

    ''' <summary>
    ''' A day number for comparing dates: days since 31/12/1951, so 01/01/1952 gives 1.
    ''' </summary>
    Public Function CDate2Julian(ByVal vdtmDate As Date) As Integer
        Return CInt(vdtmDate.ToOADate() - New Date(1951, 12, 31).ToOADate())
    End Function

    ''' <summary>
    ''' The separator of the machine's short date format.
    ''' </summary>
    Public Function DateSeparator() As String
        Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
    End Function

    ''' <summary>
    ''' The date the tables store for "no date".
    ''' </summary>
    Public Function DateNotDefined() As Date
        Return GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
    End Function

    ''' <summary>
    ''' A string of random upper-case letters, and digits as well where asked.
    ''' </summary>
    Public Function GenerateRandomString(ByVal vintLength As Integer, ByVal vblnIncludeDigits As Boolean) As String
        Dim strCharacters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim objRandom As New Random()
        Dim sbdResult As New System.Text.StringBuilder

        If vblnIncludeDigits Then strCharacters &= "0123456789"
        For intIndex As Integer = 1 To vintLength
            sbdResult.Append(strCharacters(objRandom.Next(strCharacters.Length)))
        Next
        Return sbdResult.ToString()
    End Function

    ''' <summary>
    ''' Selects the whole text of a text box, ready to be typed over.
    ''' </summary>
    Public Sub SelectText(ByVal vctlControl As Control)
        If TypeOf vctlControl Is TextBoxBase Then
            DirectCast(vctlControl, TextBoxBase).SelectAll()
        End If
    End Sub

End Module
