''' <summary>
''' Checks the secure browser's windows through scripted steps. The start-up form's Process button
''' should open an exam window that ends other browsers and the shell, and closing an exam should
''' ask the shutdown question. A proctor window should close without asking, and navigation should
''' switch the cursor, with the closer page closing the window. Each test hands a start action and a
''' list of steps to Drive. The tests share the process-wide flags gblExam and
''' GlobalVariables.gblTurnOffKiosk and the address GlobalVariables.gsAddress, so the flags are
''' reset before every test and gsAddress is read back after each run.
''' </summary>
Public Class ExamTests

    Public Sub New()
        ' An exam closed with Yes leaves both flags set, and any browser window closed after it starts the shell again.
        gblExam = False
        ' xUnit builds a new instance for each test, so this reset runs before every one of them.
        GlobalVariables.gblTurnOffKiosk = False
    End Sub

    Private Function OpenExamWindow(ByVal found As Action(Of frmSB)) As Func(Of Boolean)
        Return Function()
                   ' Only a visible frmSB counts, so a form not yet shown or already hidden is not
                   ' matched, and the step returns False until one appears.
                   Dim oExam As frmSB = Application.OpenForms.OfType(Of frmSB)().FirstOrDefault(Function(f) f.Visible)
                   If oExam Is Nothing Then Return False
                   found(oExam)
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub Ok_ends_other_browsers_and_the_shell_and_opens_the_exam_window()
        ' A copy of /bin/sleep named iexplore gives a process with that name. With the argument
        ' 300 it keeps running, so only being ended lets WaitForExit succeed within five seconds.
        Dim sBrowser As String = IO.Path.Combine(IO.Path.GetTempPath(), "iexplore")
        IO.File.Copy("/bin/sleep", sBrowser, True)
        Dim oBrowser As Process = Process.Start(sBrowser, "300")
        Dim oShell As Process = Process.Start("Explorer.exe")
        Dim oExam As frmSB = Nothing
        Dim oMode As Object = Nothing, sAddress As String = Nothing
        Try
            Drive(AddressOf RunMain,
                  Act(Sub() clsMain.gfrmStartUP.cmdProcess.PerformClick()),
                  OpenExamWindow(Sub(f)
                                     ' The mode and address are captured while the window is open,
                                     ' because the steps that follow change both.
                                     oExam = f : oMode = f.Tag : sAddress = GlobalVariables.gsAddress
                                 End Sub),
                  Act(Sub()
                          ' The closer address is set before Close, and no Answer step follows, so
                          ' this close is expected to finish without the shutdown question.
                          GlobalVariables.gsAddress = CloserAddress
                          oExam.Close()
                      End Sub),
                  Act(Sub() clsMain.gfrmStartUP.Close()))
            Assert.True(oBrowser.WaitForExit(5000))
            Assert.True(oShell.WaitForExit(5000))
            Assert.Equal(SecureBrowserClass.SecureBrowser_Mode.Exam, oMode)
            Assert.Equal("https://www.northwind.example/ExamV2008/Default.aspx?FromSBLite=TRUE", sAddress)
        Finally
            ' Kills only processes still running, so a failed assertion leaves nothing behind.
            If Not oBrowser.HasExited Then oBrowser.Kill()
            If Not oShell.HasExited Then oShell.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub Closing_the_exam_asks_No_keeps_it_and_Yes_restarts_the_shell()
        Dim lsSeen As New List(Of String)
        Dim oExam As frmSB = Nothing
        ' bKioskOffAfterNo starts True and bOpenAfterNo starts False, so if the check step never
        ' runs, both assertions fail instead of passing by default.
        Dim bOpenAfterNo As Boolean, bKioskOffAfterNo As Boolean = True
        Try
            Drive(AddressOf RunMain,
                  Act(Sub() clsMain.gfrmStartUP.cmdProcess.PerformClick()),
                  OpenExamWindow(Sub(f) oExam = f),
                  Act(Sub() oExam.Close()),
                  Answer(DialogResult.No, lsSeen),
                  Function()
                      bOpenAfterNo = oExam.Visible
                      bKioskOffAfterNo = GlobalVariables.gblTurnOffKiosk OrElse ProcessesNamed("Explorer.exe").Any()
                      Return True
                  End Function,
                  Act(Sub() oExam.Close()),
                  Answer(DialogResult.Yes, lsSeen),
                  Function() oExam.IsDisposed,
                  Act(Sub() clsMain.gfrmStartUP.Close()))
            Assert.Equal({"Are you sure you want to shutdown SecureBrowser" & vbCrLf, "Are you sure you want to shutdown SecureBrowser" & vbCrLf}, lsSeen)
            Assert.True(bOpenAfterNo)
            Assert.False(bKioskOffAfterNo)
            Assert.Equal(CloserAddress, GlobalVariables.gsAddress)
            Assert.NotEmpty(ProcessesNamed("Explorer.exe"))
        Finally
            ' The Yes answer starts the shell again, so every Explorer.exe process is killed
            ' afterwards.
            For Each oShell As Process In ProcessesNamed("Explorer.exe")
                oShell.Kill()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub A_proctor_window_closes_without_asking()
        Dim oProctor As New frmSB With {.Tag = SecureBrowserClass.SecureBrowser_Mode.Proctor}
        GlobalVariables.gsAddress = SecureBrowser.prpURL_Root & "/Default.aspx"
        Drive(Sub() oProctor.ShowDialog(), Act(AddressOf oProctor.Close))
        Assert.False(oProctor.Visible)
        Assert.Equal(CloserAddress, GlobalVariables.gsAddress)
    End Sub

    <Fact>
    Public Sub Navigation_shows_the_wait_cursor_and_the_closer_page_closes_the_window()
        Dim oBrowser As New frmSB
        Dim oNavigating As Cursor = Nothing, oCompleted As Cursor = Nothing
        GlobalVariables.gsAddress = SecureBrowser.prpURL_Root & "/Default.aspx"
        ' Raise calls the browser control's event methods directly, so navigation is simulated
        ' without loading any page.
        Dim Raise = Sub(sEvent As String, e As EventArgs) CallPrivate(oBrowser.wb1, sEvent, e)
        Drive(Sub() oBrowser.ShowDialog(),
              Act(Sub()
                      Raise("OnNavigating", New WebBrowserNavigatingEventArgs(New Uri(GlobalVariables.gsAddress), ""))
                      oNavigating = Cursor.Current
                      Raise("OnDocumentCompleted", New WebBrowserDocumentCompletedEventArgs(New Uri(GlobalVariables.gsAddress)))
                      oCompleted = Cursor.Current
                  End Sub),
              Act(Sub()
                      GlobalVariables.gsAddress = CloserAddress
                      ' Completing a document at the closer address is what should close the
                      ' window, which the Visible check below confirms.
                      Raise("OnDocumentCompleted", New WebBrowserDocumentCompletedEventArgs(New Uri(GlobalVariables.gsAddress)))
                  End Sub))
        Assert.Equal(Cursors.WaitCursor, oNavigating)
        Assert.Equal(Cursors.Default, oCompleted)
        Assert.False(oBrowser.Visible)
    End Sub
End Class
