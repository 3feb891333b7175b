Option Strict Off
Option Explicit On

''' <summary>
''' Opened when an employee's NI category letter changes during the year: the pay screen puts the
''' new letter in txtNICode, calls Recalc with the first period to recalculate from, and reads the
''' NI band figures of the old code (NICode1) and the new code (NICode2).
''' </summary>
Partial Friend Class frmNICRebate
    Inherits System.Windows.Forms.Form

    ''' <summary>The NI category of the first set of figures.</summary>
    Public Property NICode1LUNICode As Integer
    Public Property NICode1UptoLEL As Double
    Public Property NICode1LELtoET As Double
    Public Property NICode1ETtoUAP As Double
    Public Property NICode1UAPtoUEL As Double
    Public Property NICode1AboveUEL As Double
    Public Property NICode1NIEE As Double
    Public Property NICode1NIER As Double
    Public Property NICode1NITotal As Double
    Public Property NICode1LELtoST As Double
    Public Property NICode1SecTtoPriT As Double
    Public Property NICode1PriTtoUAP As Double
    Public Property NICode1LELtoPT As Double
    Public Property NICode1PriTtoSecT As Double
    Public Property NICode1SecTtoUAP As Double
    Public Property NICode1SecTtoUEL As Double
    Public Property NICode2UptoLEL As Double
    Public Property NICode2LELtoET As Double
    Public Property NICode2ETtoUAP As Double
    Public Property NICode2UAPtoUEL As Double
    Public Property NICode2AboveUEL As Double
    Public Property NICode2NIEE As Double
    Public Property NICode2NIER As Double
    Public Property NICode2NITotal As Double
    Public Property NICode2LELtoST As Double
    Public Property NICode2SecTtoPriT As Double
    Public Property NICode2PriTtoUAP As Double
    Public Property NICode2LELtoPT As Double
    Public Property NICode2PriTtoSecT As Double
    Public Property NICode2SecTtoUAP As Double
    Public Property NICode2SecTtoUEL As Double

    Private mlngFromPeriod As Long

    ''' <summary>Takes the period from which the NI is recalculated under the new category.</summary>
    Public Sub Recalc(ByVal vlngFromPeriod As Long)

        Dim cllPays As clsPays
        Dim objPay As clsPay
        Dim cllPayNIs As clsPayNIs
        Dim objPayNI As clsPayNI
        Dim cllPayFrequencys As clsLUPayFrequencys
        Dim objPAYE As QPAYE1819.PAYEX

        On Error GoTo ErrorHandler

        mlngFromPeriod = vlngFromPeriod
        lblFromPeriod.Text = "Recalculated from period " & vlngFromPeriod

        ' Each pay from the period: the NI it holds under its own letter (NICode1) beside the NI
        ' the PAYE engine gives under the new letter in txtNICode (NICode2), as
        ' frmMain.CalculateDirNIWithDeferredCodeOLD does for directors.
        cllPays = New clsPays
        If gobjCYRITO.TorteTecSelectPayForSelectedPeriodandLater(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), CInt(vlngFromPeriod), cllPays) Then
            For Each objPay In cllPays.CollectionObj
                cllPayNIs = New clsPayNIs
                If gobjCYRITO.TorteTecSelectEntityByFK("PayNI", "Pay", CInt(objPay.PKPay), cllPayNIs, "") Then
                    objPayNI = cllPayNIs(1)

                    NICode1LUNICode = CInt(objPayNI.FKLUNICode)
                    NICode1UptoLEL += objPayNI.UP2LELEarn
                    NICode1LELtoET += objPayNI.LEL2ETEarn
                    NICode1ETtoUAP += objPayNI.ET2UAP
                    NICode1UAPtoUEL += objPayNI.UAP2UEL
                    NICode1AboveUEL += objPayNI.AboveUELEarn
                    NICode1NIEE += objPayNI.NIEE - objPayNI.NIEeRebate
                    NICode1NIER += objPayNI.NIER - objPayNI.NIErRebate
                    NICode1NITotal = NICode1NIEE + NICode1NIER
                    NICode1LELtoST += objPayNI.LELToSecTEarn
                    NICode1SecTtoPriT += objPayNI.SecTToPriTEarn
                    NICode1PriTtoUAP += objPayNI.PriTToUAPEarn
                    NICode1LELtoPT += objPayNI.LELToPriTEarn
                    NICode1PriTtoSecT += objPayNI.PriTToSecTEarn
                    NICode1SecTtoUAP += objPayNI.SecTToUAPEarn
                    NICode1SecTtoUEL += objPayNI.SecT2UEL

                    objPAYE = New QPAYE1819.PAYEX
                    With objPAYE
                        .PIN = "PAYE_PIN_PLACEHOLDER"
                        .TaxYear = CShort(LeftString(gobjGlobalData.TaxYear, 4))
                        cllPayFrequencys = New clsLUPayFrequencys
                        If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(objPay.FKLUPayFrequency), cllPayFrequencys) Then
                            .PayFreq = If(InStr("QH", LeftString(cllPayFrequencys(1).PayFrequency, 1)) > 0, "M", LeftString(cllPayFrequencys(1).PayFrequency, 1))
                        End If
                        .BasicPay = CDec(objPayNI.NIGrs)
                        .NICalc = If(objPay.ExactNICMethod, "E", "T")
                        .NICode = txtNICode.Text
                        .NIContOut = If(ValidContractedOutNICodes(CInt(Strings.Left(gobjGlobalData.TaxYear, 4))).Contains(.NICode), 0, 1)
                        .PayWks = CShort(objPay.NoWksPay)
                        .Director = 0
                        .NIC()
                        If .PAYErr <> 0 Then
                            Err.Raise(vbObjectError + 1, "frmNICRebate.Recalc", "Error " & .PAYErr & " occurred in PAYE1819.DLL")
                        End If

                        NICode2UptoLEL += CDbl(.UP2LELEarn)
                        NICode2LELtoET += CDbl(.LEL2EeTEarn)
                        NICode2ETtoUAP += CDbl(.ET2UAPEarn)
                        NICode2UAPtoUEL += CDbl(.UAP2UELEarn)
                        NICode2AboveUEL += CDbl(.AboveUEL)
                        NICode2NIEE += CDbl(.NIEE)
                        NICode2NIER += CDbl(.NIER)
                        NICode2NITotal = NICode2NIEE + NICode2NIER
                        NICode2LELtoST += CDbl(.LEL2SecTEarn)
                        NICode2SecTtoPriT += CDbl(.SecT2PriTEarn)
                        NICode2PriTtoUAP += CDbl(.PriT2UAPEarn)
                        NICode2LELtoPT += CDbl(.LEL2PriTEarn)
                        NICode2PriTtoSecT += CDbl(.PriT2SecTEarn)
                        NICode2SecTtoUAP += CDbl(.SecT2UAPEarn)
                        NICode2SecTtoUEL += CDbl(.SecT2UELEarn)
                    End With
                End If
            Next
        End If
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmNICRebate.Recalc"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
