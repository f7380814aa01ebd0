Imports VB = Microsoft.VisualBasic
Imports System.Management
Module SecureBrowserModule

    Public gblExam As Boolean
    Public Sub StartKioskMode()
        Dim eProcess As Process
        Dim startInfo As ProcessStartInfo
        ' Forcibly ends every explorer.exe process, removing the taskbar and desktop shell.
        startInfo = New ProcessStartInfo("taskkill", "/F /IM explorer.exe")
        startInfo.WindowStyle = ProcessWindowStyle.Hidden
        eProcess = New Process()
        eProcess.StartInfo = startInfo
        eProcess.Start()
        ' Waits so the shell is gone before returning. A failure goes to the caller, which
        ' then opens no exam window.
        eProcess.WaitForExit()
        eProcess.Dispose()

    End Sub

End Module
