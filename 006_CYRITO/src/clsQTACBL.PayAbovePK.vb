' Fetches every tblPay row of one employee whose key is greater than a given key as a read-only
' recordset from the data-access object, then hands the rows to CopyRstToCollForPay to fill the
' caller's collection.
Option Strict Off
Option Explicit On

Partial Public Class clsQTACBL

    Public Function TorteTecSelectPayAbovePK(ByVal vlngFields As TorteTecFieldSelectionEnum, ByRef rcolEntities As Object, ByVal vlngPK As Integer, ByVal vlngPKEmployee As Integer) As Boolean

        '------------------------------------------------------------------------------------------------------------------
        ' Description   : Returns all fields for all Pays of an employee above a specified Pay
        '------------------------------------------------------------------------------------------------------------------
        On Error GoTo ErrLabel

        Dim cmdPay As ADODB.Command
        Dim rstPay As ADODB.Recordset
        Dim strSQL As String

        cmdPay = New ADODB.Command
        cmdPay.CommandTimeout = TimeDelay
        With cmdPay
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText

            ' The comparison is strict, so with vlngPK 10 rows 11, 12 and later come back but row
            ' 10 does not; there is no ORDER BY clause.
            strSQL = "SELECT * " _
                       & "FROM tblPay " _
                       & "WHERE lngPKPay > " & CStr(vlngPK) _
                       & " AND lngFKEmployee = " & CStr(vlngPKEmployee)

            .CommandText = strSQL
        End With

        rstPay = New ADODB.Recordset
        rstPay.LockType = ADODB.LockTypeEnum.adLockReadOnly

        TorteTecSelectPayAbovePK = mobjQtacDA.QtacGetRecordset(cmdPay, rstPay, 1)

        cmdPay = Nothing

        ' The copy runs only when the fetch reported success, and its result becomes the return
        ' value.
        If TorteTecSelectPayAbovePK = True Then

            TorteTecSelectPayAbovePK = CopyRstToCollForPay(rstPay, rcolEntities)

        End If

        rstPay = Nothing

        Exit Function

ErrLabel:

        With Err
            ' Only errors whose source is this application get renamed to this method; others keep
            ' their source and are raised again to the caller.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPayAbovePK"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
