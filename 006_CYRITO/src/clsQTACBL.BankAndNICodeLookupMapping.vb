' Moves five kinds of lookup records (BACS file formats, banks, NI codes, pay frequencies and
' payment methods) between their business objects and ADODB. Each Append…QueryParams method adds
' the object's data columns to an ADODB.Command as input parameters, in a fixed order. That order
' is sort order, modifiable flag, the text value or values, an optional enumeration value, then
' the previous-year key. Each CopyRstToCollFor… method walks a recordset from its first row and
' builds a new collection of objects, replacing database nulls with fixed defaults. The methods
' are Private, share no state, and tag errors with their own name before re-raising them to the
' caller inside clsQTACBL.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports GALNETECDA
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Partial Public Class clsQTACBL

    ''' <summary>
    ''' Appends four input parameters in the order SortOrder, Modifiable, BACSFileFormat,
    ''' FKLUBACSFileFormatPreviousYear. PKLUBACSFileFormat is not among them, so the command's query
    ''' must expect exactly these four data values. Returns True only after every append succeeds; a
    ''' failure is re-raised to the caller, not reported as False.
    ''' </summary>
    Private Function AppendLUBACSFileFormatQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                               ByVal vobjLUBACSFileFormat As clsLUBACSFileFormat) _
                                               As Boolean

        ' Specify behaviour on error.
        On Error GoTo AppendLUBACSFileFormatQueryParamsError

        ' Parameters are added after any the command already holds, and the call order sets the
        ' order in which they are passed. The query's parameter list must match this sequence, and
        ' calling the method twice on one command adds a second set.
        With rcmdTorteTec
            '    ?              ?          ?         : SortOrder. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngSortOrder:", _
                                                adInteger, adParamInput, , _
                                                vobjLUBACSFileFormat.SortOrder))
            '    ?              ?          ?         : Modifiable. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("blnModifiable:", _
                                                adBoolean, adParamInput, , _
                                                vobjLUBACSFileFormat.Modifiable))
            '    ?              ?          ?         : BACSFileFormat. Type ADODB.Parameter.
            ' Set up zero length string instead of null string as Access cannot handle them.
            If vobjLUBACSFileFormat.BACSFileFormat Is Nothing Then vobjLUBACSFileFormat.BACSFileFormat = ""
            ' The declared size of 40 is the maximum length of this varchar parameter. The Nothing
            ' check above assigns "" on the passed object itself, so BACSFileFormat stays "" on
            ' that object after the call.
            .Parameters.Append(.CreateParameter("strBACSFileFormat:", _
                                                adVarChar, adParamInput, _
                                                40, _
                                                vobjLUBACSFileFormat.BACSFileFormat))
            '    ?              ?          ?         : FKLUBACSFileFormatPreviousYear. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngFKLUBACSFileFormatPreviousYear:", _
                                                adInteger, adParamInput, , _
                                                vobjLUBACSFileFormat.FKLUBACSFileFormatPreviousYear))
        End With

        ' Reached only when all four appends completed without raising.
        AppendLUBACSFileFormatQueryParams = True

        Exit Function

