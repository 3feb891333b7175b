Module modMain
    ' Downloads the update that frmVersionResponder offers. Its one argument, as cmdYes_Click passes it:
    ' <file URL>¬<download path>¬<file size>¬. Where a file of that size is already at the path it writes
    ' datafiles\FileAlreadyDownloaded.txt; otherwise it downloads the file there, making its folder, and
    ' then writes datafiles\DownloadSuccessful.txt. VersionResponder, in the same folder, waits for either.
    Public Sub Main()
        Dim myArray() As String = Split(My.Application.CommandLineArgs(0), "¬")
        Dim strDownLoadPath As String = myArray(1)
        Dim strDataFiles As String = My.Application.Info.DirectoryPath & "\datafiles\"

        If System.IO.File.Exists(strDownLoadPath) AndAlso New System.IO.FileInfo(strDownLoadPath).Length = CLng(myArray(2)) Then
            System.IO.File.WriteAllText(strDataFiles & "FileAlreadyDownloaded.txt", "")
            Exit Sub
        End If

        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(strDownLoadPath))
        Using objClient As New System.Net.WebClient
            objClient.DownloadFile(myArray(0), strDownLoadPath)
        End Using
        System.IO.File.WriteAllText(strDataFiles & "DownloadSuccessful.txt", "")
    End Sub
End Module
