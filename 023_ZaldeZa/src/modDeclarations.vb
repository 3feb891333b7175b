' Declares process-wide shared state that other modules assign and read: a Windows shell-launch
' import, separate source and target business objects, form references and a tax-code uplift
' string.
Option Strict Off
Option Explicit On

Imports QTAC1718BLEOY
Imports CYRITO

Module modDeclarations

    Private Const mstr_MODULE_NAME As String = "modDeclarations"

    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    Public gobjGlobalData As clsGlobalData

    ''' <summary>
    ''' Both libraries expose a class named clsQTACBL, so each field names its library to keep
    ''' source and target types apart.
    ''' </summary>
    Public gobjQTACBLSource As QTAC1718BLEOY.clsQTACBL
    Public gobjQTACBLTarget As CYRITO.clsQTACBL

    Public gfrmMainObject As frmMain
    Public gfrmFoldersObject As frmFolders

    Public gstr_TAXCODEUPLIFT As String

End Module
