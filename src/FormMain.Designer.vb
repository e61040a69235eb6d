<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.TextCnfManual = New System.Windows.Forms.TextBox()
        Me.TextLogSize = New System.Windows.Forms.TextBox()
        Me.LabelLogFile = New System.Windows.Forms.Label()
        Me.ButtonChk = New System.Windows.Forms.Button()
        Me.TextPuser = New System.Windows.Forms.TextBox()
        Me.TextPpass = New System.Windows.Forms.TextBox()
        Me.LabelPrivUser = New System.Windows.Forms.Label()
        Me.LabelPrivPass = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelSecFile = New System.Windows.Forms.Label()
        Me.ButtonAddSecrets = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TimerLabelAdd = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label0ResourceInfo = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextResourceFile = New System.Windows.Forms.TextBox()
        Me.Button0SelectFile = New System.Windows.Forms.Button()
        Me.LinkBackupPC = New System.Windows.Forms.LinkLabel()
        Me.Labelwel2 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelTab1Desc = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.LabelSec3 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LabelcnfFileExists = New System.Windows.Forms.Label()
        Me.Label2DoNotUse = New System.Windows.Forms.Label()
        Me.Check2DoNotUse = New System.Windows.Forms.CheckBox()
        Me.LabelcnfRef = New System.Windows.Forms.Label()
        Me.LinkcnfBackupPC = New System.Windows.Forms.LinkLabel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LabelAddSuccess = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckList = New System.Windows.Forms.CheckBox()
        Me.CheckReadOnly = New System.Windows.Forms.CheckBox()
        Me.CheckStrictMode = New System.Windows.Forms.CheckBox()
        Me.ButtonCnfAdd = New System.Windows.Forms.Button()
        Me.ButtonCnfSelect = New System.Windows.Forms.Button()
        Me.TextCnfPath = New System.Windows.Forms.TextBox()
        Me.LabelCnfIP = New System.Windows.Forms.Label()
        Me.LabelCnfComment = New System.Windows.Forms.Label()
        Me.LabelCnfPath = New System.Windows.Forms.Label()
        Me.LabelCnfName = New System.Windows.Forms.Label()
        Me.TextCnfIP = New System.Windows.Forms.TextBox()
        Me.TextCnfComment = New System.Windows.Forms.TextBox()
        Me.TextCnfName = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Button3Reload = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ButtonCnfEdit = New System.Windows.Forms.Button()
        Me.TabPageVSS = New System.Windows.Forms.TabPage()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.CheckBoxBattery = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.VSSUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label4RemoveSvcs = New System.Windows.Forms.Label()
        Me.Button4RemoveServices = New System.Windows.Forms.Button()
        Me.Labelinst4 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ButtonInstallServices = New System.Windows.Forms.Button()
        Me.GroupHostNetwork = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SubMaskUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelfwIP = New System.Windows.Forms.Label()
        Me.TextfwIP = New System.Windows.Forms.TextBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPageVSS.SuspendLayout()
        CType(Me.VSSUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupHostNetwork.SuspendLayout()
        CType(Me.SubMaskUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelTitle
        '
        Me.LabelTitle.AutoSize = True
        Me.LabelTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle.Location = New System.Drawing.Point(183, 9)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(241, 37)
        Me.LabelTitle.TabIndex = 0
        Me.LabelTitle.Text = "VSS BackupPC"
        '
        'ButtonExit
        '
        Me.ButtonExit.Location = New System.Drawing.Point(535, 421)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(75, 23)
        Me.ButtonExit.TabIndex = 2
        Me.ButtonExit.Text = "Exit"
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'TextCnfManual
        '
        Me.TextCnfManual.Location = New System.Drawing.Point(30, 79)
        Me.TextCnfManual.Multiline = True
        Me.TextCnfManual.Name = "TextCnfManual"
        Me.TextCnfManual.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextCnfManual.Size = New System.Drawing.Size(549, 234)
        Me.TextCnfManual.TabIndex = 3
        '
        'TextLogSize
        '
        Me.TextLogSize.Enabled = False
        Me.TextLogSize.Location = New System.Drawing.Point(122, 423)
        Me.TextLogSize.Name = "TextLogSize"
        Me.TextLogSize.Size = New System.Drawing.Size(65, 20)
        Me.TextLogSize.TabIndex = 4
        '
        'LabelLogFile
        '
        Me.LabelLogFile.AutoSize = True
        Me.LabelLogFile.Location = New System.Drawing.Point(30, 426)
        Me.LabelLogFile.Name = "LabelLogFile"
        Me.LabelLogFile.Size = New System.Drawing.Size(92, 13)
        Me.LabelLogFile.TabIndex = 5
        Me.LabelLogFile.Text = "Logfile Size in KB:"
        '
        'ButtonChk
        '
        Me.ButtonChk.Location = New System.Drawing.Point(153, 219)
        Me.ButtonChk.Name = "ButtonChk"
        Me.ButtonChk.Size = New System.Drawing.Size(85, 23)
        Me.ButtonChk.TabIndex = 6
        Me.ButtonChk.Text = "Load Defaults"
        Me.ButtonChk.UseVisualStyleBackColor = True
        '
        'TextPuser
        '
        Me.TextPuser.Location = New System.Drawing.Point(50, 46)
        Me.TextPuser.Name = "TextPuser"
        Me.TextPuser.Size = New System.Drawing.Size(100, 20)
        Me.TextPuser.TabIndex = 7
        '
        'TextPpass
        '
        Me.TextPpass.Location = New System.Drawing.Point(50, 85)
        Me.TextPpass.Name = "TextPpass"
        Me.TextPpass.Size = New System.Drawing.Size(100, 20)
        Me.TextPpass.TabIndex = 8
        '
        'LabelPrivUser
        '
        Me.LabelPrivUser.AutoSize = True
        Me.LabelPrivUser.Location = New System.Drawing.Point(54, 30)
        Me.LabelPrivUser.Name = "LabelPrivUser"
        Me.LabelPrivUser.Size = New System.Drawing.Size(93, 13)
        Me.LabelPrivUser.TabIndex = 9
        Me.LabelPrivUser.Text = "RsyncdUserName"
        '
        'LabelPrivPass
        '
        Me.LabelPrivPass.AutoSize = True
        Me.LabelPrivPass.Location = New System.Drawing.Point(60, 69)
        Me.LabelPrivPass.Name = "LabelPrivPass"
        Me.LabelPrivPass.Size = New System.Drawing.Size(80, 13)
        Me.LabelPrivPass.TabIndex = 10
        Me.LabelPrivPass.Text = "RsyncdPasswd"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelSecFile)
        Me.GroupBox1.Controls.Add(Me.ButtonAddSecrets)
        Me.GroupBox1.Controls.Add(Me.LabelPrivUser)
        Me.GroupBox1.Controls.Add(Me.TextPpass)
        Me.GroupBox1.Controls.Add(Me.LabelPrivPass)
        Me.GroupBox1.Controls.Add(Me.TextPuser)
        Me.GroupBox1.Location = New System.Drawing.Point(203, 93)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 170)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'LabelSecFile
        '
        Me.LabelSecFile.AutoSize = True
        Me.LabelSecFile.ForeColor = System.Drawing.Color.Red
        Me.LabelSecFile.Location = New System.Drawing.Point(54, 112)
        Me.LabelSecFile.Name = "LabelSecFile"
        Me.LabelSecFile.Size = New System.Drawing.Size(92, 13)
        Me.LabelSecFile.TabIndex = 19
        Me.LabelSecFile.Text = "Secrets File Exists"
        '
        'ButtonAddSecrets
        '
        Me.ButtonAddSecrets.Location = New System.Drawing.Point(63, 134)
        Me.ButtonAddSecrets.Name = "ButtonAddSecrets"
        Me.ButtonAddSecrets.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAddSecrets.TabIndex = 17
        Me.ButtonAddSecrets.Text = "Add"
        Me.ButtonAddSecrets.UseVisualStyleBackColor = True
        '
        'TimerLabelAdd
        '
        Me.TimerLabelAdd.Interval = 1000
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPageVSS)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(614, 400)
        Me.TabControl1.TabIndex = 17
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label0ResourceInfo)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.TextResourceFile)
        Me.TabPage1.Controls.Add(Me.Button0SelectFile)
        Me.TabPage1.Controls.Add(Me.LinkBackupPC)
        Me.TabPage1.Controls.Add(Me.Labelwel2)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.LabelTab1Desc)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.LabelTitle)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(606, 374)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Welcome"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label0ResourceInfo
        '
        Me.Label0ResourceInfo.AutoSize = True
        Me.Label0ResourceInfo.Location = New System.Drawing.Point(14, 265)
        Me.Label0ResourceInfo.Name = "Label0ResourceInfo"
        Me.Label0ResourceInfo.Size = New System.Drawing.Size(269, 26)
        Me.Label0ResourceInfo.TabIndex = 20
        Me.Label0ResourceInfo.Text = "Locate the Resource Zip file." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It includes 8 files related to cygwin, r" &
    "sync, and vshadow"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(14, 336)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 13)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "Resource File"
        '
        'TextResourceFile
        '
        Me.TextResourceFile.Enabled = False
        Me.TextResourceFile.Location = New System.Drawing.Point(92, 334)
        Me.TextResourceFile.Name = "TextResourceFile"
        Me.TextResourceFile.Size = New System.Drawing.Size(196, 20)
        Me.TextResourceFile.TabIndex = 18
        '
        'Button0SelectFile
        '
        Me.Button0SelectFile.Location = New System.Drawing.Point(92, 305)
        Me.Button0SelectFile.Name = "Button0SelectFile"
        Me.Button0SelectFile.Size = New System.Drawing.Size(75, 23)
        Me.Button0SelectFile.TabIndex = 17
        Me.Button0SelectFile.Text = "Select File"
        Me.Button0SelectFile.UseVisualStyleBackColor = True
        '
        'LinkBackupPC
        '
        Me.LinkBackupPC.AutoSize = True
        Me.LinkBackupPC.Location = New System.Drawing.Point(210, 191)
        Me.LinkBackupPC.Name = "LinkBackupPC"
        Me.LinkBackupPC.Size = New System.Drawing.Size(168, 13)
        Me.LinkBackupPC.TabIndex = 16
        Me.LinkBackupPC.TabStop = True
        Me.LinkBackupPC.Tag = "http://backuppc.sourceforge.net/"
        Me.LinkBackupPC.Text = "http://backuppc.sourceforge.net/"
        '
        'Labelwel2
        '
        Me.Labelwel2.AutoSize = True
        Me.Labelwel2.Location = New System.Drawing.Point(180, 162)
        Me.Labelwel2.Name = "Labelwel2"
        Me.Labelwel2.Size = New System.Drawing.Size(246, 13)
        Me.Labelwel2.TabIndex = 15
        Me.Labelwel2.Text = "You can find more information about BackupPC at:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(341, 336)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Click Next to Continue"
        '
        'LabelTab1Desc
        '
        Me.LabelTab1Desc.AutoSize = True
        Me.LabelTab1Desc.Location = New System.Drawing.Point(103, 111)
        Me.LabelTab1Desc.Name = "LabelTab1Desc"
        Me.LabelTab1Desc.Size = New System.Drawing.Size(401, 26)
        Me.LabelTab1Desc.TabIndex = 13
        Me.LabelTab1Desc.Text = "This application will configure Volume Shadow Services to be used with BackupPC." &
    Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The goal is to make it as easy as possible and I hope you find it useful." &
    Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(492, 331)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Next"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.LabelSec3)
        Me.TabPage2.Controls.Add(Me.LinkLabel1)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(606, 374)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Rsyncd.Secrets"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(29, 335)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(60, 13)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Reference:"
        '
        'LabelSec3
        '
        Me.LabelSec3.AutoSize = True
        Me.LabelSec3.Location = New System.Drawing.Point(177, 288)
        Me.LabelSec3.Name = "LabelSec3"
        Me.LabelSec3.Size = New System.Drawing.Size(252, 13)
        Me.LabelSec3.TabIndex = 17
        Me.LabelSec3.Text = "Add as many usernames and passwords as needed."
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(87, 335)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(362, 13)
        Me.LinkLabel1.TabIndex = 16
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Tag = "http://backuppc.sourceforge.net/faq/BackupPC.html#Step-5:-Client-Setup"
        Me.LinkLabel1.Text = "http://backuppc.sourceforge.net/faq/BackupPC.html#Step-5:-Client-Setup"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(492, 331)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "Next"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(184, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(238, 37)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Rsyncd.Secrets"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(141, 271)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(324, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "This should be the same credentials used on the BackupPC server."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(158, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(291, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Enter the username and password for the rsyncd.secrets file."
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(606, 374)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Rsyncd.Conf"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(196, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(214, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Enter the data needed for the rsynd.conf file"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(204, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(199, 37)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Rsyncd.Conf"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(492, 331)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 18
        Me.Button4.Text = "Next"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LabelcnfFileExists)
        Me.GroupBox2.Controls.Add(Me.Label2DoNotUse)
        Me.GroupBox2.Controls.Add(Me.Check2DoNotUse)
        Me.GroupBox2.Controls.Add(Me.LabelcnfRef)
        Me.GroupBox2.Controls.Add(Me.LinkcnfBackupPC)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.LabelAddSuccess)
        Me.GroupBox2.Controls.Add(Me.ButtonChk)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.CheckList)
        Me.GroupBox2.Controls.Add(Me.CheckReadOnly)
        Me.GroupBox2.Controls.Add(Me.CheckStrictMode)
        Me.GroupBox2.Controls.Add(Me.ButtonCnfAdd)
        Me.GroupBox2.Controls.Add(Me.ButtonCnfSelect)
        Me.GroupBox2.Controls.Add(Me.TextCnfPath)
        Me.GroupBox2.Controls.Add(Me.LabelCnfIP)
        Me.GroupBox2.Controls.Add(Me.LabelCnfComment)
        Me.GroupBox2.Controls.Add(Me.LabelCnfPath)
        Me.GroupBox2.Controls.Add(Me.LabelCnfName)
        Me.GroupBox2.Controls.Add(Me.TextCnfIP)
        Me.GroupBox2.Controls.Add(Me.TextCnfComment)
        Me.GroupBox2.Controls.Add(Me.TextCnfName)
        Me.GroupBox2.Location = New System.Drawing.Point(17, 68)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(577, 299)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        '
        'LabelcnfFileExists
        '
        Me.LabelcnfFileExists.ForeColor = System.Drawing.Color.Red
        Me.LabelcnfFileExists.Location = New System.Drawing.Point(207, 205)
        Me.LabelcnfFileExists.Name = "LabelcnfFileExists"
        Me.LabelcnfFileExists.Size = New System.Drawing.Size(163, 13)
        Me.LabelcnfFileExists.TabIndex = 23
        Me.LabelcnfFileExists.Text = "Conf File Exists"
        Me.LabelcnfFileExists.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2DoNotUse
        '
        Me.Label2DoNotUse.AutoSize = True
        Me.Label2DoNotUse.Location = New System.Drawing.Point(113, 80)
        Me.Label2DoNotUse.Name = "Label2DoNotUse"
        Me.Label2DoNotUse.Size = New System.Drawing.Size(87, 13)
        Me.Label2DoNotUse.TabIndex = 22
        Me.Label2DoNotUse.Text = "Do Not Use VSS"
        '
        'Check2DoNotUse
        '
        Me.Check2DoNotUse.AutoSize = True
        Me.Check2DoNotUse.Location = New System.Drawing.Point(208, 79)
        Me.Check2DoNotUse.Name = "Check2DoNotUse"
        Me.Check2DoNotUse.Size = New System.Drawing.Size(252, 17)
        Me.Check2DoNotUse.TabIndex = 21
        Me.Check2DoNotUse.Text = "Check this box if drive other than C:\ is selected"
        Me.Check2DoNotUse.UseVisualStyleBackColor = True
        '
        'LabelcnfRef
        '
        Me.LabelcnfRef.AutoSize = True
        Me.LabelcnfRef.Location = New System.Drawing.Point(6, 271)
        Me.LabelcnfRef.Name = "LabelcnfRef"
        Me.LabelcnfRef.Size = New System.Drawing.Size(60, 13)
        Me.LabelcnfRef.TabIndex = 20
        Me.LabelcnfRef.Text = "Reference:"
        '
        'LinkcnfBackupPC
        '
        Me.LinkcnfBackupPC.AutoSize = True
        Me.LinkcnfBackupPC.Location = New System.Drawing.Point(64, 271)
        Me.LinkcnfBackupPC.Name = "LinkcnfBackupPC"
        Me.LinkcnfBackupPC.Size = New System.Drawing.Size(362, 13)
        Me.LinkcnfBackupPC.TabIndex = 19
        Me.LinkcnfBackupPC.TabStop = True
        Me.LinkcnfBackupPC.Tag = "http://backuppc.sourceforge.net/faq/BackupPC.html#Step-5:-Client-Setup"
        Me.LinkcnfBackupPC.Text = "http://backuppc.sourceforge.net/faq/BackupPC.html#Step-5:-Client-Setup"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(205, 248)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(166, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Add as many sections as needed."
        '
        'LabelAddSuccess
        '
        Me.LabelAddSuccess.AutoSize = True
        Me.LabelAddSuccess.Location = New System.Drawing.Point(244, 224)
        Me.LabelAddSuccess.Name = "LabelAddSuccess"
        Me.LabelAddSuccess.Size = New System.Drawing.Size(98, 13)
        Me.LabelAddSuccess.TabIndex = 17
        Me.LabelAddSuccess.Text = "Added Successfuly"
        Me.LabelAddSuccess.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(145, 167)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(287, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Only change settings below if you know what you are doing"
        '
        'CheckList
        '
        Me.CheckList.AutoSize = True
        Me.CheckList.Location = New System.Drawing.Point(378, 185)
        Me.CheckList.Name = "CheckList"
        Me.CheckList.Size = New System.Drawing.Size(42, 17)
        Me.CheckList.TabIndex = 14
        Me.CheckList.Text = "List"
        Me.CheckList.UseVisualStyleBackColor = True
        '
        'CheckReadOnly
        '
        Me.CheckReadOnly.AutoSize = True
        Me.CheckReadOnly.Checked = True
        Me.CheckReadOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckReadOnly.Location = New System.Drawing.Point(272, 185)
        Me.CheckReadOnly.Name = "CheckReadOnly"
        Me.CheckReadOnly.Size = New System.Drawing.Size(76, 17)
        Me.CheckReadOnly.TabIndex = 13
        Me.CheckReadOnly.Text = "Read Only"
        Me.CheckReadOnly.UseVisualStyleBackColor = True
        '
        'CheckStrictMode
        '
        Me.CheckStrictMode.AutoSize = True
        Me.CheckStrictMode.Location = New System.Drawing.Point(157, 185)
        Me.CheckStrictMode.Name = "CheckStrictMode"
        Me.CheckStrictMode.Size = New System.Drawing.Size(85, 17)
        Me.CheckStrictMode.TabIndex = 12
        Me.CheckStrictMode.Text = "Strict Modes"
        Me.CheckStrictMode.UseVisualStyleBackColor = True
        '
        'ButtonCnfAdd
        '
        Me.ButtonCnfAdd.Location = New System.Drawing.Point(348, 219)
        Me.ButtonCnfAdd.Name = "ButtonCnfAdd"
        Me.ButtonCnfAdd.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCnfAdd.TabIndex = 9
        Me.ButtonCnfAdd.Text = "Add"
        Me.ButtonCnfAdd.UseVisualStyleBackColor = True
        '
        'ButtonCnfSelect
        '
        Me.ButtonCnfSelect.Location = New System.Drawing.Point(208, 45)
        Me.ButtonCnfSelect.Name = "ButtonCnfSelect"
        Me.ButtonCnfSelect.Size = New System.Drawing.Size(79, 23)
        Me.ButtonCnfSelect.TabIndex = 8
        Me.ButtonCnfSelect.Text = "Select Folder"
        Me.ButtonCnfSelect.UseVisualStyleBackColor = True
        '
        'TextCnfPath
        '
        Me.TextCnfPath.Location = New System.Drawing.Point(293, 47)
        Me.TextCnfPath.Name = "TextCnfPath"
        Me.TextCnfPath.ReadOnly = True
        Me.TextCnfPath.Size = New System.Drawing.Size(233, 20)
        Me.TextCnfPath.TabIndex = 7
        '
        'LabelCnfIP
        '
        Me.LabelCnfIP.AutoSize = True
        Me.LabelCnfIP.Location = New System.Drawing.Point(113, 128)
        Me.LabelCnfIP.Name = "LabelCnfIP"
        Me.LabelCnfIP.Size = New System.Drawing.Size(92, 26)
        Me.LabelCnfIP.TabIndex = 6
        Me.LabelCnfIP.Text = "BackupPC Server" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " IP Address"
        '
        'LabelCnfComment
        '
        Me.LabelCnfComment.AutoSize = True
        Me.LabelCnfComment.Location = New System.Drawing.Point(113, 105)
        Me.LabelCnfComment.Name = "LabelCnfComment"
        Me.LabelCnfComment.Size = New System.Drawing.Size(51, 13)
        Me.LabelCnfComment.TabIndex = 5
        Me.LabelCnfComment.Text = "Comment"
        '
        'LabelCnfPath
        '
        Me.LabelCnfPath.AutoSize = True
        Me.LabelCnfPath.Location = New System.Drawing.Point(113, 45)
        Me.LabelCnfPath.Name = "LabelCnfPath"
        Me.LabelCnfPath.Size = New System.Drawing.Size(80, 26)
        Me.LabelCnfPath.TabIndex = 4
        Me.LabelCnfPath.Text = "Local Windows" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Backup Path"
        '
        'LabelCnfName
        '
        Me.LabelCnfName.AutoSize = True
        Me.LabelCnfName.Location = New System.Drawing.Point(113, 24)
        Me.LabelCnfName.Name = "LabelCnfName"
        Me.LabelCnfName.Size = New System.Drawing.Size(93, 13)
        Me.LabelCnfName.TabIndex = 3
        Me.LabelCnfName.Text = "RsyncShareName"
        '
        'TextCnfIP
        '
        Me.TextCnfIP.Location = New System.Drawing.Point(208, 128)
        Me.TextCnfIP.Name = "TextCnfIP"
        Me.TextCnfIP.Size = New System.Drawing.Size(110, 20)
        Me.TextCnfIP.TabIndex = 2
        '
        'TextCnfComment
        '
        Me.TextCnfComment.Location = New System.Drawing.Point(208, 102)
        Me.TextCnfComment.Name = "TextCnfComment"
        Me.TextCnfComment.Size = New System.Drawing.Size(233, 20)
        Me.TextCnfComment.TabIndex = 1
        '
        'TextCnfName
        '
        Me.TextCnfName.Location = New System.Drawing.Point(208, 19)
        Me.TextCnfName.Name = "TextCnfName"
        Me.TextCnfName.Size = New System.Drawing.Size(233, 20)
        Me.TextCnfName.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Button3Reload)
        Me.TabPage4.Controls.Add(Me.Button3)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.TextCnfManual)
        Me.TabPage4.Controls.Add(Me.ButtonCnfEdit)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(606, 374)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Manually Edit"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button3Reload
        '
        Me.Button3Reload.Enabled = False
        Me.Button3Reload.Location = New System.Drawing.Point(170, 331)
        Me.Button3Reload.Name = "Button3Reload"
        Me.Button3Reload.Size = New System.Drawing.Size(75, 24)
        Me.Button3Reload.TabIndex = 21
        Me.Button3Reload.Text = "Reload"
        Me.Button3Reload.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(492, 331)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "Next"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(88, 316)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(415, 13)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "For advanced users only.  Under normal circumstances, editing this file is not ne" &
    "cesary."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(184, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(239, 13)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Manually edit rsyncd.conf file, if needed (optional)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(104, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(399, 37)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Manually Edit Rsyncd.Conf"
        '
        'ButtonCnfEdit
        '
        Me.ButtonCnfEdit.Location = New System.Drawing.Point(48, 331)
        Me.ButtonCnfEdit.Name = "ButtonCnfEdit"
        Me.ButtonCnfEdit.Size = New System.Drawing.Size(116, 23)
        Me.ButtonCnfEdit.TabIndex = 15
        Me.ButtonCnfEdit.Text = "Manual Edit"
        Me.ButtonCnfEdit.UseVisualStyleBackColor = True
        '
        'TabPageVSS
        '
        Me.TabPageVSS.Controls.Add(Me.Label27)
        Me.TabPageVSS.Controls.Add(Me.Label23)
        Me.TabPageVSS.Controls.Add(Me.Label26)
        Me.TabPageVSS.Controls.Add(Me.Label25)
        Me.TabPageVSS.Controls.Add(Me.Label24)
        Me.TabPageVSS.Controls.Add(Me.CheckBoxBattery)
        Me.TabPageVSS.Controls.Add(Me.Button5)
        Me.TabPageVSS.Controls.Add(Me.VSSUpDown)
        Me.TabPageVSS.Controls.Add(Me.Label19)
        Me.TabPageVSS.Location = New System.Drawing.Point(4, 22)
        Me.TabPageVSS.Name = "TabPageVSS"
        Me.TabPageVSS.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageVSS.Size = New System.Drawing.Size(606, 374)
        Me.TabPageVSS.TabIndex = 5
        Me.TabPageVSS.Text = "Tasks"
        Me.TabPageVSS.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(373, 84)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(39, 13)
        Me.Label27.TabIndex = 30
        Me.Label27.Text = "hour(s)"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(194, 84)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(126, 13)
        Me.Label23.TabIndex = 29
        Me.Label23.Text = "Renew VSS Folder every"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(174, 166)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(258, 13)
        Me.Label26.TabIndex = 28
        Me.Label26.Text = "Only Allow VSS Backup Tasks to Run on AC Power?"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(268, 191)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(71, 13)
        Me.Label25.TabIndex = 27
        Me.Label25.Text = "Default = Yes"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(265, 111)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(59, 13)
        Me.Label24.TabIndex = 26
        Me.Label24.Text = "Default = 6"
        '
        'CheckBoxBattery
        '
        Me.CheckBoxBattery.AutoSize = True
        Me.CheckBoxBattery.Location = New System.Drawing.Point(229, 216)
        Me.CheckBoxBattery.Name = "CheckBoxBattery"
        Me.CheckBoxBattery.Size = New System.Drawing.Size(148, 30)
        Me.CheckBoxBattery.TabIndex = 24
        Me.CheckBoxBattery.Text = "Check:     Run on AC" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Uncheck: Run on AC/DC"
        Me.CheckBoxBattery.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(492, 331)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 23
        Me.Button5.Text = "Next"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'VSSUpDown
        '
        Me.VSSUpDown.Location = New System.Drawing.Point(326, 82)
        Me.VSSUpDown.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.VSSUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.VSSUpDown.Name = "VSSUpDown"
        Me.VSSUpDown.Size = New System.Drawing.Size(41, 20)
        Me.VSSUpDown.TabIndex = 21
        Me.VSSUpDown.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(201, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(211, 37)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Task Settings"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label4RemoveSvcs)
        Me.TabPage5.Controls.Add(Me.Button4RemoveServices)
        Me.TabPage5.Controls.Add(Me.Labelinst4)
        Me.TabPage5.Controls.Add(Me.Label16)
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.Label14)
        Me.TabPage5.Controls.Add(Me.Label11)
        Me.TabPage5.Controls.Add(Me.ButtonInstallServices)
        Me.TabPage5.Controls.Add(Me.GroupHostNetwork)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(606, 374)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Install Services"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label4RemoveSvcs
        '
        Me.Label4RemoveSvcs.AutoSize = True
        Me.Label4RemoveSvcs.Location = New System.Drawing.Point(10, 314)
        Me.Label4RemoveSvcs.Name = "Label4RemoveSvcs"
        Me.Label4RemoveSvcs.Size = New System.Drawing.Size(116, 13)
        Me.Label4RemoveSvcs.TabIndex = 25
        Me.Label4RemoveSvcs.Text = "To remove all services:"
        '
        'Button4RemoveServices
        '
        Me.Button4RemoveServices.Location = New System.Drawing.Point(16, 331)
        Me.Button4RemoveServices.Name = "Button4RemoveServices"
        Me.Button4RemoveServices.Size = New System.Drawing.Size(103, 23)
        Me.Button4RemoveServices.TabIndex = 24
        Me.Button4RemoveServices.Text = "Remove Services"
        Me.Button4RemoveServices.UseVisualStyleBackColor = True
        '
        'Labelinst4
        '
        Me.Labelinst4.AutoSize = True
        Me.Labelinst4.Location = New System.Drawing.Point(199, 328)
        Me.Labelinst4.Name = "Labelinst4"
        Me.Labelinst4.Size = New System.Drawing.Size(209, 26)
        Me.Labelinst4.TabIndex = 23
        Me.Labelinst4.Text = "All the information has been collected." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When you are ready, click 'Install Se" &
    "rvices'"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(89, 262)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(434, 26)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "* There are a few Host IP Addresses to choose from, but enter any ip range that i" &
    "s needed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "* Enter appropriate Subnet Mask (Default = 24)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(32, 96)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(542, 52)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = resources.GetString("Label15.Text")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(137, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(332, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Enter the Host IP network where the BackupPC server is connected."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(189, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(229, 37)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Install Services"
        '
        'ButtonInstallServices
        '
        Me.ButtonInstallServices.Location = New System.Drawing.Point(492, 331)
        Me.ButtonInstallServices.Name = "ButtonInstallServices"
        Me.ButtonInstallServices.Size = New System.Drawing.Size(105, 23)
        Me.ButtonInstallServices.TabIndex = 18
        Me.ButtonInstallServices.Text = "Install Services"
        Me.ButtonInstallServices.UseVisualStyleBackColor = True
        '
        'GroupHostNetwork
        '
        Me.GroupHostNetwork.Controls.Add(Me.TextBox1)
        Me.GroupHostNetwork.Controls.Add(Me.SubMaskUpDown)
        Me.GroupHostNetwork.Controls.Add(Me.Label22)
        Me.GroupHostNetwork.Controls.Add(Me.Label5)
        Me.GroupHostNetwork.Controls.Add(Me.LabelfwIP)
        Me.GroupHostNetwork.Controls.Add(Me.TextfwIP)
        Me.GroupHostNetwork.Location = New System.Drawing.Point(203, 151)
        Me.GroupHostNetwork.Name = "GroupHostNetwork"
        Me.GroupHostNetwork.Size = New System.Drawing.Size(200, 108)
        Me.GroupHostNetwork.TabIndex = 17
        Me.GroupHostNetwork.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(112, 68)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(15, 20)
        Me.TextBox1.TabIndex = 26
        Me.TextBox1.Text = "/"
        '
        'SubMaskUpDown
        '
        Me.SubMaskUpDown.Location = New System.Drawing.Point(130, 68)
        Me.SubMaskUpDown.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.SubMaskUpDown.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.SubMaskUpDown.Name = "SubMaskUpDown"
        Me.SubMaskUpDown.Size = New System.Drawing.Size(58, 20)
        Me.SubMaskUpDown.TabIndex = 28
        Me.SubMaskUpDown.Value = New Decimal(New Integer() {24, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(124, 52)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 13)
        Me.Label22.TabIndex = 27
        Me.Label22.Text = "Subnet Mask"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(125, 26)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Enter the first 3 octets of " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the network (ex. 10.2.1). "
        '
        'LabelfwIP
        '
        Me.LabelfwIP.AutoSize = True
        Me.LabelfwIP.Location = New System.Drawing.Point(6, 52)
        Me.LabelfwIP.Name = "LabelfwIP"
        Me.LabelfwIP.Size = New System.Drawing.Size(85, 13)
        Me.LabelfwIP.TabIndex = 15
        Me.LabelfwIP.Text = "Host IP Network"
        '
        'TextfwIP
        '
        Me.TextfwIP.AutoCompleteCustomSource.AddRange(New String() {"192.168.1", "192.168.2", "172.16.0", "10.1.0", "10.0.0"})
        Me.TextfwIP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextfwIP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextfwIP.Location = New System.Drawing.Point(9, 68)
        Me.TextfwIP.MaxLength = 13
        Me.TextfwIP.Name = "TextfwIP"
        Me.TextfwIP.Size = New System.Drawing.Size(100, 20)
        Me.TextfwIP.TabIndex = 14
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(637, 461)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LabelLogFile)
        Me.Controls.Add(Me.TextLogSize)
        Me.Controls.Add(Me.ButtonExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormMain"
        Me.Text = "VSS BackupPC"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPageVSS.ResumeLayout(False)
        Me.TabPageVSS.PerformLayout()
        CType(Me.VSSUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupHostNetwork.ResumeLayout(False)
        Me.GroupHostNetwork.PerformLayout()
        CType(Me.SubMaskUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelTitle As Label
    Friend WithEvents ButtonExit As Button
    Friend WithEvents TextCnfManual As TextBox
    Friend WithEvents TextLogSize As TextBox
    Friend WithEvents LabelLogFile As Label
    Friend WithEvents ButtonChk As Button
    Friend WithEvents TextPuser As TextBox
    Friend WithEvents TextPpass As TextBox
    Friend WithEvents LabelPrivUser As Label
    Friend WithEvents LabelPrivPass As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents TimerLabelAdd As Timer
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents LabelAddSuccess As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ButtonCnfEdit As Button
    Friend WithEvents CheckList As CheckBox
    Friend WithEvents CheckReadOnly As CheckBox
    Friend WithEvents CheckStrictMode As CheckBox
    Friend WithEvents ButtonCnfAdd As Button
    Friend WithEvents ButtonCnfSelect As Button
    Friend WithEvents TextCnfPath As TextBox
    Friend WithEvents LabelCnfIP As Label
    Friend WithEvents LabelCnfComment As Label
    Friend WithEvents LabelCnfPath As Label
    Friend WithEvents LabelCnfName As Label
    Friend WithEvents TextCnfIP As TextBox
    Friend WithEvents TextCnfComment As TextBox
    Friend WithEvents TextCnfName As TextBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Button1 As Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LabelTab1Desc As Label
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents LinkBackupPC As LinkLabel
    Friend WithEvents Labelwel2 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents ButtonInstallServices As Button
    Friend WithEvents GroupHostNetwork As GroupBox
    Friend WithEvents LabelfwIP As Label
    Friend WithEvents TextfwIP As TextBox
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents Button2 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents ButtonAddSecrets As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents LabelSec3 As Label
    Friend WithEvents LabelcnfRef As Label
    Friend WithEvents LinkcnfBackupPC As LinkLabel
    Friend WithEvents Labelinst4 As Label
    Friend WithEvents Label2DoNotUse As Label
    Friend WithEvents Check2DoNotUse As CheckBox
    Friend WithEvents Button3Reload As Button
    Friend WithEvents Label4RemoveSvcs As Label
    Friend WithEvents Button4RemoveServices As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents TextResourceFile As TextBox
    Friend WithEvents Button0SelectFile As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Label0ResourceInfo As Label
    Friend WithEvents LabelSecFile As Label
    Friend WithEvents LabelcnfFileExists As Label
    Friend WithEvents TabPageVSS As TabPage
    Friend WithEvents Label19 As Label
    Friend WithEvents SubMaskUpDown As NumericUpDown
    Friend WithEvents Label22 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents VSSUpDown As NumericUpDown
    Friend WithEvents Button5 As Button
    Friend WithEvents CheckBoxBattery As CheckBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label24 As Label
End Class
