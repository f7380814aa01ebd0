<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would, from a Windows Forms timer that keeps ticking
''' inside the program's own modal loops: each step runs on a tick until it returns True.
''' </summary>
Friend Module Ui
    Friend ReadOnly CloserAddress As String = SecureBrowser.prpURL_Root & "/SB_Closer.aspx"

    Friend Sub RunMain()
        clsMain.Main()
    End Sub

    Friend Sub Drive(ByVal work As Action, ByVal ParamArray steps() As Func(Of Boolean))
        Dim iStep As Integer
        Dim oFailure As Exception = Nothing
        Dim dtGiveUp As Date = Date.Now.AddSeconds(30)
        Using oTimer As New Timer With {.Interval = 50}
            AddHandler oTimer.Tick,
                Sub()
                    If oFailure Is Nothing Then
                        Try
                            If iStep < steps.Length AndAlso steps(iStep)() Then iStep += 1
                            If iStep = steps.Length AndAlso MessageBoxOpen() IsNot Nothing Then Throw New InvalidOperationException("Unexpected message: " & MessageText(MessageBoxOpen()))
                            If iStep < steps.Length AndAlso Date.Now > dtGiveUp Then Throw New TimeoutException("Step " & iStep & " never came to pass.")
                            Return
                        Catch oExcept As Exception
                            oFailure = oExcept
                        End Try
                    End If
                    ' After a failure: closes the topmost window, one a tick, until the work returns.
                    GlobalVariables.gsAddress = CloserAddress
                    Dim oTop As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault()
                    If oTop IsNot Nothing Then oTop.BeginInvoke(New Action(AddressOf oTop.Close))
                End Sub
            oTimer.Start()
            work()
        End Using
        If oFailure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(oFailure).Throw()
        Assert.Equal(steps.Length, iStep)
    End Sub

    ''' <summary>A step that starts an action on the topmost window and returns, as a click would.</summary>
    Friend Function Act(ByVal action As Action) As Func(Of Boolean)
        Return Function()
                   Dim oTop As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
                   If oTop Is Nothing Then Return False
                   oTop.BeginInvoke(action)
                   Return True
               End Function
    End Function

    Private Function MessageBoxOpen() As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
    End Function

    Private Function MessageText(ByVal oBox As Form) As String
        Return CStr(oBox.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oBox))
    End Function

    ''' <summary>A step that waits for a message box, adds its text to seen and answers it.</summary>
    Friend Function Answer(ByVal oResult As DialogResult, ByVal seen As List(Of String)) As Func(Of Boolean)
        Return Function()
                   Dim oBox As Form = MessageBoxOpen()
                   If oBox Is Nothing Then Return False
                   seen.Add(MessageText(oBox))
                   oBox.DialogResult = oResult
                   Return True
               End Function
    End Function

    ''' <summary>Starts the program, runs action on its start-up window and answers the message that follows: its text.</summary>
    Friend Function MessageAfter(ByVal action As Action) As String
        Dim lsSeen As New List(Of String)
        Drive(AddressOf RunMain, Act(action), Answer(DialogResult.OK, lsSeen), Act(Sub() clsMain.gfrmStartUP.Close()))
        Return lsSeen.Single()
    End Function

    Friend Function CallPrivate(ByVal target As Object, ByVal sName As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Sets (Nothing: removes) an appSettings value, until disposed, in the configuration that Mono
    ''' has loaded for this run: its RefreshSection does nothing, so an edited file would go unread.
    ''' </summary>
    Friend Function Setting(ByVal sKey As String, ByVal sValue As String) As IDisposable
        Dim oSystem As Object = GetType(ConfigurationManager).GetProperty("ConfigurationSystem", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim oSettings As KeyValueConfigurationCollection = CType(oSystem.GetType().GetProperty("Configuration", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oSystem), Configuration).AppSettings.Settings
        Dim sBefore As String = ConfigurationManager.AppSettings(sKey)
        Dim Put = Sub(v As String)
                      oSettings.Remove(sKey)
                      ' Interned, as the config file's reader hands an empty value on as String.Empty itself.
                      If v IsNot Nothing Then oSettings.Add(sKey, String.Intern(v))
                  End Sub
        Put(sValue)
        Return New Restore(Sub() Put(sBefore))
    End Function

    ''' <summary>
    ''' Mono's System.Web, loaded by the first web service proxy, puts in a configuration system of its
    ''' own that finds the appSettings through the entry assembly, and a test run has none: the one it
    ''' replaced is put back, so that the settings read as in the program's own run.
    ''' </summary>
    Friend Sub KeepAppSettings()
        Dim oField As FieldInfo = GetType(ConfigurationManager).GetField("configSystem", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim oSystem As Object = oField.GetValue(Nothing)
        Call New AnyProxy().Dispose()
        oField.SetValue(Nothing, oSystem)
    End Sub

    <Web.Services.WebServiceBinding()>
    Private Class AnyProxy
        Inherits Web.Services.Protocols.SoapHttpClientProtocol
    End Class

    Private Class Restore
        Implements IDisposable
        Private ReadOnly undo As Action
        Public Sub New(ByVal undo As Action)
            Me.undo = undo
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            undo()
        End Sub
    End Class

    ''' <summary>This machine's first IP-enabled adapter's MAC address, as the kernel lists it, upper case.</summary>
    Friend Function ThisMachinesMac() As String
        Dim oAdapter As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces().First(
            Function(n) n.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso n.OperationalStatus = OperationalStatus.Up AndAlso n.GetIPProperties().UnicastAddresses.Count > 0)
        Return IO.File.ReadAllText("/sys/class/net/" & oAdapter.Name & "/address").Trim().ToUpper()
    End Function

    ''' <summary>The processes whose name, as the kernel and taskkill see it, is sName.</summary>
    Friend Function ProcessesNamed(ByVal sName As String) As Process()
        Return Process.GetProcesses().Where(
            Function(p)
                Try
                    Return IO.File.ReadAllText("/proc/" & p.Id & "/comm").Trim() = sName
                Catch
                    Return False
                End Try
            End Function).ToArray()
    End Function
End Module
