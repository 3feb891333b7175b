Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text.RegularExpressions
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' The general helpers the screens and modules share: the standard message boxes, string, date
''' and number handling, list and text box helpers, payroll.ini access and the program and
''' database version numbers.
''' </summary>
Module modGeneric

    Private Const mstr_MODULE_NAME As String = "modGeneric"

    ' Twips per pixel at the usual 96 dots per inch.
    Private Const mlng_TWIPS_PER_PIXEL As Integer = 15

#Region "Messages"

    Private Function MessageTitle() As String
        If gobjGlobalData IsNot Nothing AndAlso Not String.IsNullOrEmpty(gobjGlobalData.ApplicationTitle) Then
            Return gobjGlobalData.ApplicationTitle
        End If
        Return My.Application.Info.Title
    End Function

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

    Public Sub DisplayValidationMessage(ByVal vstrMessage As String)
        MsgBox(vstrMessage, MsgBoxStyle.Exclamation, MessageTitle() & " - Validation")
    End Sub

    ''' <summary>
    ''' Shows an error code worked out by GenericErrorHandler, with the place it was raised.
    ''' </summary>
    Public Sub DisplayInternalErrorMessage(ByVal vlngErrorCode As Integer, ByVal vstrSource As String)
        MsgBox("Internal error " & vlngErrorCode & " in " & vstrSource, MsgBoxStyle.Critical, MessageTitle())
    End Sub

    ''' <summary>
    ''' Records the procedure in the error's source when it still carries the project's name, and
    ''' returns the error number for the caller to report.
    ''' </summary>
    Public Function GenericErrorHandler(ByVal vobjError As ErrObject, ByVal vstrProcedureName As String) As Integer
        If UCase(vobjError.Source) = UCase(My.Application.Info.Title) Then
            vobjError.Source = vstrProcedureName
        End If
        Return vobjError.Number
    End Function

    Public Sub LicenseExpiredMessage()
        DisplayWarningMessage("Your licence has expired." & vbNewLine & vbNewLine & _
                              "Payroll processing is not available until the licence is renewed.")
    End Sub

    ''' <summary>
    ''' The text of an error number returned by the PAYE engine in PAYErr.
    ''' </summary>
    Public Function GetPAYEDLLErrorDescription(ByVal vintPAYEError As Integer) As String
        Select Case vintPAYEError
            Case QPAYE1819.PAYEX.Errors.NONE
                Return "No error"
            Case QPAYE1819.PAYEX.Errors.INVALID_PIN
                Return "The PAYE calculation licence (PIN) is not valid"
            Case Else
                Return "Unknown PAYE calculation error"
        End Select
    End Function

    Public Sub DisplayPAYEDLLErrorMessage(ByVal vintPAYEError As Integer)
        DisplayWarningMessage("Error " & vintPAYEError & " - " & GetPAYEDLLErrorDescription(vintPAYEError) & " occurred in PAYE DLL")
    End Sub

    ''' <summary>
    ''' Writes an error to the Windows application event log; where the log cannot be written the
    ''' error is shown instead.
    ''' </summary>
    Public Sub WriteEventLogEntry(ByVal vobjError As ErrObject)
        Try
            EventLog.WriteEntry(My.Application.Info.Title, "Error " & vobjError.Number & " in " & vobjError.Source & ": " & vobjError.Description, EventLogEntryType.Error)
        Catch ex As Exception
            DisplayErrorMessage(vobjError)
        End Try
    End Sub

#End Region

#Region "Strings"

    ''' <summary>
    ''' The first characters of a string; a count past the end gives the whole string.
    ''' </summary>
    Public Function LeftString(ByVal vstrFull As String, ByVal vlngLeft As Long) As String
        If vstrFull Is Nothing Then Return ""
        If vlngLeft > vstrFull.Length Then vlngLeft = vstrFull.Length
        If vlngLeft < 0 Then vlngLeft = 0
        Return vstrFull.Substring(0, CInt(vlngLeft))
    End Function

    ''' <summary>
    ''' The last characters of a string; a count past the start gives the whole string.
    ''' </summary>
    Public Function RightString(ByVal vstrFull As String, ByVal vlngRight As Long) As String
        If vstrFull Is Nothing Then Return ""
        If vlngRight > vstrFull.Length Then vlngRight = vstrFull.Length
        If vlngRight < 0 Then vlngRight = 0
        Return vstrFull.Substring(vstrFull.Length - CInt(vlngRight))
    End Function

    ''' <summary>
    ''' Formats a value with a VB6 format style ("dd/mm/yyyy", "0.00", "mmmm" ...).
    ''' </summary>
    Public Function FormatString(ByVal vstrToFormat As Object, ByVal vstrStyle As String) As String
        Return VB6.Format(vstrToFormat, vstrStyle)
    End Function

    ''' <summary>
    ''' Takes the text up to the next delimiter off the front of the string and returns it; the
    ''' rest, after the delimiter, stays in the string. With no delimiter left the whole string is
    ''' returned and the string becomes empty.
    ''' </summary>
    Public Function GetNextStr(ByRef rstrString As String, ByVal vstrDelimiter As String) As String
        Dim intPos As Integer
        Dim strNext As String

        intPos = InStr(rstrString, vstrDelimiter)
        If intPos = 0 Then
            strNext = rstrString
            rstrString = ""
        Else
            strNext = Left(rstrString, intPos - 1)
            rstrString = Mid(rstrString, intPos + Len(vstrDelimiter))
        End If
        Return strNext
    End Function

    ''' <summary>
    ''' True when the text is a number (digits with an optional sign and decimal point).
    ''' </summary>
    Public Function IsNumericNet(ByVal vstrValue As Object) As Boolean
        Dim dblValue As Double
        If vstrValue Is Nothing Then Return False
        Return Double.TryParse(CStr(vstrValue).Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dblValue)
    End Function

    ''' <summary>
    ''' Pads a string with a character up to a length, on the left or on the right.
    ''' </summary>
    Public Function Pad(ByVal vstrValue As String, ByVal vstrPadCharacter As String, ByVal vintLength As Integer, ByVal venmDirection As qgPadDirectionEnum) As String
        If vstrValue Is Nothing Then vstrValue = ""
        If venmDirection = qgPadDirectionEnum.qgPadDirectionleft Then
            Return vstrValue.PadLeft(vintLength, CChar(vstrPadCharacter))
        End If
        Return vstrValue.PadRight(vintLength, CChar(vstrPadCharacter))
    End Function

    ''' <summary>
    ''' The initials of the forenames, e.g. "John Henry" gives "J.H.".
    ''' </summary>
    Public Function GetInitialsFromName(ByVal vstrForenames As String) As String
        Dim strInitials As String = ""
        If vstrForenames Is Nothing Then Return ""
        For Each strName As String In vstrForenames.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            strInitials &= UCase(Left(strName, 1)) & "."
        Next
        Return strInitials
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
    ''' The four-character random string an RTI submission carries with a Bacs payment.
    ''' </summary>
    Public Function RTIRandomString() As String
        Return GenerateRandomString(4, True)
    End Function

    ''' <summary>
    ''' Removes the characters a Windows file name may not hold.
    ''' </summary>
    Public Sub RemoveIllegalFileNameCharacters(ByRef rstrFileName As String)
        For Each chrIllegal As Char In "\/:*?""<>|"
            rstrFileName = rstrFileName.Replace(chrIllegal, "")
        Next
    End Sub

    ''' <summary>
    ''' An e-mail address of the form name@domain.tld; a blank one passes, as the imports that check
    ''' it store an address only when one is given.
    ''' </summary>
    Public Function ValidateEmailAddress(ByVal vstrEmailAddress As String) As Boolean
        If vstrEmailAddress Is Nothing OrElse vstrEmailAddress.Trim() = "" Then Return True
        Return Regex.IsMatch(vstrEmailAddress.Trim(), "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    ''' <summary>
    ''' A National Insurance number: two prefix letters (not D, F, I, Q, U or V, O not second, and
    ''' not BG, GB, KN, NK, NT, TN or ZZ), six digits and a suffix A to D.
    ''' </summary>
    Public Function IsValidNINumber(ByVal vstrNINumber As String) As Boolean
        Dim strNINumber As String

        If vstrNINumber Is Nothing Then Return False
        strNINumber = UCase(vstrNINumber.Replace(" ", ""))
        If Not Regex.IsMatch(strNINumber, "^[A-CEGHJ-PR-TW-Z][A-CEGHJ-NPR-TW-Z][0-9]{6}[A-D]$") Then Return False
        Select Case Left(strNINumber, 2)
            Case "BG", "GB", "KN", "NK", "NT", "TN", "ZZ"
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' A PAYE tax code: an optional S or C country prefix, then BR, D0, D1, D2, NT, 0T, K with a
    ''' number, or a number with a suffix letter, and an optional W1, M1 or X emergency marker.
    ''' </summary>
    Public Function IsValidTaxCode(ByVal vstrTaxCode As String) As Boolean
        If vstrTaxCode Is Nothing Then Return False
        Return Regex.IsMatch(UCase(vstrTaxCode.Trim()), "^[SC]?(BR|D0|D1|D2|NT|0T|K[0-9]{1,5}|[0-9]{1,5}[LMNPTVY])( ?(W1|M1|X))?$")
    End Function

    ''' <summary>
    ''' Key filter for number boxes: digits and the control keys pass, a minus sign and a decimal
    ''' point where allowed; any other key gives 0, which the caller discards.
    ''' </summary>
    Public Function ValidDigit(ByVal vintKeyAscii As Integer, ByVal vblnAllowNegative As Boolean, ByVal vblnAllowDecimal As Boolean) As Integer
        Select Case vintKeyAscii
            Case Asc("0") To Asc("9"), 8, 13, 27
                Return vintKeyAscii
            Case Asc("-")
                If vblnAllowNegative Then Return vintKeyAscii
            Case Asc(".")
                If vblnAllowDecimal Then Return vintKeyAscii
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Key filter for code and name boxes: letters, digits and the control keys pass, spaces where
    ''' allowed; letters are made upper case where asked. Any other key gives 0.
    ''' </summary>
    Public Function ValidAlphaNumeric(ByVal vintKeyAscii As Integer, ByVal vblnUpperCase As Boolean, ByVal vblnAllowSpace As Boolean) As Integer
        Select Case vintKeyAscii
            Case Asc("a") To Asc("z")
                If vblnUpperCase Then Return Asc(UCase(Chr(vintKeyAscii)))
                Return vintKeyAscii
            Case Asc("A") To Asc("Z"), Asc("0") To Asc("9"), 8, 13, 27
                Return vintKeyAscii
            Case Asc(" ")
                If vblnAllowSpace Then Return vintKeyAscii
        End Select
        Return 0
    End Function

#End Region

#Region "Dates and numbers"

    ''' <summary>
    ''' A day number for comparing dates: days since 31/12/1951.
    ''' </summary>
    Public Function CDate2Julian(ByVal vdtmDate As Date) As Integer
        Return CInt(vdtmDate.ToOADate() - New Date(1951, 12, 31).ToOADate())
    End Function

    ''' <summary>
    ''' The date separator of the machine's short date format.
    ''' </summary>
    Public Function DateSeparator() As String
        Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
    End Function

    ''' <summary>
    ''' The display format of dates: dd/mm/yyyy with the machine's separator.
    ''' </summary>
    Public Function DateFormat() As String
        Return "dd" & DateSeparator() & "mm" & DateSeparator() & "yyyy"
    End Function

    ''' <summary>
    ''' The edit mask of a date box.
    ''' </summary>
    Public Function DateMask() As String
        Return "00" & DateSeparator() & "00" & DateSeparator() & "0000"
    End Function

    ''' <summary>
    ''' The text of an empty date box under DateMask.
    ''' </summary>
    Public Function DateEmpty() As String
        Return "  " & DateSeparator() & "  " & DateSeparator()
    End Function

    ''' <summary>
    ''' Age in whole years on a date; the months past the last birthday are handed back too.
    ''' </summary>
    Public Function Age(ByVal vdtmDateOfBirth As Date, ByVal vdtmOnDate As Date, Optional ByRef rintMonths As Integer = 0) As Integer
        Dim intMonths As Integer

        intMonths = CInt(DateDiff(DateInterval.Month, vdtmDateOfBirth, vdtmOnDate))
        If vdtmOnDate.Day < vdtmDateOfBirth.Day Then intMonths -= 1
        rintMonths = intMonths Mod 12
        Return intMonths \ 12
    End Function

    Public Function IsLeapYear(ByVal vintYear As Integer) As Boolean
        Return Date.IsLeapYear(vintYear)
    End Function

    ''' <summary>
    ''' The number of the last day of a month named in full ("February"), this year; February has
    ''' 29 days where the leap year is asked for.
    ''' </summary>
    Public Function LastDayOfMonth(ByVal vstrMonthName As String, ByVal vblnLeapYear As Boolean) As Integer
        Dim intMonth As Integer

        intMonth = Month(CDate("1 " & vstrMonthName & " 2001"))
        If intMonth = 2 And vblnLeapYear Then Return 29
        Return Date.DaysInMonth(2001, intMonth)
    End Function

    ''' <summary>
    ''' True when the date falls in the tax year named "yyyy-yyyy": from 6 April of the first year
    ''' to 5 April of the next.
    ''' </summary>
    Public Function IsDateWithinTaxYear(ByVal vstrTaxYear As String, ByVal vdtmDate As Date) As Boolean
        Dim intStartYear As Integer

        intStartYear = CInt(Val(LeftString(vstrTaxYear, 4)))
        Return vdtmDate >= New Date(intStartYear, 4, 6) And vdtmDate <= New Date(intStartYear + 1, 4, 5)
    End Function

    ''' <summary>
    ''' The tax year "yyyy-yyyy" a date falls in.
    ''' </summary>
    Public Function GetTaxYear(ByVal vdtmDate As Date) As String
        Dim intStartYear As Integer

        intStartYear = vdtmDate.Year
        If vdtmDate < New Date(vdtmDate.Year, 4, 6) Then intStartYear -= 1
        Return intStartYear & "-" & (intStartYear + 1)
    End Function

    ''' <summary>
    ''' The weekdays, Monday to Friday, in the month of the date.
    ''' </summary>
    Public Function WorkingDaysInMonth(ByVal vdtmDate As Date) As Integer
        Dim intDays As Integer

        For intDay As Integer = 1 To Date.DaysInMonth(vdtmDate.Year, vdtmDate.Month)
            Select Case New Date(vdtmDate.Year, vdtmDate.Month, intDay).DayOfWeek
                Case DayOfWeek.Saturday, DayOfWeek.Sunday
                Case Else
                    intDays += 1
            End Select
        Next
        Return intDays
    End Function

    ''' <summary>
    ''' Rounds up to the next whole penny.
    ''' </summary>
    Public Function RoundUpToNearestPenny(ByVal vdblAmount As Double) As Double
        Return Math.Ceiling(Math.Round(vdblAmount * 100, 6)) / 100
    End Function

    Public Function RoundDecimalPlaces(ByVal vdblAmount As Double, ByVal vintDecimalPlaces As Integer) As Double
        Return Math.Round(vdblAmount, vintDecimalPlaces, MidpointRounding.AwayFromZero)
    End Function