' If the error's Source equals this assembly's name, it is replaced with the class and method name
' so the re-raised error shows where it happened. Errors whose Source names ADODB or another
' component keep that Source. Raise passes the same number and description on, so callers see the
' original error.
AppendLUBACSFileFormatQueryParamsError:

        With VB.Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendLUBACSFileFormatQueryParams"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function


    End Function

    ''' <summary>
    ''' Copies every row of rst into a new clsLUBACSFileFormats and returns that collection through
    ''' rcol. Returns True when the recordset had rows, and False when it was empty. rcol receives
    ''' the new collection in both cases, which is empty on the False path, so callers may test
    ''' either the result or the count.
    ''' </summary>
    Private Function CopyRstToCollForLUBACSFileFormat(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUBACSFileFormats) As Boolean

        'objects
        Dim col As New clsLUBACSFileFormats
        ' The instance created by New here is replaced by the first col.Add result before any
        ' property is set, and is never filled when the recordset is empty.
        Dim objLUBACSFileFormat As New clsLUBACSFileFormat

        ' Specify behaviour on error.
        On Error GoTo CopyRstToCollForLUBACSFileFormatError

        With rst
            ' ADO sets BOF (together with EOF) on an empty recordset, so that case skips the loop.
            ' MoveFirst rewinds the cursor so that rows the caller may already have passed are
            ' included.
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' col.Add("") returns a fresh object for this row, and the statements below
                    ' fill it one field at a time. Each row therefore gets its own object.
                    objLUBACSFileFormat = col.Add("")
                    '    LUBACSFileFormat            : PK          : PKLUBACSFileFormat : Long
                    If IsDBNull(.Fields("lngPKLUBACSFileFormat").Value) Then
                        ' Null numeric columns become -1. For example, a row with
                        ' lngPKLUBACSFileFormat 12 and lngSortOrder NULL gives PKLUBACSFileFormat
                        ' 12 and SortOrder -1, so a stored -1 and a null read the same.
                        objLUBACSFileFormat.PKLUBACSFileFormat = -1
                    Else
                        objLUBACSFileFormat.PKLUBACSFileFormat = .Fields("lngPKLUBACSFileFormat").Value
                    End If
                    '    LUBACSFileFormat            :             : SortOrder          : Long
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUBACSFileFormat.SortOrder = -1
                    Else
                        objLUBACSFileFormat.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    '    LUBACSFileFormat            :             : Modifiable         : Boolean
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        ' A null Boolean becomes False, so a null Modifiable reads the same as a
                        ' stored False.
                        objLUBACSFileFormat.Modifiable = False
                    Else
                        objLUBACSFileFormat.Modifiable = .Fields("blnModifiable").Value
                    End If
                    '    LUBACSFileFormat            :             : BACSFileFormat    : String
                    If IsDBNull(.Fields("strBACSFileFormat").Value) Then
                        ' A null string becomes "". This matches the Append method, which sends ""
                        ' in place of Nothing.
                        objLUBACSFileFormat.BACSFileFormat = ""
                    Else
                        objLUBACSFileFormat.BACSFileFormat = .Fields("strBACSFileFormat").Value
                    End If
                    '    LUBACSFileFormat            :             : FKLUBACSFileFormatPreviousYear         : Long
                    If IsDBNull(.Fields("lngFKLUBACSFileFormatPreviousYear").Value) Then
                        ' A null previous-year key also becomes -1, the same default used for the
                        ' primary key and SortOrder.
                        objLUBACSFileFormat.FKLUBACSFileFormatPreviousYear = -1
                    Else
                        objLUBACSFileFormat.FKLUBACSFileFormatPreviousYear = .Fields("lngFKLUBACSFileFormatPreviousYear").Value
                    End If
                    ' Without MoveNext the loop would keep reading the same row and never reach
                    ' EOF.
                    .MoveNext()
                Loop
                objLUBACSFileFormat = Nothing
                CopyRstToCollForLUBACSFileFormat = True
            Else
                CopyRstToCollForLUBACSFileFormat = False
            End If
        End With

        ' This runs on both the True and the False path, so rcol always receives a new collection,
        ' never the one the caller passed in.
        rcol = col

        objLUBACSFileFormat = Nothing
        col = Nothing

        Exit Function


