<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartUp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents optExam As System.Windows.Forms.RadioButton
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents pbProctor As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optProctor As System.Windows.Forms.RadioButton
    Friend WithEvents menuFile As System.Windows.Forms.MenuItem
    Friend WithEvents menuFile_Exit As System.Windows.Forms.MenuItem
    Friend WithEvents menuDisplay_MAC As System.Windows.Forms.MenuItem
    Friend WithEvents menuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents menuHelp_About As System.Windows.Forms.MenuItem
    Friend WithEvents sbpStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpTime As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pbExam As System.Windows.Forms.PictureBox
    Friend WithEvents sbMain As System.Windows.Forms.StatusBar
    Friend WithEvents timerTimeOfDay As System.Windows.Forms.Timer
    Friend WithEvents sbpDate As System.Windows.Forms.StatusBarPanel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStartUp))
        Me.optExam = New System.Windows.Forms.RadioButton
        Me.optProctor = New System.Windows.Forms.RadioButton
        Me.cmdProcess = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.menuFile = New System.Windows.Forms.MenuItem
        Me.menuFile_Exit = New System.Windows.Forms.MenuItem
        Me.menuDisplay_MAC = New System.Windows.Forms.MenuItem
        Me.menuHelp = New System.Windows.Forms.MenuItem
        Me.menuHelp_About = New System.Windows.Forms.MenuItem
        Me.pbExam = New System.Windows.Forms.PictureBox
        Me.pbProctor = New System.Windows.Forms.PictureBox
        Me.sbMain = New System.Windows.Forms.StatusBar
        Me.sbpStatus = New System.Windows.Forms.StatusBarPanel
        Me.sbpDate = New System.Windows.Forms.StatusBarPanel
        Me.sbpTime = New System.Windows.Forms.StatusBarPanel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.timerTimeOfDay = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pbExam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbProctor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'optExam
        '
        Me.optExam.Checked = True
        Me.optExam.Location = New System.Drawing.Point(94, 54)
        Me.optExam.Name = "optExam"
        Me.optExam.Size = New System.Drawing.Size(152, 16)
        Me.optExam.TabIndex = 1
        Me.optExam.TabStop = True
        Me.optExam.Text = "Start &Candidate Exam"
        '
        'optProctor
        '
        Me.optProctor.BackColor = System.Drawing.Color.Red
        Me.optProctor.Enabled = False
        Me.optProctor.Location = New System.Drawing.Point(169, 12)
        Me.optProctor.Name = "optProctor"
        Me.optProctor.Size = New System.Drawing.Size(152, 16)
        Me.optProctor.TabIndex = 0
        Me.optProctor.Text = "&Proctor Utilities"
        Me.optProctor.UseVisualStyleBackColor = False
        Me.optProctor.Visible = False
        '
        'cmdProcess
        '
        Me.cmdProcess.Location = New System.Drawing.Point(44, 123)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(84, 28)
        Me.cmdProcess.TabIndex = 1
        Me.cmdProcess.Text = "&Ok"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuFile, Me.menuDisplay_MAC, Me.menuHelp})
        '
        'menuFile
        '
        Me.menuFile.Index = 0
        Me.menuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuFile_Exit})
        Me.menuFile.Text = "&File"
        '
        'menuFile_Exit
        '
        Me.menuFile_Exit.Index = 0
        Me.menuFile_Exit.Text = "Exit"
        '
        'menuDisplay_MAC
        '
        Me.menuDisplay_MAC.Index = 1
        Me.menuDisplay_MAC.Text = "Display MAC"
        Me.menuDisplay_MAC.Visible = False
        '
        'menuHelp
        '
        Me.menuHelp.Index = 2
        Me.menuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuHelp_About})
        Me.menuHelp.Text = "&Help"
        Me.menuHelp.Visible = False
        '
        'menuHelp_About
        '
        Me.menuHelp_About.Index = 0
        Me.menuHelp_About.Text = "About"
        '
        'pbExam
        '
        Me.pbExam.Image = CType(resources.GetObject("pbExam.Image"), System.Drawing.Image)
        Me.pbExam.Location = New System.Drawing.Point(36, 38)
        Me.pbExam.Name = "pbExam"
        Me.pbExam.Size = New System.Drawing.Size(54, 44)
        Me.pbExam.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbExam.TabIndex = 4
        Me.pbExam.TabStop = False
        '
        'pbProctor
        '
        Me.pbProctor.BackColor = System.Drawing.Color.Red
        Me.pbProctor.Image = CType(resources.GetObject("pbProctor.Image"), System.Drawing.Image)
        Me.pbProctor.Location = New System.Drawing.Point(149, -6)
        Me.pbProctor.Name = "pbProctor"
        Me.pbProctor.Size = New System.Drawing.Size(54, 44)
        Me.pbProctor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbProctor.TabIndex = 5
        Me.pbProctor.TabStop = False
        Me.pbProctor.Visible = False
        '
        'sbMain
        '
        Me.sbMain.Location = New System.Drawing.Point(0, 175)
        Me.sbMain.Name = "sbMain"
        Me.sbMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpStatus, Me.sbpDate, Me.sbpTime})
        Me.sbMain.ShowPanels = True
        Me.sbMain.Size = New System.Drawing.Size(319, 22)
        Me.sbMain.SizingGrip = False
        Me.sbMain.TabIndex = 2
        '
        'sbpStatus
        '
        Me.sbpStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpStatus.Name = "sbpStatus"
        Me.sbpStatus.Text = "App Status"
        Me.sbpStatus.Width = 203
        '
        'sbpDate
        '
        Me.sbpDate.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpDate.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpDate.Name = "sbpDate"
        Me.sbpDate.Text = "Date"
        Me.sbpDate.Width = 38
        '
        'sbpTime
        '
        Me.sbpTime.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpTime.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpTime.Name = "sbpTime"
        Me.sbpTime.Text = "00:00:00 AM"
        Me.sbpTime.Width = 78
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.optProctor)
        Me.GroupBox1.Controls.Add(Me.pbExam)
        Me.GroupBox1.Controls.Add(Me.optExam)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(274, 90)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Exam Site Functions"
        '
        'timerTimeOfDay
        '
        '
        'frmStartUp
        '
        Me.AcceptButton = Me.cmdProcess
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(319, 197)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pbProctor)
        Me.Controls.Add(Me.sbMain)
        Me.Controls.Add(Me.cmdProcess)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmStartUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Northwind SecureBrowser Lite v2016.12.2"
        CType(Me.pbExam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbProctor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
