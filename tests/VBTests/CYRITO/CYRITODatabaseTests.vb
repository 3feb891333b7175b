Imports System.Data.SqlClient
Imports CYRITO
Imports VBTests.GALNETEC

Namespace CYRITO

    ' The business layer (006) over its data-access object (008) and the ADODB stand-in, on the payroll
    ' database of the SQL Server stand-in (PayrollDatabase.vb), connected as the payroll program connects it.
    Public Class CYRITODatabaseTests
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
            ' PayrollDatabase's first start of the program leaves its forms; Mono's finalizer cannot dispose them.
            DisposeOpenForms()
        End Sub

        ' The business layer connected to the payroll database as the payroll program connects it.
        Private Shared Function ConnectedBusinessLayer() As clsQTACBL
            Dim objBL As New clsQTACBL
            objBL.TorteTecDatabaseType = Global.GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeSQLServer
            Assert.True(objBL.TorteTecOpenConnection("PAYROLL1819.mdf", "", "", "", New SqlConnectionStringBuilder(ConnectionString()).DataSource, "", "sa", "30"))
            Return objBL
        End Function

        <Fact>
        Public Sub ACompanyInsertedAndUpdatedThroughTheLayersIsReadBack()
            Dim objBL As clsQTACBL
            Dim objCompany As New clsCompany
            Dim lngPKCompany As Long
            Dim colCompanys As New clsCompanys

            objBL = ConnectedBusinessLayer()

            objCompany.CompanyName = "Layers Ltd"
            objCompany.TaxRef = "123/L456"
            Assert.True(objBL.TorteTecInsertEntity("Company", objCompany, lngPKCompany))
            Assert.True(lngPKCompany > 0)
            objCompany.PKCompany = lngPKCompany
            objCompany.CompanyName = "Layers Group Ltd"
            Assert.True(objBL.TorteTecUpdateEntity("Company", objCompany))

            Assert.True(objBL.TorteTecSelectEntity("Company", CInt(lngPKCompany), colCompanys))
            Assert.Equal(1, colCompanys.Count)
            Assert.Equal("Layers Group Ltd", colCompanys(1).CompanyName)
            Assert.Equal("123/L456", colCompanys(1).TaxRef)
            Assert.Equal("Layers Group Ltd", Execute("SELECT strCompanyName FROM tblCompany WHERE lngPKCompany = " & lngPKCompany))
        End Sub

        ' The main screen's tree of a payroll (not bureau) user grouped by division: one row per division.
        <Fact>
        Public Sub EmployeesOfAUserGroupedByDivisionGiveOneRowPerDivision()
            Dim objBL As clsQTACBL
            Dim objCompany As New clsCompany
            Dim objDivision As New clsDivision
            Dim lngPKCompany As Long
            Dim lngPKDivision As Long
            Dim colEmployees As New clsEmployeesForCompanys

            objBL = ConnectedBusinessLayer()
            objCompany.CompanyName = "Levels Ltd"
            Assert.True(objBL.TorteTecInsertEntity("Company", objCompany, lngPKCompany))
            objDivision.FKCompany = lngPKCompany
            objDivision.DivisionName = "North"
            Assert.True(objBL.TorteTecInsertEntity("Division", objDivision, lngPKDivision))
            For Each strSurname As String In {"Smith", "Jones"}
                Execute("INSERT INTO tblEmployee (lngFKCompany, lngFKDivision, strSurname, lngFKLUPayrollStatus, lngFKLUPayFrequency) VALUES (" & lngPKCompany & ", " & lngPKDivision & ", '" & strSurname & "', 1, 1)",
                        "INSERT INTO tblUserEmployee (lngFKUser, lngFKEmployee) SELECT 1, MAX(lngPKEmployee) FROM tblEmployee")
            Next

            Assert.True(objBL.TorteTecSelectEmployeesForCompany(CInt(lngPKCompany), False, colEmployees, 1, vlngGroupByLevel:=clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDivision))

            Assert.Equal(1, colEmployees.Count)
            Assert.Equal(lngPKDivision, colEmployees(1).FKDivision)
        End Sub

        ' A male or an unmarried employee on the married woman's reduced rate NI code is reported; a married woman is not.
        <Fact>
        Public Sub MarriedWomansReducedRateNICodeNeedsAMarriedWoman()
            Dim objBL As clsQTACBL = ConnectedBusinessLayer()
            Dim colEmployees As New clsEmployees
            Assert.True(objBL.TorteTecSelectEntity("Employee", CInt(Execute("INSERT INTO tblEmployee (strSurname, strForenames, strCurTaxCode, lngFKLUNICode) SELECT 'Reduced', 'Jo', '1185L', lngPKLUNICode FROM tblLUNICode WHERE strNICode = 'B'",
                                                                          "SELECT MAX(lngPKEmployee) FROM tblEmployee")), colEmployees))
            For Each objCase As Tuple(Of clsQTACBL.TorteTecGenderEnum, clsQTACBL.TorteTecMaritalStatusEnum, Boolean) In
                    {Tuple.Create(clsQTACBL.TorteTecGenderEnum.qgGenderMale, clsQTACBL.TorteTecMaritalStatusEnum.qgMaritalMarried, True),
                     Tuple.Create(clsQTACBL.TorteTecGenderEnum.qgGenderFemale, clsQTACBL.TorteTecMaritalStatusEnum.qgMaritalSingle, True),
                     Tuple.Create(clsQTACBL.TorteTecGenderEnum.qgGenderFemale, clsQTACBL.TorteTecMaritalStatusEnum.qgMaritalMarried, False)}
                colEmployees(1).Gender = objCase.Item1
                colEmployees(1).MaritalStatus = objCase.Item2
                Dim colErrors As New clsQTACErrors
                objBL.TorteTecValidateEmployee(colEmployees(1), colErrors, 0)
                Assert.Equal(objCase.Item3, colErrors.CollectionObj.Cast(Of clsQTACError)().Any(Function(e) e.ErrorPropertyName = "FKLUNICode" AndAlso e.ErrorDescription.Contains("Married Woman's Reduced rate")))
            Next
        End Sub

        ' A user is locked and unlocked once: each change reports success, and unlocking an unlocked user fails.
        <Fact>
        Public Sub LockingAndUnlockingAUserReportsWhetherItChanged()
            Dim objBL As clsQTACBL = ConnectedBusinessLayer()
            Dim intPKUser As Integer = CInt(Execute("INSERT INTO tblUser (strUserName, strPassword) VALUES ('Locker', 'x')", "SELECT MAX(lngPKUser) FROM tblUser"))

            Assert.True(objBL.TorteTecLockUnlockUser(intPKUser, clsQTACBL.TorteTecRecLockEnum.qlngRecLock))
            Assert.True(CBool(Execute("SELECT blnLocked FROM tblUser WHERE lngPKUser = " & intPKUser)))
            Assert.True(objBL.TorteTecLockUnlockUser(intPKUser, clsQTACBL.TorteTecRecLockEnum.qlngRecUnlock))
            Assert.False(objBL.TorteTecLockUnlockUser(intPKUser, clsQTACBL.TorteTecRecLockEnum.qlngRecUnlock))
            Execute("DELETE FROM tblUser WHERE lngPKUser = " & intPKUser)
        End Sub

    End Class

End Namespace