' 3265 is the ADO item-not-found error that Fields("name") raises when the recordset has no column
' with that name. Resume Next continues after the failing statement, so a missing column does not
' stop the copy. For any other error, a Source equal to the application title is replaced with
' this method's name before the error is re-raised. That test ignores case and uses Title, where
' the Append methods compare exactly against the assembly name.
CopyRstToCollForLUBACSFileFormatError:

        With VB.Err
            ' Invalid property array index. Index value is out of range
            If VB.Err.Number = 3265 Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForLUBACSFileFormat"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function


    End Function

    ''' <summary>
    ''' Appends six input parameters in the order SortOrder, Modifiable, BankName, BankSortCode,
    ''' BankBranch, FKLUBankPreviousYear. PKLUBank is not sent. The order must match the query the
    ''' command runs. Returns True only when every append succeeds; otherwise the error is
    ''' re-raised.
    ''' </summary>
    Private Function AppendLUBankQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                               ByVal vobjLUBank As clsLUBank) _
                                               As Boolean

        ' Specify behaviour on error.
        On Error GoTo AppendLUBankQueryParamsError

        ' The three text columns sit together between Modifiable and the previous-year key. Moving
        ' any of these appends changes which value the query receives in each position.
        With rcmdTorteTec
            '    ?              ?          ?         : SortOrder. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngSortOrder:", _
                                                adInteger, adParamInput, , _
                                                vobjLUBank.SortOrder))
            '    ?              ?          ?         : Modifiable. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("blnModifiable:", _
                                                adBoolean, adParamInput, , _
                                                vobjLUBank.Modifiable))
            '    ?              ?          ?         : BankName. Type ADODB.Parameter.
            ' Set up zero length string instead of null string as Access cannot handle them.
            If vobjLUBank.BankName Is Nothing Then vobjLUBank.BankName = ""
            ' Declared size 30. The Nothing check above writes "" onto vobjLUBank itself, so the
            ' passed object no longer holds Nothing for BankName after the call.
            .Parameters.Append(.CreateParameter("strBankName:", _
                                                adVarChar, adParamInput, _
                                                30, _
                                                vobjLUBank.BankName))
            '    ?              ?          ?         : BankSortCode. Type ADODB.Parameter.
            ' Set up zero length string instead of null string as Access cannot handle them.
            If vobjLUBank.BankSortCode Is Nothing Then vobjLUBank.BankSortCode = ""
            ' Declared size 8, the smallest text parameter in this file. As with the other
            ' strings, a Nothing BankSortCode is changed to "" on the object before the value is
            ' passed.
            .Parameters.Append(.CreateParameter("strBankSortCode:", _
                                                adVarChar, adParamInput, _
                                                8, _
                                                vobjLUBank.BankSortCode))
            '    ?              ?          ?         : BankBranch. Type ADODB.Parameter.
            ' Set up zero length string instead of null string as Access cannot handle them.
            If vobjLUBank.BankBranch Is Nothing Then vobjLUBank.BankBranch = ""
            ' BankBranch shares the size of 30 with BankName, and a Nothing value is likewise sent
            ' as "".
            .Parameters.Append(.CreateParameter("strBankBranch:", _
                                                adVarChar, adParamInput, _
                                                30, _
                                                vobjLUBank.BankBranch))
            '    ?              ?          ?         : FKLUBankPreviousYear. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngFKLUBankPreviousYear:", _
                                                adInteger, adParamInput, , _
                                                vobjLUBank.FKLUBankPreviousYear))
        End With

        ' Reached only when all six appends completed.
        AppendLUBankQueryParams = True

        Exit Function

