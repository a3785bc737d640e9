Partial Class FormMain
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。 
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.SP = New System.IO.Ports.SerialPort(Me.components)
        Me.TimerReadTemperatrue = New System.Windows.Forms.Timer(Me.components)
        Me.timSaveFileAndAlarm = New System.Windows.Forms.Timer(Me.components)
        Me.tabAbout = New System.Windows.Forms.TabPage
        Me.labErorrMsg = New System.Windows.Forms.Label
        Me.labVision = New System.Windows.Forms.Label
        Me.tabAlarm = New System.Windows.Forms.TabPage
        Me.gboxEmailConfig = New System.Windows.Forms.GroupBox
        Me.chbAutoTest = New System.Windows.Forms.CheckBox
        Me.btnSaveMailConfig = New System.Windows.Forms.Button
        Me.gobSendConfig = New System.Windows.Forms.GroupBox
        Me.labSendEmailCount = New System.Windows.Forms.Label
        Me.gboxSendCondition = New System.Windows.Forms.GroupBox
        Me.rabOverLimiteSending = New System.Windows.Forms.RadioButton
        Me.rabSeriateSending = New System.Windows.Forms.RadioButton
        Me.labSendMailUnit = New System.Windows.Forms.Label
        Me.numSendMailInterval = New System.Windows.Forms.NumericUpDown
        Me.labSendInterval = New System.Windows.Forms.Label
        Me.gboxReciveEmailConfig = New System.Windows.Forms.GroupBox
        Me.labSubjectPerfix = New System.Windows.Forms.Label
        Me.txtMailPerfix = New System.Windows.Forms.TextBox
        Me.txtMailReciveMail = New System.Windows.Forms.TextBox
        Me.labReciveEmail = New System.Windows.Forms.Label
        Me.gboxSendEmailConfig = New System.Windows.Forms.GroupBox
        Me.txtMailPassword = New System.Windows.Forms.TextBox
        Me.txtMailUsername = New System.Windows.Forms.TextBox
        Me.txtMailEmail = New System.Windows.Forms.TextBox
        Me.txtMailSMTP = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.gboxAlarmSetting = New System.Windows.Forms.GroupBox
        Me.gboxAlamExeFile = New System.Windows.Forms.GroupBox
        Me.btnAExeFileBrowse = New System.Windows.Forms.Button
        Me.labAexeFilePath = New System.Windows.Forms.Label
        Me.txtAExeFile = New System.Windows.Forms.TextBox
        Me.chbSendEmail = New System.Windows.Forms.CheckBox
        Me.chbAlarmExecuteApp = New System.Windows.Forms.CheckBox
        Me.chbAlarmSound = New System.Windows.Forms.CheckBox
        Me.gboxAlarmSound = New System.Windows.Forms.GroupBox
        Me.btnAWaveFileBrowse = New System.Windows.Forms.Button
        Me.txtAWaveFile = New System.Windows.Forms.TextBox
        Me.labAwaveFilePath = New System.Windows.Forms.Label
        Me.tabSetting = New System.Windows.Forms.TabPage
        Me.plSMain = New System.Windows.Forms.Panel
        Me.plSUp = New System.Windows.Forms.Panel
        Me.gboxLanguageSetting = New System.Windows.Forms.GroupBox
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.gboxUnit = New System.Windows.Forms.GroupBox
        Me.rabUnitF = New System.Windows.Forms.RadioButton
        Me.rabUnitC = New System.Windows.Forms.RadioButton
        Me.gboxRecord = New System.Windows.Forms.GroupBox
        Me.gboxRecorFileSetting = New System.Windows.Forms.GroupBox
        Me.btnPerItemsAFile = New System.Windows.Forms.Button
        Me.labPerFiles = New System.Windows.Forms.Label
        Me.cboPerItemsNum = New System.Windows.Forms.ComboBox
        Me.gboxSaveInterval = New System.Windows.Forms.GroupBox
        Me.numRecordInterval = New System.Windows.Forms.NumericUpDown
        Me.labRecordInterval = New System.Windows.Forms.Label
        Me.gboxRecordPath = New System.Windows.Forms.GroupBox
        Me.txtSaveDirectory = New System.Windows.Forms.TextBox
        Me.btnRecorBrowse = New System.Windows.Forms.Button
        Me.labDirectry = New System.Windows.Forms.Label
        Me.tabCurve = New System.Windows.Forms.TabPage
        Me.btnClearSeries = New System.Windows.Forms.Button
        Me.AxTChartMain = New AxTeeChart.AxTChart
        Me.AxTCmdA = New AxTeeChart.AxTeeCommander
        Me.tabRealData = New System.Windows.Forms.TabPage
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.gboxReadControl = New System.Windows.Forms.GroupBox
        Me.lblUnit = New System.Windows.Forms.Label
        Me.lblInterval = New System.Windows.Forms.Label
        Me.nudInterval = New System.Windows.Forms.NumericUpDown
        Me.rabStopRead = New System.Windows.Forms.RadioButton
        Me.rabRead = New System.Windows.Forms.RadioButton
        Me.gboxDisplayMode = New System.Windows.Forms.GroupBox
        Me.rabAlarming = New System.Windows.Forms.RadioButton
        Me.rabNormal = New System.Windows.Forms.RadioButton
        Me.TabControlRealData = New System.Windows.Forms.TabControl
        Me.tabTempAndHUM = New System.Windows.Forms.TabPage
        Me.lvwMain = New System.Windows.Forms.ListView
        Me.ANO = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.gboxTempShow = New System.Windows.Forms.GroupBox
        Me.txtNickName = New System.Windows.Forms.TextBox
        Me.labNickName = New System.Windows.Forms.Label
        Me.btnUpdateOK = New System.Windows.Forms.Button
        Me.labCalibration = New System.Windows.Forms.Label
        Me.txtCalibration = New System.Windows.Forms.TextBox
        Me.labATemp = New System.Windows.Forms.Label
        Me.txtTemp = New System.Windows.Forms.TextBox
        Me.labUpper = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.labAddress = New System.Windows.Forms.Label
        Me.labLower = New System.Windows.Forms.Label
        Me.txtNO = New System.Windows.Forms.TextBox
        Me.txtLower = New System.Windows.Forms.TextBox
        Me.labANO = New System.Windows.Forms.Label
        Me.txtUpper = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TimerAfterSearchRead = New System.Windows.Forms.Timer(Me.components)
        Me.eProviderEmail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tabAbout.SuspendLayout()
        Me.tabAlarm.SuspendLayout()
        Me.gboxEmailConfig.SuspendLayout()
        Me.gobSendConfig.SuspendLayout()
        Me.gboxSendCondition.SuspendLayout()
        CType(Me.numSendMailInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboxReciveEmailConfig.SuspendLayout()
        Me.gboxSendEmailConfig.SuspendLayout()
        Me.gboxAlarmSetting.SuspendLayout()
        Me.gboxAlamExeFile.SuspendLayout()
        Me.gboxAlarmSound.SuspendLayout()
        Me.tabSetting.SuspendLayout()
        Me.plSMain.SuspendLayout()
        Me.plSUp.SuspendLayout()
        Me.gboxLanguageSetting.SuspendLayout()
        Me.gboxUnit.SuspendLayout()
        Me.gboxRecord.SuspendLayout()
        Me.gboxRecorFileSetting.SuspendLayout()
        Me.gboxSaveInterval.SuspendLayout()
        CType(Me.numRecordInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboxRecordPath.SuspendLayout()
        Me.tabCurve.SuspendLayout()
        CType(Me.AxTChartMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxTCmdA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRealData.SuspendLayout()
        Me.gboxReadControl.SuspendLayout()
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboxDisplayMode.SuspendLayout()
        Me.TabControlRealData.SuspendLayout()
        Me.tabTempAndHUM.SuspendLayout()
        Me.gboxTempShow.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.eProviderEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SP
        '
        Me.SP.ReadTimeout = 2000
        Me.SP.WriteTimeout = 2000
        '
        'TimerReadTemperatrue
        '
        Me.TimerReadTemperatrue.Interval = 1000
        '
        'timSaveFileAndAlarm
        '
        Me.timSaveFileAndAlarm.Enabled = True
        Me.timSaveFileAndAlarm.Interval = 1000
        '
        'tabAbout
        '
        Me.tabAbout.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tabAbout.Controls.Add(Me.labErorrMsg)
        Me.tabAbout.Controls.Add(Me.labVision)
        Me.tabAbout.Location = New System.Drawing.Point(4, 22)
        Me.tabAbout.Name = "tabAbout"
        Me.tabAbout.Size = New System.Drawing.Size(840, 547)
        Me.tabAbout.TabIndex = 4
        Me.tabAbout.Text = "About"
        '
        'labErorrMsg
        '
        Me.labErorrMsg.AutoSize = True
        Me.labErorrMsg.Location = New System.Drawing.Point(70, 71)
        Me.labErorrMsg.Name = "labErorrMsg"
        Me.labErorrMsg.Size = New System.Drawing.Size(41, 12)
        Me.labErorrMsg.TabIndex = 3
        Me.labErorrMsg.Text = "Label1"
        Me.labErorrMsg.Visible = False
        '
        'labVision
        '
        Me.labVision.AutoSize = True
        Me.labVision.Location = New System.Drawing.Point(373, 268)
        Me.labVision.Name = "labVision"
        Me.labVision.Size = New System.Drawing.Size(95, 12)
        Me.labVision.TabIndex = 2
        Me.labVision.Text = "TEMPer1W V1.0.6"
        '
        'tabAlarm
        '
        Me.tabAlarm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tabAlarm.Controls.Add(Me.gboxEmailConfig)
        Me.tabAlarm.Controls.Add(Me.gboxAlarmSetting)
        Me.tabAlarm.Location = New System.Drawing.Point(4, 22)
        Me.tabAlarm.Name = "tabAlarm"
        Me.tabAlarm.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAlarm.Size = New System.Drawing.Size(840, 547)
        Me.tabAlarm.TabIndex = 5
        Me.tabAlarm.Text = "Alarm"
        '
        'gboxEmailConfig
        '
        Me.gboxEmailConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gboxEmailConfig.BackColor = System.Drawing.Color.Transparent
        Me.gboxEmailConfig.Controls.Add(Me.chbAutoTest)
        Me.gboxEmailConfig.Controls.Add(Me.btnSaveMailConfig)
        Me.gboxEmailConfig.Controls.Add(Me.gobSendConfig)
        Me.gboxEmailConfig.Controls.Add(Me.gboxReciveEmailConfig)
        Me.gboxEmailConfig.Controls.Add(Me.gboxSendEmailConfig)
        Me.gboxEmailConfig.Enabled = False
        Me.gboxEmailConfig.Location = New System.Drawing.Point(3, 226)
        Me.gboxEmailConfig.Name = "gboxEmailConfig"
        Me.gboxEmailConfig.Size = New System.Drawing.Size(834, 319)
        Me.gboxEmailConfig.TabIndex = 1
        Me.gboxEmailConfig.TabStop = False
        Me.gboxEmailConfig.Text = "Email config"
        '
        'chbAutoTest
        '
        Me.chbAutoTest.AutoSize = True
        Me.chbAutoTest.Location = New System.Drawing.Point(6, 20)
        Me.chbAutoTest.Name = "chbAutoTest"
        Me.chbAutoTest.Size = New System.Drawing.Size(114, 16)
        Me.chbAutoTest.TabIndex = 5
        Me.chbAutoTest.Text = "Email Demo test"
        Me.chbAutoTest.UseVisualStyleBackColor = True
        '
        'btnSaveMailConfig
        '
        Me.btnSaveMailConfig.Location = New System.Drawing.Point(266, 207)
        Me.btnSaveMailConfig.Name = "btnSaveMailConfig"
        Me.btnSaveMailConfig.Size = New System.Drawing.Size(65, 20)
        Me.btnSaveMailConfig.TabIndex = 12
        Me.btnSaveMailConfig.Text = "Save"
        Me.btnSaveMailConfig.UseVisualStyleBackColor = True
        '
        'gobSendConfig
        '
        Me.gobSendConfig.Controls.Add(Me.labSendEmailCount)
        Me.gobSendConfig.Controls.Add(Me.gboxSendCondition)
        Me.gobSendConfig.Controls.Add(Me.labSendMailUnit)
        Me.gobSendConfig.Controls.Add(Me.numSendMailInterval)
        Me.gobSendConfig.Controls.Add(Me.labSendInterval)
        Me.gobSendConfig.Location = New System.Drawing.Point(446, 62)
        Me.gobSendConfig.Name = "gobSendConfig"
        Me.gobSendConfig.Size = New System.Drawing.Size(297, 173)
        Me.gobSendConfig.TabIndex = 2
        Me.gobSendConfig.TabStop = False
        Me.gobSendConfig.Text = "Send config"
        '
        'labSendEmailCount
        '
        Me.labSendEmailCount.AutoSize = True
        Me.labSendEmailCount.Location = New System.Drawing.Point(16, 58)
        Me.labSendEmailCount.Name = "labSendEmailCount"
        Me.labSendEmailCount.Size = New System.Drawing.Size(71, 12)
        Me.labSendEmailCount.TabIndex = 4
        Me.labSendEmailCount.Text = "send count:"
        '
        'gboxSendCondition
        '
        Me.gboxSendCondition.Controls.Add(Me.rabOverLimiteSending)
        Me.gboxSendCondition.Controls.Add(Me.rabSeriateSending)
        Me.gboxSendCondition.Location = New System.Drawing.Point(6, 76)
        Me.gboxSendCondition.Name = "gboxSendCondition"
        Me.gboxSendCondition.Size = New System.Drawing.Size(285, 89)
        Me.gboxSendCondition.TabIndex = 3
        Me.gboxSendCondition.TabStop = False
        Me.gboxSendCondition.Text = "Send condition"
        '
        'rabOverLimiteSending
        '
        Me.rabOverLimiteSending.AutoSize = True
        Me.rabOverLimiteSending.Location = New System.Drawing.Point(152, 36)
        Me.rabOverLimiteSending.Name = "rabOverLimiteSending"
        Me.rabOverLimiteSending.Size = New System.Drawing.Size(131, 16)
        Me.rabOverLimiteSending.TabIndex = 15
        Me.rabOverLimiteSending.TabStop = True
        Me.rabOverLimiteSending.Text = "Over-Limit sending"
        Me.rabOverLimiteSending.UseVisualStyleBackColor = True
        '
        'rabSeriateSending
        '
        Me.rabSeriateSending.AutoSize = True
        Me.rabSeriateSending.Location = New System.Drawing.Point(18, 36)
        Me.rabSeriateSending.Name = "rabSeriateSending"
        Me.rabSeriateSending.Size = New System.Drawing.Size(113, 16)
        Me.rabSeriateSending.TabIndex = 14
        Me.rabSeriateSending.TabStop = True
        Me.rabSeriateSending.Text = "seriate sending"
        Me.rabSeriateSending.UseVisualStyleBackColor = True
        '
        'labSendMailUnit
        '
        Me.labSendMailUnit.AutoSize = True
        Me.labSendMailUnit.Location = New System.Drawing.Point(167, 35)
        Me.labSendMailUnit.Name = "labSendMailUnit"
        Me.labSendMailUnit.Size = New System.Drawing.Size(35, 12)
        Me.labSendMailUnit.TabIndex = 2
        Me.labSendMailUnit.Text = "Min/t"
        '
        'numSendMailInterval
        '
        Me.numSendMailInterval.Location = New System.Drawing.Point(105, 31)
        Me.numSendMailInterval.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.numSendMailInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numSendMailInterval.Name = "numSendMailInterval"
        Me.numSendMailInterval.Size = New System.Drawing.Size(46, 21)
        Me.numSendMailInterval.TabIndex = 13
        Me.numSendMailInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labSendInterval
        '
        Me.labSendInterval.AutoSize = True
        Me.labSendInterval.Location = New System.Drawing.Point(16, 34)
        Me.labSendInterval.Name = "labSendInterval"
        Me.labSendInterval.Size = New System.Drawing.Size(83, 12)
        Me.labSendInterval.TabIndex = 0
        Me.labSendInterval.Text = "send interval"
        '
        'gboxReciveEmailConfig
        '
        Me.gboxReciveEmailConfig.Controls.Add(Me.labSubjectPerfix)
        Me.gboxReciveEmailConfig.Controls.Add(Me.txtMailPerfix)
        Me.gboxReciveEmailConfig.Controls.Add(Me.txtMailReciveMail)
        Me.gboxReciveEmailConfig.Controls.Add(Me.labReciveEmail)
        Me.gboxReciveEmailConfig.Location = New System.Drawing.Point(218, 60)
        Me.gboxReciveEmailConfig.Name = "gboxReciveEmailConfig"
        Me.gboxReciveEmailConfig.Size = New System.Drawing.Size(206, 109)
        Me.gboxReciveEmailConfig.TabIndex = 1
        Me.gboxReciveEmailConfig.TabStop = False
        Me.gboxReciveEmailConfig.Text = "Recive Email config"
        '
        'labSubjectPerfix
        '
        Me.labSubjectPerfix.AutoSize = True
        Me.labSubjectPerfix.Location = New System.Drawing.Point(7, 52)
        Me.labSubjectPerfix.Name = "labSubjectPerfix"
        Me.labSubjectPerfix.Size = New System.Drawing.Size(89, 12)
        Me.labSubjectPerfix.TabIndex = 2
        Me.labSubjectPerfix.Text = "Subject perfix"
        '
        'txtMailPerfix
        '
        Me.txtMailPerfix.Location = New System.Drawing.Point(48, 75)
        Me.txtMailPerfix.Name = "txtMailPerfix"
        Me.txtMailPerfix.Size = New System.Drawing.Size(134, 21)
        Me.txtMailPerfix.TabIndex = 11
        '
        'txtMailReciveMail
        '
        Me.txtMailReciveMail.Location = New System.Drawing.Point(48, 30)
        Me.txtMailReciveMail.Name = "txtMailReciveMail"
        Me.txtMailReciveMail.Size = New System.Drawing.Size(134, 21)
        Me.txtMailReciveMail.TabIndex = 10
        '
        'labReciveEmail
        '
        Me.labReciveEmail.AutoSize = True
        Me.labReciveEmail.Location = New System.Drawing.Point(7, 15)
        Me.labReciveEmail.Name = "labReciveEmail"
        Me.labReciveEmail.Size = New System.Drawing.Size(77, 12)
        Me.labReciveEmail.TabIndex = 0
        Me.labReciveEmail.Text = "Recive Email"
        '
        'gboxSendEmailConfig
        '
        Me.gboxSendEmailConfig.Controls.Add(Me.txtMailPassword)
        Me.gboxSendEmailConfig.Controls.Add(Me.txtMailUsername)
        Me.gboxSendEmailConfig.Controls.Add(Me.txtMailEmail)
        Me.gboxSendEmailConfig.Controls.Add(Me.txtMailSMTP)
        Me.gboxSendEmailConfig.Controls.Add(Me.Label5)
        Me.gboxSendEmailConfig.Controls.Add(Me.Label4)
        Me.gboxSendEmailConfig.Controls.Add(Me.Label3)
        Me.gboxSendEmailConfig.Controls.Add(Me.Label2)
        Me.gboxSendEmailConfig.Location = New System.Drawing.Point(6, 52)
        Me.gboxSendEmailConfig.Name = "gboxSendEmailConfig"
        Me.gboxSendEmailConfig.Size = New System.Drawing.Size(206, 199)
        Me.gboxSendEmailConfig.TabIndex = 0
        Me.gboxSendEmailConfig.TabStop = False
        Me.gboxSendEmailConfig.Text = "Send Email config"
        '
        'txtMailPassword
        '
        Me.txtMailPassword.Location = New System.Drawing.Point(68, 128)
        Me.txtMailPassword.Name = "txtMailPassword"
        Me.txtMailPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMailPassword.Size = New System.Drawing.Size(110, 21)
        Me.txtMailPassword.TabIndex = 9
        '
        'txtMailUsername
        '
        Me.txtMailUsername.Location = New System.Drawing.Point(68, 96)
        Me.txtMailUsername.Name = "txtMailUsername"
        Me.txtMailUsername.Size = New System.Drawing.Size(110, 21)
        Me.txtMailUsername.TabIndex = 8
        '
        'txtMailEmail
        '
        Me.txtMailEmail.Location = New System.Drawing.Point(68, 65)
        Me.txtMailEmail.Name = "txtMailEmail"
        Me.txtMailEmail.Size = New System.Drawing.Size(110, 21)
        Me.txtMailEmail.TabIndex = 7
        '
        'txtMailSMTP
        '
        Me.txtMailSMTP.Location = New System.Drawing.Point(68, 35)
        Me.txtMailSMTP.Name = "txtMailSMTP"
        Me.txtMailSMTP.Size = New System.Drawing.Size(110, 21)
        Me.txtMailSMTP.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Password"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "UserName"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Email"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "SMTP"
        '
        'gboxAlarmSetting
        '
        Me.gboxAlarmSetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gboxAlarmSetting.BackColor = System.Drawing.Color.Transparent
        Me.gboxAlarmSetting.Controls.Add(Me.gboxAlamExeFile)
        Me.gboxAlarmSetting.Controls.Add(Me.chbSendEmail)
        Me.gboxAlarmSetting.Controls.Add(Me.chbAlarmExecuteApp)
        Me.gboxAlarmSetting.Controls.Add(Me.chbAlarmSound)
        Me.gboxAlarmSetting.Controls.Add(Me.gboxAlarmSound)
        Me.gboxAlarmSetting.Location = New System.Drawing.Point(3, 3)
        Me.gboxAlarmSetting.Name = "gboxAlarmSetting"
        Me.gboxAlarmSetting.Size = New System.Drawing.Size(834, 193)
        Me.gboxAlarmSetting.TabIndex = 0
        Me.gboxAlarmSetting.TabStop = False
        Me.gboxAlarmSetting.Text = "Alarm Setting"
        '
        'gboxAlamExeFile
        '
        Me.gboxAlamExeFile.Controls.Add(Me.btnAExeFileBrowse)
        Me.gboxAlamExeFile.Controls.Add(Me.labAexeFilePath)
        Me.gboxAlamExeFile.Controls.Add(Me.txtAExeFile)
        Me.gboxAlamExeFile.Enabled = False
        Me.gboxAlamExeFile.Location = New System.Drawing.Point(172, 101)
        Me.gboxAlamExeFile.Name = "gboxAlamExeFile"
        Me.gboxAlamExeFile.Size = New System.Drawing.Size(555, 59)
        Me.gboxAlamExeFile.TabIndex = 3
        Me.gboxAlamExeFile.TabStop = False
        Me.gboxAlamExeFile.Text = "execute file config"
        '
        'btnAExeFileBrowse
        '
        Me.btnAExeFileBrowse.Location = New System.Drawing.Point(213, 30)
        Me.btnAExeFileBrowse.Name = "btnAExeFileBrowse"
        Me.btnAExeFileBrowse.Size = New System.Drawing.Size(66, 22)
        Me.btnAExeFileBrowse.TabIndex = 3
        Me.btnAExeFileBrowse.Text = "Browse.."
        Me.btnAExeFileBrowse.UseVisualStyleBackColor = True
        '
        'labAexeFilePath
        '
        Me.labAexeFilePath.AutoSize = True
        Me.labAexeFilePath.Location = New System.Drawing.Point(13, 14)
        Me.labAexeFilePath.Name = "labAexeFilePath"
        Me.labAexeFilePath.Size = New System.Drawing.Size(89, 12)
        Me.labAexeFilePath.TabIndex = 0
        Me.labAexeFilePath.Text = "A execute file"
        '
        'txtAExeFile
        '
        Me.txtAExeFile.Location = New System.Drawing.Point(27, 32)
        Me.txtAExeFile.Name = "txtAExeFile"
        Me.txtAExeFile.ReadOnly = True
        Me.txtAExeFile.Size = New System.Drawing.Size(180, 21)
        Me.txtAExeFile.TabIndex = 1
        '
        'chbSendEmail
        '
        Me.chbSendEmail.AutoSize = True
        Me.chbSendEmail.Location = New System.Drawing.Point(44, 132)
        Me.chbSendEmail.Name = "chbSendEmail"
        Me.chbSendEmail.Size = New System.Drawing.Size(90, 16)
        Me.chbSendEmail.TabIndex = 4
        Me.chbSendEmail.Text = "Send E-mail"
        Me.chbSendEmail.UseVisualStyleBackColor = True
        '
        'chbAlarmExecuteApp
        '
        Me.chbAlarmExecuteApp.AutoSize = True
        Me.chbAlarmExecuteApp.Location = New System.Drawing.Point(44, 89)
        Me.chbAlarmExecuteApp.Name = "chbAlarmExecuteApp"
        Me.chbAlarmExecuteApp.Size = New System.Drawing.Size(102, 28)
        Me.chbAlarmExecuteApp.TabIndex = 2
        Me.chbAlarmExecuteApp.Text = "Alarm execute" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " *.exe file"
        Me.chbAlarmExecuteApp.UseVisualStyleBackColor = True
        '
        'chbAlarmSound
        '
        Me.chbAlarmSound.AutoSize = True
        Me.chbAlarmSound.Location = New System.Drawing.Point(44, 51)
        Me.chbAlarmSound.Name = "chbAlarmSound"
        Me.chbAlarmSound.Size = New System.Drawing.Size(90, 16)
        Me.chbAlarmSound.TabIndex = 0
        Me.chbAlarmSound.Text = "Alarm sound"
        Me.chbAlarmSound.UseVisualStyleBackColor = True
        '
        'gboxAlarmSound
        '
        Me.gboxAlarmSound.Controls.Add(Me.btnAWaveFileBrowse)
        Me.gboxAlarmSound.Controls.Add(Me.txtAWaveFile)
        Me.gboxAlarmSound.Controls.Add(Me.labAwaveFilePath)
        Me.gboxAlarmSound.Enabled = False
        Me.gboxAlarmSound.Location = New System.Drawing.Point(172, 35)
        Me.gboxAlarmSound.Name = "gboxAlarmSound"
        Me.gboxAlarmSound.Size = New System.Drawing.Size(555, 60)
        Me.gboxAlarmSound.TabIndex = 1
        Me.gboxAlarmSound.TabStop = False
        Me.gboxAlarmSound.Text = "Sound config"
        '
        'btnAWaveFileBrowse
        '
        Me.btnAWaveFileBrowse.Location = New System.Drawing.Point(213, 29)
        Me.btnAWaveFileBrowse.Name = "btnAWaveFileBrowse"
        Me.btnAWaveFileBrowse.Size = New System.Drawing.Size(66, 22)
        Me.btnAWaveFileBrowse.TabIndex = 1
        Me.btnAWaveFileBrowse.Text = "Browse.."
        Me.btnAWaveFileBrowse.UseVisualStyleBackColor = True
        '
        'txtAWaveFile
        '
        Me.txtAWaveFile.Location = New System.Drawing.Point(27, 30)
        Me.txtAWaveFile.Name = "txtAWaveFile"
        Me.txtAWaveFile.ReadOnly = True
        Me.txtAWaveFile.Size = New System.Drawing.Size(180, 21)
        Me.txtAWaveFile.TabIndex = 1
        '
        'labAwaveFilePath
        '
        Me.labAwaveFilePath.AutoSize = True
        Me.labAwaveFilePath.Location = New System.Drawing.Point(13, 12)
        Me.labAwaveFilePath.Name = "labAwaveFilePath"
        Me.labAwaveFilePath.Size = New System.Drawing.Size(107, 12)
        Me.labAwaveFilePath.TabIndex = 0
        Me.labAwaveFilePath.Text = "A wave file path:"
        '
        'tabSetting
        '
        Me.tabSetting.Controls.Add(Me.plSMain)
        Me.tabSetting.Location = New System.Drawing.Point(4, 22)
        Me.tabSetting.Name = "tabSetting"
        Me.tabSetting.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSetting.Size = New System.Drawing.Size(840, 547)
        Me.tabSetting.TabIndex = 2
        Me.tabSetting.Text = "Setting"
        Me.tabSetting.UseVisualStyleBackColor = True
        '
        'plSMain
        '
        Me.plSMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.plSMain.Controls.Add(Me.plSUp)
        Me.plSMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.plSMain.Location = New System.Drawing.Point(3, 3)
        Me.plSMain.Name = "plSMain"
        Me.plSMain.Size = New System.Drawing.Size(834, 541)
        Me.plSMain.TabIndex = 0
        '
        'plSUp
        '
        Me.plSUp.Controls.Add(Me.gboxLanguageSetting)
        Me.plSUp.Controls.Add(Me.gboxUnit)
        Me.plSUp.Controls.Add(Me.gboxRecord)
        Me.plSUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.plSUp.Location = New System.Drawing.Point(0, 0)
        Me.plSUp.Name = "plSUp"
        Me.plSUp.Size = New System.Drawing.Size(834, 507)
        Me.plSUp.TabIndex = 0
        '
        'gboxLanguageSetting
        '
        Me.gboxLanguageSetting.Controls.Add(Me.cboLanguage)
        Me.gboxLanguageSetting.Location = New System.Drawing.Point(61, 133)
        Me.gboxLanguageSetting.Name = "gboxLanguageSetting"
        Me.gboxLanguageSetting.Size = New System.Drawing.Size(252, 81)
        Me.gboxLanguageSetting.TabIndex = 3
        Me.gboxLanguageSetting.TabStop = False
        Me.gboxLanguageSetting.Text = "Language setting"
        '
        'cboLanguage
        '
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.FormattingEnabled = True
        Me.cboLanguage.Location = New System.Drawing.Point(9, 36)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(159, 20)
        Me.cboLanguage.TabIndex = 0
        '
        'gboxUnit
        '
        Me.gboxUnit.Controls.Add(Me.rabUnitF)
        Me.gboxUnit.Controls.Add(Me.rabUnitC)
        Me.gboxUnit.Location = New System.Drawing.Point(61, 26)
        Me.gboxUnit.Name = "gboxUnit"
        Me.gboxUnit.Size = New System.Drawing.Size(252, 84)
        Me.gboxUnit.TabIndex = 2
        Me.gboxUnit.TabStop = False
        Me.gboxUnit.Text = "Unit"
        '
        'rabUnitF
        '
        Me.rabUnitF.AutoSize = True
        Me.rabUnitF.Location = New System.Drawing.Point(147, 34)
        Me.rabUnitF.Name = "rabUnitF"
        Me.rabUnitF.Size = New System.Drawing.Size(83, 16)
        Me.rabUnitF.TabIndex = 0
        Me.rabUnitF.TabStop = True
        Me.rabUnitF.Text = "Fahrenheit"
        Me.rabUnitF.UseVisualStyleBackColor = True
        '
        'rabUnitC
        '
        Me.rabUnitC.AutoSize = True
        Me.rabUnitC.Location = New System.Drawing.Point(21, 35)
        Me.rabUnitC.Name = "rabUnitC"
        Me.rabUnitC.Size = New System.Drawing.Size(83, 16)
        Me.rabUnitC.TabIndex = 0
        Me.rabUnitC.TabStop = True
        Me.rabUnitC.Text = "Centigrade"
        Me.rabUnitC.UseVisualStyleBackColor = True
        '
        'gboxRecord
        '
        Me.gboxRecord.Controls.Add(Me.gboxRecorFileSetting)
        Me.gboxRecord.Controls.Add(Me.gboxSaveInterval)
        Me.gboxRecord.Controls.Add(Me.gboxRecordPath)
        Me.gboxRecord.Location = New System.Drawing.Point(355, 26)
        Me.gboxRecord.Name = "gboxRecord"
        Me.gboxRecord.Size = New System.Drawing.Size(403, 369)
        Me.gboxRecord.TabIndex = 1
        Me.gboxRecord.TabStop = False
        Me.gboxRecord.Text = "Record Setting"
        '
        'gboxRecorFileSetting
        '
        Me.gboxRecorFileSetting.Controls.Add(Me.btnPerItemsAFile)
        Me.gboxRecorFileSetting.Controls.Add(Me.labPerFiles)
        Me.gboxRecorFileSetting.Controls.Add(Me.cboPerItemsNum)
        Me.gboxRecorFileSetting.Location = New System.Drawing.Point(3, 111)
        Me.gboxRecorFileSetting.Name = "gboxRecorFileSetting"
        Me.gboxRecorFileSetting.Size = New System.Drawing.Size(394, 133)
        Me.gboxRecorFileSetting.TabIndex = 9
        Me.gboxRecorFileSetting.TabStop = False
        Me.gboxRecorFileSetting.Text = "File Config"
        '
        'btnPerItemsAFile
        '
        Me.btnPerItemsAFile.Location = New System.Drawing.Point(227, 94)
        Me.btnPerItemsAFile.Name = "btnPerItemsAFile"
        Me.btnPerItemsAFile.Size = New System.Drawing.Size(63, 21)
        Me.btnPerItemsAFile.TabIndex = 2
        Me.btnPerItemsAFile.Text = "OK"
        Me.btnPerItemsAFile.UseVisualStyleBackColor = True
        '
        'labPerFiles
        '
        Me.labPerFiles.AutoSize = True
        Me.labPerFiles.Location = New System.Drawing.Point(225, 60)
        Me.labPerFiles.Name = "labPerFiles"
        Me.labPerFiles.Size = New System.Drawing.Size(77, 12)
        Me.labPerFiles.TabIndex = 1
        Me.labPerFiles.Text = "items / file"
        '
        'cboPerItemsNum
        '
        Me.cboPerItemsNum.FormattingEnabled = True
        Me.cboPerItemsNum.Items.AddRange(New Object() {"1000", "10000", "65535"})
        Me.cboPerItemsNum.Location = New System.Drawing.Point(54, 57)
        Me.cboPerItemsNum.Name = "cboPerItemsNum"
        Me.cboPerItemsNum.Size = New System.Drawing.Size(158, 20)
        Me.cboPerItemsNum.TabIndex = 0
        Me.cboPerItemsNum.Text = "5000"
        '
        'gboxSaveInterval
        '
        Me.gboxSaveInterval.Controls.Add(Me.numRecordInterval)
        Me.gboxSaveInterval.Controls.Add(Me.labRecordInterval)
        Me.gboxSaveInterval.Location = New System.Drawing.Point(3, 250)
        Me.gboxSaveInterval.Name = "gboxSaveInterval"
        Me.gboxSaveInterval.Size = New System.Drawing.Size(394, 104)
        Me.gboxSaveInterval.TabIndex = 8
        Me.gboxSaveInterval.TabStop = False
        Me.gboxSaveInterval.Text = "Record Interval (s)"
        '
        'numRecordInterval
        '
        Me.numRecordInterval.Location = New System.Drawing.Point(160, 30)
        Me.numRecordInterval.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.numRecordInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numRecordInterval.Name = "numRecordInterval"
        Me.numRecordInterval.Size = New System.Drawing.Size(60, 21)
        Me.numRecordInterval.TabIndex = 1
        Me.numRecordInterval.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'labRecordInterval
        '
        Me.labRecordInterval.AutoSize = True
        Me.labRecordInterval.Location = New System.Drawing.Point(49, 34)
        Me.labRecordInterval.Name = "labRecordInterval"
        Me.labRecordInterval.Size = New System.Drawing.Size(95, 12)
        Me.labRecordInterval.TabIndex = 0
        Me.labRecordInterval.Text = "RecordInterval:"
        '
        'gboxRecordPath
        '
        Me.gboxRecordPath.Controls.Add(Me.txtSaveDirectory)
        Me.gboxRecordPath.Controls.Add(Me.btnRecorBrowse)
        Me.gboxRecordPath.Controls.Add(Me.labDirectry)
        Me.gboxRecordPath.Dock = System.Windows.Forms.DockStyle.Top
        Me.gboxRecordPath.Location = New System.Drawing.Point(3, 15)
        Me.gboxRecordPath.Name = "gboxRecordPath"
        Me.gboxRecordPath.Size = New System.Drawing.Size(397, 84)
        Me.gboxRecordPath.TabIndex = 6
        Me.gboxRecordPath.TabStop = False
        Me.gboxRecordPath.Text = "Save Path"
        '
        'txtSaveDirectory
        '
        Me.txtSaveDirectory.Location = New System.Drawing.Point(24, 46)
        Me.txtSaveDirectory.Name = "txtSaveDirectory"
        Me.txtSaveDirectory.ReadOnly = True
        Me.txtSaveDirectory.Size = New System.Drawing.Size(196, 21)
        Me.txtSaveDirectory.TabIndex = 1
        '
        'btnRecorBrowse
        '
        Me.btnRecorBrowse.Location = New System.Drawing.Point(231, 45)
        Me.btnRecorBrowse.Name = "btnRecorBrowse"
        Me.btnRecorBrowse.Size = New System.Drawing.Size(63, 21)
        Me.btnRecorBrowse.TabIndex = 2
        Me.btnRecorBrowse.Text = "Browse.."
        Me.btnRecorBrowse.UseVisualStyleBackColor = True
        '
        'labDirectry
        '
        Me.labDirectry.AutoSize = True
        Me.labDirectry.Location = New System.Drawing.Point(22, 20)
        Me.labDirectry.Name = "labDirectry"
        Me.labDirectry.Size = New System.Drawing.Size(155, 12)
        Me.labDirectry.TabIndex = 0
        Me.labDirectry.Text = "Save file directory path:"
        '
        'tabCurve
        '
        Me.tabCurve.AutoScroll = True
        Me.tabCurve.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tabCurve.Controls.Add(Me.btnClearSeries)
        Me.tabCurve.Controls.Add(Me.AxTChartMain)
        Me.tabCurve.Controls.Add(Me.AxTCmdA)
        Me.tabCurve.Location = New System.Drawing.Point(4, 22)
        Me.tabCurve.Name = "tabCurve"
        Me.tabCurve.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCurve.Size = New System.Drawing.Size(840, 547)
        Me.tabCurve.TabIndex = 1
        Me.tabCurve.Text = "Curve view"
        '
        'btnClearSeries
        '
        Me.btnClearSeries.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearSeries.Location = New System.Drawing.Point(340, 3)
        Me.btnClearSeries.Name = "btnClearSeries"
        Me.btnClearSeries.Size = New System.Drawing.Size(78, 24)
        Me.btnClearSeries.TabIndex = 5
        Me.btnClearSeries.Text = "Clear"
        Me.btnClearSeries.UseVisualStyleBackColor = False
        '
        'AxTChartMain
        '
        Me.AxTChartMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AxTChartMain.Enabled = True
        Me.AxTChartMain.Location = New System.Drawing.Point(3, 31)
        Me.AxTChartMain.Name = "AxTChartMain"
        Me.AxTChartMain.OcxState = CType(resources.GetObject("AxTChartMain.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxTChartMain.Size = New System.Drawing.Size(834, 514)
        Me.AxTChartMain.TabIndex = 4
        '
        'AxTCmdA
        '
        Me.AxTCmdA.Dock = System.Windows.Forms.DockStyle.Top
        Me.AxTCmdA.Location = New System.Drawing.Point(3, 3)
        Me.AxTCmdA.Name = "AxTCmdA"
        Me.AxTCmdA.OcxState = CType(resources.GetObject("AxTCmdA.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxTCmdA.Size = New System.Drawing.Size(834, 28)
        Me.AxTCmdA.TabIndex = 3
        '
        'tabRealData
        '
        Me.tabRealData.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tabRealData.Controls.Add(Me.btnRefresh)
        Me.tabRealData.Controls.Add(Me.gboxReadControl)
        Me.tabRealData.Controls.Add(Me.gboxDisplayMode)
        Me.tabRealData.Controls.Add(Me.TabControlRealData)
        Me.tabRealData.Location = New System.Drawing.Point(4, 22)
        Me.tabRealData.Name = "tabRealData"
        Me.tabRealData.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRealData.Size = New System.Drawing.Size(840, 547)
        Me.tabRealData.TabIndex = 0
        Me.tabRealData.Text = "Real data"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRefresh.Location = New System.Drawing.Point(369, 522)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(103, 25)
        Me.btnRefresh.TabIndex = 19
        Me.btnRefresh.Text = "Refresh Device"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'gboxReadControl
        '
        Me.gboxReadControl.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.gboxReadControl.Controls.Add(Me.lblUnit)
        Me.gboxReadControl.Controls.Add(Me.lblInterval)
        Me.gboxReadControl.Controls.Add(Me.nudInterval)
        Me.gboxReadControl.Controls.Add(Me.rabStopRead)
        Me.gboxReadControl.Controls.Add(Me.rabRead)
        Me.gboxReadControl.Location = New System.Drawing.Point(418, 465)
        Me.gboxReadControl.Name = "gboxReadControl"
        Me.gboxReadControl.Size = New System.Drawing.Size(370, 52)
        Me.gboxReadControl.TabIndex = 18
        Me.gboxReadControl.TabStop = False
        '
        'lblUnit
        '
        Me.lblUnit.AutoSize = True
        Me.lblUnit.Location = New System.Drawing.Point(329, 21)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(23, 12)
        Me.lblUnit.TabIndex = 3
        Me.lblUnit.Text = "s/t"
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.Location = New System.Drawing.Point(201, 21)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(59, 12)
        Me.lblInterval.TabIndex = 2
        Me.lblInterval.Text = "Interval:"
        '
        'nudInterval
        '
        Me.nudInterval.Location = New System.Drawing.Point(265, 17)
        Me.nudInterval.Maximum = New Decimal(New Integer() {36000, 0, 0, 0})
        Me.nudInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInterval.Name = "nudInterval"
        Me.nudInterval.Size = New System.Drawing.Size(60, 21)
        Me.nudInterval.TabIndex = 1
        Me.nudInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rabStopRead
        '
        Me.rabStopRead.AutoSize = True
        Me.rabStopRead.Location = New System.Drawing.Point(113, 22)
        Me.rabStopRead.Name = "rabStopRead"
        Me.rabStopRead.Size = New System.Drawing.Size(47, 16)
        Me.rabStopRead.TabIndex = 0
        Me.rabStopRead.TabStop = True
        Me.rabStopRead.Text = "Stop"
        Me.rabStopRead.UseVisualStyleBackColor = True
        '
        'rabRead
        '
        Me.rabRead.AutoSize = True
        Me.rabRead.Location = New System.Drawing.Point(15, 22)
        Me.rabRead.Name = "rabRead"
        Me.rabRead.Size = New System.Drawing.Size(65, 16)
        Me.rabRead.TabIndex = 0
        Me.rabRead.TabStop = True
        Me.rabRead.Text = "Reading"
        Me.rabRead.UseVisualStyleBackColor = True
        '
        'gboxDisplayMode
        '
        Me.gboxDisplayMode.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.gboxDisplayMode.Controls.Add(Me.rabAlarming)
        Me.gboxDisplayMode.Controls.Add(Me.rabNormal)
        Me.gboxDisplayMode.Location = New System.Drawing.Point(52, 465)
        Me.gboxDisplayMode.Name = "gboxDisplayMode"
        Me.gboxDisplayMode.Size = New System.Drawing.Size(360, 52)
        Me.gboxDisplayMode.TabIndex = 17
        Me.gboxDisplayMode.TabStop = False
        Me.gboxDisplayMode.Text = "Display  Mode"
        '
        'rabAlarming
        '
        Me.rabAlarming.AutoSize = True
        Me.rabAlarming.Location = New System.Drawing.Point(191, 22)
        Me.rabAlarming.Name = "rabAlarming"
        Me.rabAlarming.Size = New System.Drawing.Size(149, 16)
        Me.rabAlarming.TabIndex = 13
        Me.rabAlarming.TabStop = True
        Me.rabAlarming.Text = "Show Alarming Devices"
        Me.rabAlarming.UseVisualStyleBackColor = True
        '
        'rabNormal
        '
        Me.rabNormal.AutoSize = True
        Me.rabNormal.Location = New System.Drawing.Point(6, 22)
        Me.rabNormal.Name = "rabNormal"
        Me.rabNormal.Size = New System.Drawing.Size(137, 16)
        Me.rabNormal.TabIndex = 12
        Me.rabNormal.TabStop = True
        Me.rabNormal.Text = "Show Normal Devices"
        Me.rabNormal.UseVisualStyleBackColor = True
        '
        'TabControlRealData
        '
        Me.TabControlRealData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlRealData.Controls.Add(Me.tabTempAndHUM)
        Me.TabControlRealData.Location = New System.Drawing.Point(3, 1)
        Me.TabControlRealData.Name = "TabControlRealData"
        Me.TabControlRealData.SelectedIndex = 0
        Me.TabControlRealData.Size = New System.Drawing.Size(834, 449)
        Me.TabControlRealData.TabIndex = 16
        '
        'tabTempAndHUM
        '
        Me.tabTempAndHUM.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tabTempAndHUM.Controls.Add(Me.lvwMain)
        Me.tabTempAndHUM.Controls.Add(Me.gboxTempShow)
        Me.tabTempAndHUM.Location = New System.Drawing.Point(4, 22)
        Me.tabTempAndHUM.Name = "tabTempAndHUM"
        Me.tabTempAndHUM.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTempAndHUM.Size = New System.Drawing.Size(826, 423)
        Me.tabTempAndHUM.TabIndex = 0
        Me.tabTempAndHUM.Text = "Temperature"
        '
        'lvwMain
        '
        Me.lvwMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwMain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ANO})
        Me.lvwMain.FullRowSelect = True
        Me.lvwMain.GridLines = True
        Me.lvwMain.HideSelection = False
        Me.lvwMain.Location = New System.Drawing.Point(8, 16)
        Me.lvwMain.Name = "lvwMain"
        Me.lvwMain.Size = New System.Drawing.Size(811, 311)
        Me.lvwMain.TabIndex = 10
        Me.lvwMain.UseCompatibleStateImageBehavior = False
        Me.lvwMain.View = System.Windows.Forms.View.Details
        '
        'ANO
        '
        Me.ANO.Text = "NO"
        '
        'gboxTempShow
        '
        Me.gboxTempShow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gboxTempShow.Controls.Add(Me.txtNickName)
        Me.gboxTempShow.Controls.Add(Me.labNickName)
        Me.gboxTempShow.Controls.Add(Me.btnUpdateOK)
        Me.gboxTempShow.Controls.Add(Me.labCalibration)
        Me.gboxTempShow.Controls.Add(Me.txtCalibration)
        Me.gboxTempShow.Controls.Add(Me.labATemp)
        Me.gboxTempShow.Controls.Add(Me.txtTemp)
        Me.gboxTempShow.Controls.Add(Me.labUpper)
        Me.gboxTempShow.Controls.Add(Me.txtAddress)
        Me.gboxTempShow.Controls.Add(Me.labAddress)
        Me.gboxTempShow.Controls.Add(Me.labLower)
        Me.gboxTempShow.Controls.Add(Me.txtNO)
        Me.gboxTempShow.Controls.Add(Me.txtLower)
        Me.gboxTempShow.Controls.Add(Me.labANO)
        Me.gboxTempShow.Controls.Add(Me.txtUpper)
        Me.gboxTempShow.Location = New System.Drawing.Point(11, 331)
        Me.gboxTempShow.Name = "gboxTempShow"
        Me.gboxTempShow.Size = New System.Drawing.Size(805, 78)
        Me.gboxTempShow.TabIndex = 11
        Me.gboxTempShow.TabStop = False
        '
        'txtNickName
        '
        Me.txtNickName.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtNickName.Location = New System.Drawing.Point(694, 16)
        Me.txtNickName.Name = "txtNickName"
        Me.txtNickName.Size = New System.Drawing.Size(63, 21)
        Me.txtNickName.TabIndex = 11
        '
        'labNickName
        '
        Me.labNickName.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labNickName.AutoSize = True
        Me.labNickName.Location = New System.Drawing.Point(629, 20)
        Me.labNickName.Name = "labNickName"
        Me.labNickName.Size = New System.Drawing.Size(59, 12)
        Me.labNickName.TabIndex = 10
        Me.labNickName.Text = "NickName:"
        '
        'btnUpdateOK
        '
        Me.btnUpdateOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnUpdateOK.Location = New System.Drawing.Point(694, 52)
        Me.btnUpdateOK.Name = "btnUpdateOK"
        Me.btnUpdateOK.Size = New System.Drawing.Size(60, 21)
        Me.btnUpdateOK.TabIndex = 7
        Me.btnUpdateOK.Text = "OK"
        Me.btnUpdateOK.UseVisualStyleBackColor = True
        '
        'labCalibration
        '
        Me.labCalibration.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labCalibration.AutoSize = True
        Me.labCalibration.Location = New System.Drawing.Point(255, 54)
        Me.labCalibration.Name = "labCalibration"
        Me.labCalibration.Size = New System.Drawing.Size(77, 12)
        Me.labCalibration.TabIndex = 1
        Me.labCalibration.Text = "Calibration:"
        '
        'txtCalibration
        '
        Me.txtCalibration.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtCalibration.Location = New System.Drawing.Point(340, 51)
        Me.txtCalibration.Name = "txtCalibration"
        Me.txtCalibration.Size = New System.Drawing.Size(63, 21)
        Me.txtCalibration.TabIndex = 2
        '
        'labATemp
        '
        Me.labATemp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labATemp.AutoSize = True
        Me.labATemp.Location = New System.Drawing.Point(255, 18)
        Me.labATemp.Name = "labATemp"
        Me.labATemp.Size = New System.Drawing.Size(77, 12)
        Me.labATemp.TabIndex = 1
        Me.labATemp.Text = "Temperatrue:"
        '
        'txtTemp
        '
        Me.txtTemp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtTemp.Location = New System.Drawing.Point(340, 15)
        Me.txtTemp.Name = "txtTemp"
        Me.txtTemp.ReadOnly = True
        Me.txtTemp.Size = New System.Drawing.Size(63, 21)
        Me.txtTemp.TabIndex = 2
        '
        'labUpper
        '
        Me.labUpper.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labUpper.AutoSize = True
        Me.labUpper.Location = New System.Drawing.Point(470, 18)
        Me.labUpper.Name = "labUpper"
        Me.labUpper.Size = New System.Drawing.Size(41, 12)
        Me.labUpper.TabIndex = 1
        Me.labUpper.Text = "Upper:"
        '
        'txtAddress
        '
        Me.txtAddress.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtAddress.Location = New System.Drawing.Point(90, 51)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ReadOnly = True
        Me.txtAddress.Size = New System.Drawing.Size(122, 21)
        Me.txtAddress.TabIndex = 2
        '
        'labAddress
        '
        Me.labAddress.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labAddress.AutoSize = True
        Me.labAddress.Location = New System.Drawing.Point(31, 54)
        Me.labAddress.Name = "labAddress"
        Me.labAddress.Size = New System.Drawing.Size(53, 12)
        Me.labAddress.TabIndex = 1
        Me.labAddress.Text = "Address:"
        '
        'labLower
        '
        Me.labLower.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labLower.AutoSize = True
        Me.labLower.Location = New System.Drawing.Point(470, 56)
        Me.labLower.Name = "labLower"
        Me.labLower.Size = New System.Drawing.Size(41, 12)
        Me.labLower.TabIndex = 1
        Me.labLower.Text = "Lower:"
        '
        'txtNO
        '
        Me.txtNO.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtNO.Location = New System.Drawing.Point(90, 14)
        Me.txtNO.Name = "txtNO"
        Me.txtNO.ReadOnly = True
        Me.txtNO.Size = New System.Drawing.Size(63, 21)
        Me.txtNO.TabIndex = 2
        '
        'txtLower
        '
        Me.txtLower.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtLower.Location = New System.Drawing.Point(517, 52)
        Me.txtLower.Name = "txtLower"
        Me.txtLower.Size = New System.Drawing.Size(63, 21)
        Me.txtLower.TabIndex = 2
        '
        'labANO
        '
        Me.labANO.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labANO.AutoSize = True
        Me.labANO.Location = New System.Drawing.Point(59, 17)
        Me.labANO.Name = "labANO"
        Me.labANO.Size = New System.Drawing.Size(23, 12)
        Me.labANO.TabIndex = 1
        Me.labANO.Text = "NO:"
        '
        'txtUpper
        '
        Me.txtUpper.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtUpper.Location = New System.Drawing.Point(517, 14)
        Me.txtUpper.Name = "txtUpper"
        Me.txtUpper.Size = New System.Drawing.Size(63, 21)
        Me.txtUpper.TabIndex = 2
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabRealData)
        Me.TabControl1.Controls.Add(Me.tabCurve)
        Me.TabControl1.Controls.Add(Me.tabSetting)
        Me.TabControl1.Controls.Add(Me.tabAlarm)
        Me.TabControl1.Controls.Add(Me.tabAbout)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(848, 573)
        Me.TabControl1.TabIndex = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(848, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(96, 22)
        Me.ExitToolStripMenuItem.Text = "&Exit"
        '
        'TimerAfterSearchRead
        '
        Me.TimerAfterSearchRead.Enabled = True
        '
        'eProviderEmail
        '
        Me.eProviderEmail.ContainerControl = Me
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(848, 573)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TEMPer1W V1.0.6"
        Me.tabAbout.ResumeLayout(False)
        Me.tabAbout.PerformLayout()
        Me.tabAlarm.ResumeLayout(False)
        Me.gboxEmailConfig.ResumeLayout(False)
        Me.gboxEmailConfig.PerformLayout()
        Me.gobSendConfig.ResumeLayout(False)
        Me.gobSendConfig.PerformLayout()
        Me.gboxSendCondition.ResumeLayout(False)
        Me.gboxSendCondition.PerformLayout()
        CType(Me.numSendMailInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboxReciveEmailConfig.ResumeLayout(False)
        Me.gboxReciveEmailConfig.PerformLayout()
        Me.gboxSendEmailConfig.ResumeLayout(False)
        Me.gboxSendEmailConfig.PerformLayout()
        Me.gboxAlarmSetting.ResumeLayout(False)
        Me.gboxAlarmSetting.PerformLayout()
        Me.gboxAlamExeFile.ResumeLayout(False)
        Me.gboxAlamExeFile.PerformLayout()
        Me.gboxAlarmSound.ResumeLayout(False)
        Me.gboxAlarmSound.PerformLayout()
        Me.tabSetting.ResumeLayout(False)
        Me.plSMain.ResumeLayout(False)
        Me.plSUp.ResumeLayout(False)
        Me.gboxLanguageSetting.ResumeLayout(False)
        Me.gboxUnit.ResumeLayout(False)
        Me.gboxUnit.PerformLayout()
        Me.gboxRecord.ResumeLayout(False)
        Me.gboxRecorFileSetting.ResumeLayout(False)
        Me.gboxRecorFileSetting.PerformLayout()
        Me.gboxSaveInterval.ResumeLayout(False)
        Me.gboxSaveInterval.PerformLayout()
        CType(Me.numRecordInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboxRecordPath.ResumeLayout(False)
        Me.gboxRecordPath.PerformLayout()
        Me.tabCurve.ResumeLayout(False)
        CType(Me.AxTChartMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxTCmdA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRealData.ResumeLayout(False)
        Me.gboxReadControl.ResumeLayout(False)
        Me.gboxReadControl.PerformLayout()
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboxDisplayMode.ResumeLayout(False)
        Me.gboxDisplayMode.PerformLayout()
        Me.TabControlRealData.ResumeLayout(False)
        Me.tabTempAndHUM.ResumeLayout(False)
        Me.gboxTempShow.ResumeLayout(False)
        Me.gboxTempShow.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.eProviderEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
