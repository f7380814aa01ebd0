''' <summary>
''' Starts the application by showing the startup form modally, and provides shared helpers for
''' reporting exceptions to the user and for checking the operating system platform. Main keeps the
''' form in a shared field while the dialog is open. LogEx picks its message text from the
''' SecureBrowser mode and shows it only when the caller allows it. Validate_Platform reports its
''' own failures through LogEx with mode None.
''' </summary>
Public Class clsMain
    Public Shared gfrmStartUP As frmStartUp

    <STAThread()> _
    Public Shared Function Main() As Integer

        '--Do what we need to do.
        gfrmStartUP = New frmStartUp()
        ' ShowDialog blocks until the startup form closes; since no return value is assigned, Main
        ' then returns 0.
        gfrmStartUP.ShowDialog()

    End Function

    Public Shared Sub LogEx(ByVal exException As Exception, ByVal iMode As SecureBrowserClass.SecureBrowser_Mode, ByVal bOverride_DoNot_MsgUser As Boolean)
        Dim sMode As String
        Dim sAdditionalUserMessage As String

        Try

            sAdditionalUserMessage = "Please inform your system administrator, requesting them to contact Contoso at " & prpSMT_Phone & "."

            Select Case iMode
                Case SecureBrowserClass.SecureBrowser_Mode.None
                    sMode = Nothing
                ' In Exam mode the default administrator message is replaced, so an examinee is
                ' told to show the proctor instead.
                Case SecureBrowserClass.SecureBrowser_Mode.Exam
                    sMode = "Exam function selected "
                    sAdditionalUserMessage = "Please show your proctor this message."
                Case SecureBrowserClass.SecureBrowser_Mode.Proctor
                    sMode = "Proctor function selected "
            End Select

			' The message appears only when prpMsgUser_OnException is true and the caller hasn't
			' passed True to suppress it; any failure while showing it is ignored.
			If prpMsgUser_OnException And Not bOverride_DoNot_MsgUser Then _
				MessageBox.Show("An unforeseen error has occurred. It has been logged to this computer's Windows Event Viewer Application Log. " & vbNewLine & _
				"We apologize for the inconvenience. " & vbNewLine & vbNewLine & _
				sAdditionalUserMessage, Application.ProductName & " Startup", _
	   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch ex2 As Exception
            'ignore all errors
        Finally
        End Try

    End Sub

    Private Shared Function Validate_Platform() As Boolean

        Try

            Select Case Environment.OSVersion.Platform

                Case PlatformID.Win32NT
                    'Registry - WinNT,Win2000,WinXP,Win2003
                    '--Valid.
                    Validate_Platform = True
                Case PlatformID.Win32S
                    'Registry - Win31
                Case PlatformID.Win32Windows
                    'Registry - Win95,Win98,WinME
                Case PlatformID.WinCE
                    'Registry - Windows CE
            End Select

            ' Only Win32NT sets the result, so every other platform falls through as False and
            ' gets this warning.
            If Validate_Platform = False Then _
				MessageBox.Show("The Contoso SecureBrowser requires Windows XP or Windows 2000. " & vbNewLine & _
				"This is a mandatory requirement for Contoso authorised testing centers. " & vbNewLine & _
				"Please ensure that of all of your contracted testing stations are one these operating systems.", _
				"Contoso CBT Network SecureBrowser", MessageBoxButtons.OK, _
				MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
				MessageBoxOptions.DefaultDesktopOnly)

        Catch ex As Exception
            '--Not supported.
            LogEx(ex, SecureBrowserClass.SecureBrowser_Mode.None, False)
        End Try

    End Function

End Class
