Imports BackupAndRestore

Namespace BackupAndRestore

    ' The payroll.ini readers and writer of the backup form, on a file made here, named as the
    ' program names it (folder & "datafiles\payroll.ini").
    Public Class BackupAndRestoreTests
        Implements IDisposable

        Private ReadOnly mstrFolder As String = Path.Combine(Path.GetTempPath(), "BackupAndRestore" & Guid.NewGuid().ToString("N"))
        Private ReadOnly mstrINIFile As String = mstrFolder & "\payroll.ini"
        Private ReadOnly mfrmBackup As New frmBackupAndRestore

        Public Sub New()
            Directory.CreateDirectory(mstrFolder)
            File.WriteAllLines(Path.Combine(mstrFolder, "payroll.ini"), {"[Database]", "Datasource=SERVER1\TALMEVIK", "DatabaseName=Payroll1819.mdf",
                "UserID=payrolluser", "Authentication=Windows", "BackupPath=D:\Payroll\", "SQLServerDefaultBackupPath=C:\MSSQL\Backup\",
                "SQLServerDefaultBackupUNCPath=\\SERVER1\MSSQL\Backup\"})
            ' Loading the form (as the program does before any reader runs) sets up its debug switch.
            mfrmBackup.Show()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mfrmBackup.Dispose()
            Directory.Delete(mstrFolder, True)
        End Sub

        <Fact>
        Public Sub ReadersTakeEachKeyFromTheINIFile()
            Assert.Equal("SERVER1\TALMEVIK", mfrmBackup.GetServerNameFromINIFile(mstrINIFile))
            Assert.Equal("Payroll1819", mfrmBackup.GetDatabaseNameFromINIFile(mstrINIFile))
            Assert.Equal("payrolluser", mfrmBackup.GetUserIDFromINIFile(mstrINIFile))
            Assert.Contains("WINDOWS", mfrmBackup.GetAuthentication(mstrINIFile).ToUpper)
            Assert.Equal("C:\MSSQL\Backup\", mfrmBackup.GetSQLServerDefaultBackupPath(mstrINIFile))
            Assert.Equal("\\SERVER1\MSSQL\Backup\", mfrmBackup.GetSQLServerDefaultBackupUNCPath(mstrINIFile))
        End Sub

        <Fact>
        Public Sub WriterReplacesOrAddsTheKeyAndKeepsTheOldFile()
            Dim strOriginal As String = File.ReadAllText(Path.Combine(mstrFolder, "payroll.ini"))
            ' Before the first write the stored backup path gets "Backups" added.
            Assert.Equal("D:\Payroll\Backups", mfrmBackup.GetBackupPath("", mstrINIFile, mstrFolder))

            mfrmBackup.WriteToINIFile(mstrINIFile, "BackupPath", "E:\Saved\")
            Assert.Equal(strOriginal, File.ReadAllText(Path.Combine(mstrFolder, "payrollold.ini")))
            mfrmBackup.WriteToINIFile(mstrINIFile, "RestoredFile", "E:\Saved\PAYROLL1819.bak")

            Dim strLines() As String = File.ReadAllLines(Path.Combine(mstrFolder, "payroll.ini"))
            Assert.Contains("BackupPath=E:\Saved\", strLines)
            Assert.DoesNotContain("BackupPath=D:\Payroll\", strLines)
            Assert.Contains("RestoredFile=E:\Saved\PAYROLL1819.bak", strLines)
            Assert.Single(strLines, "PathSetForBackup=Y")
            Assert.Equal("E:\Saved\", mfrmBackup.GetBackupPath("", mstrINIFile, mstrFolder))
        End Sub

        <Fact>
        Public Sub BackupFileIsNamedByTaxYearDateAndTime()
            Dim strStamp As String = mfrmBackup.MakeStringFromDateTime()
            Assert.Matches("^\d{4}-\d{2}-\d{2}@\d{6}$", strStamp)
            Assert.StartsWith(DateTime.Now.ToString("yyyy-MM-dd"), strStamp)
        End Sub

        ' A copy over a file of the same name (the restore's copy into the server's folder, the backup's copy out of it)
        ' leaves the new file there.
        <Fact>
        Public Sub CopyReplacesAnOlderFileOfTheSameName()
            File.WriteAllText(mstrFolder & "\PAYROLL1819.bak", "new")
            File.WriteAllText(mstrFolder & "\Saved.bak", "old")
            Assert.True(mfrmBackup.CopyFiles(mstrFolder & "\PAYROLL1819.bak", mstrFolder & "\Saved.bak"))
            Assert.Equal("new", File.ReadAllText(mstrFolder & "\Saved.bak"))
        End Sub
    End Class
End Namespace