' Same handling as the other Append methods: a Source equal to the assembly name is retagged with
' this method's name, then the error is re-raised unchanged in number and description.
AppendLUBankQueryParamsError:

        With VB.Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendLUBankQueryParams"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function


    End Function

    ''' <summary>
    ''' Builds a new clsLUBanks from all rows of rst, copying seven columns per row, and returns it
    ''' through rcol. Returns True for a recordset with rows and False for an empty one, where rcol
    ''' still receives an empty collection.
    ''' </summary>
    Private Function CopyRstToCollForLUBank(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUBanks) As Boolean

        'objects
        Dim col As New clsLUBanks
        ' Replaced by the object from col.Add on the first pass through the loop; its own property
        ' values are never copied anywhere.
        Dim objLUBank As New clsLUBank

        ' Specify behaviour on error.
        On Error GoTo CopyRstToCollForLUBankError

        With rst
            ' An empty recordset has BOF set, so it goes to the False branch with no rows added.
            ' Otherwise MoveFirst makes the copy start at row one, wherever the cursor was.
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' Each iteration takes a new object from col.Add, so objects do not share
                    ' values between rows.
                    objLUBank = col.Add("")
                    '    LUBank            : PK          : PKLUBank : Long
                    If IsDBNull(.Fields("lngPKLUBank").Value) Then
                        ' Null longs map to -1, Boolean to False and strings to "". For example, a
                        ' row with lngPKLUBank 5, lngSortOrder NULL and strBankName NULL gives
                        ' PKLUBank 5, SortOrder -1 and BankName "".
                        objLUBank.PKLUBank = -1
                    Else
                        objLUBank.PKLUBank = .Fields("lngPKLUBank").Value
                    End If
                    '    LUBank            :             : SortOrder          : Long
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUBank.SortOrder = -1
                    Else
                        objLUBank.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    '    LUBank            :             : Modifiable         : Boolean
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objLUBank.Modifiable = False
                    Else
                        objLUBank.Modifiable = .Fields("blnModifiable").Value
                    End If
                    '    LUBank            :             : BankName    : String
                    If IsDBNull(.Fields("strBankName").Value) Then
                        objLUBank.BankName = ""
                    Else
                        objLUBank.BankName = .Fields("strBankName").Value
                    End If
                    '    LUBank            :             : BankSortCode    : String
                    If IsDBNull(.Fields("strBankSortCode").Value) Then
                        ' A null sort code becomes "", the same value the Append method sends when
                        ' BankSortCode is Nothing.
                        objLUBank.BankSortCode = ""
                    Else
                        objLUBank.BankSortCode = .Fields("strBankSortCode").Value
                    End If
                    '    LUBank            :             : BankBranch    : String
                    If IsDBNull(.Fields("strBankBranch").Value) Then
                        objLUBank.BankBranch = ""
                    Else
                        objLUBank.BankBranch = .Fields("strBankBranch").Value
                    End If
                    '    LUBank            :             : FKLUBankPreviousYear         : Long
                    If IsDBNull(.Fields("lngFKLUBankPreviousYear").Value) Then
                        ' A null previous-year link reads as -1, the same default used for the
                        ' primary key and SortOrder.
                        objLUBank.FKLUBankPreviousYear = -1
                    Else
                        objLUBank.FKLUBankPreviousYear = .Fields("lngFKLUBankPreviousYear").Value
                    End If
                    .MoveNext()
                Loop
                objLUBank = Nothing
                CopyRstToCollForLUBank = True
            Else
                CopyRstToCollForLUBank = False
            End If
        End With

        ' Assigned whether or not rows were found, so rcol is replaced in every call that does not
        ' raise.
        rcol = col

        objLUBank = Nothing
        col = Nothing

        Exit Function


' A missing column (ADO error 3265 from Fields) is skipped through Resume Next, and copying goes
' on with the next statement. Any other error has its Source retagged, when it matches the
' application title ignoring case, and is then re-raised.
CopyRstToCollForLUBankError:

        With VB.Err
            ' Invalid property array index. Index value is out of range
            If VB.Err.Number = 3265 Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForLUBank"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function


    End Function

    ''' <summary>
    ''' Appends four input parameters in the order SortOrder, Modifiable, NICode,
    ''' FKLUNICodePreviousYear. PKLUNICode is not sent. The command's query must take them in this
    ''' order. Returns True when all appends succeed; errors are re-raised.
    ''' </summary>
    Private Function AppendLUNICodeQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                               ByVal vobjLUNICode As clsLUNICode) _
                                               As Boolean

        ' Specify behaviour on error.
        On Error GoTo AppendLUNICodeQueryParamsError

        With rcmdTorteTec
            '    ?              ?          ?         : SortOrder. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngSortOrder:", _
                                                adInteger, adParamInput, , _
                                                vobjLUNICode.SortOrder))
            '    ?              ?          ?         : Modifiable. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("blnModifiable:", _
                                                adBoolean, adParamInput, , _
                                                vobjLUNICode.Modifiable))
            '    ?              ?          ?         : NICode. Type ADODB.Parameter.
            ' Set up zero length string instead of null string as Access cannot handle them.
            If vobjLUNICode.NICode Is Nothing Then vobjLUNICode.NICode = ""
            ' Declared size 80, the largest text parameter in this file. A Nothing NICode is first
            ' set to "" on vobjLUNICode itself.
            .Parameters.Append(.CreateParameter("strNICode:", _
                                                adVarChar, adParamInput, _
                                                80, _
                                                vobjLUNICode.NICode))
            '    ?              ?          ?         : FKLUNICodePreviousYear. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngFKLUNICodePreviousYear:", _
                                                adInteger, adParamInput, , _
                                                vobjLUNICode.FKLUNICodePreviousYear))
        End With

        ' Set only after the last append, so True means the command now holds all four parameters.
        AppendLUNICodeQueryParams = True

        Exit Function

