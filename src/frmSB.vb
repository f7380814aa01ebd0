''' <summary>
''' Hosts a web browser control, wb1, for a secure browsing session whose mode (Exam, Proctor or
''' None) is read from the form's Tag. On load the browser opens the shared address gsAddress.
''' Closing is tied to a closer page: frmSB_Closing points gsAddress at prpURL_Root +
''' "/SB_Closer.aspx" and navigates there, and wb1_DocumentCompleted closes the form once gsAddress
''' holds that URL. In Exam mode the user must confirm shutdown and the window is kept maximized,
''' and a confirmed exam close starts Explorer.exe again. A menu of zoom items sets the browser's
''' optical zoom and marks the chosen item with "**".
''' </summary>
Public Class frmSB

    ''' <summary>
    ''' Command ids passed to the browser's COM ExecWB method; only the optical zoom command is
    ''' used.
    ''' </summary>
    Private Enum Exec As Integer
        OLECMDID_OPTICAL_ZOOM = 63
    End Enum
    ''' <summary>
    ''' Members number from zero in declaration order, so OLECMDEXECOPT_DONTPROMPTUSER is 2, the
    ''' value the zoom handlers pass.
    ''' </summary>
    Private Enum ExecOpt As Integer
        OLECMDEXECOPT_DODEFAULT
        OLECMDEXECOPT_PROMPTUSER
        OLECMDEXECOPT_DONTPROMPTUSER
        OLECMDEXECOPT_SHOWHELP
    End Enum

    ''' <summary>
    ''' Asks for confirmation only in Exam mode, and only a No answer cancels the close; other modes
    ''' and a Yes answer let it continue.
    ''' </summary>
    Private Sub frmSB_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Dim sClose As String = ""
        Dim iRes As DialogResult
        Try
            ' The closer URL must be built the same way here and in wb1_DocumentCompleted, because
            ' both compare it to gsAddress by exact string.
            sClose = prpURL_Root + "/SB_Closer.aspx"
            ' The closer page is already loading or loaded, so this close came from
            ' wb1_DocumentCompleted and must go through without prompting again.
            If gsAddress = sClose Then Exit Sub
            ' Button2 is the default, so pressing Enter answers No and the exam stays open.
            If Me.Get_Mode = SecureBrowserClass.SecureBrowser_Mode.Exam Then
                iRes = MessageBox.Show("Are you sure you want to shutdown SecureBrowser" & vbCrLf, "Browser Shutdown Requested", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                Select Case iRes
                    Case Windows.Forms.DialogResult.Yes
                        If gsAddress <> sClose Then
                            gsAddress = sClose
                            wb1.Navigate(gsAddress)
                        End If
                        ' frmSB_FormClosing reads this flag together with gblExam to decide
                        ' whether to start Explorer.
                        gblTurnOffKiosk = True
                    Case Else
                        gblTurnOffKiosk = False
                        ' Clearing the flag as well as cancelling means a declined close never
                        ' restarts Explorer.
                        e.Cancel = True
                End Select
            Else
                ' Outside Exam mode the closer page is loaded without asking and the close is not
                ' cancelled.
                If gsAddress <> sClose Then
                    gsAddress = sClose
                    wb1.Navigate(gsAddress)
                End If
            End If

            
        Catch ex As Exception

            ' A failure here is only logged; e.Cancel keeps whatever value it had.
            clsMain.LogEx(ex, Get_Mode, False)
        End Try
    End Sub
    ''' <summary>
    ''' Explorer is started only when both gblExam and gblTurnOffKiosk are true, so a declined or
    ''' non-exam close does nothing here.
    ''' </summary>
    Private Sub frmSB_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If gblExam And gblTurnOffKiosk Then

            'This is the full screen process, of running explorer.exe when closing a kiosk
            Try
                ' Any failure to start the process is swallowed, so the form still closes.
                Dim originalExplorer As New ProcessStartInfo
                originalExplorer.FileName = "Explorer.exe"
                originalExplorer.WindowStyle = ProcessWindowStyle.Hidden 'Sets the window state to use when the process is started to Hidden.

                Process.Start(originalExplorer)

            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub frmSB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set before the first navigation so page script errors never raise dialogs.
        wb1.ScriptErrorsSuppressed = True
        Try
            ' gsAddress must already hold the start page when the form loads.
            wb1.Navigate(gsAddress)

        Catch ex As Exception
            clsMain.LogEx(ex, Get_Mode, False)
        End Try

    End Sub
    ''' <summary>
    ''' In Exam mode every resize, including a minimize or restore, forces the window back to
    ''' maximized.
    ''' </summary>
    Private Sub frmSB_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            If (Me.Get_Mode = SecureBrowserClass.SecureBrowser_Mode.Exam) Then
                Me.WindowState = FormWindowState.Maximized
            End If
        Catch ex As Exception
            ' Logs with mode None instead of calling Get_Mode.
            clsMain.LogEx(ex, SecureBrowserClass.SecureBrowser_Mode.None, False)
        End Try
    End Sub
    Private Sub wb1_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles wb1.DocumentCompleted
        Try
            ' Uses the same URL expression as frmSB_Closing. When the closer page finishes
            ' loading, Close runs, and frmSB_Closing then returns early because gsAddress already
            ' equals that URL.
            If (gsAddress = prpURL_Root + "/SB_Closer.aspx") Then Me.Close()
        Catch ex As Exception
            clsMain.LogEx(ex, Get_Mode, False)
        Finally
            ' The cursor is reset even if Close throws, so the wait cursor from wb1_Navigating
            ' never stays stuck.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Fires before each navigation, including the one to the closer page.
    ''' </summary>
    Private Sub wb1_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs) Handles wb1.Navigating
        ' The wait cursor lasts until wb1_DocumentCompleted resets it to the default.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor ' This will give an hourglass cursor until the page completes
    End Sub
    Private Sub wb1_ProgressChanged(ByVal sender As Object, ByVal e As WebBrowserProgressChangedEventArgs) Handles wb1.ProgressChanged
        Try
        Catch ex As Exception
            clsMain.LogEx(ex, Get_Mode, False)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Maps Tag to a mode. A missing or non-numeric Tag such as "abc" gives None, and so does any
    ''' number matching neither Exam nor Proctor.
    ''' </summary>
    Private Function Get_Mode() As SecureBrowserClass.SecureBrowser_Mode
        Try
            ' Tag carries the mode as a SecureBrowser_Mode value; anything missing, non-numeric or
            ' other is None.
            If Me.Tag Is Nothing OrElse Not IsNumeric(Me.Tag) Then Return SecureBrowserClass.SecureBrowser_Mode.None
            ' CInt rounds to the nearest whole number with halves going to even, so a Tag of "2.5"
            ' is compared as 2.
            Select Case CInt(Me.Tag)
                Case SecureBrowserClass.SecureBrowser_Mode.Exam
                    Return SecureBrowserClass.SecureBrowser_Mode.Exam
                Case SecureBrowserClass.SecureBrowser_Mode.Proctor
                    Return SecureBrowserClass.SecureBrowser_Mode.Proctor
                Case Else
                    Return SecureBrowserClass.SecureBrowser_Mode.None
            End Select
        Catch ex As Exception
            clsMain.LogEx(ex, Get_Mode, False)
        End Try
    End Function
    ''' <summary>
    ''' Every zoom item follows the same steps with its own percentage: it sends the optical zoom
    ''' command, resets all labels, then marks its own label.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Try
            Dim axBrowser As Object

            ' ActiveXInstance is typed Object, so the ExecWB call below is bound late and resolved
            ' only at run time.
            axBrowser = wb1.ActiveXInstance

            ' The third argument is the zoom percent; IntPtr.Zero fills the unused output
            ' argument.
            axBrowser.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, 100, IntPtr.Zero)

            ' ClearText must run before the new label is set, or it would wipe the "**" mark just
            ' added.
            Call ClearText()
            ToolStripMenuItem2.Text = "100%" + "**"

        Catch ex As Exception
            ' Zoom failures are shown to the user in a message box rather than logged.
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as ToolStripMenuItem2_Click, at 125 percent.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Try
            Dim axBrowser As Object

            axBrowser = wb1.ActiveXInstance

            axBrowser.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, 125, IntPtr.Zero)

            Call ClearText()
            ToolStripMenuItem3.Text = "125%" + "**"

        Catch ex As Exception
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps, at 150 percent.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Try
            Dim axBrowser As Object

            axBrowser = wb1.ActiveXInstance

            axBrowser.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, 150, IntPtr.Zero)

            Call ClearText()
            ToolStripMenuItem4.Text = "150%" + "**"

        Catch ex As Exception
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps, at 175 percent.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Try
            Dim axBrowser As Object

            axBrowser = wb1.ActiveXInstance

            axBrowser.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, 175, IntPtr.Zero)

            Call ClearText()
            ToolStripMenuItem5.Text = "175%" + "**"

        Catch ex As Exception
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps, at 200 percent.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        Try
            Dim axBrowser As Object

            axBrowser = wb1.ActiveXInstance

            axBrowser.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, 200, IntPtr.Zero)

            Call ClearText()
            ToolStripMenuItem6.Text = "200%" + "**"

        Catch ex As Exception
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps, at 225 percent.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        Try
            Dim axBrowser As Object

            axBrowser = wb1.ActiveXInstance

            axBrowser.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, 225, IntPtr.Zero)

            Call ClearText()
            ToolStripMenuItem7.Text = "225%" + "**"

        Catch ex As Exception
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps, at 250 percent.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        Try
            Dim axBrowser As Object

            axBrowser = wb1.ActiveXInstance

            axBrowser.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, 250, IntPtr.Zero)

            Call ClearText()
            ToolStripMenuItem8.Text = "250%" + "**"

        Catch ex As Exception
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps, at 300 percent; the levels rise in steps of 25 except from 250 to 300.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        Try
            Dim axBrowser As Object

            axBrowser = wb1.ActiveXInstance

            axBrowser.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, 300, IntPtr.Zero)

            Call ClearText()
            ToolStripMenuItem9.Text = "300%" + "**"

        Catch ex As Exception
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps, at 325 percent.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        Try
            Dim axBrowser As Object

            axBrowser = wb1.ActiveXInstance

            axBrowser.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, 325, IntPtr.Zero)

            Call ClearText()
            ToolStripMenuItem10.Text = "325%" + "**"

        Catch ex As Exception
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps, at 350 percent, the largest level offered.
    ''' </summary>
    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Try
            Dim axBrowser As Object

            axBrowser = wb1.ActiveXInstance

            axBrowser.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER, 350, IntPtr.Zero)

            Call ClearText()
            ToolStripMenuItem11.Text = "350%" + "**"

        Catch ex As Exception
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Puts back the plain label on all ten zoom items, so at most one of them shows "**". Each
    ''' label must match the percentage its click handler passes to ExecWB.
    ''' </summary>
    Public Sub ClearText()

        ToolStripMenuItem2.Text = "100%"
        ToolStripMenuItem3.Text = "125%"
        ToolStripMenuItem4.Text = "150%"
        ToolStripMenuItem5.Text = "175%"
        ToolStripMenuItem6.Text = "200%"
        ToolStripMenuItem7.Text = "225%"
        ToolStripMenuItem8.Text = "250%"
        ToolStripMenuItem9.Text = "300%"
        ToolStripMenuItem10.Text = "325%"
        ToolStripMenuItem11.Text = "350%"


    End Sub

End Class
