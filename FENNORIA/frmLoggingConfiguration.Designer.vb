Partial Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnLoggingConfigurationCancel = New System.Windows.Forms.Button()
        Me.lstLoggingConfigurationMenu = New System.Windows.Forms.ListBox()
        Me.pnlLoggingConfigurationCAN1Logging = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationCAN1Logging = New System.Windows.Forms.GroupBox()
        Me.chkLoggingConfigurationCAN1LoggingEnable = New System.Windows.Forms.CheckBox()
        Me.lblLoggingConfigurationCAN1LoggingReceiveACK = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationCAN1LoggingSamplePoint = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationCAN1LoggingBaud = New System.Windows.Forms.Label()
        Me.cmbLoggingConfigurationCAN1LoggingReceiveACK = New System.Windows.Forms.ComboBox()
        Me.cmbLoggingConfigurationCAN1LoggingSamplePoint = New System.Windows.Forms.ComboBox()
        Me.cmbLoggingConfigurationCAN1LoggingBaud = New System.Windows.Forms.ComboBox()
        Me.pnlLoggingConfigurationCAN1ReceiveFilter = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationCAN1ReceiveFilter = New System.Windows.Forms.GroupBox()
        Me.btnLoggingConfigurationCAN1DataFilterDelete = New System.Windows.Forms.Button()
        Me.TabLoggingConfigurationCAN1dataFilter = New System.Windows.Forms.TabControl()
        Me.TabPage01 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN1dataFilter01 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN1DataFilterconditional1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterByte1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterBit1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterSize1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataA1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataB1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage02 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN1dataFilter02 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN1DataFilterconditional2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterByte2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterBit2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterSize2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataA2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataB2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage03 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN1dataFilter03 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN1DataFilterconditional3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterByte3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterBit3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterSize3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataA3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataB3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage04 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN1dataFilter04 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN1DataFilterconditional4 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterByte4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterBit4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterSize4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataA4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataB4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage05 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN1dataFilter05 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN1DataFilterconditional5 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterByte5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterBit5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterSize5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataA5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataB5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage06 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN1dataFilter06 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN1DataFilterconditional6 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterByte6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterBit6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterSize6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataA6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataB6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage07 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN1dataFilter07 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN1DataFilterconditional7 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterByte7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterBit7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterSize7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataA7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataB7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage08 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN1dataFilter08 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN1DataFilterconditional8 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterByte8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterBit8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterSize8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataA8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1DataFilterDataB8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnLoggingConfigurationCAN1DataFilterAdd = New System.Windows.Forms.Button()
        Me.lblLoggingConfigurationCAN1DataFilter = New System.Windows.Forms.Label()
        Me.btnLoggingConfigurationCAN1ReceiveFilterAdd = New System.Windows.Forms.Button()
        Me.btnLoggingConfigurationCAN1ReceiveFilterDelete = New System.Windows.Forms.Button()
        Me.chkLoggingConfigurationCAN1ReceiveFilterEnable = New System.Windows.Forms.CheckBox()
        Me.lblLoggingConfigurationCAN1ReceiveFilter = New System.Windows.Forms.Label()
        Me.dgvLoggingConfigurationCAN1ReceiveFilter = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN1ReceiveFilterEnable = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDFormat = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1ReceiveFilterCanID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDMask = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.pnlLoggingConfigurationCAN1Send = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationCAN1Send = New System.Windows.Forms.GroupBox()
        Me.btnLoggingConfigurationCAN1SendAdd = New System.Windows.Forms.Button()
        Me.btnLoggingConfigurationCAN1SendDelete = New System.Windows.Forms.Button()
        Me.lblLoggingConfigurationCAN1Send = New System.Windows.Forms.Label()
        Me.txtLoggingConfigurationCAN1SendCycle = New System.Windows.Forms.TextBox()
        Me.dgvLoggingConfigurationCAN1Send = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN1SendItemEnable = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.clmLoggingConfigurationCAN1SendIDFormat = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1SendCanID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN1SendDLC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN1SendData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkLoggingConfigurationCAN1SendEnable = New System.Windows.Forms.CheckBox()
        Me.lblLoggingConfigurationCAN1SendCycleMsec = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationCAN1SendCycle = New System.Windows.Forms.Label()
        Me.pnlLoggingConfigurationCAN2Send = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationCAN2Send = New System.Windows.Forms.GroupBox()
        Me.btnLoggingConfigurationCAN2SendAdd = New System.Windows.Forms.Button()
        Me.btnLoggingConfigurationCAN2SendDelete = New System.Windows.Forms.Button()
        Me.lblLoggingConfigurationCAN2Send = New System.Windows.Forms.Label()
        Me.txtLoggingConfigurationCAN2SendCycle = New System.Windows.Forms.TextBox()
        Me.dgvLoggingConfigurationCAN2Send = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN2SendItemEnable = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.clmLoggingConfigurationCAN2SendIDFormat = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2SendCanID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2SendDLC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2SendData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblLoggingConfigurationCAN2SendCycleMsec = New System.Windows.Forms.Label()
        Me.chkLoggingConfigurationCAN2SendEnable = New System.Windows.Forms.CheckBox()
        Me.lblLoggingConfigurationCAN2SendCycle = New System.Windows.Forms.Label()
        Me.pnlLoggingConfigurationCAN2Logging = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationCAN2Logging = New System.Windows.Forms.GroupBox()
        Me.chkLoggingConfigurationCAN2LoggingEnable = New System.Windows.Forms.CheckBox()
        Me.lblLoggingConfigurationCAN2LoggingReceiveACK = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationCAN2LoggingSamplePoint = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationCAN2LoggingBaud = New System.Windows.Forms.Label()
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK = New System.Windows.Forms.ComboBox()
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint = New System.Windows.Forms.ComboBox()
        Me.cmbLoggingConfigurationCAN2LoggingBaud = New System.Windows.Forms.ComboBox()
        Me.pnlLoggingConfigurationCAN2ReceiveFilter = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationCAN2ReceiveFilter = New System.Windows.Forms.GroupBox()
        Me.lblLoggingConfigurationCAN2DataFilter = New System.Windows.Forms.Label()
        Me.btnLoggingConfigurationCAN2DataFilterDelete = New System.Windows.Forms.Button()
        Me.TabLoggingConfigurationCAN2dataFilter = New System.Windows.Forms.TabControl()
        Me.TabPage09 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN2dataFilter01 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN2DataFilterconditional1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterByte1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterBit1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterSize1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataA1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataB1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN2dataFilter02 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN2DataFilterconditional2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterByte2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterBit2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterSize2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataA2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataB2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN2dataFilter03 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN2DataFilterconditional3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterByte3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterBit3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterSize3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataA3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataB3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN2dataFilter04 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN2DataFilterconditional4 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterByte4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterBit4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterSize4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataA4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataB4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN2dataFilter05 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN2DataFilterconditional5 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterByte5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterBit5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterSize5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataA5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataB5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN2dataFilter06 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN2DataFilterconditional6 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterByte6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterBit6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterSize6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataA6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataB6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN2dataFilter07 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN2DataFilterconditional7 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterByte7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterBit7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterSize7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataA7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataB7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.dgvLoggingConfigurationCAN2dataFilter08 = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN2DataFilterconditional8 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterByte8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterBit8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterSize8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataA8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2DataFilterDataB8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnLoggingConfigurationCAN2DataFilterAdd = New System.Windows.Forms.Button()
        Me.btnLoggingConfigurationCAN2ReceiveFilterAdd = New System.Windows.Forms.Button()
        Me.btnLoggingConfigurationCAN2ReceiveFilterDelete = New System.Windows.Forms.Button()
        Me.chkLoggingConfigurationCAN2ReceiveFilterEnable = New System.Windows.Forms.CheckBox()
        Me.lblLoggingConfigurationCAN2ReceiveFilter = New System.Windows.Forms.Label()
        Me.dgvLoggingConfigurationCAN2ReceiveFilter = New System.Windows.Forms.DataGridView()
        Me.clmLoggingConfigurationCAN2ReceiveFilterEnable = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2ReceiveFilterIDFormat = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanIDMask = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLoggingConfigurationCAN2ReceiveFilterDataFilter = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.pnlLoggingConfigurationLoggingStart = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationLoggingStart = New System.Windows.Forms.GroupBox()
        Me.pctLoggingConfigurationLoggingStartBefore = New System.Windows.Forms.PictureBox()
        Me.txtLoggingConfigurationLoggingStartNoiseFilter = New System.Windows.Forms.TextBox()
        Me.txtLoggingConfigurationLoggingStartBefore = New System.Windows.Forms.TextBox()
        Me.lblLoggingConfigurationLoggingStartNoiseFilterMsec = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingStartBeforeSec = New System.Windows.Forms.Label()
        Me.txtLoggingConfigurationLoggingStartCanReceiveCanID = New System.Windows.Forms.TextBox()
        Me.lblLoggingConfigurationLoggingStartCanReceiveCanID = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingStartCanReceiveIDFormat = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingStartBefore = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingStartNoiseFilter = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingStartCanReceiveChannel = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingStartTriggerINMode = New System.Windows.Forms.Label()
        Me.cmbLoggingConfigurationLoggingStartCanReceiveIDFormat = New System.Windows.Forms.ComboBox()
        Me.cmbLoggingConfigurationLoggingStartCanReceiveChannel = New System.Windows.Forms.ComboBox()
        Me.cmbLoggingConfigurationLoggingStartTriggerINMode = New System.Windows.Forms.ComboBox()
        Me.radLoggingConfigurationLoggingStartCanReceive = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationLoggingStartTriggerIN = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationLoggingStartEXTkey = New System.Windows.Forms.RadioButton()
        Me.pnlLoggingConfigurationLoggingEnd = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationLoggingEnd = New System.Windows.Forms.GroupBox()
        Me.txtLoggingConfigurationLoggingEndTimeElapsed = New System.Windows.Forms.TextBox()
        Me.txtLoggingConfigurationLoggingEndCanReceiveCanID = New System.Windows.Forms.TextBox()
        Me.lblLoggingConfigurationLoggingEndTimeElapsedSec = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingEndTimeElapsed = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingEndCanReceiveCanID = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingEndTriggerINMode = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingEndCanReceiveIDFormat = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingEndCanReceiveChannel = New System.Windows.Forms.Label()
        Me.cmbLoggingConfigurationLoggingEndTriggerINMode = New System.Windows.Forms.ComboBox()
        Me.cmbLoggingConfigurationLoggingEndCanReceiveIDFormat = New System.Windows.Forms.ComboBox()
        Me.cmbLoggingConfigurationLoggingEndCanReceiveChannel = New System.Windows.Forms.ComboBox()
        Me.radLoggingConfigurationLoggingEndTime = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationLoggingEndCanReceive = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationLoggingEndEXTkey = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationLoggingEndTriggerIN = New System.Windows.Forms.RadioButton()
        Me.pnlLoggingConfigurationLoggingSleep = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationLoggingSleep = New System.Windows.Forms.GroupBox()
        Me.chkLoggingConfigurationLoggingSleepEnable = New System.Windows.Forms.CheckBox()
        Me.txtLoggingConfigurationLoggingSleepTime = New System.Windows.Forms.TextBox()
        Me.lblLoggingConfigurationLoggingSleepTime = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLoggingSleepTimeSec = New System.Windows.Forms.Label()
        Me.pnlLoggingConfigurationLogFile = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationLogFile = New System.Windows.Forms.GroupBox()
        Me.cmbLoggingConfigurationLogFileSplit = New System.Windows.Forms.ComboBox()
        Me.lblLoggingConfigurationLogFileSplit = New System.Windows.Forms.Label()
        Me.btnLoggingConfigurationSet = New System.Windows.Forms.Button()
        Me.pnlLoggingConfigurationTriggerOut = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationTriggerOut = New System.Windows.Forms.GroupBox()
        Me.radLoggingConfigurationTriggerOutTrigIN = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationTriggerOutAccTrigIN = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationTriggerOutNone = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationTriggerOutStartHi = New System.Windows.Forms.RadioButton()
        Me.pnlLoggingConfigurationCycleSampling = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationCycleSampling = New System.Windows.Forms.GroupBox()
        Me.txtLoggingConfigurationCycleSamplingTime = New System.Windows.Forms.TextBox()
        Me.lblLoggingConfigurationCycleSamplingTime = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationCycleSamplingTimeSec = New System.Windows.Forms.Label()
        Me.pnlLoggingConfigurationStartEndTrigger = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationStartEndTrigger = New System.Windows.Forms.GroupBox()
        Me.radLoggingConfigurationStartEndTriggerTrigHi = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationStartEndTriggerAccTrigHi = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationStartEndTriggerTrigEdge = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationStartEndTriggerAccTrigEdge = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationStartEndTriggerEXTkey = New System.Windows.Forms.RadioButton()
        Me.radLoggingConfigurationStartEndTriggerNone = New System.Windows.Forms.RadioButton()
        Me.pnlLoggingConfigurationStorageSize = New System.Windows.Forms.Panel()
        Me.grbLoggingConfigurationStorageSize = New System.Windows.Forms.GroupBox()
        Me.txtLoggingConfigurationStorageSize = New System.Windows.Forms.TextBox()
        Me.lblLoggingConfigurationStorageSizeMB = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationStorageSize = New System.Windows.Forms.Label()
        Me.lblLoggingConfigurationLogFileSaveMode = New System.Windows.Forms.Label()
        Me.cmbLoggingConfigurationLogFileSaveMode = New System.Windows.Forms.ComboBox()
        Me.pnlLoggingConfigurationCAN1Logging.SuspendLayout
        Me.grbLoggingConfigurationCAN1Logging.SuspendLayout
        Me.pnlLoggingConfigurationCAN1ReceiveFilter.SuspendLayout
        Me.grbLoggingConfigurationCAN1ReceiveFilter.SuspendLayout
        Me.TabLoggingConfigurationCAN1dataFilter.SuspendLayout
        Me.TabPage01.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN1dataFilter01,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage02.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN1dataFilter02,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage03.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN1dataFilter03,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage04.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN1dataFilter04,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage05.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN1dataFilter05,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage06.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN1dataFilter06,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage07.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN1dataFilter07,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage08.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN1dataFilter08,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.dgvLoggingConfigurationCAN1ReceiveFilter,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlLoggingConfigurationCAN1Send.SuspendLayout
        Me.grbLoggingConfigurationCAN1Send.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN1Send,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlLoggingConfigurationCAN2Send.SuspendLayout
        Me.grbLoggingConfigurationCAN2Send.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN2Send,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlLoggingConfigurationCAN2Logging.SuspendLayout
        Me.grbLoggingConfigurationCAN2Logging.SuspendLayout
        Me.pnlLoggingConfigurationCAN2ReceiveFilter.SuspendLayout
        Me.grbLoggingConfigurationCAN2ReceiveFilter.SuspendLayout
        Me.TabLoggingConfigurationCAN2dataFilter.SuspendLayout
        Me.TabPage09.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN2dataFilter01,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage10.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN2dataFilter02,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage11.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN2dataFilter03,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage12.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN2dataFilter04,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage13.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN2dataFilter05,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage14.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN2dataFilter06,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage15.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN2dataFilter07,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage16.SuspendLayout
        CType(Me.dgvLoggingConfigurationCAN2dataFilter08,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.dgvLoggingConfigurationCAN2ReceiveFilter,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlLoggingConfigurationLoggingStart.SuspendLayout
        Me.grbLoggingConfigurationLoggingStart.SuspendLayout
        CType(Me.pctLoggingConfigurationLoggingStartBefore,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlLoggingConfigurationLoggingEnd.SuspendLayout
        Me.grbLoggingConfigurationLoggingEnd.SuspendLayout
        Me.pnlLoggingConfigurationLoggingSleep.SuspendLayout
        Me.grbLoggingConfigurationLoggingSleep.SuspendLayout
        Me.pnlLoggingConfigurationLogFile.SuspendLayout
        Me.grbLoggingConfigurationLogFile.SuspendLayout
        Me.pnlLoggingConfigurationTriggerOut.SuspendLayout
        Me.grbLoggingConfigurationTriggerOut.SuspendLayout
        Me.pnlLoggingConfigurationCycleSampling.SuspendLayout
        Me.grbLoggingConfigurationCycleSampling.SuspendLayout
        Me.pnlLoggingConfigurationStartEndTrigger.SuspendLayout
        Me.grbLoggingConfigurationStartEndTrigger.SuspendLayout
        Me.pnlLoggingConfigurationStorageSize.SuspendLayout
        Me.grbLoggingConfigurationStorageSize.SuspendLayout
        Me.SuspendLayout
        '
        'btnLoggingConfigurationCancel
        '
        Me.btnLoggingConfigurationCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnLoggingConfigurationCancel.Location = New System.Drawing.Point(597, 493)
        Me.btnLoggingConfigurationCancel.Name = "btnLoggingConfigurationCancel"
        Me.btnLoggingConfigurationCancel.Size = New System.Drawing.Size(133, 23)
        Me.btnLoggingConfigurationCancel.TabIndex = 104
        Me.btnLoggingConfigurationCancel.Text = "Cancel"
        Me.btnLoggingConfigurationCancel.UseVisualStyleBackColor = true
        '
        'lstLoggingConfigurationMenu
        '
        Me.lstLoggingConfigurationMenu.FormattingEnabled = true
        Me.lstLoggingConfigurationMenu.ItemHeight = 12
        Me.lstLoggingConfigurationMenu.Items.AddRange(New Object() {"CAN1, Logging Settings", "  CAN1, Receive Filter", "  CAN1, Send Settings", "CAN2, Logging Settings", "  CAN2, Receive Filter", "  CAN2, Send Settings", "CANx, Start/End Trigger", "CANx, Logging Start", "CANx, Logging End", "CANx, Cycle Sampling", "CANx, Trigger Out", "CANx, Sleep Settings", "CANx, Log File", "PC, Storage Size"})
        Me.lstLoggingConfigurationMenu.Location = New System.Drawing.Point(12, 14)
        Me.lstLoggingConfigurationMenu.Name = "lstLoggingConfigurationMenu"
        Me.lstLoggingConfigurationMenu.Size = New System.Drawing.Size(167, 472)
        Me.lstLoggingConfigurationMenu.TabIndex = 1
        '
        'pnlLoggingConfigurationCAN1Logging
        '
        Me.pnlLoggingConfigurationCAN1Logging.Controls.Add(Me.grbLoggingConfigurationCAN1Logging)
        Me.pnlLoggingConfigurationCAN1Logging.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationCAN1Logging.Name = "pnlLoggingConfigurationCAN1Logging"
        Me.pnlLoggingConfigurationCAN1Logging.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationCAN1Logging.TabIndex = 2
        '
        'grbLoggingConfigurationCAN1Logging
        '
        Me.grbLoggingConfigurationCAN1Logging.Controls.Add(Me.chkLoggingConfigurationCAN1LoggingEnable)
        Me.grbLoggingConfigurationCAN1Logging.Controls.Add(Me.lblLoggingConfigurationCAN1LoggingReceiveACK)
        Me.grbLoggingConfigurationCAN1Logging.Controls.Add(Me.lblLoggingConfigurationCAN1LoggingSamplePoint)
        Me.grbLoggingConfigurationCAN1Logging.Controls.Add(Me.lblLoggingConfigurationCAN1LoggingBaud)
        Me.grbLoggingConfigurationCAN1Logging.Controls.Add(Me.cmbLoggingConfigurationCAN1LoggingReceiveACK)
        Me.grbLoggingConfigurationCAN1Logging.Controls.Add(Me.cmbLoggingConfigurationCAN1LoggingSamplePoint)
        Me.grbLoggingConfigurationCAN1Logging.Controls.Add(Me.cmbLoggingConfigurationCAN1LoggingBaud)
        Me.grbLoggingConfigurationCAN1Logging.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationCAN1Logging.Name = "grbLoggingConfigurationCAN1Logging"
        Me.grbLoggingConfigurationCAN1Logging.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationCAN1Logging.TabIndex = 3
        Me.grbLoggingConfigurationCAN1Logging.TabStop = false
        Me.grbLoggingConfigurationCAN1Logging.Text = "CAN1 Logging"
        '
        'chkLoggingConfigurationCAN1LoggingEnable
        '
        Me.chkLoggingConfigurationCAN1LoggingEnable.AutoSize = true
        Me.chkLoggingConfigurationCAN1LoggingEnable.Location = New System.Drawing.Point(11, 18)
        Me.chkLoggingConfigurationCAN1LoggingEnable.Name = "chkLoggingConfigurationCAN1LoggingEnable"
        Me.chkLoggingConfigurationCAN1LoggingEnable.Size = New System.Drawing.Size(58, 16)
        Me.chkLoggingConfigurationCAN1LoggingEnable.TabIndex = 3
        Me.chkLoggingConfigurationCAN1LoggingEnable.Text = "Enable"
        Me.chkLoggingConfigurationCAN1LoggingEnable.UseVisualStyleBackColor = true
        '
        'lblLoggingConfigurationCAN1LoggingReceiveACK
        '
        Me.lblLoggingConfigurationCAN1LoggingReceiveACK.AutoSize = true
        Me.lblLoggingConfigurationCAN1LoggingReceiveACK.Location = New System.Drawing.Point(8, 109)
        Me.lblLoggingConfigurationCAN1LoggingReceiveACK.Name = "lblLoggingConfigurationCAN1LoggingReceiveACK"
        Me.lblLoggingConfigurationCAN1LoggingReceiveACK.Size = New System.Drawing.Size(73, 12)
        Me.lblLoggingConfigurationCAN1LoggingReceiveACK.TabIndex = 9
        Me.lblLoggingConfigurationCAN1LoggingReceiveACK.Text = "Receive ACK"
        '
        'lblLoggingConfigurationCAN1LoggingSamplePoint
        '
        Me.lblLoggingConfigurationCAN1LoggingSamplePoint.AutoSize = true
        Me.lblLoggingConfigurationCAN1LoggingSamplePoint.Location = New System.Drawing.Point(8, 83)
        Me.lblLoggingConfigurationCAN1LoggingSamplePoint.Name = "lblLoggingConfigurationCAN1LoggingSamplePoint"
        Me.lblLoggingConfigurationCAN1LoggingSamplePoint.Size = New System.Drawing.Size(67, 12)
        Me.lblLoggingConfigurationCAN1LoggingSamplePoint.TabIndex = 8
        Me.lblLoggingConfigurationCAN1LoggingSamplePoint.Text = "Samplepoint"
        '
        'lblLoggingConfigurationCAN1LoggingBaud
        '
        Me.lblLoggingConfigurationCAN1LoggingBaud.AutoSize = true
        Me.lblLoggingConfigurationCAN1LoggingBaud.Location = New System.Drawing.Point(8, 56)
        Me.lblLoggingConfigurationCAN1LoggingBaud.Name = "lblLoggingConfigurationCAN1LoggingBaud"
        Me.lblLoggingConfigurationCAN1LoggingBaud.Size = New System.Drawing.Size(51, 12)
        Me.lblLoggingConfigurationCAN1LoggingBaud.TabIndex = 7
        Me.lblLoggingConfigurationCAN1LoggingBaud.Text = "Baudrate"
        '
        'cmbLoggingConfigurationCAN1LoggingReceiveACK
        '
        Me.cmbLoggingConfigurationCAN1LoggingReceiveACK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationCAN1LoggingReceiveACK.FormattingEnabled = true
        Me.cmbLoggingConfigurationCAN1LoggingReceiveACK.Location = New System.Drawing.Point(115, 106)
        Me.cmbLoggingConfigurationCAN1LoggingReceiveACK.Name = "cmbLoggingConfigurationCAN1LoggingReceiveACK"
        Me.cmbLoggingConfigurationCAN1LoggingReceiveACK.Size = New System.Drawing.Size(153, 20)
        Me.cmbLoggingConfigurationCAN1LoggingReceiveACK.TabIndex = 6
        '
        'cmbLoggingConfigurationCAN1LoggingSamplePoint
        '
        Me.cmbLoggingConfigurationCAN1LoggingSamplePoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationCAN1LoggingSamplePoint.FormattingEnabled = true
        Me.cmbLoggingConfigurationCAN1LoggingSamplePoint.Location = New System.Drawing.Point(115, 80)
        Me.cmbLoggingConfigurationCAN1LoggingSamplePoint.Name = "cmbLoggingConfigurationCAN1LoggingSamplePoint"
        Me.cmbLoggingConfigurationCAN1LoggingSamplePoint.Size = New System.Drawing.Size(153, 20)
        Me.cmbLoggingConfigurationCAN1LoggingSamplePoint.TabIndex = 5
        '
        'cmbLoggingConfigurationCAN1LoggingBaud
        '
        Me.cmbLoggingConfigurationCAN1LoggingBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationCAN1LoggingBaud.FormattingEnabled = true
        Me.cmbLoggingConfigurationCAN1LoggingBaud.Location = New System.Drawing.Point(115, 53)
        Me.cmbLoggingConfigurationCAN1LoggingBaud.Name = "cmbLoggingConfigurationCAN1LoggingBaud"
        Me.cmbLoggingConfigurationCAN1LoggingBaud.Size = New System.Drawing.Size(153, 20)
        Me.cmbLoggingConfigurationCAN1LoggingBaud.TabIndex = 4
        '
        'pnlLoggingConfigurationCAN1ReceiveFilter
        '
        Me.pnlLoggingConfigurationCAN1ReceiveFilter.Controls.Add(Me.grbLoggingConfigurationCAN1ReceiveFilter)
        Me.pnlLoggingConfigurationCAN1ReceiveFilter.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationCAN1ReceiveFilter.Name = "pnlLoggingConfigurationCAN1ReceiveFilter"
        Me.pnlLoggingConfigurationCAN1ReceiveFilter.Size = New System.Drawing.Size(548, 470)
        Me.pnlLoggingConfigurationCAN1ReceiveFilter.TabIndex = 2
        '
        'grbLoggingConfigurationCAN1ReceiveFilter
        '
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Controls.Add(Me.btnLoggingConfigurationCAN1DataFilterDelete)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Controls.Add(Me.TabLoggingConfigurationCAN1dataFilter)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Controls.Add(Me.btnLoggingConfigurationCAN1DataFilterAdd)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Controls.Add(Me.lblLoggingConfigurationCAN1DataFilter)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Controls.Add(Me.btnLoggingConfigurationCAN1ReceiveFilterAdd)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Controls.Add(Me.btnLoggingConfigurationCAN1ReceiveFilterDelete)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Controls.Add(Me.chkLoggingConfigurationCAN1ReceiveFilterEnable)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Controls.Add(Me.lblLoggingConfigurationCAN1ReceiveFilter)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Controls.Add(Me.dgvLoggingConfigurationCAN1ReceiveFilter)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Name = "grbLoggingConfigurationCAN1ReceiveFilter"
        Me.grbLoggingConfigurationCAN1ReceiveFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Size = New System.Drawing.Size(540, 464)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.TabIndex = 10
        Me.grbLoggingConfigurationCAN1ReceiveFilter.TabStop = false
        Me.grbLoggingConfigurationCAN1ReceiveFilter.Text = "CAN1 Receive Filter"
        '
        'btnLoggingConfigurationCAN1DataFilterDelete
        '
        Me.btnLoggingConfigurationCAN1DataFilterDelete.Location = New System.Drawing.Point(501, 374)
        Me.btnLoggingConfigurationCAN1DataFilterDelete.Name = "btnLoggingConfigurationCAN1DataFilterDelete"
        Me.btnLoggingConfigurationCAN1DataFilterDelete.Size = New System.Drawing.Size(34, 23)
        Me.btnLoggingConfigurationCAN1DataFilterDelete.TabIndex = 203
        Me.btnLoggingConfigurationCAN1DataFilterDelete.Text = "Del"
        Me.btnLoggingConfigurationCAN1DataFilterDelete.UseVisualStyleBackColor = true
        '
        'TabLoggingConfigurationCAN1dataFilter
        '
        Me.TabLoggingConfigurationCAN1dataFilter.Controls.Add(Me.TabPage01)
        Me.TabLoggingConfigurationCAN1dataFilter.Controls.Add(Me.TabPage02)
        Me.TabLoggingConfigurationCAN1dataFilter.Controls.Add(Me.TabPage03)
        Me.TabLoggingConfigurationCAN1dataFilter.Controls.Add(Me.TabPage04)
        Me.TabLoggingConfigurationCAN1dataFilter.Controls.Add(Me.TabPage05)
        Me.TabLoggingConfigurationCAN1dataFilter.Controls.Add(Me.TabPage06)
        Me.TabLoggingConfigurationCAN1dataFilter.Controls.Add(Me.TabPage07)
        Me.TabLoggingConfigurationCAN1dataFilter.Controls.Add(Me.TabPage08)
        Me.TabLoggingConfigurationCAN1dataFilter.ItemSize = New System.Drawing.Size(50, 18)
        Me.TabLoggingConfigurationCAN1dataFilter.Location = New System.Drawing.Point(11, 323)
        Me.TabLoggingConfigurationCAN1dataFilter.Name = "TabLoggingConfigurationCAN1dataFilter"
        Me.TabLoggingConfigurationCAN1dataFilter.SelectedIndex = 0
        Me.TabLoggingConfigurationCAN1dataFilter.Size = New System.Drawing.Size(490, 135)
        Me.TabLoggingConfigurationCAN1dataFilter.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabLoggingConfigurationCAN1dataFilter.TabIndex = 206
        '
        'TabPage01
        '
        Me.TabPage01.Controls.Add(Me.dgvLoggingConfigurationCAN1dataFilter01)
        Me.TabPage01.Location = New System.Drawing.Point(4, 22)
        Me.TabPage01.Name = "TabPage01"
        Me.TabPage01.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabPage01.Size = New System.Drawing.Size(482, 109)
        Me.TabPage01.TabIndex = 0
        Me.TabPage01.Text = "0"
        Me.TabPage01.UseVisualStyleBackColor = true
        '
        'dgvLoggingConfigurationCAN1dataFilter01
        '
        Me.dgvLoggingConfigurationCAN1dataFilter01.AllowUserToAddRows = false
        Me.dgvLoggingConfigurationCAN1dataFilter01.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN1dataFilter01.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN1DataFilterconditional1, Me.clmLoggingConfigurationCAN1DataFilterByte1, Me.clmLoggingConfigurationCAN1DataFilterBit1, Me.clmLoggingConfigurationCAN1DataFilterSize1, Me.clmLoggingConfigurationCAN1DataFilterDataA1, Me.clmLoggingConfigurationCAN1DataFilterDataB1})
        Me.dgvLoggingConfigurationCAN1dataFilter01.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN1dataFilter01.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN1dataFilter01.MultiSelect = false
        Me.dgvLoggingConfigurationCAN1dataFilter01.Name = "dgvLoggingConfigurationCAN1dataFilter01"
        Me.dgvLoggingConfigurationCAN1dataFilter01.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN1dataFilter01.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN1dataFilter01.TabIndex = 202
        '
        'clmLoggingConfigurationCAN1DataFilterconditional1
        '
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.Name = "clmLoggingConfigurationCAN1DataFilterconditional1"
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.Width = 160
        '
        'clmLoggingConfigurationCAN1DataFilterByte1
        '
        Me.clmLoggingConfigurationCAN1DataFilterByte1.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN1DataFilterByte1.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterByte1.Name = "clmLoggingConfigurationCAN1DataFilterByte1"
        Me.clmLoggingConfigurationCAN1DataFilterByte1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterByte1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterByte1.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterBit1
        '
        Me.clmLoggingConfigurationCAN1DataFilterBit1.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN1DataFilterBit1.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterBit1.Name = "clmLoggingConfigurationCAN1DataFilterBit1"
        Me.clmLoggingConfigurationCAN1DataFilterBit1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterBit1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterBit1.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterSize1
        '
        Me.clmLoggingConfigurationCAN1DataFilterSize1.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN1DataFilterSize1.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN1DataFilterSize1.Name = "clmLoggingConfigurationCAN1DataFilterSize1"
        Me.clmLoggingConfigurationCAN1DataFilterSize1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterSize1.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterDataA1
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataA1.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN1DataFilterDataA1.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataA1.Name = "clmLoggingConfigurationCAN1DataFilterDataA1"
        Me.clmLoggingConfigurationCAN1DataFilterDataA1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataA1.Width = 80
        '
        'clmLoggingConfigurationCAN1DataFilterDataB1
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataB1.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN1DataFilterDataB1.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataB1.Name = "clmLoggingConfigurationCAN1DataFilterDataB1"
        Me.clmLoggingConfigurationCAN1DataFilterDataB1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataB1.Width = 80
        '
        'TabPage02
        '
        Me.TabPage02.Controls.Add(Me.dgvLoggingConfigurationCAN1dataFilter02)
        Me.TabPage02.Location = New System.Drawing.Point(4, 22)
        Me.TabPage02.Name = "TabPage02"
        Me.TabPage02.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage02.Size = New System.Drawing.Size(482, 109)
        Me.TabPage02.TabIndex = 1
        Me.TabPage02.Text = "1"
        Me.TabPage02.UseVisualStyleBackColor = true
        '
        'dgvLoggingConfigurationCAN1dataFilter02
        '
        Me.dgvLoggingConfigurationCAN1dataFilter02.AllowUserToAddRows = false
        Me.dgvLoggingConfigurationCAN1dataFilter02.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN1dataFilter02.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN1DataFilterconditional2, Me.clmLoggingConfigurationCAN1DataFilterByte2, Me.clmLoggingConfigurationCAN1DataFilterBit2, Me.clmLoggingConfigurationCAN1DataFilterSize2, Me.clmLoggingConfigurationCAN1DataFilterDataA2, Me.clmLoggingConfigurationCAN1DataFilterDataB2})
        Me.dgvLoggingConfigurationCAN1dataFilter02.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN1dataFilter02.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN1dataFilter02.MultiSelect = false
        Me.dgvLoggingConfigurationCAN1dataFilter02.Name = "dgvLoggingConfigurationCAN1dataFilter02"
        Me.dgvLoggingConfigurationCAN1dataFilter02.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN1dataFilter02.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN1dataFilter02.TabIndex = 202
        '
        'clmLoggingConfigurationCAN1DataFilterconditional2
        '
        Me.clmLoggingConfigurationCAN1DataFilterconditional2.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN1DataFilterconditional2.Name = "clmLoggingConfigurationCAN1DataFilterconditional2"
        Me.clmLoggingConfigurationCAN1DataFilterconditional2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterconditional2.Width = 160
        '
        'clmLoggingConfigurationCAN1DataFilterByte2
        '
        Me.clmLoggingConfigurationCAN1DataFilterByte2.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN1DataFilterByte2.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterByte2.Name = "clmLoggingConfigurationCAN1DataFilterByte2"
        Me.clmLoggingConfigurationCAN1DataFilterByte2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterByte2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterByte2.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterBit2
        '
        Me.clmLoggingConfigurationCAN1DataFilterBit2.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN1DataFilterBit2.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterBit2.Name = "clmLoggingConfigurationCAN1DataFilterBit2"
        Me.clmLoggingConfigurationCAN1DataFilterBit2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterBit2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterBit2.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterSize2
        '
        Me.clmLoggingConfigurationCAN1DataFilterSize2.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN1DataFilterSize2.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN1DataFilterSize2.Name = "clmLoggingConfigurationCAN1DataFilterSize2"
        Me.clmLoggingConfigurationCAN1DataFilterSize2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterSize2.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterDataA2
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataA2.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN1DataFilterDataA2.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataA2.Name = "clmLoggingConfigurationCAN1DataFilterDataA2"
        Me.clmLoggingConfigurationCAN1DataFilterDataA2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataA2.Width = 80
        '
        'clmLoggingConfigurationCAN1DataFilterDataB2
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataB2.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN1DataFilterDataB2.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataB2.Name = "clmLoggingConfigurationCAN1DataFilterDataB2"
        Me.clmLoggingConfigurationCAN1DataFilterDataB2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataB2.Width = 80
        '
        'TabPage03
        '
        Me.TabPage03.Controls.Add(Me.dgvLoggingConfigurationCAN1dataFilter03)
        Me.TabPage03.Location = New System.Drawing.Point(4, 22)
        Me.TabPage03.Name = "TabPage03"
        Me.TabPage03.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage03.Size = New System.Drawing.Size(482, 109)
        Me.TabPage03.TabIndex = 2
        Me.TabPage03.Text = "2"
        Me.TabPage03.UseVisualStyleBackColor = true
        '
        'dgvLoggingConfigurationCAN1dataFilter03
        '
        Me.dgvLoggingConfigurationCAN1dataFilter03.AllowUserToAddRows = false
        Me.dgvLoggingConfigurationCAN1dataFilter03.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN1dataFilter03.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN1DataFilterconditional3, Me.clmLoggingConfigurationCAN1DataFilterByte3, Me.clmLoggingConfigurationCAN1DataFilterBit3, Me.clmLoggingConfigurationCAN1DataFilterSize3, Me.clmLoggingConfigurationCAN1DataFilterDataA3, Me.clmLoggingConfigurationCAN1DataFilterDataB3})
        Me.dgvLoggingConfigurationCAN1dataFilter03.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN1dataFilter03.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN1dataFilter03.MultiSelect = false
        Me.dgvLoggingConfigurationCAN1dataFilter03.Name = "dgvLoggingConfigurationCAN1dataFilter03"
        Me.dgvLoggingConfigurationCAN1dataFilter03.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN1dataFilter03.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN1dataFilter03.TabIndex = 202
        '
        'clmLoggingConfigurationCAN1DataFilterconditional3
        '
        Me.clmLoggingConfigurationCAN1DataFilterconditional3.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN1DataFilterconditional3.Name = "clmLoggingConfigurationCAN1DataFilterconditional3"
        Me.clmLoggingConfigurationCAN1DataFilterconditional3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.InitializeComponentPart2
        Me.InitializeComponentPart3
        Me.InitializeComponentPart4
        Me.InitializeComponentPart5
    End Sub
End Class