' A Source equal to the assembly name becomes this method's name, and the error is re-raised with
' its original number and description.
AppendLUNICodeQueryParamsError:

        With VB.Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendLUNICodeQueryParams"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function


    End Function

    ''' <summary>
    ''' Reads each row of rst into a new clsLUNICodes and returns it through rcol. The result is
    ''' True when rows were present and False for an empty recordset; rcol gets a collection either
    ''' way.
    ''' </summary>
    Private Function CopyRstToCollForLUNICode(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUNICodes) As Boolean

        'objects
        Dim col As New clsLUNICodes
        Dim objLUNICode As New clsLUNICode

        ' Specify behaviour on error.
        On Error GoTo CopyRstToCollForLUNICodeError

        With rst
            ' BOF on an empty recordset leads straight to the False result. MoveFirst otherwise
            ' ensures that no rows before the current position are missed.
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' The object returned by col.Add("") for this row is filled by the checks that
                    ' follow.
                    objLUNICode = col.Add("")
                    '    LUNICode            : PK          : PKLUNICode : Long
                    If IsDBNull(.Fields("lngPKLUNICode").Value) Then
                        ' The same null defaults as the other lookups apply. For example, a NULL
                        ' lngFKLUNICodePreviousYear with strNICode holding text gives
                        ' FKLUNICodePreviousYear -1 with NICode unchanged.
                        objLUNICode.PKLUNICode = -1
                    Else
                        objLUNICode.PKLUNICode = .Fields("lngPKLUNICode").Value
                    End If
                    '    LUNICode            :             : SortOrder          : Long
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUNICode.SortOrder = -1
                    Else
                        objLUNICode.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    '    LUNICode            :             : Modifiable         : Boolean
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objLUNICode.Modifiable = False
                    Else
                        objLUNICode.Modifiable = .Fields("blnModifiable").Value
                    End If
                    '    LUNICode            :             : NICode    : String
                    If IsDBNull(.Fields("strNICode").Value) Then
                        objLUNICode.NICode = ""
                    Else
                        objLUNICode.NICode = .Fields("strNICode").Value
                    End If
                    '    LUNICode            :             : FKLUNICodePreviousYear         : Long
                    If IsDBNull(.Fields("lngFKLUNICodePreviousYear").Value) Then
                        objLUNICode.FKLUNICodePreviousYear = -1
                    Else
                        objLUNICode.FKLUNICodePreviousYear = .Fields("lngFKLUNICodePreviousYear").Value
                    End If
                    ' Advances to the next row; the loop ends when EOF becomes True after the last
                    ' row.
                    .MoveNext()
                Loop
                objLUNICode = Nothing
                CopyRstToCollForLUNICode = True
            Else
                CopyRstToCollForLUNICode = False
            End If
        End With

        ' rcol is replaced even when no rows were read.
        rcol = col

        objLUNICode = Nothing
        col = Nothing

        Exit Function


' Error 3265 (a column name not found in Fields) resumes at the next statement so one missing
' column does not abort the copy. Other errors are retagged when their Source matches the
' application title, then re-raised.
CopyRstToCollForLUNICodeError:

        With VB.Err
            ' Invalid property array index. Index value is out of range
            If VB.Err.Number = 3265 Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForLUNICode"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function


    End Function

    ''' <summary>
    ''' Appends five input parameters in the order SortOrder, Modifiable, PayFrequency,
    ''' enmPayFrequency, FKLUPayFrequencyPreviousYear. Unlike the bank, BACS and NI code lookups,
    ''' there is an integer enumeration value between the text and the previous-year key, so the
    ''' query must expect five values in this order.
    ''' </summary>
    Private Function AppendLUPayFrequencyQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                               ByVal vobjLUPayFrequency As clsLUPayFrequency) _
                                               As Boolean

        ' Specify behaviour on error.
        On Error GoTo AppendLUPayFrequencyQueryParamsError

        With rcmdTorteTec
            '    ?              ?          ?         : SortOrder. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngSortOrder:", _
                                                adInteger, adParamInput, , _
                                                vobjLUPayFrequency.SortOrder))
            '    ?              ?          ?         : Modifiable. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("blnModifiable:", _
                                                adBoolean, adParamInput, , _
                                                vobjLUPayFrequency.Modifiable))
            '    ?              ?          ?         : PayFrequency. Type ADODB.Parameter.
            ' Set up zero length string instead of null string as Access cannot handle them.
            If vobjLUPayFrequency.PayFrequency Is Nothing Then vobjLUPayFrequency.PayFrequency = ""
            ' Declared size 12. A Nothing PayFrequency is turned into "" on the passed object
            ' before this append.
            .Parameters.Append(.CreateParameter("strPayFrequency:", _
                                                adVarChar, adParamInput, _
                                                12, _
                                                vobjLUPayFrequency.PayFrequency))
            '    ?              ?          ?         : enmPayFrequency. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngenmPayFrequency:", _
                                                adInteger, adParamInput, , _
                                                vobjLUPayFrequency.enmPayFrequency))
            '    ?              ?          ?         : FKLUPayFrequencyPreviousYear. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequencyPreviousYear:", _
                                                adInteger, adParamInput, , _
                                                vobjLUPayFrequency.FKLUPayFrequencyPreviousYear))
        End With

        ' Reached only after all five parameters were appended.
        AppendLUPayFrequencyQueryParams = True

        Exit Function

' Source equal to the assembly name is replaced with this method's name, then the error is
' re-raised unchanged.
AppendLUPayFrequencyQueryParamsError:

        With VB.Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendLUPayFrequencyQueryParams"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function


    End Function

    ''' <summary>
    ''' Copies each row of rst into a new clsLUPayFrequencys, reading six columns per row including
    ''' the enumeration value. The collection is returned through rcol. The result is True when rows
    ''' exist and False for an empty recordset.
    ''' </summary>
    Private Function CopyRstToCollForLUPayFrequency(ByRef rst As ADODB.Recordset, ByRef rcol As clsLUPayFrequencys) As Boolean

        'objects
        Dim col As New clsLUPayFrequencys
        Dim objLUPayFrequency As New clsLUPayFrequency

        ' Specify behaviour on error.
        On Error GoTo CopyRstToCollForLUPayFrequencyError

        With rst
            ' Empty recordsets have BOF set and yield False with an empty collection. MoveFirst
            ' starts the copy at the first row.
            If Not .BOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' A new object from col.Add("") receives this row's values.
                    objLUPayFrequency = col.Add("")
                    '    LUPayFrequency            : PK          : PKLUPayFrequency : Long
                    If IsDBNull(.Fields("lngPKLUPayFrequency").Value) Then
                        ' Null longs become -1, the Boolean False and the string "". For example,
                        ' lngPKLUPayFrequency 3 and a NULL lngSortOrder give PKLUPayFrequency 3
                        ' and SortOrder -1.
                        objLUPayFrequency.PKLUPayFrequency = -1
                    Else
                        objLUPayFrequency.PKLUPayFrequency = .Fields("lngPKLUPayFrequency").Value
                    End If
                    '    LUPayFrequency            :             : SortOrder          : Long
                    If IsDBNull(.Fields("lngSortOrder").Value) Then
                        objLUPayFrequency.SortOrder = -1
                    Else
                        objLUPayFrequency.SortOrder = .Fields("lngSortOrder").Value
                    End If
                    '    LUPayFrequency            :             : Modifiable         : Boolean
                    If IsDBNull(.Fields("blnModifiable").Value) Then
                        objLUPayFrequency.Modifiable = False
                    Else
                        objLUPayFrequency.Modifiable = .Fields("blnModifiable").Value
                    End If
                    '    LUPayFrequency            :             : PayFrequency    : String
                    If IsDBNull(.Fields("strPayFrequency").Value) Then
                        objLUPayFrequency.PayFrequency = ""
                    Else
                        objLUPayFrequency.PayFrequency = .Fields("strPayFrequency").Value
                    End If
                    '    LUPayFrequency            :             : enmPayFrequency         : Long
                    If IsDBNull(.Fields("lngenmPayFrequency").Value) Then
                        ' A null enumeration value becomes -1, so after the copy a stored -1 and a
                        ' null cannot be told apart.
                        objLUPayFrequency.enmPayFrequency = -1
                    Else
                        objLUPayFrequency.enmPayFrequency = .Fields("lngenmPayFrequency").Value
                    End If
                    '    LUPayFrequency            :             : FKLUPayFrequencyPreviousYear         : Long
                    If IsDBNull(.Fields("lngFKLUPayFrequencyPreviousYear").Value) Then
                        objLUPayFrequency.FKLUPayFrequencyPreviousYear = -1
                    Else
                        objLUPayFrequency.FKLUPayFrequencyPreviousYear = .Fields("lngFKLUPayFrequencyPreviousYear").Value
                    End If
                    ' Without this step EOF would never be reached and the loop would not end.
                    .MoveNext()
                Loop
                objLUPayFrequency = Nothing
                CopyRstToCollForLUPayFrequency = True
            Else
                CopyRstToCollForLUPayFrequency = False
            End If
        End With

        ' Assigned on both result paths, so rcol always refers to the newly built collection.
        rcol = col

        objLUPayFrequency = Nothing
        col = Nothing

        Exit Function