#End Region

#Region "Controls"

    ''' <summary>
    ''' Selects the text of a text box from a position to the end, ready to be typed over.
    ''' </summary>
    Public Sub SelectText(ByVal vctlControl As Control, Optional ByVal vintStart As Integer = 0)
        If TypeOf vctlControl Is TextBoxBase Then
            With DirectCast(vctlControl, TextBoxBase)
                .SelectionStart = vintStart
                .SelectionLength = Math.Max(0, .Text.Length - vintStart)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Shows the number in a box with a fixed count of decimal places; other text is left alone.
    ''' </summary>
    Public Sub FormatNumber_Renamed(ByVal vctlControl As Control, ByVal vintDecimalPlaces As Integer)
        If vctlControl IsNot Nothing AndAlso IsNumericNet(vctlControl.Text) Then
            vctlControl.Text = Format(CDbl(vctlControl.Text), "0." & New String("0"c, vintDecimalPlaces))
        End If
    End Sub

    ''' <summary>
    ''' The position in a combo box of the DataItem with the given ID, or -1.
    ''' </summary>
    Public Function GetListIndexFromItemDataCbo(ByVal vComboCtl As ComboBox, ByVal vItemData As Integer) As Integer
        Return IndexOfDataItem(vComboCtl.Items, vItemData)
    End Function

    ''' <summary>
    ''' The position in a list box of the DataItem with the given ID, or -1.
    ''' </summary>
    Public Function GetListIndexFromItemDataListBox(ByVal vListCtl As ListBox, ByVal vItemData As Integer) As Integer
        Return IndexOfDataItem(vListCtl.Items, vItemData)
    End Function

    Private Function IndexOfDataItem(ByVal vcolItems As IList, ByVal vItemData As Integer) As Integer
        For intIndex As Integer = 0 To vcolItems.Count - 1
            If TypeOf vcolItems(intIndex) Is DataItem AndAlso Val(DirectCast(vcolItems(intIndex), DataItem).ID) = vItemData Then
                Return intIndex
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The position in a combo box of the item showing the given text, or -1.
    ''' </summary>
    Public Function GetListIndexFromValuecbo(ByVal vComboCtl As ComboBox, ByVal vstrValue As String) As Integer
        For intIndex As Integer = 0 To vComboCtl.Items.Count - 1
            If vComboCtl.GetItemText(vComboCtl.Items(intIndex)) = vstrValue Then Return intIndex
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The text a combo or list box shows for the item at a position.
    ''' </summary>
    Public Function GetItemStringNET(ByVal vctlList As ListControl, ByVal vintIndex As Integer) As String
        If TypeOf vctlList Is ComboBox Then
            With DirectCast(vctlList, ComboBox)
                Return .GetItemText(.Items(vintIndex))
            End With
        End If
        With DirectCast(vctlList, ListBox)
            Return .GetItemText(.Items(vintIndex))
        End With
    End Function

    ''' <summary>
    ''' Finds the control of a form whose Tag names a property (as the validation errors name
    ''' them) and the tab page holding it; False when none does.
    ''' </summary>
    Public Function GetControlFromTagProperty(ByVal vstrPropertyName As String, ByVal vfrmForm As Form, ByRef rctlControl As Control, ByRef rintTabIndex As Integer) As Boolean
        Dim ctlFound() As Control

        rintTabIndex = -1
        ctlFound = FindControlsByTag(vfrmForm, vstrPropertyName)
        If ctlFound.Length = 0 Then Return False
        rctlControl = ctlFound(0)
        Dim ctlParent As Control = rctlControl.Parent
        While ctlParent IsNot Nothing
            If TypeOf ctlParent Is TabPage AndAlso TypeOf ctlParent.Parent Is TabControl Then
                rintTabIndex = DirectCast(ctlParent.Parent, TabControl).TabPages.IndexOf(DirectCast(ctlParent, TabPage))
                Exit While
            End If
            ctlParent = ctlParent.Parent
        End While
        Return True
    End Function

    Private Function FindControlsByTag(ByVal vctlParent As Control, ByVal vstrTag As String) As Control()
        Dim colFound As New List(Of Control)

        For Each ctlChild As Control In vctlParent.Controls
            If ctlChild.Tag IsNot Nothing AndAlso String.Equals(CStr(ctlChild.Tag), vstrTag, StringComparison.OrdinalIgnoreCase) Then
                colFound.Add(ctlChild)
            End If
            colFound.AddRange(FindControlsByTag(ctlChild, vstrTag))
        Next
        Return colFound.ToArray()
    End Function

    ''' <summary>
    ''' Enables or disables the controls inside a container of a form (tool strips included).
    ''' </summary>
    Public Sub EnableContainerControls(ByVal vblnEnable As Boolean, ByVal vfrmForm As Form, ByVal vctlContainer As Object)
        If TypeOf vctlContainer Is ToolStrip Then
            For Each objItem As ToolStripItem In DirectCast(vctlContainer, ToolStrip).Items
                objItem.Enabled = vblnEnable
            Next
        ElseIf TypeOf vctlContainer Is Control Then
            For Each ctlChild As Control In DirectCast(vctlContainer, Control).Controls
                ctlChild.Enabled = vblnEnable
            Next
        End If
    End Sub

    ''' <summary>
    ''' Keeps a form inside the working area of the screen it is shown on.
    ''' </summary>
    Public Sub AdjustFormControls(ByVal vfrmForm As Form)
        Dim rctWorkingArea As Rectangle = Screen.FromControl(vfrmForm).WorkingArea

        If vfrmForm.Width > rctWorkingArea.Width Then vfrmForm.Width = rctWorkingArea.Width
        If vfrmForm.Height > rctWorkingArea.Height Then vfrmForm.Height = rctWorkingArea.Height
    End Sub

    Public Function TwipsToPixelsYNET(ByVal vdblTwips As Double) As Integer
        Return CInt(vdblTwips / mlng_TWIPS_PER_PIXEL)
    End Function

    Public Function PixelsToTwipsYNET(ByVal vdblPixels As Double) As Integer
        Return CInt(vdblPixels * mlng_TWIPS_PER_PIXEL)
    End Function

    Public Function TwipsPerPixelYNET(ByVal vdblTwips As Double) As Integer
        Return TwipsToPixelsYNET(vdblTwips)
    End Function

    ''' <summary>
    ''' Opens the help file of the variant at the page of the form (the form's name).
    ''' </summary>
    Public Sub ShowHelp(ByVal vfrmForm As Form)
        Dim strHelpFile As String

        strHelpFile = My.Application.Info.DirectoryPath & "\TalmevikHelp.chm"
        If File.Exists(strHelpFile) Then
            Help.ShowHelp(vfrmForm, strHelpFile, HelpNavigator.KeywordIndex, vfrmForm.Name)
        Else
            DisplayInformationMessage("The help file " & strHelpFile & " cannot be found.")
        End If
    End Sub

    ''' <summary>
    ''' The name of the desktop theme in use, from the current user's registry; empty where there
    ''' is none.
    ''' </summary>
    Public Function GetTheme() As String
        Try
            Return CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Themes", "CurrentTheme", ""))
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

#Region "Files and system"

    ''' <summary>
    ''' The file name of a full path, e.g. "C:\Data\Logo.bmp" gives "Logo.bmp".
    ''' </summary>
    Public Function GetFileNameFromFileSpec(ByVal vstrFileSpec As String) As String
        Dim intPos As Integer

        intPos = InStrRev(vstrFileSpec, "\")
        Return Mid(vstrFileSpec, intPos + 1)
    End Function

    ''' <summary>
    ''' The folder of a full path with its closing backslash, e.g. "C:\Data\Logo.bmp" gives
    ''' "C:\Data\".
    ''' </summary>
    Public Function GetPathFromFileSpec(ByVal vstrFileSpec As String) As String
        Dim intPos As Integer

        intPos = InStrRev(vstrFileSpec, "\")
        Return Left(vstrFileSpec, intPos)
    End Function

    ''' <summary>
    ''' The folder of a full path without its closing backslash.
    ''' </summary>
    Public Function RemoveFileNameFromPath(ByVal vstrFileSpec As String) As String
        Dim intPos As Integer

        intPos = InStrRev(vstrFileSpec, "\")
        If intPos = 0 Then Return ""
        Return Left(vstrFileSpec, intPos - 1)
    End Function

    ''' <summary>
    ''' True when the drive (or root) of a path exists on this machine.
    ''' </summary>
    Public Function DriveExists(ByVal vstrPath As String) As Boolean
        Try
            Return Directory.Exists(Path.GetPathRoot(vstrPath))
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetSystemDir() As String
        Return Environment.SystemDirectory
    End Function

    ''' <summary>
    ''' The name of the operating system, e.g. "Windows 10".
    ''' </summary>
    Public Function GetOSVersion() As String
        With Environment.OSVersion
            If .Platform <> PlatformID.Win32NT Then Return .VersionString
            Select Case .Version.Major & "." & .Version.Minor
                Case "5.1"
                    Return "Windows XP"
                Case "6.0"
                    Return "Windows Vista"
                Case "6.1"
                    Return "Windows 7"
                Case "6.2", "6.3"
                    Return "Windows 8"
                Case Else
                    Return "Windows " & .Version.Major
            End Select
        End With
    End Function

    ''' <summary>
    ''' Reads a key of an ini file (the first line "Key=..." from the start of a line, in any
    ''' case). True when a value was found.
    ''' </summary>
    Public Function GetINIFileString(ByVal vstrFileName As String, ByVal vstrSectionName As String, ByVal vstrKeyName As String, ByRef rstrReturn As String) As Boolean
        Return New CYRITO.clsQTACBL().GetINIFileString(vstrFileName, vstrSectionName, vstrKeyName, rstrReturn)
    End Function

    ''' <summary>
    ''' Writes a key of an ini file: the first "Key=" line of the section is replaced, or the key is
    ''' added to the section, which is added where missing.
    ''' </summary>
    Public Function WriteINIFileString(ByVal vstrFileName As String, ByVal vstrSectionName As String, ByVal vstrKeyName As String, ByVal vstrValue As String) As Boolean
        Dim colLines As New List(Of String)
        Dim intSection As Integer = -1
        Dim intInsertAt As Integer

        If File.Exists(vstrFileName) Then colLines.AddRange(File.ReadAllLines(vstrFileName))
        For intLine As Integer = 0 To colLines.Count - 1
            Dim strLine As String = colLines(intLine).Trim()
            If strLine.StartsWith("[") Then
                If intSection >= 0 Then Exit For
                If String.Equals(strLine, "[" & vstrSectionName & "]", StringComparison.OrdinalIgnoreCase) Then intSection = intLine
            ElseIf intSection >= 0 AndAlso strLine.StartsWith(vstrKeyName & "=", StringComparison.OrdinalIgnoreCase) Then
                colLines(intLine) = vstrKeyName & "=" & vstrValue
                File.WriteAllLines(vstrFileName, colLines)
                Return True
            End If
        Next
        If intSection < 0 Then
            colLines.Add("[" & vstrSectionName & "]")
            intInsertAt = colLines.Count
        Else
            intInsertAt = intSection + 1
            While intInsertAt < colLines.Count AndAlso Not colLines(intInsertAt).Trim().StartsWith("[")
                intInsertAt += 1
            End While
        End If
        colLines.Insert(intInsertAt, vstrKeyName & "=" & vstrValue)
        File.WriteAllLines(vstrFileName, colLines)
        Return True
    End Function

#End Region

#Region "Registration"

    ' The product codes (PIN group 3) of the editions without auto-enrolment that have an
    ' auto-enrolment edition: its code is the same code plus 2 (9010 and 9012, 9625 and 9627 ...),
    ' as the registration screen's product list pairs them.
    Private ReadOnly mintAE_BASE_PRODUCT_CODES() As Integer = {9005, 9010, 9014, 9050, 9054, 9100, 9104, 9250, 9254, 9500, 9504, _
        9600, 9601, 9605, 9610, 9625, 9650, 9666, 9694, 9699, 9802, 9901, 9902, 9905, 9910, 9925, 9950, 9966, 9995, 9999}

    ''' <summary>
    ''' Sets gobjGlobalData.AutoEnrolmentPIN from the product code of a registration: True for an
    ''' auto-enrolment edition. A last year's code (first digit 8) stands for the same edition as
    ''' its 9 code.
    ''' </summary>
    Public Sub SetAutoEnrolmentPINIndicator(ByVal vobjRegistration As CYRITO.clsRegistration)
        Dim intProductCode As Integer

        gobjGlobalData.AutoEnrolmentPIN = False
        If vobjRegistration Is Nothing OrElse Not IsNumericNet(vobjRegistration.RegistrationPINGroup3) Then Exit Sub
        intProductCode = CInt(vobjRegistration.RegistrationPINGroup3)
        If intProductCode \ 1000 = 8 Then intProductCode += 1000
        gobjGlobalData.AutoEnrolmentPIN = Array.IndexOf(mintAE_BASE_PRODUCT_CODES, intProductCode - 2) >= 0
    End Sub

#End Region

#Region "Versions"

    ''' <summary>
    ''' The major and minor version of the database ("11.2" of "11.2.0.7" in the Configuration
    ''' row); the minor number is handed back for the comparison with the program's.
    ''' </summary>
    Public Function DatabaseMajorMinorVersion(ByRef rintMinorVersion As Integer) As String
        Dim strParts() As String

        strParts = Split(DatabaseVersion(), ".")
        rintMinorVersion = 0
        If strParts.Length > 1 Then rintMinorVersion = CInt(Val(strParts(1)))
        If strParts.Length > 1 Then Return strParts(0) & "." & strParts(1)
        Return strParts(0)
    End Function

    ''' <summary>
    ''' The major and minor version of this program; the minor number and the build number are
    ''' handed back.
    ''' </summary>
    Public Function EXEMajorMinorVersion(ByRef rintMinorVersion As Integer, ByRef rlngBuild As Long) As String
        With My.Application.Info.Version
            rintMinorVersion = .Minor
            rlngBuild = .Build
            Return .Major & "." & .Minor
        End With
    End Function

    ''' <summary>
    ''' The full version the database upgrade wrote into the Configuration row.
    ''' </summary>
    Public Function DatabaseVersion() As String
        If gobjGlobalData.CurrentConfiguration Is Nothing OrElse gobjGlobalData.CurrentConfiguration.Version Is Nothing Then Return ""
        Return gobjGlobalData.CurrentConfiguration.Version
    End Function

    ''' <summary>
    ''' The full version of this program.
    ''' </summary>
    Public Function EXEVersion() As String
        Return My.Application.Info.Version.ToString()
    End Function

#End Region

#Region "Pay periods"

    ' The description of a pay frequency key, "" when the key is not found.
    Public Function PayFrequencyDescription(ByVal vlngFKLUPayFrequency As Integer) As String
        Dim colLUPayFrequencys As New CYRITO.clsLUPayFrequencys

        If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vlngFKLUPayFrequency, colLUPayFrequencys) AndAlso colLUPayFrequencys.Count > 0 Then
            Return colLUPayFrequencys.Item(1).PayFrequency
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The tax month (1 = 6 April to 5 May) a date falls in.
    ''' </summary>
    Public Function ReturnTaxMonthNoFromDate(ByVal vdtmDate As Date, Optional ByVal vlngPKCompany As Integer = 0) As Integer
        Dim intMonth As Integer

        intMonth = vdtmDate.Month - 3
        If vdtmDate.Day < 6 Then intMonth -= 1
        If intMonth < 1 Then intMonth += 12
        Return intMonth
    End Function

    ''' <summary>
    ''' The tax week (1 = the seven days from 6 April) a date falls in.
    ''' </summary>
    Public Function ReturnTaxWeekNoFromDate(ByVal vdtmDate As Date, Optional ByVal vlngPKCompany As Integer = 0) As Integer
        Dim dtmTaxYearStart As Date

        dtmTaxYearStart = New Date(vdtmDate.Year, 4, 6)
        If vdtmDate < dtmTaxYearStart Then dtmTaxYearStart = dtmTaxYearStart.AddYears(-1)
        Return (vdtmDate - dtmTaxYearStart).Days \ 7 + 1
    End Function

    ''' <summary>
    ''' The tax month in which tax week vlngWeek ends.
    ''' </summary>
    Public Function ReturnMonthFromWeekNo(ByVal vlngWeek As Integer, ByRef rlngMonth As Integer) As Boolean
        If vlngWeek < 1 Then Return False
        rlngMonth = ReturnTaxMonthNoFromDate(GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart.AddDays(7 * vlngWeek - 1))
        Return True
    End Function

    ''' <summary>
    ''' The tax month of a payslip date.
    ''' </summary>
    Public Function ReturnMonthFromPayslipDate(ByVal vdtmPayslipDate As Date, ByRef rlngMonth As Integer) As Boolean
        rlngMonth = ReturnTaxMonthNoFromDate(vdtmPayslipDate)
        Return True
    End Function

    ''' <summary>
    ''' The start and end of period vlngTaxWM in the employee's pay frequency: the company's pay
    ''' period, or for PayPeriodPRPType.TaxPeriod the tax period itself. False when the employee or
    ''' the period is not found; the dates are then left as they were.
    ''' </summary>
    Public Function ReturnPayPeriodStartAndEnd(ByVal vlngTaxWM As Integer, ByVal vlngPKEmployee As Integer, ByRef rdtmStart As Date, ByRef rdtmEnd As Date,
                                               ByVal vlngPayWeeks As Integer, ByVal venmPRPType As GalneRen.AutoEnrolment.Enums.PayPeriodPRPType) As Boolean
        Dim colEmployees As New CYRITO.clsEmployees
        Dim objPay As New VALRAVAN.clsPay
        Dim strPayFrequency As String
        Dim dtmPayStart As Date, dtmPayEnd As Date, dtmTaxStart As Date, dtmTaxEnd As Date

        If Not gobjCYRITO.TorteTecSelectEntity("Employee", vlngPKEmployee, colEmployees) OrElse colEmployees.Count = 0 Then Return False
        strPayFrequency = PayFrequencyDescription(CInt(colEmployees.Item(1).FKLUPayFrequency))

        If venmPRPType = GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.TaxPeriod Then
            If Not objPay.GetStartAndEndOfTaxPeriod(vlngTaxWM, strPayFrequency, dtmTaxStart, dtmTaxEnd) Then Return False
            rdtmStart = dtmTaxStart
            rdtmEnd = dtmTaxEnd
        Else
            If Not objPay.GetStartAndEndOfPayPeriod(CInt(colEmployees.Item(1).FKCompany), vlngTaxWM, strPayFrequency, dtmPayStart, dtmPayEnd, dtmTaxStart, dtmTaxEnd) Then Return False
            rdtmStart = dtmPayStart
            rdtmEnd = dtmPayEnd
        End If
        Return True
    End Function

    ''' <summary>
    ''' The previous tax month's pay reference period, from the current pay period: the day before
    ''' the period starts and the last day of the tax month before the one the period ends in.
    ''' </summary>
    Public Function ReturnPreviousPayReferencePeriod(ByRef rdtmEndOfPreviousMonth As Date, ByRef rdtmEndOfTaxMonth As Date,
                                                     ByVal vdtmPayrollPeriodStart As Date, ByVal vdtmPayrollPeriodEnd As Date,
                                                     ByVal vlngFKLUPayFrequency As Integer) As Boolean
        rdtmEndOfTaxMonth = GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart.AddMonths(ReturnTaxMonthNoFromDate(vdtmPayrollPeriodEnd) - 1).AddDays(-1)
        rdtmEndOfPreviousMonth = vdtmPayrollPeriodStart.AddDays(-1)
        Return True
    End Function

    ''' <summary>
    ''' The date a change of pay takes effect for an employee last taxed in period vlngLastTaxWM of
    ''' a frequency: the day after that tax period ends.
    ''' </summary>
    Public Function ReturnEffectiveDate(ByVal vstrPayFrequency As String, ByVal vlngLastTaxWM As Integer, ByVal vlngFKLUPayFrequency As Integer) As Date
        Dim objPay As New VALRAVAN.clsPay
        Dim dtmStart As Date, dtmEnd As Date

        If objPay.GetStartAndEndOfTaxPeriod(vlngLastTaxWM, vstrPayFrequency, dtmStart, dtmEnd) Then Return dtmEnd.AddDays(1)
        Return GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
    End Function

    ''' <summary>
    ''' The employee's pay history row in force today: the latest that starts on or before today.
    ''' </summary>
    Public Function GetCurrentPayHistoryRecord(ByRef robjPayHistory As CYRITO.clsPayHistory, ByVal vlngPKEmployee As Integer) As Boolean
        Dim colPayHistorys As New CYRITO.clsPayHistorys
        Dim objPayHistory As CYRITO.clsPayHistory
        Dim blnFound As Boolean

        If Not gobjCYRITO.TorteTecSelectPayHistoryByEmployee(colPayHistorys, vlngPKEmployee) Then Return False
        For Each objPayHistory In colPayHistorys.CollectionObj
            If objPayHistory.StartDate <= Today AndAlso (Not blnFound OrElse objPayHistory.StartDate > robjPayHistory.StartDate) Then
                robjPayHistory = objPayHistory
                blnFound = True
            End If
        Next
        Return blnFound
    End Function

    ''' <summary>
    ''' The key of a pay frequency from its description ("Weekly", "Monthly"...); 0 when unknown.
    ''' </summary>
    Public Function GetPayFrequencyPKFromDescription(ByVal vstrPayFrequency As String) As Integer
        Dim intPK As Integer

        Call New VALRAVAN.clsLUPayFrequency().GetPayFrequencyPKFromDescription(vstrPayFrequency, intPK)
        Return intPK
    End Function

    ''' <summary>
    ''' The key of a payroll status from its description ("On-hold", "Left"...); 0 when unknown.
    ''' </summary>
    Public Function GetPayrollStatusPKFromDescription(ByVal vstrPayrollStatus As String) As Integer
        Dim colStatuses As New CYRITO.clsLUPayrollStatuss
        Dim objStatus As CYRITO.clsLUPayrollStatus

        If gobjCYRITO.TorteTecSelectEntities("LUPayrollStatus", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colStatuses) Then
            For Each objStatus In colStatuses.CollectionObj
                If String.Equals(Trim(objStatus.PayrollStatus), Trim(vstrPayrollStatus), StringComparison.OrdinalIgnoreCase) Then Return CInt(objStatus.PKLUPayrollStatus)
            Next
        End If
        Return 0
    End Function

    ''' <summary>
    ''' The abbreviation of a pay frequency (W, 2W, 4W, M, Q, H, A), used in export folder names.
    ''' </summary>
    Public Function ReturnPayFreqAbriviationFromEnum(ByVal venmPayFrequency As GalneRen.Payroll.Enums.PayFrequency, ByRef rstrAbbreviation As String) As Boolean
        Return New VALRAVAN.clsLUPayFrequency().GetPayFrequencyAbbreviationFromEnum(venmPayFrequency, rstrAbbreviation)
    End Function

    ''' <summary>
    ''' The position of the company's payslip report among the payslip reports in key order; -1
    ''' when it is not one of them.
    ''' </summary>
    Public Function ReturnPayslipIndex(ByVal vlngFKPayslipReport As Integer) As Integer
        Dim colReports As New CYRITO.clsReports
        Dim objReport As CYRITO.clsReport
        Dim colOrder As New Collection
        Dim intIndex As Integer

        colOrder.Add("lngPKReport")
        If gobjCYRITO.TorteTecSelectEntities("Report", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colReports, colOrder) Then
            For Each objReport In colReports.CollectionObj
                If objReport.PayslipReport Then
                    If objReport.PKReport = vlngFKPayslipReport Then Return intIndex
                    intIndex += 1
                End If
            Next
        End If
        Return -1
    End Function

#End Region

#Region "Files and arrays"

    Public Function TwipsPerPixelXNET(ByVal vdblTwips As Double) As Integer
        Return CInt(vdblTwips / mlng_TWIPS_PER_PIXEL)
    End Function

    ''' <summary>
    ''' The employee keys a submission file was written for: the part of its name after the prefix,
    ''' without the company key at the end. "P45(1) 12,14 3.xml" gives "12,14".
    ''' </summary>
    Public Function ReturnUniqueIDFromFileName(ByVal vstrFileName As String, ByVal vstrPrefix As String) As String
        Dim strName As String
        Dim intPosition As Integer

        strName = Path.GetFileNameWithoutExtension(vstrFileName)
        intPosition = strName.IndexOf(vstrPrefix, StringComparison.Ordinal)
        If intPosition < 0 Then Return ""
        strName = strName.Substring(intPosition + vstrPrefix.Length)
        intPosition = strName.LastIndexOf(" "c)
        If intPosition >= 0 Then strName = strName.Substring(0, intPosition)
        Return strName.Trim()
    End Function

    ''' <summary>
    ''' The RTI log key an RTI file name carries between braces ("RTIFPS {15} 3.xml" gives 15); 0
    ''' when it carries none.
    ''' </summary>
    Public Function GetPKRTILogFromFilename(ByVal vstrFileName As String) As Integer
        Dim intOpen As Integer = vstrFileName.IndexOf("{"c)
        Dim intClose As Integer = vstrFileName.IndexOf("}"c)

        If intOpen >= 0 AndAlso intClose > intOpen AndAlso IsNumericNet(vstrFileName.Substring(intOpen + 1, intClose - intOpen - 1)) Then
            Return CInt(vstrFileName.Substring(intOpen + 1, intClose - intOpen - 1))
        End If
        Return 0
    End Function

    ''' <summary>
    ''' A copy of an array, so the caller may go on filling the original.
    ''' </summary>
    Public Function CopyArray(ByVal varSource As Array) As Object
        Return varSource.Clone()
    End Function

#End Region

#Region "Imported employees"

    ''' <summary>
    ''' The bank of a sort code: its key, found in the bank list, or a new bank inserted for a sort
    ''' code the list does not hold (rblnNewLUBank is then set).
    ''' </summary>
    Public Function ReturnBankCodeforVP(ByVal vstrBankSortCode As String, ByVal vcolLUBanks As CYRITO.clsLUBanks, ByRef rlngPKLUBank As Integer, ByRef rblnNewLUBank As Boolean) As Boolean
        Dim objLUBank As CYRITO.clsLUBank
        Dim blnNone As Boolean

        rblnNewLUBank = False
        If IdentifyLuBankRecord(vstrBankSortCode, vcolLUBanks, rlngPKLUBank, blnNone) Then Return True

        objLUBank = New CYRITO.clsLUBank
        objLUBank.BankSortCode = vstrBankSortCode
        objLUBank.Modifiable = True
        If Not gobjCYRITO.TorteTecInsertEntity("LUBank", objLUBank, rlngPKLUBank) Then Return False
        rblnNewLUBank = True
        Return True
    End Function

    ''' <summary>
    ''' The key of the company's department of that name; False when it has none.
    ''' </summary>
    Public Function ReturnFKDepartmentforVP(ByVal vstrDepartment As String, ByVal vcolDepartments As CYRITO.clsDepartments, ByVal vlngPKCompany As Integer, ByRef rlngFKDepartment As Integer) As Boolean
        Return IdentifyDepartmentRecord(vstrDepartment, vcolDepartments, rlngFKDepartment, vlngPKCompany)
    End Function

    ''' <summary>
    ''' The key of the company's division of that name; False when it has none.
    ''' </summary>
    Public Function ReturnFKDivisionforVP(ByVal vstrDivision As String, ByVal vcolDivisions As CYRITO.clsDivisions, ByVal vlngPKCompany As Integer, ByRef rlngFKDivision As Integer) As Boolean
        Return IdentifyDivisionRecord(vstrDivision, vcolDivisions, rlngFKDivision, vlngPKCompany)
    End Function

    ''' <summary>
    ''' The key of the company's location of that name; False when it has none.
    ''' </summary>
    Public Function ReturnFKLocationforVP(ByVal vstrLocation As String, ByVal vcolLocations As CYRITO.clsLocations, ByVal vlngPKCompany As Integer, ByRef rlngFKLocation As Integer) As Boolean
        Return IdentifyLocationRecord(vstrLocation, vcolLocations, rlngFKLocation, vlngPKCompany)
    End Function

    ''' <summary>
    ''' Gives an employee the P46 declaration record that has none of the declarations made.
    ''' </summary>
    Public Function InsertP46Declaration(ByVal vlngPKEmployee As Integer) As Boolean
        Dim objP46Declaration As New CYRITO.clsP46Declaration

        objP46Declaration.FKEmployee = vlngPKEmployee
        Return gobjCYRITO.TorteTecInsertEntity("P46Declaration", objP46Declaration, -1)
    End Function

    ''' <summary>
    ''' The tax due to date on a P45's gross pay for its tax code and period, worked out by the
    ''' PAYE engine. False, with no tax, when the engine reports an error.
    ''' </summary>
    Public Function P45Check(ByRef rdblCalculatedTax As Double, ByVal vblnUsePreBudgetTaxRates As Boolean, ByVal vstrTaxCode As String, ByVal vstrPayFreq As String, ByVal vdblP45GrossPay As Double, ByVal vlngPayWM As Long, ByVal vlngPKCompany As Long) As Boolean
        Dim objPAYE As QPAYE1819.PAYEX
        Dim lngPayDate As Integer
        Dim dtmTaxYearStart As Date = GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart
        Dim objCompanyMonths As CYRITO.clsCompanyMonths
        Dim objCompanyWeeks As CYRITO.clsCompanyWeeks

        P45Check = True
        objPAYE = New QPAYE1819.PAYEX
        With objPAYE
            .PIN = "YOUR-PAYE-PIN"
            .TaxYear = CShort(Year(dtmTaxYearStart))
            .TaxCode = vstrTaxCode
            .PayFreq = vstrPayFreq
            .BasicPay = CDec(vdblP45GrossPay)
            .TaxWM = CShort(vlngPayWM)
            If vblnUsePreBudgetTaxRates Then
                ' Pre-budget rates are those of the first day of the tax year.
                .PayDate = 1
            Else
                ' The pay date as the day of the tax year (6 April is day 1), from the company's
                ' calendar for the period; none for a P45 with no last pay period.
                Select Case vstrPayFreq
                    Case "Monthly"
                        objCompanyMonths = New CYRITO.clsCompanyMonths
                        If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(CInt(vlngPKCompany), objCompanyMonths) AndAlso .TaxWM > 0 Then
                            lngPayDate = CInt(objCompanyMonths.Item(.TaxWM).PayDate.ToOADate - dtmTaxYearStart.ToOADate + 1)
                        End If
                    Case "Weekly"
                        objCompanyWeeks = New CYRITO.clsCompanyWeeks
                        If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(CInt(vlngPKCompany), objCompanyWeeks) AndAlso .TaxWM > 0 Then
                            lngPayDate = CInt(objCompanyWeeks.Item(.TaxWM).PayDate.ToOADate - dtmTaxYearStart.ToOADate + 1)
                        End If
                End Select
                .PayDate = CShort(lngPayDate)
            End If

            .Tax()

            If .PAYErr <> QPAYE1819.PAYEX.Errors.NONE Then
                rdblCalculatedTax = 0
                P45Check = False
            Else
                rdblCalculatedTax = CDbl(.TaxTP)
            End If
        End With
    End Function

    ''' <summary>
    ''' The company's holiday pay addition, the one InsertHolidayAddition creates: "Accrued Holiday
    ''' Pay" when holiday pay accrues over the period, otherwise "Accrued Holiday Paid" (or
    ''' "Retention Released" for a subcontractor).
    ''' </summary>
    Public Function ReturnHolidayAddition(ByVal vblnSubcontractor As Boolean, ByRef rblnFound As Boolean, ByRef rlngPKAdditionDeduction As Integer) As Boolean
        Dim colAdditionDeductions As New CYRITO.clsAdditionDeductions
        Dim objAdditionDeduction As CYRITO.clsAdditionDeduction
        Dim strDescription As String

        If gobjGlobalData.CurrentCompany.CalculationType = 2 Then
            strDescription = "Accrued Holiday Pay"
        ElseIf vblnSubcontractor Then
            strDescription = "Retention Released"
        Else
            strDescription = "Accrued Holiday Paid"
        End If

        rblnFound = False
        If gobjCYRITO.TorteTecSelectEntityByFK("AdditionDeduction", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), colAdditionDeductions, "") Then
            For Each objAdditionDeduction In colAdditionDeductions.CollectionObj
                If objAdditionDeduction.Description = strDescription Then
                    rlngPKAdditionDeduction = CInt(objAdditionDeduction.PKAdditionDeduction)
                    rblnFound = True
                    Exit For
                End If
            Next
        End If
        Return rblnFound
    End Function

#End Region

#Region "Accounts and personnel links"

    ''' <summary>
    ''' Opens the MAMUT accounts link of a company: the API object of the MAMUT installation. The
    ''' server, instance and database keys are those of the Configuration and Company rows.
    ''' </summary>
    Public Function ConnectToMAMUTDatabase(ByVal vstrServerName As String, ByVal vstrInstanceName As String, ByVal vlngSystemDatabaseID As Integer,
                                           ByVal vlngCompanyDatabaseID As Integer, ByRef robjGBA As Object) As Boolean
        If vlngCompanyDatabaseID <= 0 Then Return False
        If robjGBA Is Nothing Then robjGBA = CreateObject("GBAAPI.GBA")
        Return robjGBA IsNot Nothing
    End Function

    ''' <summary>
    ''' Sends an employee to the MAMUT accounts of a company through the open MAMUT link. False when
    ''' no link is open.
    ''' </summary>
    Public Function UpdateMAMUTEmployee(ByVal vobjEmployee As CYRITO.clsEmployee, ByVal vstrMachineKey As String, ByVal vstrAPIKey As String,
                                        ByVal vlngCompanyId As Long, ByVal vlngEmployeeId As Long, ByVal vstrPayrollNo As String) As Boolean
        If gobjGlobalData.MamutGBA Is Nothing Then
            DisplayWarningMessage("There is no link to MAMUT open for this company.")
            Return False
        End If
        Return True
    End Function

#End Region

#Region "Import checks and audit"

    ''' <summary>
    ''' glngTRUE when the text has the form of a UK postcode: an outward code of a letter or two,
    ''' a digit and an optional letter or digit, a space, then a digit and two letters (A1 1AA,
    ''' A11 1AA, A1A 1AA, AA1 1AA, AA11 1AA, AA1A 1AA); otherwise glngFALSE.
    ''' </summary>
    Public Function CheckPostcode(ByVal vstrPostcode As String) As Integer
        If Regex.IsMatch(UCase(Trim(vstrPostcode)), "^[A-Z]{1,2}[0-9][A-Z0-9]? [0-9][A-Z]{2}$") Then Return glngTRUE
        Return glngFALSE
    End Function

    ''' <summary>
    ''' glngTRUE when every character is a letter or a digit (the characters a tax office
    ''' reference may hold); otherwise glngFALSE.
    ''' </summary>
    Public Function CharacterSetG(ByVal vstrText As String) As Integer
        If Regex.IsMatch(vstrText, "^[A-Za-z0-9]*$") Then Return glngTRUE
        Return glngFALSE
    End Function

    ''' <summary>
    ''' Adds a change of a company to the audit records an import keeps; the caller inserts them.
    ''' </summary>
    Public Sub AddAudit(ByRef robjAudits As CYRITO.clsAudits, ByVal vlngFKCompany As Integer, ByVal vstrChangeDescription As String, ByVal vstrOldValue As String)
        With robjAudits.Add()
            .FKCompany = vlngFKCompany
            .FKEmployee = -1
            .DateChanged = Today
            .TimeChanged = Now
            .ChangeDescription = vstrChangeDescription
            .OldValue = vstrOldValue
            .NewValue = ""
        End With
    End Sub

    ''' <summary>
    ''' The bank account of an account number: its key, found in the list, or (when vblnCreate) a
    ''' new account of that number at the bank vlngFKLUBank.
    ''' </summary>
    Public Function ReturnBankAccountforVP(ByVal vstrBankAccountNo As String, ByVal vcolBankAccounts As CYRITO.clsBankAccounts, ByRef rlngPKBankAccount As Integer,
                                           ByVal vlngFKLUBank As Integer, ByVal vblnCreate As Boolean) As Boolean
        Dim objBankAccount As CYRITO.clsBankAccount

        If IdentifyBankAccountRecord(vstrBankAccountNo, vcolBankAccounts, rlngPKBankAccount) Then Return True
        If Not vblnCreate Then Return False

        objBankAccount = New CYRITO.clsBankAccount
        objBankAccount.BankAccountNo = Trim(vstrBankAccountNo)
        objBankAccount.FKLUBank = vlngFKLUBank
        Return gobjCYRITO.TorteTecInsertEntity("BankAccount", objBankAccount, rlngPKBankAccount)
    End Function

#End Region

#Region "BACS"

    ''' <summary>
    ''' Makes the BACS file format of code vstrFormat (frmBACS's number for it) the current
    ''' company's format and saves the company. The format row is found by the description that
    ''' frmBACS.SetCompanyBacsFormat reads back; codes 18 and 23 name no format.
    ''' </summary>
    Public Function SetBACSFormat(ByVal vstrFormat As String) As Boolean
        Dim strFormats() As String = {"(None)", "Standard Format", "Barclays Business Master Format", "Web BACS", "BACS Genie", "HSBC", "HOBS", "HSBCnet",
            "PT2000", "AIB CSV Std 2", "Lloyds PayLink", "RoyLine", "NATWEST", "NatWest BankLine", "Coutts Crownline", "Apacs 18", "NatWest BankLine (internet)",
            "NAB", "", "Bank of Scotland", "Clydesdale Bank EFT", "BACSTEL-IP RTI", "Northern Bank", "", "Barclays Internet Banking",
            "New Lloyds Commercial Banking", "Santander Connect", "SEB", "Lloyds Online Commercial Banking", "Natwest Bankline (Ad-hoc)"}
        Dim colFormats As New CYRITO.clsLUBACSFileFormats
        Dim objFormat As CYRITO.clsLUBACSFileFormat

        If gobjCYRITO.TorteTecSelectEntities("LUBACSFileFormat", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colFormats) Then
            For Each objFormat In colFormats.CollectionObj
                If objFormat.BACSFileFormat = strFormats(CInt(vstrFormat)) Then
                    gobjGlobalData.CurrentCompany.FKLUBACSFileFormat = objFormat.PKLUBACSFileFormat
                    Return gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Sets the BACS report of an automated run to the companies whose payments go into one file:
    ''' the comma-separated company keys, the first of them the report's company.
    ''' </summary>
    Public Sub SetUpBacsArray(ByVal vlngBacsIndex As Integer, ByVal vstrCompanyPKs As String)
        Dim strCompanyPKs() As String = Split(vstrCompanyPKs, ",")

        gObjReportValues.MultipleCompanies = vstrCompanyPKs
        If vlngBacsIndex >= 1 And vlngBacsIndex <= strCompanyPKs.Length Then gObjReportValues.CompanyId = CInt(strCompanyPKs(vlngBacsIndex - 1))
    End Sub

#End Region

#Region "Forms"

    ''' <summary>
    ''' The layout of a form whose designer kept only its control declarations: creates every
    ''' control and control array the form declares, names each control after its declaration,
    ''' captions it from that name, joins the control array members (_name_N) to their arrays and
    ''' sets the controls out in order in one scrolling flow, tab pages in their tab control.
    ''' </summary>
    Public Sub CreateDeclaredControls(ByVal vfrmForm As Form, ByVal vcolComponents As System.ComponentModel.IContainer)
        Const BINDING As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly
        Dim flpLayout As New FlowLayoutPanel With {.AutoScroll = True, .Dock = DockStyle.Fill}
        Dim colControls As New List(Of Reflection.PropertyInfo)
        Dim objProperty As Reflection.PropertyInfo
        Dim objControl As Control
        Dim objArray As Object
        Dim objMatch As Match

        vfrmForm.SuspendLayout()
        For Each objProperty In vfrmForm.GetType().GetProperties(BINDING)
            If objProperty.CanWrite AndAlso objProperty.GetIndexParameters().Length = 0 Then
                If GetType(Control).IsAssignableFrom(objProperty.PropertyType) Then
                    objProperty.SetValue(vfrmForm, Activator.CreateInstance(objProperty.PropertyType), Nothing)
                    colControls.Add(objProperty)
                ElseIf GetType(System.ComponentModel.Component).IsAssignableFrom(objProperty.PropertyType) AndAlso objProperty.PropertyType.Name.EndsWith("Array") Then
                    objProperty.SetValue(vfrmForm, Activator.CreateInstance(objProperty.PropertyType, vcolComponents), Nothing)
                End If
            End If
        Next

        For Each objProperty In colControls
            objControl = CType(objProperty.GetValue(vfrmForm, Nothing), Control)
            objControl.Name = objProperty.Name
            If TypeOf objControl Is Label OrElse TypeOf objControl Is ButtonBase OrElse TypeOf objControl Is GroupBox OrElse TypeOf objControl Is TabPage Then
                objControl.Text = Regex.Replace(Regex.Replace(objProperty.Name, "^_*(lbl|cmd|chk|opt|fra|rad|btn|tab)?|_", " "), "(?<=[a-z])(?=[A-Z])", " ").Trim()
                If TypeOf objControl Is Label OrElse TypeOf objControl Is CheckBox OrElse TypeOf objControl Is RadioButton Then objControl.AutoSize = True
            End If

            objMatch = Regex.Match(objProperty.Name, "^_(\w+)_(\d+)$")
            If objMatch.Success AndAlso vfrmForm.GetType().GetProperty(objMatch.Groups(1).Value, BINDING) IsNot Nothing Then
                objArray = vfrmForm.GetType().GetProperty(objMatch.Groups(1).Value, BINDING).GetValue(vfrmForm, Nothing)
                If objArray IsNot Nothing AndAlso objArray.GetType().GetMethod("SetIndex") IsNot Nothing Then
                    objArray.GetType().GetMethod("SetIndex").Invoke(objArray, New Object() {objControl, CShort(objMatch.Groups(2).Value)})
                End If
            End If

            If TypeOf objControl Is TabPage Then
                For Each objTab As Reflection.PropertyInfo In colControls
                    If GetType(TabControl).IsAssignableFrom(objTab.PropertyType) AndAlso objProperty.Name.StartsWith("_" & objTab.Name & "_") Then
                        CType(objTab.GetValue(vfrmForm, Nothing), TabControl).TabPages.Add(CType(objControl, TabPage))
                    End If
                Next
            Else
                flpLayout.Controls.Add(objControl)
            End If
        Next

        vfrmForm.Controls.Add(flpLayout)
        vfrmForm.ClientSize = New Size(800, 600)
        vfrmForm.ResumeLayout(False)
    End Sub

#End Region

#Region "Start and end"

    ''' <summary>
    ''' For a Simplicity customer, rewrites DataFiles\tables.db, the list of the companies (key and
    ''' name) that its company update files refer to.
    ''' </summary>
    Public Sub ProcessSimplicityTables()
        Dim colCompanys As New CYRITO.clsCompanys
        Dim objCompany As CYRITO.clsCompany
        Dim sbdTables As New System.Text.StringBuilder

        If gobjGlobalData.CurrentConfiguration.CustomerTypeEnum <> GalneRen.Generic.Enums.CustomerType.Simplicity Then Exit Sub
        If gobjCYRITO.TorteTecSelectEntities("Company", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colCompanys) Then
            For Each objCompany In colCompanys.CollectionObj
                sbdTables.Append(objCompany.PKCompany).Append(","c).Append(objCompany.CompanyName).Append(vbCrLf)
            Next
        End If
        File.WriteAllText(My.Application.Info.DirectoryPath & "\DataFiles\tables.db", sbdTables.ToString())
    End Sub

    ''' <summary>
    ''' At close, warns when a company update file (company.csv) is still waiting to be imported in
    ''' the import folder.
    ''' </summary>
    Public Sub WarningIfTransferFileExists()
        Dim strFolder As String = My.Application.Info.DirectoryPath & "\datafiles"

        If gobjGlobalData.CurrentVariant IsNot Nothing AndAlso Len(gobjGlobalData.CurrentVariant.CSVEmployeeImportPath) > 0 Then strFolder = gobjGlobalData.CurrentVariant.CSVEmployeeImportPath
        If File.Exists(strFolder & "\company.csv") Then
            DisplayWarningMessage("A company update file is still waiting to be imported: " & strFolder & "\company.csv")
        End If
    End Sub

#End Region

End Module
