' Start-up window where the user picks Exam or Proctor mode and then opens a frmSB browser form as
' a modal dialog, sized and addressed for that mode. The cmdProcess button runs Load_Browser. For
' Exam, it ends every IEXPLORE process, calls StartKioskMode, sets a fixed address and fills the
' screen. For Proctor, it reads the MAC address of the first IP-enabled adapter through WMI and
' sends its letters and digits to a web service; only on a reply flagged "1" does it build an
' address carrying the returned GUID and size the form to the working area. The address and GUID
' reach frmSB through GlobalVariables, and a one-second timer keeps the status-bar clock current.
Imports System.Diagnostics 'included for Process.GetProcesses
Imports System.Management
Imports System.Windows.Forms

Public Class frmStartUp
    ''' <summary>
    ''' Result of Authenticate; Load_Browser opens a Proctor form only on
    ''' MAC_Address_Registered_Yes, so a failed call and an unregistered address both stop it.
    ''' </summary>
    Private Enum enumAuthentication_States
        Authentication_Process_Failure
        MAC_Address_Registered_No
        MAC_Address_Registered_Yes
    End Enum

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


#Region "subs/functions"
    ''' <summary>
    ''' The button stays disabled while Load_Browser runs, including the modal dialog it shows, so a
    ''' second click can't start another browser; Finally re-enables it even when loading throws.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Try
            cmdProcess.Enabled = False
            Load_Browser()
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        Finally
            cmdProcess.Enabled = True
        End Try
    End Sub

    Private Sub frmStartUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A 1000 ms interval makes timerTimeOfDay_Tick refresh the time pane once a second,
            ' while the date pane is set only here.
            timerTimeOfDay.Interval = 1000
            timerTimeOfDay.Start()
            sbpStatus.Text = "Ready"
            sbpDate.Text = Date.Today.ToLongDateString
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        End Try
    End Sub

    Private Sub menuDisplay_MAC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuDisplay_MAC.Click
        Try
            Dim nPaddedLength As Integer
            Dim sMAC As String = MAC_Address().ToUpper
            ' Centres the address under the label by padding it with half the length difference.
            ' The label is 31 characters, so a 17-character address gets (31 - 17) / 2 = 7 leading
            ' spaces, for a padded length of 24. CInt rounds a .5 half to the even number, so a
            ' difference of 13 gives 6 spaces. If MAC_Address returned Nothing, ToUpper throws and
            ' the handler below shows the message.
            nPaddedLength = sMAC.Length + CInt(("This computer's MAC address is ".Length - sMAC.Length) / 2)
            sMAC = sMAC.PadLeft(nPaddedLength, " "c)
            MessageBox.Show("This computer's MAC address is " & ControlChars.NewLine & ControlChars.NewLine & sMAC, "Display MAC Address", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        Finally

        End Try
    End Sub

    Private Sub menuFile_Exit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFile_Exit.Click
        Try
            Me.Close()
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        End Try
    End Sub

    Private Sub menuHelp_About_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelp_About.Click
        Try
            Dim sMessage As String
            Dim sVersion As String
            ' Deployment.CurrentVersion is only available to a network-deployed (ClickOnce) copy,
            ' so a local run shows fixed text instead of a version.
            If My.Application.IsNetworkDeployed = True Then
                sVersion = My.Application.Deployment.CurrentVersion.ToString()
            Else
                sVersion = "Running locally."
            End If

            sMessage = "Northwind SecureBrowser Version " & _
                       sVersion & ControlChars.NewLine & ControlChars.NewLine & _
                       "© Copyright 2002 to " & _
                       Date.Today.ToString("yyyy") & _
                       "  All Rights Reserved."
            MessageBox.Show(sMessage, "Northwind SecureBrowser")
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        End Try

    End Sub

    ''' <summary>
    ''' Raised for both checking and unchecking; Set_Radio_Picture_States works from the current
    ''' Checked values, so either call leaves the same look.
    ''' </summary>
    Private Sub optExam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optExam.CheckedChanged
        Try
            Set_Radio_Picture_States()
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        End Try
    End Sub

    Private Sub optProctor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optProctor.CheckedChanged
        Try
            Set_Radio_Picture_States()
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a picture checks its radio button, which raises its CheckedChanged handler and so
    ''' updates both pictures.
    ''' </summary>
    Private Sub pbExam_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbExam.Click
        Try
            optExam.Checked = True
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        End Try
    End Sub

    Private Sub pbProctor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProctor.Click
        Try
            optProctor.Checked = True
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one stops the timer on failure, so the error box is not
    ''' raised again every second, and it logs nothing.
    ''' </summary>
    Private Sub timerTimeOfDay_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerTimeOfDay.Tick
        Try
            sbpTime.Text = DateTime.Now.ToLongTimeString
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            timerTimeOfDay.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Returns Authentication_Process_Failure when the web-service call throws,
    ''' MAC_Address_Registered_Yes when the reply's first pipe-separated field is "1", and
    ''' MAC_Address_Registered_No for any other reply. On success, the second field becomes
    ''' GlobalVariables.gsQueryGUID, which Load_Browser puts into the Proctor address.
    ''' </summary>
    Private Function Authenticate() As enumAuthentication_States
        Dim oReturn As enumAuthentication_States = enumAuthentication_States.Authentication_Process_Failure
        Dim sMAC As String = MAC_Address()
        ' The web service receives only digits and capital letters, so "00:1A:2B:3C:4D:5E" is sent
        ' as "001A2B3C4D5E".
        sMAC = Get_AlphaNumeric_UpperCased(sMAC)

        Dim wsI As WebServices1.WebService = New WebServices1.WebService
        Dim sReply As String
        sbpStatus.Text = "Calling WebService..."
        ' DoEvents lets the status bar repaint before the synchronous web-service call blocks the
        ' UI thread.
        Application.DoEvents()
        Try
            sReply = wsI.Validate_MAC(sMAC)
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            oReturn = enumAuthentication_States.Authentication_Process_Failure
            Return oReturn
        End Try
        sbpStatus.Text = "Successfully returned from webservice..."
        Application.DoEvents()
        ' A reply of "1|abc" splits into "1" and "abc", and "abc" becomes the query GUID.
        Dim sItemLine() As String = sReply.Split("|")
        If sItemLine(0) = "1" Then
            GlobalVariables.gsQueryGUID = sItemLine(1)
            oReturn = enumAuthentication_States.MAC_Address_Registered_Yes
        Else
            ' Clearing the GUID stops a value from an earlier successful call from being carried
            ' forward.
            GlobalVariables.gsQueryGUID = Nothing
            MessageBox.Show("This software is not registered with Northwind Exams, Inc." & _
                            ControlChars.NewLine & ControlChars.NewLine & _
                            "To register please call Northwind with your MAC address at " & _
                            SecureBrowser.prpSMT_Phone & ".", _
                            "Software Not Registered.")

            oReturn = enumAuthentication_States.MAC_Address_Registered_No
        End If
        Return oReturn
    End Function

    ''' <summary>
    ''' Keeps each character that appears in the digit-and-capital list, in its original order, and
    ''' drops any other character; for "00-1A-2B" the result is "001A2B".
    ''' </summary>
    Private Function Get_AlphaNumeric_UpperCased(ByVal sText As String) As String
        Dim sReturn As String
        Dim cText As Char

        Try
            For Each cText In sText.ToCharArray
                If "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ".IndexOf(cText) <> -1 Then
                    sReturn &= cText.ToString
                End If
            Next
            Return sReturn
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Maps the radio selection to SecureBrowser_Mode for the LogEx calls; Exam is tested first,
    ''' and None is returned when neither option is checked.
    ''' </summary>
    Private Function Get_Mode() As SecureBrowserClass.SecureBrowser_Mode
        Try
            If optExam.Checked = True Then
                Return SecureBrowserClass.SecureBrowser_Mode.Exam
            ElseIf optProctor.Checked = True Then
                Return SecureBrowserClass.SecureBrowser_Mode.Proctor
            Else
                Return SecureBrowserClass.SecureBrowser_Mode.None
            End If
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        End Try
    End Function

    ''' <summary>
    ''' Returns the full bounds of the primary screen, including taskbars, or 0×0 when no screens
    ''' are reported. Load_Browser uses it to size the Exam form, and Set_Form_Size uses it to
    ''' report the resolution.
    ''' </summary>
    Private Function Get_Size_Screen() As Size
        Dim oScreen As Screen
        Try
            If Screen.AllScreens.Length = 0 Then
                Return New Size(0, 0)
            End If
            oScreen = Screen.PrimaryScreen
            Dim oBounds As Rectangle = oScreen.Bounds
            Return New Size(oBounds.Width, oBounds.Height)
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        Finally
            If Not oScreen Is Nothing Then
                oScreen = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the working area of the primary screen, which excludes taskbars and docked bars.
    ''' When no screens are reported, the caller's default comes back unchanged, so Set_Form_Size's
    ''' minimum check then passes.
    ''' </summary>
    Private Function Get_Size_WorkingSpace(ByVal oSize_WorkingSpace_Default As Size) As Size
        Dim oScreen As Screen
        Try
            If Screen.AllScreens.Length = 0 Then
                Return oSize_WorkingSpace_Default
            End If
            oScreen = Screen.PrimaryScreen
            Dim oWorkingArea As Rectangle = oScreen.WorkingArea
            Return New Size(oWorkingArea.Width, oWorkingArea.Height)
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        Finally
            If Not oScreen Is Nothing Then
                oScreen = Nothing
            End If
        End Try
    End Function

    Private Sub Load_Browser()
        Dim oAuthentication_State As enumAuthentication_States
        Dim oForm As frmSB
        Try
            Cursor.Current = Cursors.AppStarting
            ' With no mode chosen, Exam is selected, so the mode Tag below is never left at None.
            If optProctor.Checked = False AndAlso optExam.Checked = False Then optExam.Checked = True
            Refresh()
            Cursor.Current = Cursors.WaitCursor
            ' In Exam mode, IEXPLORE processes are ended and StartKioskMode runs before the
            ' browser form is created; gblExam records the choice.
            If optExam.Checked = True Then
                gblExam = True
                KillProcesses()
                StartKioskMode()
            Else
                gblExam = False
            End If

            oForm = New frmSB
            oForm.Tag = SecureBrowserClass.SecureBrowser_Mode.None
            oForm.StartPosition = FormStartPosition.CenterScreen
            ' sAddress is used only for Proctor mode; Exam sets a fixed full address instead.
            Const sQueryParams As String = "/Default.aspx"
            Dim sAddress As String = SecureBrowser.prpURL_Root & sQueryParams
            If optExam.Checked = True Then
                oForm.Tag = SecureBrowserClass.SecureBrowser_Mode.Exam
                GlobalVariables.gsAddress = _
                    "https://www.northwind.example/ExamV2008/Default.aspx?FromSBLite=TRUE"

                ' The Exam form is given the whole screen bounds rather than the working area,
                ' starts at the top-left corner and is then maximized.
                Dim oSize_WorkingSpace_Default As Size = Get_Size_Screen()
                oForm.Location = New Point(0, 0)
                oForm.Size = oSize_WorkingSpace_Default
                oForm.WindowState = FormWindowState.Maximized
            ElseIf optProctor.Checked = True Then
                oForm.Tag = SecureBrowserClass.SecureBrowser_Mode.Proctor
                oAuthentication_State = Authenticate()
                ' Exit Sub still runs Finally, so the unshown form is disposed and the status text
                ' reset; Authenticate has already shown its own message.
                If oAuthentication_State <> enumAuthentication_States.MAC_Address_Registered_Yes Then Exit Sub
                GlobalVariables.gsAddress = sAddress & _
                    "?Function=Proctor" & _
                    "&GUID=" & GlobalVariables.gsQueryGUID & _
                    "&GUID_TYPE=Proctor"
                oForm.WindowState = FormWindowState.Normal
                ' Set_Form_Size shows the space requirements itself and returns False when the
                ' working area is too small.
                If Set_Form_Size(oForm) = False Then Exit Sub
                oForm.MinimizeBox = True
            End If
            ' ShowDialog blocks until frmSB closes. A modal form is not disposed on close, which
            ' is why Finally disposes it.
            oForm.ShowDialog(Me)
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            ' Checks the message text for a closed connection to add an internet hint; the
            ' start-up form then closes after logging.
            If oExcept.Message.IndexOf("The underlying connection was closed:") > -1 Then
                MessageBox.Show("You must be connected to the internet.", Application.ProductName & " Startup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            clsMain.LogEx(oExcept, Get_Mode, False)
            Me.Close()
        Finally
            Cursor.Current = Cursors.Default
            sbpStatus.Text = "Ready"
            If Not oForm Is Nothing Then oForm.Dispose()
            Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the MacAddress of the first adapter configuration, in WMI enumeration order, whose
    ''' IPEnabled is true. Returns Nothing when no adapter qualifies or when WMI throws.
    ''' </summary>
    Private Function MAC_Address() As String
        Dim MC As ManagementClass
        Dim MO As ManagementObject
        Dim MOC As ManagementObjectCollection
        Try
            MC = New ManagementClass("Win32_NetworkAdapterConfiguration")
            MOC = MC.GetInstances()
            Dim sMac As String
            For Each MO In MOC
                If CBool(MO("IPEnabled")) = True Then
                    'this property contains the MAC address of the local network card
                    sMac = MO("MacAddress").ToString()
                    Return sMac
                End If
                MO.Dispose()
            Next

        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        Finally
            ' Objects passed over are disposed in the loop; the one whose address is returned is
            ' disposed here.
            If MO IsNot Nothing Then
                MO.Dispose()
            End If
            If MOC IsNot Nothing Then
                MOC.Dispose()
            End If
            If MC IsNot Nothing Then
                MC.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Requires a working area of at least 1020×690; anything smaller shows the current resolution
    ''' and working area and returns False, so Load_Browser stops. If either side of a larger area
    ''' exceeds 1024×768, the form gets the 1020×690 default; otherwise it takes the whole working
    ''' area. For example, 1280×984 gives 1020×690, while 1024×738 gives 1024×738.
    ''' </summary>
    Private Function Set_Form_Size(ByRef oForm As frmSB) As Boolean
        Try
            Dim oSize_WorkingSpace_Default As Size = New Size(1020, 690)
            Dim oSize_WorkingSpace As Size = Get_Size_WorkingSpace(oSize_WorkingSpace_Default)
            If oSize_WorkingSpace.Width < oSize_WorkingSpace_Default.Width OrElse oSize_WorkingSpace.Height < oSize_WorkingSpace_Default.Height Then
                Dim oSize_Screen As Size = Get_Size_Screen()
                MessageBox.Show("There is insufficient desktop space to run Northwind exams." & ControlChars.NewLine & ControlChars.NewLine & _
                                "Testing sites are required to provide computer stations with a minimum screen resolution of 1024 x 768 and a minimum working space of " & oSize_WorkingSpace_Default.Width & " x " & oSize_WorkingSpace_Default.Height & ". The 'working space' is the desktop area of the screen, excluding taskbars, docked windows, and docked tool bars." & ControlChars.NewLine & ControlChars.NewLine & _
                                "This computer station's present resolution is " & oSize_Screen.Width & " x " & oSize_Screen.Height & " and it's working space is " & oSize_WorkingSpace.Width & " x " & oSize_WorkingSpace.Height & ". Northwind exams cannot be run on this station until the resolution and/or working space is corrected.", _
                                "Northwind SecureBrowser Requirements", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False

            End If
            If oSize_WorkingSpace.Width > 1024 OrElse oSize_WorkingSpace.Height > 768 Then
                oForm.Size = oSize_WorkingSpace_Default
            Else
                oForm.Size = oSize_WorkingSpace
            End If
            Return True
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Gives the checked option's picture a 3D border and a dark back colour, resets the other
    ''' picture, and moves focus to the checked radio; with neither checked, nothing changes.
    ''' </summary>
    Private Sub Set_Radio_Picture_States()
        Try
            If optExam.Checked = True Then
                optExam.Focus()
                pbExam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                pbExam.BackColor = System.Drawing.SystemColors.ControlDark
                pbProctor.BorderStyle = System.Windows.Forms.BorderStyle.None
                pbProctor.BackColor = System.Drawing.SystemColors.Control
            ElseIf optProctor.Checked = True Then
                optProctor.Focus()
                pbExam.BorderStyle = System.Windows.Forms.BorderStyle.None
                pbExam.BackColor = System.Drawing.SystemColors.Control
                pbProctor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                pbProctor.BackColor = System.Drawing.SystemColors.ControlDark
            End If
        Catch oExcept As Exception
            MsgBox(oExcept.Message)
            clsMain.LogEx(oExcept, Get_Mode, False)
        End Try
    End Sub

#End Region

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Ends every process whose upper-cased, trimmed name is IEXPLORE. Each kill has its own Try,
    ''' so a process that can't be ended shows a message and the loop goes on to the rest.
    ''' </summary>
    Public Sub KillProcesses()
        Dim thisproc As Process
        Dim aryProcesses As Process() = Process.GetProcesses()
        For Each thisproc In aryProcesses
            Dim currentProcessName As String = thisproc.ProcessName.ToUpper.Trim
            If currentProcessName = "IEXPLORE" Then
                Try
                    thisproc.Kill()
                Catch excpt As Exception
                    MsgBox("KillProcess Error:" & ControlChars.NewLine & excpt.Message)
                End Try
            End If
        Next thisproc
    End Sub
#End Region

End Class
