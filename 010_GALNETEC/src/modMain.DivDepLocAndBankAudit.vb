' Writes audit-trail entries when company divisions, departments, locations, general ledger codes,
' employee bank accounts and department costing splits are added, changed or deleted. Each
' function branches on an action string and builds a description, plus before and after text where
' values are compared. It passes these to InsertAuditRecord with the company key, an employee key
' and the current user name from gobjGlobalData. Lookup data comes from
' gobjCYRITO.TorteTecSelectEntity, which fills a collection that the code reads from item 1. Every
' function returns True whenever it returns, and any run-time error is re-raised to the caller.
Imports CYRITO
Imports GalneRen
Imports GALNETECDAL
Imports TelreNia
Imports TelvaLia
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Math
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports BraneLia.clsQtacreports

Partial Module modMain

    ''' <summary>
    ''' Only INSERT and DELETE write a record; UPDATE or any other action string falls through the
    ''' Select, writes nothing and still returns True. The employee argument passed here is always
    ''' -1.
    ''' </summary>
    Public Function WriteAuditDivision( _
        ByVal vobjCompany As clsCompany, _
        ByVal vobjDivision As clsDivision, _
        ByVal strAuditAction As String _
    ) As Boolean

        'Insert/Update/Delete audit record for Division changes.

        'Mods:
        '      29/11/2003 - All calls had hard-coded integer values for User ID
        '       (first param). Now uses global value.
        ' 
        ' 04/05/07   Copied from Cover (previously in frmDivision but needed
        '            access for audit trail
    
        On Error GoTo WriteAuditDivision_ERR
        Dim blnOK As Boolean
        Dim blnResult As Boolean
    
        Select Case strAuditAction
        Case "INSERT"
            ' The final argument is True for an addition and False for a deletion. For a division
            ' named Finance in company X, the text reads "*** X - Division:Finance - Added ***".
            blnResult = InsertAuditRecord(vobjCompany.PKCompany, -1, "*** " & vobjCompany.CompanyName & " - Division:" & vobjDivision.DivisionName & " - Added ***", "", "", gobjGlobalData.CurrentUser.UserName, True)
    
        Case "DELETE"
            blnResult = InsertAuditRecord(vobjCompany.PKCompany, -1, "*** " & vobjCompany.CompanyName & " - Division:" & vobjDivision.DivisionName & " - Deleted ***", "", "", gobjGlobalData.CurrentUser.UserName, False)
    
        End Select
    
        ' Reached only when no error occurred, so the function never returns False; a failure
        ' reaches the caller as a raised error instead.
        WriteAuditDivision = True
        Exit Function
    
    WriteAuditDivision_ERR:
        With Err
            ' An error whose Source is GALNETEC (compared after upper-casing) is relabelled with
            ' this routine's name so the caller can see where it failed. Errors from other sources
            ' keep their own source, and Raise passes the original number and description on.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.WriteAuditDivision"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    
    End Function

    ''' <summary>
    ''' vlngPKEmployee is declared as a String and passed straight to InsertAuditRecord; the UPDATE
    ''' branch compares it numerically with zero. Sort codes come from the bank lookup table,
    ''' reached through the account's FKLUBank, rather than from the account itself.
    ''' </summary>
    Public Function WriteAuditBankAccount( _
        ByVal vobjCompany As clsCompany, _
        ByVal vobjBankAccount As clsBankAccount, _
        ByVal strAuditAction As String, _
        ByVal vlngPKEmployee As String _
    ) As Boolean

        'Insert/Update/Delete audit record for Bank Account changes.

        'Mods:
        '      29/11/2003 - All calls had hard-coded integer values for User ID
        '       (first param). Now uses global value.

        Dim blnOK As Boolean

        Dim objLUBank As clsLUBanks
        Dim objLUBankTo As clsLUBanks
    
        Dim colBankAccs As clsBankAccounts
        Dim strDetailsTo As String = ""
        Dim strDetailsFrom As String = ""
        On Error GoTo WriteAuditBankAccount_ERR
        ' The bank lookup for the incoming account is loaded before the Select, so every branch
        ' can read its sort code from objLUBank(1). The error handler is already active, so a
        ' failure here is raised to the caller.
        objLUBank = New clsLUBanks : blnOK = gobjCYRITO.TorteTecSelectEntity("LUBank", vobjBankAccount.FKLUBank, objLUBank)
    
        Select Case strAuditAction
        Case "INSERT"
            blnOK = InsertAuditRecord(vobjCompany.PKCompany, vlngPKEmployee, _
                    "*** Bank Account Added- Acc No. : " & vobjBankAccount.BankAccountNo & _
                    " Acc Name : " & vobjBankAccount.BankAccountName & _
                    " Sort Code : " & objLUBank(1).BankSortCode & " ***", _
                    "", "", gobjGlobalData.CurrentUser.UserName, True)
    
        Case "UPDATE"
            ' Bank detail changes are audited only for a positive employee key; with zero or a
            ' negative key, UPDATE writes nothing.
            If vlngPKEmployee > 0 Then
                colBankAccs = New clsBankAccounts
                ' The previous values come from the stored bank account that
                ' gobjGlobalData.CurrentEmployee points to, not from any key on vobjBankAccount.
                blnOK = gobjCYRITO.TorteTecSelectEntity("BankAccount", gobjGlobalData.CurrentEmployee.FKBankAccount, colBankAccs)
                ' objLUBankTo holds the bank lookup for the stored account. Its sort code feeds
                ' the From side below, while objLUBank feeds the To side.
                objLUBankTo = New clsLUBanks : blnOK = gobjCYRITO.TorteTecSelectEntity("LUBank", colBankAccs(1).FKLUBank, objLUBankTo)
            
                ' Each differing field appends a label and value to both strings in step, so From
                ' and To always list the same fields in the same order.
                If colBankAccs(1).BankAccountName <> vobjBankAccount.BankAccountName Then
                    strDetailsFrom = "Bank Account Name : " & colBankAccs(1).BankAccountName
                    strDetailsTo = "Bank Account Name : " & vobjBankAccount.BankAccountName
                End If
                If colBankAccs(1).BankAccountNo <> vobjBankAccount.BankAccountNo Then
                    ' A separator is added only when an earlier field was recorded; checking
                    ' strDetailsFrom is enough because both strings grow together. For example, if
                    ' the number changes from 12345678 to 87654321 and the sort code also changes,
                    ' From becomes "Bank Account Number : 12345678 , Bank Sort Code : " followed
                    ' by the old code.
                    If Len(strDetailsFrom) > 0 Then
                        strDetailsFrom = strDetailsFrom & " , "
                        strDetailsTo = strDetailsTo & " , "
                    End If
                    strDetailsFrom = strDetailsFrom & "Bank Account Number : " & colBankAccs(1).BankAccountNo
                    strDetailsTo = strDetailsTo & "Bank Account Number : " & vobjBankAccount.BankAccountNo
                End If
                If objLUBankTo(1).BankSortCode <> objLUBank(1).BankSortCode Then
                    If Len(strDetailsFrom) > 0 Then
                        strDetailsFrom = strDetailsFrom & " , "
                        strDetailsTo = strDetailsTo & " , "
                    End If
                    strDetailsFrom = strDetailsFrom & "Bank Sort Code : " & objLUBankTo(1).BankSortCode
                    strDetailsTo = strDetailsTo & "Bank Sort Code : " & objLUBank(1).BankSortCode
                End If
                ' No record is written when the name, number and sort code all match.
                If Len(strDetailsFrom) > 0 Then
                    blnOK = InsertAuditRecord(vobjCompany.PKCompany, vlngPKEmployee, _
                            "*** Bank Details changed ***", _
                            strDetailsFrom, strDetailsTo, gobjGlobalData.CurrentUser.UserName, True)
                End If
            End If
    
    
        Case "DELETE"
            blnOK = InsertAuditRecord(vobjCompany.PKCompany, vlngPKEmployee, "*** Bank account" & vobjBankAccount.BankAccountName & " " & vobjBankAccount.BankAccountNo & objLUBank(1).BankSortCode & " - Deleted ***", "", "", gobjGlobalData.CurrentUser.UserName, False)
    
        End Select
    
        WriteAuditBankAccount = True
        Exit Function
    
    WriteAuditBankAccount_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.WriteAuditBankAccount"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        
    End Function

    ''' <summary>
    ''' Follows the same pattern as WriteAuditDivision: only INSERT and DELETE write a record, keyed
    ''' to the company with employee -1 and naming the department.
    ''' </summary>
    Public Function WriteAuditDepartment( _
        ByVal vobjCompany As clsCompany, _
        ByVal vobjDepartment As clsDepartment, _
        ByVal strAuditAction As String _
    ) As Boolean

        'Insert/Update/Delete audit record for Department changes.

        'Mods:
        '			29/11/03 - All calls had hard-coded integer values for User ID 
        '							(first param). Now uses global value.
        ' 
        ' 06/09/07   Copied from CLSQTAC99.CWriteAuditDivision

        On Error GoTo WriteAuditDepartment_ERR
        Dim blnOK As Boolean
        Dim blnResult As Boolean
    
        Select Case strAuditAction
        Case "INSERT"
            blnResult = InsertAuditRecord(vobjCompany.PKCompany, -1, "*** " & vobjCompany.CompanyName & " - Department:" & vobjDepartment.DepartmentName & " - Added ***", "", "", gobjGlobalData.CurrentUser.UserName, True)
    
        Case "DELETE"
            blnResult = InsertAuditRecord(vobjCompany.PKCompany, -1, "*** " & vobjCompany.CompanyName & " - Department:" & vobjDepartment.DepartmentName & " - Deleted ***", "", "", gobjGlobalData.CurrentUser.UserName, False)
    
        End Select
    
        WriteAuditDepartment = True
        Exit Function
    
    WriteAuditDepartment_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.WriteAuditDepartment"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Only INSERT and DELETE write a record, keyed to the company with employee -1 and naming the
    ''' location; other actions return True without writing.
    ''' </summary>
    Public Function WriteAuditLocation( _
        ByVal vobjCompany As clsCompany, _
        ByVal vobjLocation As clsLocation, _
        ByVal strAuditAction As String _
    ) As Boolean

        'Insert/Update/Delete audit record for Location changes.

        'Mods:
        '			29/11/03 - All calls had hard-coded integer values for User ID 
        '							(first param). Now uses global value.
        ' 
        ' 07/09/07   Copied from frmDivision
        ' 26/10/17 Def 3291 Audit Trail Change

        On Error GoTo WriteAuditLocation_ERR
        Dim blnOK As Boolean
        Dim blnResult As Boolean
    
        Select Case strAuditAction
        Case "INSERT"
            blnResult = InsertAuditRecord(vobjCompany.PKCompany, -1, "*** " & vobjCompany.CompanyName & " - Location:" & vobjLocation.LocationName & " - Added ***", "", "", gobjGlobalData.CurrentUser.UserName, True)
    
        Case "DELETE"
            blnResult = InsertAuditRecord(vobjCompany.PKCompany, -1, "*** " & vobjCompany.CompanyName & " - Location:" & vobjLocation.LocationName & " - Deleted ***", "", "", gobjGlobalData.CurrentUser.UserName, False)
    
        End Select
    
        WriteAuditLocation = True
        Exit Function
    
    WriteAuditLocation_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.WriteAuditLocation"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' The general ledger's GLDescription is used as its name in the text. As with the other
    ''' company-level audits, only INSERT and DELETE write anything.
    ''' </summary>
    Public Function WriteAuditGeneralLedger( _
        ByVal vobjCompany As clsCompany, _
        ByVal vobjGeneralLedger As clsGeneralLedger, _
        ByVal strAuditAction As String _
    ) As Boolean

        'Insert/Update/Delete audit record for General Ledger changes.

        On Error GoTo WriteAuditGeneralLedger_ERR
        Dim blnOK As Boolean
        Dim blnResult As Boolean
    
        Select Case strAuditAction
        Case "INSERT"
            blnResult = InsertAuditRecord(vobjCompany.PKCompany, -1, "*** " & vobjCompany.CompanyName & " - General Ledger:" & vobjGeneralLedger.GLDescription & " - Added ***", "", "", gobjGlobalData.CurrentUser.UserName, True)
    
        Case "DELETE"
            blnResult = InsertAuditRecord(vobjCompany.PKCompany, -1, "*** " & vobjCompany.CompanyName & " - General Ledger:" & vobjGeneralLedger.GLDescription & " - Deleted ***", "", "", gobjGlobalData.CurrentUser.UserName, False)
    
        End Select
    
        WriteAuditGeneralLedger = True
        Exit Function
    
    WriteAuditGeneralLedger_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.WriteAuditGeneralLedger"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Audits one of an employee's department costing rows, matched by vlngDepartmentIndex. Only
    ''' INSERT and UPDATE are handled, so DELETE writes nothing here. An INSERT writes up to three
    ''' records: the new-costing line, a department-change line and an allocation-change line, the
    ''' last two measured against an empty old costing.
    ''' </summary>
    Public Function WriteAuditDeptCosting( _
        ByVal vobjCompany As clsCompany, _
        ByVal vlngFKEmployee As Integer, _
        ByVal vobjDepartmentCosting As clsDepartmentCosting, _
        ByVal strAuditAction As String, _
        ByVal vlngDepartmentIndex As Integer _
    ) As Boolean
    
        On Error GoTo WriteAuditDeptCosting_ERR
        Dim blnOK As Boolean
        Dim objCostings As clsDepartmentCostings
        Dim objOldDepartmentCost As clsDepartmentCosting
    
        Dim objDepartments As clsDepartments
        Dim strNew As String, strOld As String
    
        Select Case strAuditAction
        Case "INSERT", "UPDATE"
            'do old first as costings already loaded
            objOldDepartmentCost = New clsDepartmentCosting
            If strAuditAction = "INSERT" Then
                'Department - not found in old costing record so new department added
                objDepartments = New clsDepartments : blnOK = gobjCYRITO.TorteTecSelectEntity("Department", vobjDepartmentCosting.FKDepartment, objDepartments)
                blnOK = InsertAuditRecord(vobjCompany.PKCompany, vlngFKEmployee, "*** - New Department Costing: " & objDepartments(1).DepartmentName & "   " & vobjDepartmentCosting.AllocationPercentage & "% Inserted. ", "", "", gobjGlobalData.CurrentUser.UserName, False)
    
            Else
                'UPDATE - find original record value
                objCostings = New clsDepartmentCostings : blnOK = gobjCYRITO.TorteTecSelectEntityByFK("DepartmentCosting", "Employee", vlngFKEmployee, objCostings, "")
                ' Loads every costing stored for the employee through its Employee foreign key,
                ' then looks for the one with the same department index. The loop variable is
                ' declared outside the loop, so if nothing matches it keeps the last costing
                ' enumerated, and that costing is compared below.
                For Each objOldDepartmentCost In objCostings.CollectionObj
                    If objOldDepartmentCost.DepartmentIndex = vlngDepartmentIndex Then
                        Exit For
                    End If
                Next
                'Can delete a costing record, changing the department and reinstigating it so it does not register as a change
            End If
    
            ' For UPDATE, this record is written only when the department key differs. Department
            ' names are looked up so the entry shows names rather than keys.
            If strAuditAction = "INSERT" Or (strAuditAction = "UPDATE" And objOldDepartmentCost.FKDepartment <> vobjDepartmentCosting.FKDepartment) Then
                'Department changed
                objDepartments = New clsDepartments : blnOK = gobjCYRITO.TorteTecSelectEntity("Department", vobjDepartmentCosting.FKDepartment, objDepartments)
                ' An old department key of zero gives empty old text instead of a lookup. The
                ' InsertAuditRecord call joined after End If runs in either case, still inside the
                ' outer If.
                strNew = objDepartments(1).DepartmentName : If objOldDepartmentCost.FKDepartment = 0 Then
                    strOld = ""
                Else
                    objDepartments = New clsDepartments : blnOK = gobjCYRITO.TorteTecSelectEntity("Department", objOldDepartmentCost.FKDepartment, objDepartments)
                    strOld = objDepartments(1).DepartmentName
                End If : blnOK = InsertAuditRecord(vobjCompany.PKCompany, vlngFKEmployee, "Department Changed for Department Costing", strOld, strNew, gobjGlobalData.CurrentUser.UserName, False)
            End If
    
            ' For example, an old allocation of 40 and a new one of 60 write "40" and "60" as the
            ' old and new values, with the new department's name in the description. For INSERT,
            ' the old value is the empty costing's percentage.
            If strAuditAction = "INSERT" Or (strAuditAction = "UPDATE" And objOldDepartmentCost.AllocationPercentage <> vobjDepartmentCosting.AllocationPercentage) Then
                'allocation changed
                objDepartments = New clsDepartments : If gobjCYRITO.TorteTecSelectEntity("Department", vobjDepartmentCosting.FKDepartment, objDepartments) Then
                    blnOK = InsertAuditRecord(vobjCompany.PKCompany, vlngFKEmployee, "Allocation % Changed for Department Costing for department " & objDepartments(1).DepartmentName, CStr(objOldDepartmentCost.AllocationPercentage), CStr(vobjDepartmentCosting.AllocationPercentage), gobjGlobalData.CurrentUser.UserName, False)
                End If
            End If
        End Select
    
        ' Returns True even when nothing differed and no record was written.
        WriteAuditDeptCosting = True
    
        Exit Function
    
    WriteAuditDeptCosting_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.WriteAuditDeptCosting"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    
    End Function

End Module
