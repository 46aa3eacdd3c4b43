Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txbInfoMember = New System.Windows.Forms.TextBox()
        Me.btnSinfoMember = New System.Windows.Forms.Button()
        Me.chkActivationMembership = New System.Windows.Forms.CheckBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.lbMemberType = New System.Windows.Forms.Label()
        Me.txbmemberType = New System.Windows.Forms.TextBox()
        Me.lbLOCK = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lbTimer = New System.Windows.Forms.Label()
        Me.lbLastMessTS = New System.Windows.Forms.Label()
        Me.lbModifiedTS = New System.Windows.Forms.Label()
        Me.lbCreatedTS = New System.Windows.Forms.Label()
        Me.btnPrintGroup = New System.Windows.Forms.Button()
        Me.lbRecordCt = New System.Windows.Forms.Label()
        Me.lbGDevice = New System.Windows.Forms.ListBox()
        Me.lbUserName = New System.Windows.Forms.ListBox()
        Me.btDELETE = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txbUserDevice = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txbUserSelect = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbNameMembers = New System.Windows.Forms.Label()
        Me.lbCreated = New System.Windows.Forms.Label()
        Me.lbLastModified = New System.Windows.Forms.Label()
        Me.lbLastMessage = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txbRegion = New System.Windows.Forms.TextBox()
        Me.chkCAD = New System.Windows.Forms.CheckBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.lbGroups = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txbGUID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txbGroupName = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Group = New System.Windows.Forms.TabPage()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txbVehicle = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txbRegionMember = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txbNetwork = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lstUserMember = New System.Windows.Forms.ListBox()
        Me.txbMemberDevice = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txbMemberDescript = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lbMemberGroups = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txbDescript = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txbPagerID = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tbMaintTab = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txbMainLogMobileChange = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txbNewNumber = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txbOldNumber = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lbMainGroup = New System.Windows.Forms.ListBox()
        Me.txbMaintName = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tabNewUser = New System.Windows.Forms.TabPage()
        Me.txbNewUpdateUser = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.txbNewUserNetwork = New System.Windows.Forms.TextBox()
        Me.btnChangeNetworkUser = New System.Windows.Forms.Button()
        Me.txbNewUserRegion = New System.Windows.Forms.TextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnChangeRegionUser = New System.Windows.Forms.Button()
        Me.cmbNewUserRegion = New System.Windows.Forms.ComboBox()
        Me.cmbNetworkNewUser = New System.Windows.Forms.ComboBox()
        Me.btnNewUserUpdate = New System.Windows.Forms.Button()
        Me.btnNewUser = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txbNewUserDevice = New System.Windows.Forms.TextBox()
        Me.txbNewUserName = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbNewMemberDescript = New System.Windows.Forms.ListBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txbOldUserDevice = New System.Windows.Forms.TextBox()
        Me.txbOldUserName = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txbGroupLog = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txbInfo = New System.Windows.Forms.TextBox()
        Me.cmbGroupType = New System.Windows.Forms.ComboBox()
        Me.btnChangeType = New System.Windows.Forms.Button()
        Me.txbGroupType = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.chkActivation = New System.Windows.Forms.CheckBox()
        Me.txbNewGroupRegion = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txbGPSQLID = New System.Windows.Forms.TextBox()
        Me.btnClearGroup = New System.Windows.Forms.Button()
        Me.chkCADNewGroup = New System.Windows.Forms.CheckBox()
        Me.chkEnabledNewgroup = New System.Windows.Forms.CheckBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txbNewGroupGUIDAlias = New System.Windows.Forms.TextBox()
        Me.btnChangeRegionGroup = New System.Windows.Forms.Button()
        Me.cmbNewGroup = New System.Windows.Forms.ComboBox()
        Me.btnUpdateGroup = New System.Windows.Forms.Button()
        Me.btnNewGroup = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txbNewGroupGUID = New System.Windows.Forms.TextBox()
        Me.txbNewgroupName = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lbSearchGroupName = New System.Windows.Forms.ListBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txbSearchGroupGUID = New System.Windows.Forms.TextBox()
        Me.txbSearchGroupName = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txbAudit = New System.Windows.Forms.TextBox()
        Me.tbPrint = New System.Windows.Forms.TabPage()
        Me.btnGetAllGroups = New System.Windows.Forms.Button()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.clrW02 = New System.Windows.Forms.Button()
        Me.btnClearPrint = New System.Windows.Forms.Button()
        Me.txbPrint = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.gbLogin = New System.Windows.Forms.GroupBox()
        Me.txbLogName = New System.Windows.Forms.TextBox()
        Me.cmbLogName = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnNewPassword = New System.Windows.Forms.Button()
        Me.lbConfirmPassword = New System.Windows.Forms.Label()
        Me.lbNewPassword = New System.Windows.Forms.Label()
        Me.txbConfirmPassword = New System.Windows.Forms.TextBox()
        Me.txbNewPassword = New System.Windows.Forms.TextBox()
        Me.btnLock = New System.Windows.Forms.Button()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.lbLoginName = New System.Windows.Forms.Label()
        Me.lbOldPassword = New System.Windows.Forms.Label()
        Me.txbPassword = New System.Windows.Forms.TextBox()
        Me.tmrProcess = New System.Windows.Forms.Timer(Me.components)
        Me.tmrConnection = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTCP = New System.Windows.Forms.Timer(Me.components)
        Me.tmrWDOG = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Group.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.tbMaintTab.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.tabNewUser.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tbPrint.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.gbLogin.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.Group)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.tbPrint)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(200, 30)
        Me.TabControl1.Location = New System.Drawing.Point(-2, -1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(30, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1257, 850)
        Me.TabControl1.TabIndex = 25
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.txbInfoMember)
        Me.TabPage1.Controls.Add(Me.btnSinfoMember)
        Me.TabPage1.Controls.Add(Me.chkActivationMembership)
        Me.TabPage1.Controls.Add(Me.RadioButton2)
        Me.TabPage1.Controls.Add(Me.RadioButton1)
        Me.TabPage1.Controls.Add(Me.lbMemberType)
        Me.TabPage1.Controls.Add(Me.txbmemberType)
        Me.TabPage1.Controls.Add(Me.lbLOCK)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.lbTimer)
        Me.TabPage1.Controls.Add(Me.lbLastMessTS)
        Me.TabPage1.Controls.Add(Me.lbModifiedTS)
        Me.TabPage1.Controls.Add(Me.lbCreatedTS)
        Me.TabPage1.Controls.Add(Me.btnPrintGroup)
        Me.TabPage1.Controls.Add(Me.lbRecordCt)
        Me.TabPage1.Controls.Add(Me.lbGDevice)
        Me.TabPage1.Controls.Add(Me.lbUserName)
        Me.TabPage1.Controls.Add(Me.btDELETE)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txbUserDevice)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txbUserSelect)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.lbNameMembers)
        Me.TabPage1.Controls.Add(Me.lbCreated)
        Me.TabPage1.Controls.Add(Me.lbLastModified)
        Me.TabPage1.Controls.Add(Me.lbLastMessage)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txbRegion)
        Me.TabPage1.Controls.Add(Me.chkCAD)
        Me.TabPage1.Controls.Add(Me.chkEnabled)
        Me.TabPage1.Controls.Add(Me.lbGroups)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txbGUID)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txbGroupName)
        Me.TabPage1.Controls.Add(Me.btnAdd)
        Me.TabPage1.Location = New System.Drawing.Point(4, 34)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1249, 812)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Group Membership"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(70, 324)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(81, 25)
        Me.Label37.TabIndex = 72
        Me.Label37.Text = "SortBy"
        '
        'txbInfoMember
        '
        Me.txbInfoMember.BackColor = System.Drawing.Color.White
        Me.txbInfoMember.Location = New System.Drawing.Point(36, 405)
        Me.txbInfoMember.Multiline = True
        Me.txbInfoMember.Name = "txbInfoMember"
        Me.txbInfoMember.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbInfoMember.Size = New System.Drawing.Size(604, 364)
        Me.txbInfoMember.TabIndex = 71
        Me.txbInfoMember.Visible = False
        '
        'btnSinfoMember
        '
        Me.btnSinfoMember.Location = New System.Drawing.Point(313, 363)
        Me.btnSinfoMember.Name = "btnSinfoMember"
        Me.btnSinfoMember.Size = New System.Drawing.Size(95, 36)
        Me.btnSinfoMember.TabIndex = 70
        Me.btnSinfoMember.Text = "SInfo"
        Me.ToolTip.SetToolTip(Me.btnSinfoMember, "Toggles the Special Information text box")
        Me.btnSinfoMember.UseVisualStyleBackColor = True
        '
        'chkActivationMembership
        '
        Me.chkActivationMembership.AutoSize = True
        Me.chkActivationMembership.Enabled = False
        Me.chkActivationMembership.Location = New System.Drawing.Point(343, 174)
        Me.chkActivationMembership.Name = "chkActivationMembership"
        Me.chkActivationMembership.Size = New System.Drawing.Size(135, 29)
        Me.chkActivationMembership.TabIndex = 58
        Me.chkActivationMembership.Text = "Activation"
        Me.chkActivationMembership.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(254, 322)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(100, 29)
        Me.RadioButton2.TabIndex = 57
        Me.RadioButton2.Text = "Device"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(157, 322)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(91, 29)
        Me.RadioButton1.TabIndex = 56
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Name"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'lbMemberType
        '
        Me.lbMemberType.AutoSize = True
        Me.lbMemberType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMemberType.Location = New System.Drawing.Point(454, 40)
        Me.lbMemberType.Name = "lbMemberType"
        Me.lbMemberType.Size = New System.Drawing.Size(57, 25)
        Me.lbMemberType.TabIndex = 55
        Me.lbMemberType.Text = "Type"
        '
        'txbmemberType
        '
        Me.txbmemberType.Enabled = False
        Me.txbmemberType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbmemberType.Location = New System.Drawing.Point(459, 68)
        Me.txbmemberType.Name = "txbmemberType"
        Me.txbmemberType.ReadOnly = True
        Me.txbmemberType.Size = New System.Drawing.Size(181, 30)
        Me.txbmemberType.TabIndex = 54
        '
        'lbLOCK
        '
        Me.lbLOCK.AutoSize = True
        Me.lbLOCK.Font = New System.Drawing.Font("Microsoft YaHei", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLOCK.ForeColor = System.Drawing.Color.Crimson
        Me.lbLOCK.Location = New System.Drawing.Point(33, 15)
        Me.lbLOCK.Name = "lbLOCK"
        Me.lbLOCK.Size = New System.Drawing.Size(132, 23)
        Me.lbLOCK.TabIndex = 53
        Me.lbLOCK.Text = "Record Locked"
        Me.lbLOCK.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(662, 40)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(169, 25)
        Me.Label22.TabIndex = 52
        Me.Label22.Text = "Search Group List"
        '
        'lbTimer
        '
        Me.lbTimer.AutoSize = True
        Me.lbTimer.Location = New System.Drawing.Point(215, 19)
        Me.lbTimer.Name = "lbTimer"
        Me.lbTimer.Size = New System.Drawing.Size(0, 25)
        Me.lbTimer.TabIndex = 51
        '
        'lbLastMessTS
        '
        Me.lbLastMessTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLastMessTS.Location = New System.Drawing.Point(186, 223)
        Me.lbLastMessTS.Name = "lbLastMessTS"
        Me.lbLastMessTS.Size = New System.Drawing.Size(168, 31)
        Me.lbLastMessTS.TabIndex = 50
        '
        'lbModifiedTS
        '
        Me.lbModifiedTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbModifiedTS.Location = New System.Drawing.Point(186, 253)
        Me.lbModifiedTS.Name = "lbModifiedTS"
        Me.lbModifiedTS.Size = New System.Drawing.Size(168, 31)
        Me.lbModifiedTS.TabIndex = 49
        '
        'lbCreatedTS
        '
        Me.lbCreatedTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCreatedTS.Location = New System.Drawing.Point(186, 283)
        Me.lbCreatedTS.Name = "lbCreatedTS"
        Me.lbCreatedTS.Size = New System.Drawing.Size(168, 31)
        Me.lbCreatedTS.TabIndex = 48
        '
        'btnPrintGroup
        '
        Me.btnPrintGroup.Location = New System.Drawing.Point(432, 363)
        Me.btnPrintGroup.Name = "btnPrintGroup"
        Me.btnPrintGroup.Size = New System.Drawing.Size(90, 36)
        Me.btnPrintGroup.TabIndex = 47
        Me.btnPrintGroup.Text = "Print"
        Me.ToolTip.SetToolTip(Me.btnPrintGroup, "Prints the members of the group in the Print tab")
        Me.btnPrintGroup.UseVisualStyleBackColor = True
        Me.btnPrintGroup.Visible = False
        '
        'lbRecordCt
        '
        Me.lbRecordCt.AutoSize = True
        Me.lbRecordCt.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbRecordCt.Location = New System.Drawing.Point(673, 341)
        Me.lbRecordCt.Name = "lbRecordCt"
        Me.lbRecordCt.Size = New System.Drawing.Size(0, 20)
        Me.lbRecordCt.TabIndex = 46
        '
        'lbGDevice
        '
        Me.lbGDevice.Font = New System.Drawing.Font("Lucida Console", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGDevice.FormattingEnabled = True
        Me.lbGDevice.ItemHeight = 20
        Me.lbGDevice.Location = New System.Drawing.Point(36, 405)
        Me.lbGDevice.Name = "lbGDevice"
        Me.lbGDevice.Size = New System.Drawing.Size(604, 364)
        Me.lbGDevice.TabIndex = 45
        '
        'lbUserName
        '
        Me.lbUserName.Enabled = False
        Me.lbUserName.Font = New System.Drawing.Font("Lucida Console", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUserName.FormattingEnabled = True
        Me.lbUserName.ItemHeight = 20
        Me.lbUserName.Location = New System.Drawing.Point(667, 405)
        Me.lbUserName.Name = "lbUserName"
        Me.lbUserName.Size = New System.Drawing.Size(506, 364)
        Me.lbUserName.TabIndex = 44
        '
        'btDELETE
        '
        Me.btDELETE.Location = New System.Drawing.Point(550, 363)
        Me.btDELETE.Name = "btDELETE"
        Me.btDELETE.Size = New System.Drawing.Size(90, 36)
        Me.btDELETE.TabIndex = 43
        Me.btDELETE.Text = "DEL->"
        Me.btDELETE.UseVisualStyleBackColor = True
        Me.btDELETE.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(968, 279)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(178, 25)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "Select User Device"
        '
        'txbUserDevice
        '
        Me.txbUserDevice.Enabled = False
        Me.txbUserDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbUserDevice.Location = New System.Drawing.Point(973, 308)
        Me.txbUserDevice.Name = "txbUserDevice"
        Me.txbUserDevice.Size = New System.Drawing.Size(200, 30)
        Me.txbUserDevice.TabIndex = 41
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(662, 279)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(170, 25)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "Select User Name"
        '
        'txbUserSelect
        '
        Me.txbUserSelect.Enabled = False
        Me.txbUserSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbUserSelect.Location = New System.Drawing.Point(667, 308)
        Me.txbUserSelect.Name = "txbUserSelect"
        Me.txbUserSelect.Size = New System.Drawing.Size(300, 30)
        Me.txbUserSelect.TabIndex = 38
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(662, 377)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(300, 25)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Available Users (CYVATRAUser table)"
        '
        'lbNameMembers
        '
        Me.lbNameMembers.AutoSize = True
        Me.lbNameMembers.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNameMembers.Location = New System.Drawing.Point(36, 374)
        Me.lbNameMembers.Name = "lbNameMembers"
        Me.lbNameMembers.Size = New System.Drawing.Size(94, 25)
        Me.lbNameMembers.TabIndex = 36
        Me.lbNameMembers.Text = "Members"
        '
        'lbCreated
        '
        Me.lbCreated.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCreated.Location = New System.Drawing.Point(41, 284)
        Me.lbCreated.Name = "lbCreated"
        Me.lbCreated.Size = New System.Drawing.Size(236, 31)
        Me.lbCreated.TabIndex = 33
        Me.lbCreated.Text = "Created"
        '
        'lbLastModified
        '
        Me.lbLastModified.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLastModified.Location = New System.Drawing.Point(41, 254)
        Me.lbLastModified.Name = "lbLastModified"
        Me.lbLastModified.Size = New System.Drawing.Size(283, 31)
        Me.lbLastModified.TabIndex = 32
        Me.lbLastModified.Text = "Last Modified "
        '
        'lbLastMessage
        '
        Me.lbLastMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLastMessage.Location = New System.Drawing.Point(41, 224)
        Me.lbLastMessage.Name = "lbLastMessage"
        Me.lbLastMessage.Size = New System.Drawing.Size(292, 31)
        Me.lbLastMessage.TabIndex = 31
        Me.lbLastMessage.Text = "Last Messaged"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(338, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 25)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Region"
        '
        'txbRegion
        '
        Me.txbRegion.Enabled = False
        Me.txbRegion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbRegion.Location = New System.Drawing.Point(343, 68)
        Me.txbRegion.Name = "txbRegion"
        Me.txbRegion.ReadOnly = True
        Me.txbRegion.Size = New System.Drawing.Size(94, 30)
        Me.txbRegion.TabIndex = 29
        '
        'chkCAD
        '
        Me.chkCAD.AutoSize = True
        Me.chkCAD.Enabled = False
        Me.chkCAD.Location = New System.Drawing.Point(343, 104)
        Me.chkCAD.Name = "chkCAD"
        Me.chkCAD.Size = New System.Drawing.Size(161, 29)
        Me.chkCAD.TabIndex = 28
        Me.chkCAD.Text = "CAD Verified"
        Me.chkCAD.UseVisualStyleBackColor = True
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Enabled = False
        Me.chkEnabled.Location = New System.Drawing.Point(343, 139)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(114, 29)
        Me.chkEnabled.TabIndex = 27
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'lbGroups
        '
        Me.lbGroups.FormattingEnabled = True
        Me.lbGroups.ItemHeight = 25
        Me.lbGroups.Location = New System.Drawing.Point(667, 68)
        Me.lbGroups.Name = "lbGroups"
        Me.lbGroups.Size = New System.Drawing.Size(506, 179)
        Me.lbGroups.TabIndex = 26
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(36, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 25)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "GUID"
        '
        'txbGUID
        '
        Me.txbGUID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbGUID.Location = New System.Drawing.Point(36, 79)
        Me.txbGUID.Name = "txbGUID"
        Me.txbGUID.Size = New System.Drawing.Size(197, 30)
        Me.txbGUID.TabIndex = 24
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 127)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 25)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Group Name"
        '
        'txbGroupName
        '
        Me.txbGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbGroupName.Location = New System.Drawing.Point(36, 155)
        Me.txbGroupName.Name = "txbGroupName"
        Me.txbGroupName.Size = New System.Drawing.Size(283, 30)
        Me.txbGroupName.TabIndex = 21
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(1069, 363)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(104, 36)
        Me.btnAdd.TabIndex = 20
        Me.btnAdd.Text = "<-ADD"
        Me.btnAdd.UseVisualStyleBackColor = True
        Me.btnAdd.Visible = False
        '
        'Group
        '
        Me.Group.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Group.Controls.Add(Me.Label35)
        Me.Group.Controls.Add(Me.txbVehicle)
        Me.Group.Controls.Add(Me.Label34)
        Me.Group.Controls.Add(Me.txbRegionMember)
        Me.Group.Controls.Add(Me.Label33)
        Me.Group.Controls.Add(Me.txbNetwork)
        Me.Group.Controls.Add(Me.GroupBox5)
        Me.Group.Controls.Add(Me.Label10)
        Me.Group.Controls.Add(Me.lbMemberGroups)
        Me.Group.Controls.Add(Me.Label3)
        Me.Group.Controls.Add(Me.txbDescript)
        Me.Group.Controls.Add(Me.Label1)
        Me.Group.Controls.Add(Me.txbPagerID)
        Me.Group.Location = New System.Drawing.Point(4, 34)
        Me.Group.Name = "Group"
        Me.Group.Padding = New System.Windows.Forms.Padding(3)
        Me.Group.Size = New System.Drawing.Size(1249, 812)
        Me.Group.TabIndex = 1
        Me.Group.Text = "Members"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(741, 240)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(77, 25)
        Me.Label35.TabIndex = 46
        Me.Label35.Text = "Vehicle"
        '
        'txbVehicle
        '
        Me.txbVehicle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbVehicle.Location = New System.Drawing.Point(840, 235)
        Me.txbVehicle.Name = "txbVehicle"
        Me.txbVehicle.ReadOnly = True
        Me.txbVehicle.Size = New System.Drawing.Size(253, 30)
        Me.txbVehicle.TabIndex = 45
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(741, 192)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(73, 25)
        Me.Label34.TabIndex = 44
        Me.Label34.Text = "Region"
        '
        'txbRegionMember
        '
        Me.txbRegionMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbRegionMember.Location = New System.Drawing.Point(840, 189)
        Me.txbRegionMember.Name = "txbRegionMember"
        Me.txbRegionMember.ReadOnly = True
        Me.txbRegionMember.Size = New System.Drawing.Size(95, 30)
        Me.txbRegionMember.TabIndex = 43
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(741, 143)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(83, 25)
        Me.Label33.TabIndex = 42
        Me.Label33.Text = "Network"
        '
        'txbNetwork
        '
        Me.txbNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbNetwork.Location = New System.Drawing.Point(840, 140)
        Me.txbNetwork.Name = "txbNetwork"
        Me.txbNetwork.ReadOnly = True
        Me.txbNetwork.Size = New System.Drawing.Size(253, 30)
        Me.txbNetwork.TabIndex = 41
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lstUserMember)
        Me.GroupBox5.Controls.Add(Me.txbMemberDevice)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.txbMemberDescript)
        Me.GroupBox5.Location = New System.Drawing.Point(18, 17)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(691, 783)
        Me.GroupBox5.TabIndex = 40
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Search By (CYVATRAUser table)"
        '
        'lstUserMember
        '
        Me.lstUserMember.Font = New System.Drawing.Font("Lucida Console", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstUserMember.FormattingEnabled = True
        Me.lstUserMember.ItemHeight = 20
        Me.lstUserMember.Location = New System.Drawing.Point(41, 172)
        Me.lstUserMember.Name = "lstUserMember"
        Me.lstUserMember.Size = New System.Drawing.Size(626, 564)
        Me.lstUserMember.TabIndex = 47
        '
        'txbMemberDevice
        '
        Me.txbMemberDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbMemberDevice.Location = New System.Drawing.Point(457, 74)
        Me.txbMemberDevice.Name = "txbMemberDevice"
        Me.txbMemberDevice.Size = New System.Drawing.Size(210, 30)
        Me.txbMemberDevice.TabIndex = 46
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(47, 144)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(148, 25)
        Me.Label18.TabIndex = 45
        Me.Label18.Text = "Available Users"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(452, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 25)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "Device"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(37, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 25)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Name"
        '
        'txbMemberDescript
        '
        Me.txbMemberDescript.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbMemberDescript.Location = New System.Drawing.Point(41, 74)
        Me.txbMemberDescript.Name = "txbMemberDescript"
        Me.txbMemberDescript.Size = New System.Drawing.Size(410, 30)
        Me.txbMemberDescript.TabIndex = 40
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(741, 299)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(174, 25)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Member of Groups"
        '
        'lbMemberGroups
        '
        Me.lbMemberGroups.FormattingEnabled = True
        Me.lbMemberGroups.ItemHeight = 25
        Me.lbMemberGroups.Location = New System.Drawing.Point(743, 327)
        Me.lbMemberGroups.Name = "lbMemberGroups"
        Me.lbMemberGroups.Size = New System.Drawing.Size(480, 429)
        Me.lbMemberGroups.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(740, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 25)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Device"
        '
        'txbDescript
        '
        Me.txbDescript.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDescript.Location = New System.Drawing.Point(840, 91)
        Me.txbDescript.Name = "txbDescript"
        Me.txbDescript.ReadOnly = True
        Me.txbDescript.Size = New System.Drawing.Size(383, 30)
        Me.txbDescript.TabIndex = 29
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(741, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 25)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Name"
        '
        'txbPagerID
        '
        Me.txbPagerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbPagerID.HideSelection = False
        Me.txbPagerID.Location = New System.Drawing.Point(840, 46)
        Me.txbPagerID.Name = "txbPagerID"
        Me.txbPagerID.ReadOnly = True
        Me.txbPagerID.Size = New System.Drawing.Size(253, 30)
        Me.txbPagerID.TabIndex = 27
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Controls.Add(Me.tbMaintTab)
        Me.TabPage2.Location = New System.Drawing.Point(4, 34)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1249, 812)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Maintenance"
        '
        'tbMaintTab
        '
        Me.tbMaintTab.Controls.Add(Me.TabPage4)
        Me.tbMaintTab.Controls.Add(Me.tabNewUser)
        Me.tbMaintTab.Controls.Add(Me.TabPage5)
        Me.tbMaintTab.Location = New System.Drawing.Point(3, 6)
        Me.tbMaintTab.Name = "tbMaintTab"
        Me.tbMaintTab.Padding = New System.Drawing.Point(50, 3)
        Me.tbMaintTab.SelectedIndex = 0
        Me.tbMaintTab.Size = New System.Drawing.Size(1240, 794)
        Me.tbMaintTab.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage4.Controls.Add(Me.btnChange)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.txbMainLogMobileChange)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.txbNewNumber)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.txbOldNumber)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.lbMainGroup)
        Me.TabPage4.Controls.Add(Me.txbMaintName)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Location = New System.Drawing.Point(4, 34)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1232, 756)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Change Device"
        '
        'btnChange
        '
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChange.Location = New System.Drawing.Point(683, 60)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(112, 39)
        Me.btnChange.TabIndex = 47
        Me.btnChange.Text = "Change"
        Me.btnChange.UseVisualStyleBackColor = True
        Me.btnChange.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(27, 324)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 25)
        Me.Label17.TabIndex = 46
        Me.Label17.Text = "Log"
        '
        'txbMainLogMobileChange
        '
        Me.txbMainLogMobileChange.BackColor = System.Drawing.Color.White
        Me.txbMainLogMobileChange.Font = New System.Drawing.Font("Verdana", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbMainLogMobileChange.Location = New System.Drawing.Point(23, 352)
        Me.txbMainLogMobileChange.Multiline = True
        Me.txbMainLogMobileChange.Name = "txbMainLogMobileChange"
        Me.txbMainLogMobileChange.ReadOnly = True
        Me.txbMainLogMobileChange.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbMainLogMobileChange.Size = New System.Drawing.Size(1181, 383)
        Me.txbMainLogMobileChange.TabIndex = 45
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(466, 27)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(116, 25)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "New Device"
        '
        'txbNewNumber
        '
        Me.txbNewNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbNewNumber.Location = New System.Drawing.Point(598, 24)
        Me.txbNewNumber.Name = "txbNewNumber"
        Me.txbNewNumber.Size = New System.Drawing.Size(197, 30)
        Me.txbNewNumber.TabIndex = 43
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(17, 27)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 25)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Old Device"
        '
        'txbOldNumber
        '
        Me.txbOldNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbOldNumber.Location = New System.Drawing.Point(137, 24)
        Me.txbOldNumber.Name = "txbOldNumber"
        Me.txbOldNumber.Size = New System.Drawing.Size(197, 30)
        Me.txbOldNumber.TabIndex = 41
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(18, 113)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(174, 25)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "Member of Groups"
        '
        'lbMainGroup
        '
        Me.lbMainGroup.FormattingEnabled = True
        Me.lbMainGroup.ItemHeight = 25
        Me.lbMainGroup.Location = New System.Drawing.Point(22, 141)
        Me.lbMainGroup.Name = "lbMainGroup"
        Me.lbMainGroup.Size = New System.Drawing.Size(1181, 154)
        Me.lbMainGroup.TabIndex = 39
        '
        'txbMaintName
        '
        Me.txbMaintName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbMaintName.Location = New System.Drawing.Point(137, 63)
        Me.txbMaintName.Name = "txbMaintName"
        Me.txbMaintName.Size = New System.Drawing.Size(312, 30)
        Me.txbMaintName.TabIndex = 37
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(18, 63)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 25)
        Me.Label15.TabIndex = 36
        Me.Label15.Text = "Name"
        '
        'tabNewUser
        '
        Me.tabNewUser.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabNewUser.Controls.Add(Me.txbNewUpdateUser)
        Me.tabNewUser.Controls.Add(Me.GroupBox2)
        Me.tabNewUser.Controls.Add(Me.GroupBox1)
        Me.tabNewUser.Location = New System.Drawing.Point(4, 34)
        Me.tabNewUser.Name = "tabNewUser"
        Me.tabNewUser.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNewUser.Size = New System.Drawing.Size(1232, 756)
        Me.tabNewUser.TabIndex = 1
        Me.tabNewUser.Text = "New/Update Member"
        '
        'txbNewUpdateUser
        '
        Me.txbNewUpdateUser.BackColor = System.Drawing.Color.White
        Me.txbNewUpdateUser.Location = New System.Drawing.Point(26, 428)
        Me.txbNewUpdateUser.Multiline = True
        Me.txbNewUpdateUser.Name = "txbNewUpdateUser"
        Me.txbNewUpdateUser.ReadOnly = True
        Me.txbNewUpdateUser.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbNewUpdateUser.Size = New System.Drawing.Size(1187, 313)
        Me.txbNewUpdateUser.TabIndex = 52
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdDelete)
        Me.GroupBox2.Controls.Add(Me.txbNewUserNetwork)
        Me.GroupBox2.Controls.Add(Me.btnChangeNetworkUser)
        Me.GroupBox2.Controls.Add(Me.txbNewUserRegion)
        Me.GroupBox2.Controls.Add(Me.btnClear)
        Me.GroupBox2.Controls.Add(Me.btnChangeRegionUser)
        Me.GroupBox2.Controls.Add(Me.cmbNewUserRegion)
        Me.GroupBox2.Controls.Add(Me.cmbNetworkNewUser)
        Me.GroupBox2.Controls.Add(Me.btnNewUserUpdate)
        Me.GroupBox2.Controls.Add(Me.btnNewUser)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txbNewUserDevice)
        Me.GroupBox2.Controls.Add(Me.txbNewUserName)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Location = New System.Drawing.Point(619, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(594, 398)
        Me.GroupBox2.TabIndex = 51
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "New/Update Member"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(31, 333)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(130, 36)
        Me.cmdDelete.TabIndex = 64
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.Visible = False
        '
        'txbNewUserNetwork
        '
        Me.txbNewUserNetwork.BackColor = System.Drawing.SystemColors.Window
        Me.txbNewUserNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbNewUserNetwork.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txbNewUserNetwork.Location = New System.Drawing.Point(130, 116)
        Me.txbNewUserNetwork.Name = "txbNewUserNetwork"
        Me.txbNewUserNetwork.ReadOnly = True
        Me.txbNewUserNetwork.Size = New System.Drawing.Size(312, 30)
        Me.txbNewUserNetwork.TabIndex = 63
        '
        'btnChangeNetworkUser
        '
        Me.btnChangeNetworkUser.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangeNetworkUser.Location = New System.Drawing.Point(31, 154)
        Me.btnChangeNetworkUser.Name = "btnChangeNetworkUser"
        Me.btnChangeNetworkUser.Size = New System.Drawing.Size(93, 34)
        Me.btnChangeNetworkUser.TabIndex = 62
        Me.btnChangeNetworkUser.Text = "Change"
        Me.btnChangeNetworkUser.UseVisualStyleBackColor = True
        '
        'txbNewUserRegion
        '
        Me.txbNewUserRegion.BackColor = System.Drawing.SystemColors.Window
        Me.txbNewUserRegion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbNewUserRegion.Location = New System.Drawing.Point(130, 211)
        Me.txbNewUserRegion.Name = "txbNewUserRegion"
        Me.txbNewUserRegion.ReadOnly = True
        Me.txbNewUserRegion.Size = New System.Drawing.Size(102, 30)
        Me.txbNewUserRegion.TabIndex = 61
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(464, 333)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(100, 36)
        Me.btnClear.TabIndex = 60
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnChangeRegionUser
        '
        Me.btnChangeRegionUser.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangeRegionUser.Location = New System.Drawing.Point(31, 247)
        Me.btnChangeRegionUser.Name = "btnChangeRegionUser"
        Me.btnChangeRegionUser.Size = New System.Drawing.Size(93, 33)
        Me.btnChangeRegionUser.TabIndex = 59
        Me.btnChangeRegionUser.Text = "Change"
        Me.btnChangeRegionUser.UseVisualStyleBackColor = True
        '
        'cmbNewUserRegion
        '
        Me.cmbNewUserRegion.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmbNewUserRegion.FormattingEnabled = True
        Me.cmbNewUserRegion.Location = New System.Drawing.Point(130, 247)
        Me.cmbNewUserRegion.Name = "cmbNewUserRegion"
        Me.cmbNewUserRegion.Size = New System.Drawing.Size(102, 33)
        Me.cmbNewUserRegion.TabIndex = 58
        '
        'cmbNetworkNewUser
        '
        Me.cmbNetworkNewUser.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmbNetworkNewUser.FormattingEnabled = True
        Me.cmbNetworkNewUser.Location = New System.Drawing.Point(130, 155)
        Me.cmbNetworkNewUser.Name = "cmbNetworkNewUser"
        Me.cmbNetworkNewUser.Size = New System.Drawing.Size(312, 33)
        Me.cmbNetworkNewUser.TabIndex = 57
        '
        'btnNewUserUpdate
        '
        Me.btnNewUserUpdate.Location = New System.Drawing.Point(260, 333)
        Me.btnNewUserUpdate.Name = "btnNewUserUpdate"
        Me.btnNewUserUpdate.Size = New System.Drawing.Size(98, 36)
        Me.btnNewUserUpdate.TabIndex = 56
        Me.btnNewUserUpdate.Text = "Save"
        Me.btnNewUserUpdate.UseVisualStyleBackColor = True
        Me.btnNewUserUpdate.Visible = False
        '
        'btnNewUser
        '
        Me.btnNewUser.Location = New System.Drawing.Point(364, 333)
        Me.btnNewUser.Name = "btnNewUser"
        Me.btnNewUser.Size = New System.Drawing.Size(94, 36)
        Me.btnNewUser.TabIndex = 55
        Me.btnNewUser.Text = "New"
        Me.btnNewUser.UseVisualStyleBackColor = True
        Me.btnNewUser.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(36, 214)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(73, 25)
        Me.Label23.TabIndex = 54
        Me.Label23.Text = "Region"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(26, 116)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(83, 25)
        Me.Label24.TabIndex = 52
        Me.Label24.Text = "Network"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(26, 47)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 25)
        Me.Label25.TabIndex = 50
        Me.Label25.Text = "Device"
        '
        'txbNewUserDevice
        '
        Me.txbNewUserDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbNewUserDevice.Location = New System.Drawing.Point(130, 44)
        Me.txbNewUserDevice.Name = "txbNewUserDevice"
        Me.txbNewUserDevice.Size = New System.Drawing.Size(197, 30)
        Me.txbNewUserDevice.TabIndex = 49
        '
        'txbNewUserName
        '
        Me.txbNewUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbNewUserName.Location = New System.Drawing.Point(130, 80)
        Me.txbNewUserName.Name = "txbNewUserName"
        Me.txbNewUserName.Size = New System.Drawing.Size(312, 30)
        Me.txbNewUserName.TabIndex = 48
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(26, 80)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 25)
        Me.Label26.TabIndex = 47
        Me.Label26.Text = "Name"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbNewMemberDescript)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txbOldUserDevice)
        Me.GroupBox1.Controls.Add(Me.txbOldUserName)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Location = New System.Drawing.Point(26, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(577, 398)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search By"
        '
        'lbNewMemberDescript
        '
        Me.lbNewMemberDescript.FormattingEnabled = True
        Me.lbNewMemberDescript.ItemHeight = 25
        Me.lbNewMemberDescript.Location = New System.Drawing.Point(31, 152)
        Me.lbNewMemberDescript.Name = "lbNewMemberDescript"
        Me.lbNewMemberDescript.Size = New System.Drawing.Size(526, 229)
        Me.lbNewMemberDescript.TabIndex = 58
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(26, 49)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 25)
        Me.Label19.TabIndex = 50
        Me.Label19.Text = "Device"
        '
        'txbOldUserDevice
        '
        Me.txbOldUserDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbOldUserDevice.Location = New System.Drawing.Point(104, 44)
        Me.txbOldUserDevice.Name = "txbOldUserDevice"
        Me.txbOldUserDevice.Size = New System.Drawing.Size(197, 30)
        Me.txbOldUserDevice.TabIndex = 49
        '
        'txbOldUserName
        '
        Me.txbOldUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbOldUserName.Location = New System.Drawing.Point(104, 104)
        Me.txbOldUserName.Name = "txbOldUserName"
        Me.txbOldUserName.Size = New System.Drawing.Size(300, 30)
        Me.txbOldUserName.TabIndex = 48
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(26, 109)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 25)
        Me.Label20.TabIndex = 47
        Me.Label20.Text = "Name"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage5.Controls.Add(Me.txbGroupLog)
        Me.TabPage5.Controls.Add(Me.GroupBox3)
        Me.TabPage5.Controls.Add(Me.GroupBox4)
        Me.TabPage5.Location = New System.Drawing.Point(4, 34)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1232, 756)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "New/Update Group"
        '
        'txbGroupLog
        '
        Me.txbGroupLog.BackColor = System.Drawing.Color.White
        Me.txbGroupLog.Location = New System.Drawing.Point(26, 428)
        Me.txbGroupLog.Multiline = True
        Me.txbGroupLog.Name = "txbGroupLog"
        Me.txbGroupLog.ReadOnly = True
        Me.txbGroupLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbGroupLog.Size = New System.Drawing.Size(1170, 313)
        Me.txbGroupLog.TabIndex = 52
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txbInfo)
        Me.GroupBox3.Controls.Add(Me.cmbGroupType)
        Me.GroupBox3.Controls.Add(Me.btnChangeType)
        Me.GroupBox3.Controls.Add(Me.txbGroupType)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.btnInfo)
        Me.GroupBox3.Controls.Add(Me.chkActivation)
        Me.GroupBox3.Controls.Add(Me.txbNewGroupRegion)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.txbGPSQLID)
        Me.GroupBox3.Controls.Add(Me.btnClearGroup)
        Me.GroupBox3.Controls.Add(Me.chkCADNewGroup)
        Me.GroupBox3.Controls.Add(Me.chkEnabledNewgroup)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.txbNewGroupGUIDAlias)
        Me.GroupBox3.Controls.Add(Me.btnChangeRegionGroup)
        Me.GroupBox3.Controls.Add(Me.cmbNewGroup)
        Me.GroupBox3.Controls.Add(Me.btnUpdateGroup)
        Me.GroupBox3.Controls.Add(Me.btnNewGroup)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.txbNewGroupGUID)
        Me.GroupBox3.Controls.Add(Me.txbNewgroupName)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Location = New System.Drawing.Point(619, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(577, 398)
        Me.GroupBox3.TabIndex = 51
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "New/Update Group"
        '
        'txbInfo
        '
        Me.txbInfo.BackColor = System.Drawing.Color.White
        Me.txbInfo.Location = New System.Drawing.Point(19, 44)
        Me.txbInfo.Multiline = True
        Me.txbInfo.Name = "txbInfo"
        Me.txbInfo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbInfo.Size = New System.Drawing.Size(528, 287)
        Me.txbInfo.TabIndex = 70
        Me.txbInfo.Visible = False
        '
        'cmbGroupType
        '
        Me.cmbGroupType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmbGroupType.FormattingEnabled = True
        Me.cmbGroupType.Location = New System.Drawing.Point(363, 246)
        Me.cmbGroupType.Name = "cmbGroupType"
        Me.cmbGroupType.Size = New System.Drawing.Size(184, 33)
        Me.cmbGroupType.TabIndex = 73
        '
        'btnChangeType
        '
        Me.btnChangeType.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangeType.Location = New System.Drawing.Point(264, 245)
        Me.btnChangeType.Name = "btnChangeType"
        Me.btnChangeType.Size = New System.Drawing.Size(93, 33)
        Me.btnChangeType.TabIndex = 72
        Me.btnChangeType.Text = "Change"
        Me.btnChangeType.UseVisualStyleBackColor = True
        '
        'txbGroupType
        '
        Me.txbGroupType.BackColor = System.Drawing.SystemColors.Window
        Me.txbGroupType.Location = New System.Drawing.Point(106, 245)
        Me.txbGroupType.Name = "txbGroupType"
        Me.txbGroupType.ReadOnly = True
        Me.txbGroupType.Size = New System.Drawing.Size(152, 32)
        Me.txbGroupType.TabIndex = 71
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(27, 249)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(57, 25)
        Me.Label36.TabIndex = 70
        Me.Label36.Text = "Type"
        '
        'btnInfo
        '
        Me.btnInfo.Location = New System.Drawing.Point(19, 345)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(115, 36)
        Me.btnInfo.TabIndex = 69
        Me.btnInfo.Text = "SInfo"
        Me.ToolTip.SetToolTip(Me.btnInfo, "Toggles the Special Information text box")
        Me.btnInfo.UseVisualStyleBackColor = True
        Me.btnInfo.Visible = False
        '
        'chkActivation
        '
        Me.chkActivation.AutoSize = True
        Me.chkActivation.Location = New System.Drawing.Point(397, 152)
        Me.chkActivation.Name = "chkActivation"
        Me.chkActivation.Size = New System.Drawing.Size(135, 29)
        Me.chkActivation.TabIndex = 68
        Me.chkActivation.Text = "Activation"
        Me.chkActivation.UseVisualStyleBackColor = True
        '
        'txbNewGroupRegion
        '
        Me.txbNewGroupRegion.BackColor = System.Drawing.SystemColors.Window
        Me.txbNewGroupRegion.Location = New System.Drawing.Point(106, 199)
        Me.txbNewGroupRegion.Name = "txbNewGroupRegion"
        Me.txbNewGroupRegion.ReadOnly = True
        Me.txbNewGroupRegion.Size = New System.Drawing.Size(79, 32)
        Me.txbNewGroupRegion.TabIndex = 67
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(336, 303)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(64, 16)
        Me.Label32.TabIndex = 66
        Me.Label32.Text = "GPSQLID"
        '
        'txbGPSQLID
        '
        Me.txbGPSQLID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txbGPSQLID.Enabled = False
        Me.txbGPSQLID.Location = New System.Drawing.Point(445, 287)
        Me.txbGPSQLID.Name = "txbGPSQLID"
        Me.txbGPSQLID.Size = New System.Drawing.Size(102, 32)
        Me.txbGPSQLID.TabIndex = 65
        '
        'btnClearGroup
        '
        Me.btnClearGroup.Location = New System.Drawing.Point(452, 344)
        Me.btnClearGroup.Name = "btnClearGroup"
        Me.btnClearGroup.Size = New System.Drawing.Size(95, 36)
        Me.btnClearGroup.TabIndex = 64
        Me.btnClearGroup.Text = "Clear"
        Me.btnClearGroup.UseVisualStyleBackColor = True
        '
        'chkCADNewGroup
        '
        Me.chkCADNewGroup.AutoSize = True
        Me.chkCADNewGroup.Location = New System.Drawing.Point(228, 152)
        Me.chkCADNewGroup.Name = "chkCADNewGroup"
        Me.chkCADNewGroup.Size = New System.Drawing.Size(161, 29)
        Me.chkCADNewGroup.TabIndex = 63
        Me.chkCADNewGroup.Text = "CAD Verified"
        Me.chkCADNewGroup.UseVisualStyleBackColor = True
        '
        'chkEnabledNewgroup
        '
        Me.chkEnabledNewgroup.AutoSize = True
        Me.chkEnabledNewgroup.Location = New System.Drawing.Point(106, 152)
        Me.chkEnabledNewgroup.Name = "chkEnabledNewgroup"
        Me.chkEnabledNewgroup.Size = New System.Drawing.Size(114, 29)
        Me.chkEnabledNewgroup.TabIndex = 62
        Me.chkEnabledNewgroup.Text = "Enabled"
        Me.chkEnabledNewgroup.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Verdana", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(37, 303)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(50, 20)
        Me.Label31.TabIndex = 61
        Me.Label31.Text = "Alias"
        '
        'txbNewGroupGUIDAlias
        '
        Me.txbNewGroupGUIDAlias.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txbNewGroupGUIDAlias.Enabled = False
        Me.txbNewGroupGUIDAlias.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbNewGroupGUIDAlias.Location = New System.Drawing.Point(104, 291)
        Me.txbNewGroupGUIDAlias.Name = "txbNewGroupGUIDAlias"
        Me.txbNewGroupGUIDAlias.Size = New System.Drawing.Size(187, 32)
        Me.txbNewGroupGUIDAlias.TabIndex = 60
        '
        'btnChangeRegionGroup
        '
        Me.btnChangeRegionGroup.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangeRegionGroup.Location = New System.Drawing.Point(264, 199)
        Me.btnChangeRegionGroup.Name = "btnChangeRegionGroup"
        Me.btnChangeRegionGroup.Size = New System.Drawing.Size(93, 33)
        Me.btnChangeRegionGroup.TabIndex = 59
        Me.btnChangeRegionGroup.Text = "Change"
        Me.btnChangeRegionGroup.UseVisualStyleBackColor = True
        '
        'cmbNewGroup
        '
        Me.cmbNewGroup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmbNewGroup.FormattingEnabled = True
        Me.cmbNewGroup.Location = New System.Drawing.Point(363, 199)
        Me.cmbNewGroup.Name = "cmbNewGroup"
        Me.cmbNewGroup.Size = New System.Drawing.Size(119, 33)
        Me.cmbNewGroup.TabIndex = 58
        '
        'btnUpdateGroup
        '
        Me.btnUpdateGroup.Location = New System.Drawing.Point(160, 345)
        Me.btnUpdateGroup.Name = "btnUpdateGroup"
        Me.btnUpdateGroup.Size = New System.Drawing.Size(115, 36)
        Me.btnUpdateGroup.TabIndex = 56
        Me.btnUpdateGroup.Text = "Save"
        Me.btnUpdateGroup.UseVisualStyleBackColor = True
        Me.btnUpdateGroup.Visible = False
        '
        'btnNewGroup
        '
        Me.btnNewGroup.Location = New System.Drawing.Point(297, 344)
        Me.btnNewGroup.Name = "btnNewGroup"
        Me.btnNewGroup.Size = New System.Drawing.Size(131, 35)
        Me.btnNewGroup.TabIndex = 55
        Me.btnNewGroup.Text = "Save New"
        Me.btnNewGroup.UseVisualStyleBackColor = True
        Me.btnNewGroup.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(27, 199)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(73, 25)
        Me.Label21.TabIndex = 54
        Me.Label21.Text = "Region"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(23, 48)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(60, 25)
        Me.Label27.TabIndex = 50
        Me.Label27.Text = "GUID"
        '
        'txbNewGroupGUID
        '
        Me.txbNewGroupGUID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbNewGroupGUID.Location = New System.Drawing.Point(104, 48)
        Me.txbNewGroupGUID.Name = "txbNewGroupGUID"
        Me.txbNewGroupGUID.Size = New System.Drawing.Size(197, 30)
        Me.txbNewGroupGUID.TabIndex = 49
        '
        'txbNewgroupName
        '
        Me.txbNewgroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbNewgroupName.Location = New System.Drawing.Point(104, 93)
        Me.txbNewgroupName.Name = "txbNewgroupName"
        Me.txbNewgroupName.Size = New System.Drawing.Size(443, 30)
        Me.txbNewgroupName.TabIndex = 48
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(23, 98)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 25)
        Me.Label28.TabIndex = 47
        Me.Label28.Text = "Name"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lbSearchGroupName)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.txbSearchGroupGUID)
        Me.GroupBox4.Controls.Add(Me.txbSearchGroupName)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Location = New System.Drawing.Point(26, 24)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(577, 398)
        Me.GroupBox4.TabIndex = 50
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Search By"
        '
        'lbSearchGroupName
        '
        Me.lbSearchGroupName.FormattingEnabled = True
        Me.lbSearchGroupName.ItemHeight = 25
        Me.lbSearchGroupName.Location = New System.Drawing.Point(31, 152)
        Me.lbSearchGroupName.Name = "lbSearchGroupName"
        Me.lbSearchGroupName.Size = New System.Drawing.Size(524, 229)
        Me.lbSearchGroupName.TabIndex = 58
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(26, 51)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(60, 25)
        Me.Label29.TabIndex = 50
        Me.Label29.Text = "GUID"
        '
        'txbSearchGroupGUID
        '
        Me.txbSearchGroupGUID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbSearchGroupGUID.Location = New System.Drawing.Point(102, 48)
        Me.txbSearchGroupGUID.Name = "txbSearchGroupGUID"
        Me.txbSearchGroupGUID.Size = New System.Drawing.Size(280, 30)
        Me.txbSearchGroupGUID.TabIndex = 49
        '
        'txbSearchGroupName
        '
        Me.txbSearchGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbSearchGroupName.Location = New System.Drawing.Point(102, 95)
        Me.txbSearchGroupName.Name = "txbSearchGroupName"
        Me.txbSearchGroupName.Size = New System.Drawing.Size(453, 30)
        Me.txbSearchGroupName.TabIndex = 48
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(26, 100)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 25)
        Me.Label30.TabIndex = 47
        Me.Label30.Text = "Name"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage3.Controls.Add(Me.txbAudit)
        Me.TabPage3.Location = New System.Drawing.Point(4, 34)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1249, 812)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Audit"
        '
        'txbAudit
        '
        Me.txbAudit.BackColor = System.Drawing.Color.White
        Me.txbAudit.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbAudit.Location = New System.Drawing.Point(15, 22)
        Me.txbAudit.Multiline = True
        Me.txbAudit.Name = "txbAudit"
        Me.txbAudit.ReadOnly = True
        Me.txbAudit.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbAudit.Size = New System.Drawing.Size(1211, 753)
        Me.txbAudit.TabIndex = 0
        '
        'tbPrint
        '
        Me.tbPrint.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbPrint.Controls.Add(Me.btnGetAllGroups)
        Me.tbPrint.Controls.Add(Me.btnConnect)
        Me.tbPrint.Controls.Add(Me.clrW02)
        Me.tbPrint.Controls.Add(Me.btnClearPrint)
        Me.tbPrint.Controls.Add(Me.txbPrint)
        Me.tbPrint.Location = New System.Drawing.Point(4, 34)
        Me.tbPrint.Name = "tbPrint"
        Me.tbPrint.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPrint.Size = New System.Drawing.Size(1249, 812)
        Me.tbPrint.TabIndex = 4
        Me.tbPrint.Text = "Print"
        '
        'btnGetAllGroups
        '
        Me.btnGetAllGroups.Location = New System.Drawing.Point(347, 21)
        Me.btnGetAllGroups.Name = "btnGetAllGroups"
        Me.btnGetAllGroups.Size = New System.Drawing.Size(141, 38)
        Me.btnGetAllGroups.TabIndex = 5
        Me.btnGetAllGroups.Text = "Get All"
        Me.btnGetAllGroups.UseVisualStyleBackColor = True
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(1086, 21)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(141, 38)
        Me.btnConnect.TabIndex = 4
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        Me.btnConnect.Visible = False
        '
        'clrW02
        '
        Me.clrW02.Location = New System.Drawing.Point(188, 21)
        Me.clrW02.Name = "clrW02"
        Me.clrW02.Size = New System.Drawing.Size(141, 38)
        Me.clrW02.TabIndex = 3
        Me.clrW02.Text = "Clr W02"
        Me.clrW02.UseVisualStyleBackColor = True
        Me.clrW02.Visible = False
        '
        'btnClearPrint
        '
        Me.btnClearPrint.Location = New System.Drawing.Point(27, 21)
        Me.btnClearPrint.Name = "btnClearPrint"
        Me.btnClearPrint.Size = New System.Drawing.Size(141, 38)
        Me.btnClearPrint.TabIndex = 2
        Me.btnClearPrint.Text = "Clear"
        Me.btnClearPrint.UseVisualStyleBackColor = True
        '
        'txbPrint
        '
        Me.txbPrint.BackColor = System.Drawing.Color.White
        Me.txbPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbPrint.Location = New System.Drawing.Point(10, 65)
        Me.txbPrint.Multiline = True
        Me.txbPrint.Name = "txbPrint"
        Me.txbPrint.ReadOnly = True
        Me.txbPrint.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txbPrint.Size = New System.Drawing.Size(1217, 726)
        Me.txbPrint.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage6.Controls.Add(Me.gbLogin)
        Me.TabPage6.Location = New System.Drawing.Point(4, 34)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1249, 812)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Login"
        '
        'gbLogin
        '
        Me.gbLogin.Controls.Add(Me.txbLogName)
        Me.gbLogin.Controls.Add(Me.cmbLogName)
        Me.gbLogin.Controls.Add(Me.TextBox1)
        Me.gbLogin.Controls.Add(Me.btnNewPassword)
        Me.gbLogin.Controls.Add(Me.lbConfirmPassword)
        Me.gbLogin.Controls.Add(Me.lbNewPassword)
        Me.gbLogin.Controls.Add(Me.txbConfirmPassword)
        Me.gbLogin.Controls.Add(Me.txbNewPassword)
        Me.gbLogin.Controls.Add(Me.btnLock)
        Me.gbLogin.Controls.Add(Me.btnSubmit)
        Me.gbLogin.Controls.Add(Me.lbLoginName)
        Me.gbLogin.Controls.Add(Me.lbOldPassword)
        Me.gbLogin.Controls.Add(Me.txbPassword)
        Me.gbLogin.Location = New System.Drawing.Point(213, 124)
        Me.gbLogin.Name = "gbLogin"
        Me.gbLogin.Size = New System.Drawing.Size(827, 483)
        Me.gbLogin.TabIndex = 4
        Me.gbLogin.TabStop = False
        Me.gbLogin.Text = "Login"
        '
        'txbLogName
        '
        Me.txbLogName.Location = New System.Drawing.Point(269, 79)
        Me.txbLogName.Name = "txbLogName"
        Me.txbLogName.Size = New System.Drawing.Size(230, 32)
        Me.txbLogName.TabIndex = 15
        '
        'cmbLogName
        '
        Me.cmbLogName.FormattingEnabled = True
        Me.cmbLogName.Location = New System.Drawing.Point(552, 79)
        Me.cmbLogName.Name = "cmbLogName"
        Me.cmbLogName.Size = New System.Drawing.Size(255, 33)
        Me.cmbLogName.TabIndex = 14
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBox1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Gray
        Me.TextBox1.Location = New System.Drawing.Point(154, 401)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(589, 54)
        Me.TextBox1.TabIndex = 13
        Me.TextBox1.Text = "Valid password must contain 1 upper case, 1 lower case, 1 special characters and " &
    "1 numbers. Minimum length is 8."
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnNewPassword
        '
        Me.btnNewPassword.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewPassword.Location = New System.Drawing.Point(486, 298)
        Me.btnNewPassword.Name = "btnNewPassword"
        Me.btnNewPassword.Size = New System.Drawing.Size(193, 35)
        Me.btnNewPassword.TabIndex = 9
        Me.btnNewPassword.Text = "Change Password"
        Me.btnNewPassword.UseVisualStyleBackColor = True
        Me.btnNewPassword.Visible = False
        '
        'lbConfirmPassword
        '
        Me.lbConfirmPassword.AutoSize = True
        Me.lbConfirmPassword.Location = New System.Drawing.Point(52, 242)
        Me.lbConfirmPassword.Name = "lbConfirmPassword"
        Me.lbConfirmPassword.Size = New System.Drawing.Size(192, 25)
        Me.lbConfirmPassword.TabIndex = 12
        Me.lbConfirmPassword.Text = "Confirm Password"
        Me.lbConfirmPassword.Visible = False
        '
        'lbNewPassword
        '
        Me.lbNewPassword.AutoSize = True
        Me.lbNewPassword.Location = New System.Drawing.Point(89, 190)
        Me.lbNewPassword.Name = "lbNewPassword"
        Me.lbNewPassword.Size = New System.Drawing.Size(155, 25)
        Me.lbNewPassword.TabIndex = 7
        Me.lbNewPassword.Text = "New Password"
        Me.lbNewPassword.Visible = False
        '
        'txbConfirmPassword
        '
        Me.txbConfirmPassword.Location = New System.Drawing.Point(269, 242)
        Me.txbConfirmPassword.Name = "txbConfirmPassword"
        Me.txbConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txbConfirmPassword.Size = New System.Drawing.Size(229, 32)
        Me.txbConfirmPassword.TabIndex = 11
        Me.txbConfirmPassword.Text = ""
        Me.txbConfirmPassword.Visible = False
        '
        'txbNewPassword
        '
        Me.txbNewPassword.Location = New System.Drawing.Point(269, 187)
        Me.txbNewPassword.Name = "txbNewPassword"
        Me.txbNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txbNewPassword.Size = New System.Drawing.Size(229, 32)
        Me.txbNewPassword.TabIndex = 10
        Me.txbNewPassword.Text = ""
        Me.txbNewPassword.Visible = False
        '
        'btnLock
        '
        Me.btnLock.Location = New System.Drawing.Point(269, 298)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Size = New System.Drawing.Size(113, 35)
        Me.btnLock.TabIndex = 9
        Me.btnLock.Text = "Lock"
        Me.btnLock.UseVisualStyleBackColor = True
        Me.btnLock.Visible = False
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(694, 298)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(113, 35)
        Me.btnSubmit.TabIndex = 8
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'lbLoginName
        '
        Me.lbLoginName.AutoSize = True
        Me.lbLoginName.Location = New System.Drawing.Point(174, 82)
        Me.lbLoginName.Name = "lbLoginName"
        Me.lbLoginName.Size = New System.Drawing.Size(70, 25)
        Me.lbLoginName.TabIndex = 7
        Me.lbLoginName.Text = "Name"
        '
        'lbOldPassword
        '
        Me.lbOldPassword.AutoSize = True
        Me.lbOldPassword.Location = New System.Drawing.Point(139, 135)
        Me.lbOldPassword.Name = "lbOldPassword"
        Me.lbOldPassword.Size = New System.Drawing.Size(105, 25)
        Me.lbOldPassword.TabIndex = 6
        Me.lbOldPassword.Text = "Password"
        '
        'txbPassword
        '
        Me.txbPassword.Location = New System.Drawing.Point(269, 132)
        Me.txbPassword.Name = "txbPassword"
        Me.txbPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txbPassword.Size = New System.Drawing.Size(229, 32)
        Me.txbPassword.TabIndex = 5
        Me.txbPassword.Text = ""
        '
        'tmrConnection
        '
        Me.tmrConnection.Interval = 10000
        '
        'tmrTCP
        '
        Me.tmrTCP.Interval = 500
        '
        'tmrWDOG
        '
        Me.tmrWDOG.Enabled = True
        Me.tmrWDOG.Interval = 90000
        '
        'ToolTip
        '
        Me.ToolTip.ToolTipTitle = "Tool Tip"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1252, 845)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CYVATRA Editor"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Group.ResumeLayout(False)
        Me.Group.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.tbMaintTab.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.tabNewUser.ResumeLayout(False)
        Me.tabNewUser.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.tbPrint.ResumeLayout(False)
        Me.tbPrint.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.gbLogin.ResumeLayout(False)
        Me.gbLogin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
