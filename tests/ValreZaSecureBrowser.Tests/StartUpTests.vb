''' <summary>
''' Starts the program through Drive to check the start-up window's status bar and File menu, reads
''' the Help About message, and checks when LogEx shows a message box for each value of the
''' MsgUser_OnException setting, the mode and the caller's suppress flag.
''' </summary>
Public Class StartUpTests

    <Fact>
    Public Sub Start_up_window_shows_ready_the_date_and_a_ticking_clock()
        Dim sStatus As String = Nothing, sDate As String = Nothing, sTime As String = Nothing
        Drive(AddressOf RunMain,
              Function()
                  Dim oForm As frmStartUp = clsMain.gfrmStartUP
                  ' The clock field keeps its zero text until the timer first ticks, so the step
                  ' waits for a real time before reading all three fields.
                  If oForm.sbpTime.Text = "00:00:00 AM" Then Return False
                  sStatus = oForm.sbpStatus.Text : sDate = oForm.sbpDate.Text : sTime = oForm.sbpTime.Text
                  Return True
              End Function,
              Act(Sub() clsMain.gfrmStartUP.Close()))
        Assert.Equal("Ready", sStatus)
        Assert.Equal(Date.Today.ToLongDateString(), sDate)
        ' Duration makes the gap absolute; up to 5 seconds covers the wait between ticks and the
        ' close.
        Assert.InRange((Date.Now.TimeOfDay - Date.Parse(sTime).TimeOfDay).Duration().TotalSeconds, 0, 5)
    End Sub

    <Fact>
    Public Sub File_Exit_closes_the_window_and_Main_returns()
        Drive(AddressOf RunMain, Act(Sub() clsMain.gfrmStartUP.menuFile_Exit.PerformClick()))
        ' Drive returns only once Main has, so by then the window has been hidden by the exit.
        Assert.False(clsMain.gfrmStartUP.Visible)
    End Sub

    <Fact>
    Public Sub Help_About_says_running_locally_and_this_year()
        Dim sMessage As String = MessageAfter(Sub() clsMain.gfrmStartUP.menuHelp_About.PerformClick())
        Assert.Contains("Version Running locally.", sMessage)
        Assert.Contains("2002 to " & Date.Today.Year, sMessage)
    End Sub

    <Theory>
    <InlineData("True", SecureBrowserClass.SecureBrowser_Mode.Exam, False, "Please show your proctor this message.")>
    <InlineData("True", SecureBrowserClass.SecureBrowser_Mode.None, False, "requesting them to contact Contoso at 1-800-555-0100.")>
    <InlineData(Nothing, SecureBrowserClass.SecureBrowser_Mode.Proctor, False, "requesting them to contact Contoso at 1-800-555-0100.")>
    <InlineData("", SecureBrowserClass.SecureBrowser_Mode.Exam, False, "Please show your proctor this message.")>
    <InlineData("False", SecureBrowserClass.SecureBrowser_Mode.Exam, False, Nothing)>
    <InlineData("not a Boolean", SecureBrowserClass.SecureBrowser_Mode.Exam, False, Nothing)>
    <InlineData("True", SecureBrowserClass.SecureBrowser_Mode.Exam, True, Nothing)>
    Public Sub LogEx_shows_the_mode_advice_only_when_the_setting_and_caller_allow(ByVal sSetting As String, ByVal iMode As SecureBrowserClass.SecureBrowser_Mode, ByVal bSuppress As Boolean, ByVal sAdvice As String)
        Dim lsSeen As New List(Of String)
        Using Setting("MsgUser_OnException", sSetting)
            ' With no steps, Drive fails if any message box opens, which proves no message; an
            ' empty or missing setting still shows one, while False, an unparsable value or
            ' suppression shows none.
            If sAdvice Is Nothing Then
                Drive(Sub() clsMain.LogEx(New Exception("Failure"), iMode, bSuppress))
            Else
                Drive(Sub() clsMain.LogEx(New Exception("Failure"), iMode, bSuppress), Answer(DialogResult.OK, lsSeen))
                Assert.StartsWith("An unforeseen error has occurred.", lsSeen.Single())
                Assert.EndsWith(sAdvice, lsSeen.Single())
            End If
        End Using
    End Sub
End Class
