' Copies every row of an ADO recordset into a new clsTempP14P60NIs collection, one clsTempP14P60NI
' item per row, replacing each database Null with a fixed default. Each row carries PK and FK ids
' and a flag. These are followed by four numbered groups of code, earnings, contribution, rebate,
' refund and SCON fields, and then further band earnings per group number. The caller passes in
' the recordset and a collection variable. The function walks the recordset from its first row to
' EOF and hands back the filled collection through rcol, and the Boolean result tells whether
' there were rows. Errors other than number 3265 are re-raised to the caller, carrying this
' function's name as their source when they came from the application itself.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports GALNETECDA
Imports CYRITO.clsTempP14P60NIs
Imports CYRITO.clsTempP14P60NI

Partial Public Class clsQTACBL

	''' <summary>
	''' Returns True when the recordset had rows and False when it reported BOF on entry. In both
	''' cases rcol is replaced by a newly built collection, so an empty recordset yields an empty
	''' collection rather than Nothing. Example: a two-row recordset gives a two-item collection and
	''' True, and an empty one gives zero items and False. If an error is re-raised, the function
	''' leaves before rcol is assigned, so the caller's variable keeps its previous value.
	''' </summary>
	Private Function CopyRstToCollForTempP14P60NI(ByRef rst As Recordset, ByRef rcol As clsTempP14P60NIs) As Boolean
		' Any runtime error jumps to LocalErr, which either resumes at the next statement or
		' re-raises. No path returns False because of an error.
		On Error GoTo LocalErr
		' A fresh collection is built on every call rather than added to rcol, so items from any
		' earlier call are not kept.
		Dim col As New clsTempP14P60NIs
		Dim bReturn As Boolean
		Dim R As New clsTempP14P60NI
		
		With rst
			' An empty ADO recordset reports BOF, so this test sends it to the False branch and
			' skips MoveFirst and the loop entirely.
			If Not .BOF Then
				' Rewinds to the first row, so rows before the current cursor position are copied
				' too. The caller's recordset object is moved by this and is left at EOF when the
				' loop ends.
				.MoveFirst()
				While Not .EOF
					' R points at the item just returned by col.Add, and the assignments that
					' follow fill that item before MoveNext advances to the next row.
					R = col.Add("")
					' Every column below follows one pattern: a DBNull value is replaced by a
					' default, and any other value is copied. lng columns default to -1, the bln
					' column to False, str columns to an empty string and dbl columns to 0.
					' Example: a row with lngFKUser Null and dblSumOfdblNIEE1 = 12.5 gives FKUser
					' = -1 and SumOfdblNIEE1 = 12.5.
					If IsDBNull(rst.Fields("lngPKTempP14P60NI").Value) Then
						R.PKTempP14P60NI = -1
					Else
						' Under Option Strict Off, the Object from Field.Value is converted at run
						' time to the property's type. A value that cannot convert raises an
						' error, which LocalErr re-raises because its number is not 3265.
						R.PKTempP14P60NI = rst.Fields("lngPKTempP14P60NI").Value
					End If
					If IsDBNull(rst.Fields("lngFKEmployee").Value) Then
						R.FKEmployee = -1
					Else
						R.FKEmployee = rst.Fields("lngFKEmployee").Value
					End If
					If IsDBNull(rst.Fields("lngFKCompany").Value) Then
						R.FKCompany = -1
					Else
						R.FKCompany = rst.Fields("lngFKCompany").Value
					End If
					If IsDBNull(rst.Fields("lngFKUser").Value) Then
						R.FKUser = -1
					Else
						R.FKUser = rst.Fields("lngFKUser").Value
					End If
					' QPayMode is the only Boolean copied here. A Null becomes False, so a stored
					' False cannot be told apart from a Null afterwards.
					If IsDBNull(rst.Fields("blnQPayMode").Value) Then
						R.QPayMode = False
					Else
						R.QPayMode = rst.Fields("blnQPayMode").Value
					End If
					' Fields from strNICode1 to lngECONSCONSelection1 form group 1. Groups 2, 3
					' and 4 repeat the same columns with the suffix 2, 3 and 4, each copied to the
					' property named like the column minus its leading type prefix.
					If IsDBNull(rst.Fields("strNICode1").Value) Then
						R.NICode1 = ""
					Else
						R.NICode1 = rst.Fields("strNICode1").Value
					End If
					' Null sums become 0, so a group with no data adds nothing when its totals are
					' summed. However, 0 and Null can no longer be told apart once copied.
					If IsDBNull(rst.Fields("dblSumOfdblUP2LELEarn1").Value) Then
						R.SumOfdblUP2LELEarn1 = 0
					Else
						R.SumOfdblUP2LELEarn1 = rst.Fields("dblSumOfdblUP2LELEarn1").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblLEL2ETEarn1").Value) Then
						R.SumOfdblLEL2ETEarn1 = 0
					Else
						R.SumOfdblLEL2ETEarn1 = rst.Fields("dblSumOfdblLEL2ETEarn1").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblET2UAPEarn1").Value) Then
						R.SumOfdblET2UAPEarn1 = 0
					Else
						R.SumOfdblET2UAPEarn1 = rst.Fields("dblSumOfdblET2UAPEarn1").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblUAP2UELEarn1").Value) Then
						R.SumOfdblUAP2UELEarn1 = 0
					Else
						R.SumOfdblUAP2UELEarn1 = rst.Fields("dblSumOfdblUAP2UELEarn1").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEE1").Value) Then
						R.SumOfdblNIEE1 = 0
					Else
						R.SumOfdblNIEE1 = rst.Fields("dblSumOfdblNIEE1").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIER1").Value) Then
						R.SumOfdblNIER1 = 0
					Else
						R.SumOfdblNIER1 = rst.Fields("dblSumOfdblNIER1").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEeRebate1").Value) Then
						R.SumOfdblNIEeRebate1 = 0
					Else
						R.SumOfdblNIEeRebate1 = rst.Fields("dblSumOfdblNIEeRebate1").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIErRebate1").Value) Then
						R.SumOfdblNIErRebate1 = 0
					Else
						R.SumOfdblNIErRebate1 = rst.Fields("dblSumOfdblNIErRebate1").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEeRefund1").Value) Then
						R.SumOfdblNIEeRefund1 = 0
					Else
						R.SumOfdblNIEeRefund1 = rst.Fields("dblSumOfdblNIEeRefund1").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIErRefund1").Value) Then
						R.SumOfdblNIErRefund1 = 0
					Else
						R.SumOfdblNIErRefund1 = rst.Fields("dblSumOfdblNIErRefund1").Value
					End If
					If IsDBNull(rst.Fields("strSCONCOMP1").Value) Then
						R.SCONCOMP1 = ""
					Else
						R.SCONCOMP1 = rst.Fields("strSCONCOMP1").Value
					End If
					If IsDBNull(rst.Fields("strSCONCOMPSuffix1").Value) Then
						R.SCONCOMPSuffix1 = ""
					Else
						R.SCONCOMPSuffix1 = rst.Fields("strSCONCOMPSuffix1").Value
					End If
					' A Null selection becomes -1, the same marker used for the Null PK and FK
					' columns above.
					If IsDBNull(rst.Fields("lngECONSCONSelection1").Value) Then
						R.ECONSCONSelection1 = -1
					Else
						R.ECONSCONSelection1 = rst.Fields("lngECONSCONSelection1").Value
					End If
					' Group 2 starts here and mirrors group 1 field for field.
					If IsDBNull(rst.Fields("strNICode2").Value) Then
						R.NICode2 = ""
					Else
						R.NICode2 = rst.Fields("strNICode2").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblUP2LELEarn2").Value) Then
						R.SumOfdblUP2LELEarn2 = 0
					Else
						R.SumOfdblUP2LELEarn2 = rst.Fields("dblSumOfdblUP2LELEarn2").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblLEL2ETEarn2").Value) Then
						R.SumOfdblLEL2ETEarn2 = 0
					Else
						R.SumOfdblLEL2ETEarn2 = rst.Fields("dblSumOfdblLEL2ETEarn2").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblET2UAPEarn2").Value) Then
						R.SumOfdblET2UAPEarn2 = 0
					Else
						R.SumOfdblET2UAPEarn2 = rst.Fields("dblSumOfdblET2UAPEarn2").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblUAP2UELEarn2").Value) Then
						R.SumOfdblUAP2UELEarn2 = 0
					Else
						R.SumOfdblUAP2UELEarn2 = rst.Fields("dblSumOfdblUAP2UELEarn2").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEE2").Value) Then
						R.SumOfdblNIEE2 = 0
					Else
						R.SumOfdblNIEE2 = rst.Fields("dblSumOfdblNIEE2").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIER2").Value) Then
						R.SumOfdblNIER2 = 0
					Else
						R.SumOfdblNIER2 = rst.Fields("dblSumOfdblNIER2").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEeRebate2").Value) Then
						R.SumOfdblNIEeRebate2 = 0
					Else
						R.SumOfdblNIEeRebate2 = rst.Fields("dblSumOfdblNIEeRebate2").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIErRebate2").Value) Then
						R.SumOfdblNIErRebate2 = 0
					Else
						R.SumOfdblNIErRebate2 = rst.Fields("dblSumOfdblNIErRebate2").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEeRefund2").Value) Then
						R.SumOfdblNIEeRefund2 = 0
					Else
						R.SumOfdblNIEeRefund2 = rst.Fields("dblSumOfdblNIEeRefund2").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIErRefund2").Value) Then
						R.SumOfdblNIErRefund2 = 0
					Else
						R.SumOfdblNIErRefund2 = rst.Fields("dblSumOfdblNIErRefund2").Value
					End If
					If IsDBNull(rst.Fields("strSCONCOMP2").Value) Then
						R.SCONCOMP2 = ""
					Else
						R.SCONCOMP2 = rst.Fields("strSCONCOMP2").Value
					End If
					If IsDBNull(rst.Fields("strSCONCOMPSuffix2").Value) Then
						R.SCONCOMPSuffix2 = ""
					Else
						R.SCONCOMPSuffix2 = rst.Fields("strSCONCOMPSuffix2").Value
					End If
					If IsDBNull(rst.Fields("lngECONSCONSelection2").Value) Then
						R.ECONSCONSelection2 = -1
					Else
						R.ECONSCONSelection2 = rst.Fields("lngECONSCONSelection2").Value
					End If
					' Group 3, with the same layout as groups 1 and 2.
					If IsDBNull(rst.Fields("strNICode3").Value) Then
						R.NICode3 = ""
					Else
						R.NICode3 = rst.Fields("strNICode3").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblUP2LELEarn3").Value) Then
						R.SumOfdblUP2LELEarn3 = 0
					Else
						R.SumOfdblUP2LELEarn3 = rst.Fields("dblSumOfdblUP2LELEarn3").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblLEL2ETEarn3").Value) Then
						R.SumOfdblLEL2ETEarn3 = 0
					Else
						R.SumOfdblLEL2ETEarn3 = rst.Fields("dblSumOfdblLEL2ETEarn3").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblET2UAPEarn3").Value) Then
						R.SumOfdblET2UAPEarn3 = 0
					Else
						R.SumOfdblET2UAPEarn3 = rst.Fields("dblSumOfdblET2UAPEarn3").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblUAP2UELEarn3").Value) Then
						R.SumOfdblUAP2UELEarn3 = 0
					Else
						R.SumOfdblUAP2UELEarn3 = rst.Fields("dblSumOfdblUAP2UELEarn3").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEE3").Value) Then
						R.SumOfdblNIEE3 = 0
					Else
						R.SumOfdblNIEE3 = rst.Fields("dblSumOfdblNIEE3").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIER3").Value) Then
						R.SumOfdblNIER3 = 0
					Else
						R.SumOfdblNIER3 = rst.Fields("dblSumOfdblNIER3").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEeRebate3").Value) Then
						R.SumOfdblNIEeRebate3 = 0
					Else
						R.SumOfdblNIEeRebate3 = rst.Fields("dblSumOfdblNIEeRebate3").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIErRebate3").Value) Then
						R.SumOfdblNIErRebate3 = 0
					Else
						R.SumOfdblNIErRebate3 = rst.Fields("dblSumOfdblNIErRebate3").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEeRefund3").Value) Then
						R.SumOfdblNIEeRefund3 = 0
					Else
						R.SumOfdblNIEeRefund3 = rst.Fields("dblSumOfdblNIEeRefund3").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIErRefund3").Value) Then
						R.SumOfdblNIErRefund3 = 0
					Else
						R.SumOfdblNIErRefund3 = rst.Fields("dblSumOfdblNIErRefund3").Value
					End If
					If IsDBNull(rst.Fields("strSCONCOMP3").Value) Then
						R.SCONCOMP3 = ""
					Else
						R.SCONCOMP3 = rst.Fields("strSCONCOMP3").Value
					End If
					If IsDBNull(rst.Fields("strSCONCOMPSuffix3").Value) Then
						R.SCONCOMPSuffix3 = ""
					Else
						R.SCONCOMPSuffix3 = rst.Fields("strSCONCOMPSuffix3").Value
					End If
					If IsDBNull(rst.Fields("lngECONSCONSelection3").Value) Then
						R.ECONSCONSelection3 = -1
					Else
						R.ECONSCONSelection3 = rst.Fields("lngECONSCONSelection3").Value
					End If
					' Group 4, the last of the numbered groups.
					If IsDBNull(rst.Fields("strNICode4").Value) Then
						R.NICode4 = ""
					Else
						R.NICode4 = rst.Fields("strNICode4").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblUP2LELEarn4").Value) Then
						R.SumOfdblUP2LELEarn4 = 0
					Else
						R.SumOfdblUP2LELEarn4 = rst.Fields("dblSumOfdblUP2LELEarn4").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblLEL2ETEarn4").Value) Then
						R.SumOfdblLEL2ETEarn4 = 0
					Else
						R.SumOfdblLEL2ETEarn4 = rst.Fields("dblSumOfdblLEL2ETEarn4").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblET2UAPEarn4").Value) Then
						R.SumOfdblET2UAPEarn4 = 0
					Else
						R.SumOfdblET2UAPEarn4 = rst.Fields("dblSumOfdblET2UAPEarn4").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblUAP2UELEarn4").Value) Then
						R.SumOfdblUAP2UELEarn4 = 0
					Else
						R.SumOfdblUAP2UELEarn4 = rst.Fields("dblSumOfdblUAP2UELEarn4").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEE4").Value) Then
						R.SumOfdblNIEE4 = 0
					Else
						R.SumOfdblNIEE4 = rst.Fields("dblSumOfdblNIEE4").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIER4").Value) Then
						R.SumOfdblNIER4 = 0
					Else
						R.SumOfdblNIER4 = rst.Fields("dblSumOfdblNIER4").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEeRebate4").Value) Then
						R.SumOfdblNIEeRebate4 = 0
					Else
						R.SumOfdblNIEeRebate4 = rst.Fields("dblSumOfdblNIEeRebate4").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIErRebate4").Value) Then
						R.SumOfdblNIErRebate4 = 0
					Else
						R.SumOfdblNIErRebate4 = rst.Fields("dblSumOfdblNIErRebate4").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIEeRefund4").Value) Then
						R.SumOfdblNIEeRefund4 = 0
					Else
						R.SumOfdblNIEeRefund4 = rst.Fields("dblSumOfdblNIEeRefund4").Value
					End If
					If IsDBNull(rst.Fields("dblSumOfdblNIErRefund4").Value) Then
						R.SumOfdblNIErRefund4 = 0
					Else
						R.SumOfdblNIErRefund4 = rst.Fields("dblSumOfdblNIErRefund4").Value
					End If
					If IsDBNull(rst.Fields("strSCONCOMP4").Value) Then
						R.SCONCOMP4 = ""
					Else
						R.SCONCOMP4 = rst.Fields("strSCONCOMP4").Value
					End If
					If IsDBNull(rst.Fields("strSCONCOMPSuffix4").Value) Then
						R.SCONCOMPSuffix4 = ""
					Else
						R.SCONCOMPSuffix4 = rst.Fields("strSCONCOMPSuffix4").Value
					End If
					If IsDBNull(rst.Fields("lngECONSCONSelection4").Value) Then
						R.ECONSCONSelection4 = -1
					Else
						R.ECONSCONSelection4 = rst.Fields("lngECONSCONSelection4").Value
					End If
					' After the four groups come three more earnings columns per group number,
					' read as LELtoSecT, SecTtoPriT, PriTtoUAP for 1 through 4. A Null reads as 0,
					' like the other dbl columns.
					If IsDBNull(rst.Fields("dblLELtoSecTearn1").Value) Then
						R.LELtoSecTearn1 = 0
					Else
						R.LELtoSecTearn1 = rst.Fields("dblLELtoSecTearn1").Value
					End If
					If IsDBNull(rst.Fields("dblSecTtoPriTEarn1").Value) Then
						R.SecTtoPriTEarn1 = 0
					Else
						R.SecTtoPriTEarn1 = rst.Fields("dblSecTtoPriTEarn1").Value
					End If
					If IsDBNull(rst.Fields("dblPriTtoUAPEarn1").Value) Then
						R.PriTtoUAPEarn1 = 0
					Else
						R.PriTtoUAPEarn1 = rst.Fields("dblPriTtoUAPEarn1").Value
					End If
					If IsDBNull(rst.Fields("dblLELtoSecTearn2").Value) Then
						R.LELtoSecTearn2 = 0
					Else
						R.LELtoSecTearn2 = rst.Fields("dblLELtoSecTearn2").Value
					End If
					If IsDBNull(rst.Fields("dblSecTtoPriTEarn2").Value) Then
						R.SecTtoPriTEarn2 = 0
					Else
						R.SecTtoPriTEarn2 = rst.Fields("dblSecTtoPriTEarn2").Value
					End If
					If IsDBNull(rst.Fields("dblPriTtoUAPEarn2").Value) Then
						R.PriTtoUAPEarn2 = 0
					Else
						R.PriTtoUAPEarn2 = rst.Fields("dblPriTtoUAPEarn2").Value
					End If
					If IsDBNull(rst.Fields("dblLELtoSecTearn3").Value) Then
						R.LELtoSecTearn3 = 0
					Else
						R.LELtoSecTearn3 = rst.Fields("dblLELtoSecTearn3").Value
					End If
					If IsDBNull(rst.Fields("dblSecTtoPriTEarn3").Value) Then
						R.SecTtoPriTEarn3 = 0
					Else
						R.SecTtoPriTEarn3 = rst.Fields("dblSecTtoPriTEarn3").Value
					End If
					If IsDBNull(rst.Fields("dblPriTtoUAPEarn3").Value) Then
						R.PriTtoUAPEarn3 = 0
					Else
						R.PriTtoUAPEarn3 = rst.Fields("dblPriTtoUAPEarn3").Value
					End If
					If IsDBNull(rst.Fields("dblLELtoSecTearn4").Value) Then
						R.LELtoSecTearn4 = 0
					Else
						R.LELtoSecTearn4 = rst.Fields("dblLELtoSecTearn4").Value
					End If
					If IsDBNull(rst.Fields("dblSecTtoPriTEarn4").Value) Then
						R.SecTtoPriTEarn4 = 0
					Else
						R.SecTtoPriTEarn4 = rst.Fields("dblSecTtoPriTEarn4").Value
					End If
					If IsDBNull(rst.Fields("dblPriTtoUAPEarn4").Value) Then
						R.PriTtoUAPEarn4 = 0
					Else
						R.PriTtoUAPEarn4 = rst.Fields("dblPriTtoUAPEarn4").Value
					End If
					' This set uses the same band names in the other order, LELtoPriT, PriTtoSecT,
					' SecTtoUAP, again for numbers 1 to 4. Both sets are copied onto every item
					' whatever their values.
					If IsDBNull(rst.Fields("dblLELtoPriTearn1").Value) Then
						R.LELtoPriTearn1 = 0
					Else
						R.LELtoPriTearn1 = rst.Fields("dblLELtoPriTearn1").Value
					End If
					If IsDBNull(rst.Fields("dblPriTtoSecTEarn1").Value) Then
						R.PriTtoSecTEarn1 = 0
					Else
						R.PriTtoSecTEarn1 = rst.Fields("dblPriTtoSecTEarn1").Value
					End If
					If IsDBNull(rst.Fields("dblSecTtoUAPEarn1").Value) Then
						R.SecTtoUAPEarn1 = 0
					Else
						R.SecTtoUAPEarn1 = rst.Fields("dblSecTtoUAPEarn1").Value
					End If
					If IsDBNull(rst.Fields("dblLELtoPriTearn2").Value) Then
						R.LELtoPriTearn2 = 0
					Else
						R.LELtoPriTearn2 = rst.Fields("dblLELtoPriTearn2").Value
					End If
					If IsDBNull(rst.Fields("dblPriTtoSecTEarn2").Value) Then
						R.PriTtoSecTEarn2 = 0
					Else
						R.PriTtoSecTEarn2 = rst.Fields("dblPriTtoSecTEarn2").Value
					End If
					If IsDBNull(rst.Fields("dblSecTtoUAPEarn2").Value) Then
						R.SecTtoUAPEarn2 = 0
					Else
						R.SecTtoUAPEarn2 = rst.Fields("dblSecTtoUAPEarn2").Value
					End If
					If IsDBNull(rst.Fields("dblLELtoPriTearn3").Value) Then
						R.LELtoPriTearn3 = 0
					Else
						R.LELtoPriTearn3 = rst.Fields("dblLELtoPriTearn3").Value
					End If
					If IsDBNull(rst.Fields("dblPriTtoSecTEarn3").Value) Then
						R.PriTtoSecTEarn3 = 0
					Else
						R.PriTtoSecTEarn3 = rst.Fields("dblPriTtoSecTEarn3").Value
					End If
					If IsDBNull(rst.Fields("dblSecTtoUAPEarn3").Value) Then
						R.SecTtoUAPEarn3 = 0
					Else
						R.SecTtoUAPEarn3 = rst.Fields("dblSecTtoUAPEarn3").Value
					End If
					If IsDBNull(rst.Fields("dblLELtoPriTearn4").Value) Then
						R.LELtoPriTearn4 = 0
					Else
						R.LELtoPriTearn4 = rst.Fields("dblLELtoPriTearn4").Value
					End If
					If IsDBNull(rst.Fields("dblPriTtoSecTEarn4").Value) Then
						R.PriTtoSecTEarn4 = 0
					Else
						R.PriTtoSecTEarn4 = rst.Fields("dblPriTtoSecTEarn4").Value
					End If
					If IsDBNull(rst.Fields("dblSecTtoUAPEarn4").Value) Then
						R.SecTtoUAPEarn4 = 0
					Else
						R.SecTtoUAPEarn4 = rst.Fields("dblSecTtoUAPEarn4").Value
					End If
					' SecT2UEL1 to SecT2UEL4 are the last columns read, and once they are copied
					' the item for this row is complete.
					If IsDBNull(rst.Fields("dblSecT2UEL1").Value) Then
						R.SecT2UEL1 = 0
					Else
						R.SecT2UEL1 = rst.Fields("dblSecT2UEL1").Value
					End If
					If IsDBNull(rst.Fields("dblSecT2UEL2").Value) Then
						R.SecT2UEL2 = 0
					Else
						R.SecT2UEL2 = rst.Fields("dblSecT2UEL2").Value
					End If
					If IsDBNull(rst.Fields("dblSecT2UEL3").Value) Then
						R.SecT2UEL3 = 0
					Else
						R.SecT2UEL3 = rst.Fields("dblSecT2UEL3").Value
					End If
					If IsDBNull(rst.Fields("dblSecT2UEL4").Value) Then
						R.SecT2UEL4 = 0
					Else
						R.SecT2UEL4 = rst.Fields("dblSecT2UEL4").Value
					End If
					' Advancing here is what ends the loop; skipping it would read the same row
					' forever. An error 3265 resumed earlier in the row still reaches this line,
					' so later rows are still read.
					.MoveNext()
				End While
				' Releasing R only drops the loop variable; the items stay reachable through col.
				R = Nothing
				bReturn = True
			Else
				' No rows: the result is False, but rcol is still set below to the empty
				' collection.
				bReturn = False
			End If
		End With
		' This single assignment serves both the True and False paths. An error re-raised before
		' this point never reaches it.
		rcol = col
		
		R = Nothing
		' Clearing col only drops this local reference. rcol still refers to the same collection,
		' so the caller's result is unaffected.
		col = Nothing
		CopyRstToCollForTempP14P60NI = bReturn
		Exit Function
LocalErr: 
		With Err
			' 3265 is the ADO error for a name not found in a collection such as Fields. Resume
			' Next lets copying go on at the statement after the failing one when a column is
			' absent from the recordset. Any 3265 raised anywhere in the function is treated this
			' way.
			If Err.Number = 3265 Then
				Resume Next
			End If
			' The source is rewritten only when the error came from this application itself, found
			' by a case-insensitive match with the application title. Errors raised by ADO or
			' other components keep their own source.
			If VB.UCase(.Source) = VB.UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.CopyRstToCollForTempP14P60NI"
			End If
			' Re-raises with the original number and description, so the error reaches the caller
			' and no Boolean result is returned for this call.
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function
End Class