' A missing column (3265 from Fields) is passed over through Resume Next. Other errors whose
' Source matches the application title, ignoring case, are retagged with this method's name and
' re-raised.
CopyRstToCollForLUPayFrequencyError:

        With VB.Err
            ' Invalid property array index. Index value is out of range
            If VB.Err.Number = 3265 Then
                Resume Next
            ElseIf UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.CopyRstToCollForLUPayFrequency"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function


    End Function

    ''' <summary>
    ''' Appends five input parameters in the order SortOrder, Modifiable, PaymentMethod,
    ''' enmPaymentMethod, FKLUPaymentMethodPreviousYear, following the same layout as the pay
    ''' frequency method. PKLUPaymentMethod is not sent. Returns True on success; any append error
    ''' is re-raised.
    ''' </summary>
    Private Function AppendLUPaymentMethodQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                               ByVal vobjLUPaymentMethod As clsLUPaymentMethod) _
                                               As Boolean

        ' Specify behaviour on error.
        On Error GoTo AppendLUPaymentMethodQueryParamsError

        With rcmdTorteTec
            '    ?              ?          ?         : SortOrder. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngSortOrder:", _
                                                adInteger, adParamInput, , _
                                                vobjLUPaymentMethod.SortOrder))
            '    ?              ?          ?         : Modifiable. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("blnModifiable:", _
                                                adBoolean, adParamInput, , _
                                                vobjLUPaymentMethod.Modifiable))
            '    ?              ?          ?         : PaymentMethod. Type ADODB.Parameter.
            ' Set up zero length string instead of null string as Access cannot handle them.
            If vobjLUPaymentMethod.PaymentMethod Is Nothing Then vobjLUPaymentMethod.PaymentMethod = ""
            ' Declared size 10. A Nothing PaymentMethod is set to "" on vobjLUPaymentMethod before
            ' it is passed.
            .Parameters.Append(.CreateParameter("strPaymentMethod:", _
                                                adVarChar, adParamInput, _
                                                10, _
                                                vobjLUPaymentMethod.PaymentMethod))
            '    ?              ?          ?         : enmPaymentMethod. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngenmPaymentMethod:", _
                                                adInteger, adParamInput, , _
                                                vobjLUPaymentMethod.enmPaymentMethod))
            '    ?              ?          ?         : FKLUPaymentMethodPreviousYear. Type ADODB.Parameter.
            .Parameters.Append(.CreateParameter("lngFKLUPaymentMethodPreviousYear:", _
                                                adInteger, adParamInput, , _
                                                vobjLUPaymentMethod.FKLUPaymentMethodPreviousYear))
        End With

        ' Reached only once all five appends have completed.
        AppendLUPaymentMethodQueryParams = True

        Exit Function

' A Source equal to the assembly name becomes this method's name before the error is raised again
' with its original number and description.
AppendLUPaymentMethodQueryParamsError:

        With VB.Err
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsQTACBL.AppendLUPaymentMethodQueryParams"
            End If
            .Raise(VB.Err.Number, .Source, VB.Err.Description)
        End With

        Exit Function

    End Function
End Class
