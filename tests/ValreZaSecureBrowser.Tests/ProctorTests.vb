''' <summary>
''' Exercises the proctor start against a refusing registration service and against an address where
''' nothing answers, then checks the proxy's SOAPAction header, its default-credential rule and form
''' sizing against set work areas. ProctorStart's steps run on Drive's timer while Main's modal
''' loops run, answering the one message box and recording whether a browser window opened.
''' </summary>
Public Class ProctorTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets the settings back after
    ''' System.Web loads.
    ''' </summary>
    Public Sub New()
        KeepAppSettings()
    End Sub

    ''' <summary>
    ''' Four steps, each retried on a tick until True: pick proctor and click process; answer the
    ''' message with OK, keeping its text; record whether a frmSB is open and wait for Ready; close
    ''' the start-up window so Main returns.
    ''' </summary>
    Private Function ProctorStart(ByVal seen As List(Of String), ByVal browserOpened As Action(Of Boolean)) As Func(Of Boolean)()
        Return {Act(Sub()
                        clsMain.gfrmStartUP.optProctor.Checked = True
                        clsMain.gfrmStartUP.cmdProcess.PerformClick()
                    End Sub),
                Answer(DialogResult.OK, seen),
                Function()
                    browserOpened(Application.OpenForms.OfType(Of frmSB)().Any())
                    Return clsMain.gfrmStartUP.sbpStatus.Text = "Ready"
                End Function,
                Act(Sub() clsMain.gfrmStartUP.Close())}
    End Function

    <Fact>
    Public Sub Proctor_start_is_refused_by_the_registration_service()
        Dim sURL As String = ConfigurationManager.AppSettings("URL_WebService")
        ' Output is redirected so the test can wait for the service to listen and later read what
        ' it was asked.
        Dim oService As Process = Process.Start(New ProcessStartInfo("mono", "WebService.exe " & sURL) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
        Dim lsSeen As New List(Of String)
        Dim bBrowserOpened As Boolean
        Try
            ' This read blocks until the service announces itself, so the start never races its
            ' startup.
            Assert.Equal("Serving Validate_MAC at " & sURL, oService.StandardOutput.ReadLine())
            ' Cleared so the later Null check shows the refused start set no GUID.
            GlobalVariables.gsQueryGUID = Nothing
            Drive(AddressOf RunMain, ProctorStart(lsSeen, Sub(b) bBrowserOpened = b))
        Finally
            ' Killed in Finally so a failed step leaves no process holding the URL.
            oService.Kill()
        End Try
        Assert.Contains("This software is not registered", lsSeen.Single())
        Assert.EndsWith("with your MAC address at " & ConfigurationManager.AppSettings("CALLEMEX_Phone") & ".", lsSeen.Single())
        Assert.Null(GlobalVariables.gsQueryGUID)
        Assert.False(bBrowserOpened)
        ' The service logs each MAC it validated, without the colons of the kernel's form.
        Assert.Contains("Validate_MAC: " & ThisMachinesMac().Replace(":", ""), oService.StandardOutput.ReadToEnd())
    End Sub

    <Fact>
    Public Sub Proctor_start_fails_where_no_service_answers()
        Dim lsSeen As New List(Of String)
        Dim bBrowserOpened As Boolean
        Using Setting("URL_WebService", "http://localhost:9/WebServices/WebService.asmx")
            Drive(AddressOf RunMain, ProctorStart(lsSeen, Sub(b) bBrowserOpened = b))
        End Using
        Assert.DoesNotContain("not registered", lsSeen.Single())
        Assert.False(bBrowserOpened)
    End Sub

    <Fact>
    Public Sub Email_ProfileVerification_is_sent_with_the_services_own_SOAP_action()
        Const sURL As String = "http://localhost:8092/WebServices/WebService.asmx"
        Dim sAction As String = Nothing
        Using oListener As New Net.HttpListener()
            oListener.Prefixes.Add(sURL & "/")
            oListener.Start()
            ' Answers the one request the proxy makes, keeping its SOAPAction header and replying
            ' with an envelope whose result is true.
            oListener.GetContextAsync().ContinueWith(
                Sub(t)
                    sAction = t.Result.Request.Headers("SOAPAction")
                    Dim aReply As Byte() = Text.Encoding.UTF8.GetBytes(
                        <soap:Envelope xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><soap:Body>
                            <Email_ProfileVerificationResponse xmlns="https://localhost/examhost.example/WebServices">
                                <Email_ProfileVerificationResult>true</Email_ProfileVerificationResult>
                            </Email_ProfileVerificationResponse>
                        </soap:Body></soap:Envelope>.ToString())
                    t.Result.Response.ContentType = "text/xml; charset=utf-8"
                    t.Result.Response.OutputStream.Write(aReply, 0, aReply.Length)
                    t.Result.Response.Close()
                End Sub)
            Assert.True(New WebServices1.WebService With {.Url = sURL}.Email_ProfileVerification(7))
        End Using
        ' The header value carries its own quote marks.
        Assert.Equal("""https://localhost/examhost.example/WebServices/Email_ProfileVerification""", sAction)
    End Sub

    <Fact>
    Public Sub Set_Form_Size_checks_and_fits_the_working_space()
        Dim oScreen As Screen = Screen.PrimaryScreen
        Dim oArea As FieldInfo = GetType(Screen).GetField("workarea", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim oBefore As Object = oArea.GetValue(oScreen)
        Dim lsSeen As New List(Of String)
        ' Shrinks the primary screen's private work area, then runs Set_Form_Size on a fresh
        ' start-up form and returns its Boolean.
        Dim Fits = Function(iWidth As Integer, iHeight As Integer, oForm As frmSB)
                       oArea.SetValue(oScreen, New Rectangle(0, 0, iWidth, iHeight))
                       Return CBool(CallPrivate(New frmStartUp, "Set_Form_Size", oForm))
                   End Function
        Try
            Using oSmall As New frmSB, oLarge As New frmSB, oFitting As New frmSB
                Dim bSmall As Boolean
                ' The refusal opens a modal message box, so the call runs under Drive, whose step
                ' answers it.
                Drive(Sub() bSmall = Fits(1019, 768, oSmall), Answer(DialogResult.OK, lsSeen))
                Assert.False(bSmall)
                Assert.Contains("There is insufficient desktop space", lsSeen.Single())
                ' A 1280 by 984 area gives a 1020 by 690 form; a 1024 by 728 area gives a form
                ' that fills it exactly.
                Assert.True(Fits(1280, 984, oLarge))
                Assert.Equal(New Size(1020, 690), oLarge.Size)
                Assert.True(Fits(1024, 728, oFitting))
                Assert.Equal(New Size(1024, 728), oFitting.Size)
            End Using
        Finally
            oArea.SetValue(oScreen, oBefore)
        End Try
    End Sub

    <Fact>
    Public Sub Leaving_a_local_service_for_a_remote_one_turns_default_credentials_off()
        Const sRemote As String = "https://www.examhost.example/WebServices/WebService.asmx"
        Dim oService As New WebServices1.WebService
        ' On by default; a remote Url turns it off unless it was set explicitly, as oExplicit
        ' shows.
        Assert.True(oService.UseDefaultCredentials)
        oService.Url = sRemote
        Assert.False(oService.UseDefaultCredentials)
        Dim oExplicit As New WebServices1.WebService With {.UseDefaultCredentials = True}
        oExplicit.Url = sRemote
        Assert.True(oExplicit.UseDefaultCredentials)
        Using Setting("URL_WebService", "http://localhost:80/WebServices/WebService.asmx")
            Assert.False(New WebServices1.WebService().UseDefaultCredentials)
        End Using
    End Sub
End Class
