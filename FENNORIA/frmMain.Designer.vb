Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLogFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpenLogFileFromPC = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpenLogFileFromAir = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBar3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSaveLogFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUploadLogFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBar4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPurgeLogFileOneFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPurgeAllLogFileAllFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBar1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuConfigurationFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLoadConfigurationFileFromPC = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLoadConfigurationFileFromAir = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBar5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSaveConfigurationFileToPC = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveConfigurationFileToAir = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBar6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPurgeConfigurationFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBar2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolFiletoair = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLoggerMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConnect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisconnect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConnectionConfiguration = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBar7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLoggingStart = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLoggingStop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBar8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLoggingConfiguration = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectCurrentConfigurationFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSelectCurrentSenarioFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMaintenance = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddLoggerLicense = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReadLoggerLicense = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBar9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUpdateLoggerFirmware = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdateAirFirmware = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearchMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearchNext = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearchPrev = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindowMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindowVertical = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindowHorizontal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindowCascade = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBar10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuWebPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnConnect = New System.Windows.Forms.ToolStripButton
        Me.btnDisconnect = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnLoggingStart = New System.Windows.Forms.ToolStripButton
        Me.btnLoggingStop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnSearch = New System.Windows.Forms.ToolStripButton
        Me.btnSearchNext = New System.Windows.Forms.ToolStripButton
        Me.btnSearchPrev = New System.Windows.Forms.ToolStripButton
        Me.lblLoggerFirmwareVersion = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnViewFilterEnable = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.lblOneshotSend = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.lblOneshotSendChannel = New System.Windows.Forms.ToolStripLabel
        Me.cmbOneshotSendChannel = New System.Windows.Forms.ToolStripComboBox
        Me.lblOneshotSendIDFormat = New System.Windows.Forms.ToolStripLabel
        Me.cmbOneshotSendIDFormat = New System.Windows.Forms.ToolStripComboBox
        Me.lblOneshotSendID = New System.Windows.Forms.ToolStripLabel
        Me.txtOneshotSendID = New System.Windows.Forms.ToolStripTextBox
        Me.lblOneshotSendData = New System.Windows.Forms.ToolStripLabel
        Me.txtOneshotSendData = New System.Windows.Forms.ToolStripTextBox
        Me.btnOneshotSend = New System.Windows.Forms.ToolStripButton
        Me.tmrLogging = New System.Windows.Forms.Timer(Me.components)
        Me.dlgFileSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgFileOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgFolderSelect = New System.Windows.Forms.FolderBrowserDialog
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileMenu, Me.mnuLoggerMenu, Me.mnuMaintenance, Me.mnuViewMenu, Me.mnuSearchMenu, Me.mnuWindowMenu, Me.mnuHelpMenu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(927, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFileMenu
        '
        Me.mnuFileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLogFile, Me.mnuBar1, Me.mnuConfigurationFile, Me.mnuBar2, Me.mnuToolFile, Me.ToolStripSeparator5, Me.mnuExit})
        Me.mnuFileMenu.Name = "mnuFileMenu"
        Me.mnuFileMenu.Size = New System.Drawing.Size(54, 20)
        Me.mnuFileMenu.Text = "File(&F)"
        '
        'mnuLogFile
        '
        Me.mnuLogFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenLogFileFromPC, Me.mnuOpenLogFileFromAir, Me.mnuBar3, Me.mnuSaveLogFile, Me.mnuUploadLogFiles, Me.mnuBar4, Me.mnuPurgeLogFileOneFile, Me.mnuPurgeAllLogFileAllFiles})
        Me.mnuLogFile.Name = "mnuLogFile"
        Me.mnuLogFile.Size = New System.Drawing.Size(188, 22)
        Me.mnuLogFile.Text = "Log File(&L)"
        '
        'mnuOpenLogFileFromPC
        '
        Me.mnuOpenLogFileFromPC.Name = "mnuOpenLogFileFromPC"
        Me.mnuOpenLogFileFromPC.Size = New System.Drawing.Size(189, 22)
        Me.mnuOpenLogFileFromPC.Text = "Open From PC(&O)..."
        '
        'mnuOpenLogFileFromAir
        '
        Me.mnuOpenLogFileFromAir.Name = "mnuOpenLogFileFromAir"
        Me.mnuOpenLogFileFromAir.Size = New System.Drawing.Size(189, 22)
        Me.mnuOpenLogFileFromAir.Text = "Open From air(&A)..."
        '
        'mnuBar3
        '
        Me.mnuBar3.Name = "mnuBar3"
        Me.mnuBar3.Size = New System.Drawing.Size(186, 6)
        '
        'mnuSaveLogFile
        '
        Me.mnuSaveLogFile.Name = "mnuSaveLogFile"
        Me.mnuSaveLogFile.Size = New System.Drawing.Size(189, 22)
        Me.mnuSaveLogFile.Text = "Save To PC(&S)..."
        '
        'mnuUploadLogFiles
        '
        Me.mnuUploadLogFiles.Name = "mnuUploadLogFiles"
        Me.mnuUploadLogFiles.Size = New System.Drawing.Size(189, 22)
        Me.mnuUploadLogFiles.Text = "Upload From air(&U)..."
        '
        'mnuBar4
        '
        Me.mnuBar4.Name = "mnuBar4"
        Me.mnuBar4.Size = New System.Drawing.Size(186, 6)
        '
        'mnuPurgeLogFileOneFile
        '
        Me.mnuPurgeLogFileOneFile.Name = "mnuPurgeLogFileOneFile"
        Me.mnuPurgeLogFileOneFile.Size = New System.Drawing.Size(189, 22)
        Me.mnuPurgeLogFileOneFile.Text = "Purge File(&P)..."
        '
        'mnuPurgeAllLogFileAllFiles
        '
        Me.mnuPurgeAllLogFileAllFiles.Name = "mnuPurgeAllLogFileAllFiles"
        Me.mnuPurgeAllLogFileAllFiles.Size = New System.Drawing.Size(189, 22)
        Me.mnuPurgeAllLogFileAllFiles.Text = "Purge All Files(&W)"
        '
        'mnuBar1
        '
        Me.mnuBar1.Name = "mnuBar1"
        Me.mnuBar1.Size = New System.Drawing.Size(185, 6)
        '
        'mnuConfigurationFile
        '
        Me.mnuConfigurationFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLoadConfigurationFileFromPC, Me.mnuLoadConfigurationFileFromAir, Me.mnuBar5, Me.mnuSaveConfigurationFileToPC, Me.mnuSaveConfigurationFileToAir, Me.mnuBar6, Me.mnuPurgeConfigurationFile})
        Me.mnuConfigurationFile.Name = "mnuConfigurationFile"
        Me.mnuConfigurationFile.Size = New System.Drawing.Size(188, 22)
        Me.mnuConfigurationFile.Text = "Configuration File(&C)"
        '
        'mnuLoadConfigurationFileFromPC
        '
        Me.mnuLoadConfigurationFileFromPC.Name = "mnuLoadConfigurationFileFromPC"
        Me.mnuLoadConfigurationFileFromPC.Size = New System.Drawing.Size(178, 22)
        Me.mnuLoadConfigurationFileFromPC.Text = "Load From PC(&L)..."
        '
        'mnuLoadConfigurationFileFromAir
        '
        Me.mnuLoadConfigurationFileFromAir.Name = "mnuLoadConfigurationFileFromAir"
        Me.mnuLoadConfigurationFileFromAir.Size = New System.Drawing.Size(178, 22)
        Me.mnuLoadConfigurationFileFromAir.Text = "Load From air(&K)..."
        '
        'mnuBar5
        '
        Me.mnuBar5.Name = "mnuBar5"
        Me.mnuBar5.Size = New System.Drawing.Size(175, 6)
        '
        'mnuSaveConfigurationFileToPC
        '
        Me.mnuSaveConfigurationFileToPC.Name = "mnuSaveConfigurationFileToPC"
        Me.mnuSaveConfigurationFileToPC.Size = New System.Drawing.Size(178, 22)
        Me.mnuSaveConfigurationFileToPC.Text = "Save To PC(&S)..."
        '
        'mnuSaveConfigurationFileToAir
        '
        Me.mnuSaveConfigurationFileToAir.Name = "mnuSaveConfigurationFileToAir"
        Me.mnuSaveConfigurationFileToAir.Size = New System.Drawing.Size(178, 22)
        Me.mnuSaveConfigurationFileToAir.Text = "Save To air(&A)..."
        '
        'mnuBar6
        '
        Me.mnuBar6.Name = "mnuBar6"
        Me.mnuBar6.Size = New System.Drawing.Size(175, 6)
        '
        'mnuPurgeConfigurationFile
        '
        Me.mnuPurgeConfigurationFile.Name = "mnuPurgeConfigurationFile"
        Me.mnuPurgeConfigurationFile.Size = New System.Drawing.Size(178, 22)
        Me.mnuPurgeConfigurationFile.Text = "Purge(&P)..."
        '
        'mnuBar2
        '
        Me.mnuBar2.Name = "mnuBar2"
        Me.mnuBar2.Size = New System.Drawing.Size(185, 6)
        '
        'mnuToolFile
        '
        Me.mnuToolFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolFiletoair})
        Me.mnuToolFile.Name = "mnuToolFile"
        Me.mnuToolFile.Size = New System.Drawing.Size(188, 22)
        Me.mnuToolFile.Text = "Tool File(&T)"
        '
        'mnuToolFiletoair
        '
        Me.mnuToolFiletoair.Name = "mnuToolFiletoair"
        Me.mnuToolFiletoair.Size = New System.Drawing.Size(165, 22)
        Me.mnuToolFiletoair.Text = "Transfer to air(&A)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(185, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(188, 22)
        Me.mnuExit.Text = "Exit(&X)"
        '
        'mnuLoggerMenu
        '
        Me.mnuLoggerMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConnect, Me.mnuDisconnect, Me.mnuConnectionConfiguration, Me.mnuBar7, Me.mnuLoggingStart, Me.mnuLoggingStop, Me.mnuBar8, Me.mnuLoggingConfiguration, Me.mnuSelectCurrentConfigurationFile, Me.ToolStripSeparator6, Me.mnuSelectCurrentSenarioFile})
        Me.mnuLoggerMenu.Name = "mnuLoggerMenu"
        Me.mnuLoggerMenu.Size = New System.Drawing.Size(73, 20)
        Me.mnuLoggerMenu.Text = "Logger(&L)"
        '
        'mnuConnect
        '
        Me.mnuConnect.Name = "mnuConnect"
        Me.mnuConnect.ShortcutKeyDisplayString = "F5"
        Me.mnuConnect.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuConnect.Size = New System.Drawing.Size(277, 22)
        Me.mnuConnect.Text = "Connect(&C)"
        '
        'mnuDisconnect
        '
        Me.mnuDisconnect.Name = "mnuDisconnect"
        Me.mnuDisconnect.ShortcutKeyDisplayString = "F6"
        Me.mnuDisconnect.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuDisconnect.Size = New System.Drawing.Size(277, 22)
        Me.mnuDisconnect.Text = "Disconnect(&D)"
        '
        'mnuConnectionConfiguration
        '
        Me.mnuConnectionConfiguration.Name = "mnuConnectionConfiguration"
        Me.mnuConnectionConfiguration.ShortcutKeyDisplayString = "F10"
        Me.mnuConnectionConfiguration.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.mnuConnectionConfiguration.Size = New System.Drawing.Size(277, 22)
        Me.mnuConnectionConfiguration.Text = "Connection Configuration(&A)..."
        '
        'mnuBar7
        '
        Me.mnuBar7.Name = "mnuBar7"
        Me.mnuBar7.Size = New System.Drawing.Size(274, 6)
        '
        'mnuLoggingStart
        '
        Me.mnuLoggingStart.Name = "mnuLoggingStart"
        Me.mnuLoggingStart.ShortcutKeyDisplayString = "F7"
        Me.mnuLoggingStart.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuLoggingStart.Size = New System.Drawing.Size(277, 22)
        Me.mnuLoggingStart.Text = "Start(&S)"
        '
        'mnuLoggingStop
        '
        Me.mnuLoggingStop.Name = "mnuLoggingStop"
        Me.mnuLoggingStop.ShortcutKeyDisplayString = "F8"
        Me.mnuLoggingStop.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuLoggingStop.Size = New System.Drawing.Size(277, 22)
        Me.mnuLoggingStop.Text = "Stop(&H)"
        '
        'mnuBar8
        '
        Me.mnuBar8.Name = "mnuBar8"
        Me.mnuBar8.Size = New System.Drawing.Size(274, 6)
        '
        'mnuLoggingConfiguration
        '
        Me.mnuLoggingConfiguration.Name = "mnuLoggingConfiguration"
        Me.mnuLoggingConfiguration.ShortcutKeyDisplayString = "F9"
        Me.mnuLoggingConfiguration.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuLoggingConfiguration.Size = New System.Drawing.Size(277, 22)
        Me.mnuLoggingConfiguration.Text = "Logging Configuration(&L)..."
        '
        'mnuSelectCurrentConfigurationFile
        '
        Me.mnuSelectCurrentConfigurationFile.Name = "mnuSelectCurrentConfigurationFile"
        Me.mnuSelectCurrentConfigurationFile.Size = New System.Drawing.Size(277, 22)
        Me.mnuSelectCurrentConfigurationFile.Text = "Select Current Configuration File(&E)..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(274, 6)
        '
        'mnuSelectCurrentSenarioFile
        '
        Me.mnuSelectCurrentSenarioFile.Name = "mnuSelectCurrentSenarioFile"
        Me.mnuSelectCurrentSenarioFile.Size = New System.Drawing.Size(277, 22)
        Me.mnuSelectCurrentSenarioFile.Text = "Select Current Scenario File(&F)"
        '
        'mnuMaintenance
        '
        Me.mnuMaintenance.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddLoggerLicense, Me.mnuReadLoggerLicense, Me.mnuBar9, Me.mnuUpdateLoggerFirmware, Me.mnuUpdateAirFirmware})
        Me.mnuMaintenance.Name = "mnuMaintenance"
        Me.mnuMaintenance.Size = New System.Drawing.Size(106, 20)
        Me.mnuMaintenance.Text = "Maintenance(&M)"
        '
        'mnuAddLoggerLicense
        '
        Me.mnuAddLoggerLicense.Name = "mnuAddLoggerLicense"
        Me.mnuAddLoggerLicense.Size = New System.Drawing.Size(237, 22)
        Me.mnuAddLoggerLicense.Text = "Add Logger License(&A)..."
        '
        'mnuReadLoggerLicense
        '
        Me.mnuReadLoggerLicense.Name = "mnuReadLoggerLicense"
        Me.mnuReadLoggerLicense.Size = New System.Drawing.Size(237, 22)
        Me.mnuReadLoggerLicense.Text = "Read Logger License(&R)..."
        '
        'mnuBar9
        '
        Me.mnuBar9.Name = "mnuBar9"
        Me.mnuBar9.Size = New System.Drawing.Size(234, 6)
        '
        'mnuUpdateLoggerFirmware
        '
        Me.mnuUpdateLoggerFirmware.Name = "mnuUpdateLoggerFirmware"
        Me.mnuUpdateLoggerFirmware.Size = New System.Drawing.Size(237, 22)
        Me.mnuUpdateLoggerFirmware.Text = "Update Logger Firmware(&U)..."
        '
        'mnuUpdateAirFirmware
        '
        Me.mnuUpdateAirFirmware.Name = "mnuUpdateAirFirmware"
        Me.mnuUpdateAirFirmware.Size = New System.Drawing.Size(237, 22)
        Me.mnuUpdateAirFirmware.Text = "Update air Firmware(&F)..."
        '
        'mnuViewMenu
        '
        Me.mnuViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewFilter})
        Me.mnuViewMenu.Name = "mnuViewMenu"
        Me.mnuViewMenu.Size = New System.Drawing.Size(60, 20)
        Me.mnuViewMenu.Text = "View(&V)"
        '
        'mnuViewFilter
        '
        Me.mnuViewFilter.Name = "mnuViewFilter"
        Me.mnuViewFilter.ShortcutKeyDisplayString = "Ctrl+G"
        Me.mnuViewFilter.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuViewFilter.Size = New System.Drawing.Size(196, 22)
        Me.mnuViewFilter.Text = "View Filter(&V)..."
        '
        'mnuSearchMenu
        '
        Me.mnuSearchMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSearch, Me.mnuSearchNext, Me.mnuSearchPrev})
        Me.mnuSearchMenu.Name = "mnuSearchMenu"
        Me.mnuSearchMenu.Size = New System.Drawing.Size(74, 20)
        Me.mnuSearchMenu.Text = "Search(&S)"
        '
        'mnuSearch
        '
        Me.mnuSearch.Name = "mnuSearch"
        Me.mnuSearch.ShortcutKeyDisplayString = "Ctrl+F"
        Me.mnuSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuSearch.Size = New System.Drawing.Size(177, 22)
        Me.mnuSearch.Text = "Search(&F)..."
        '
        'mnuSearchNext
        '
        Me.mnuSearchNext.Name = "mnuSearchNext"
        Me.mnuSearchNext.ShortcutKeyDisplayString = "F3"
        Me.mnuSearchNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuSearchNext.Size = New System.Drawing.Size(177, 22)
        Me.mnuSearchNext.Text = "Next(&N)"
        '
        'mnuSearchPrev
        '
        Me.mnuSearchPrev.Name = "mnuSearchPrev"
        Me.mnuSearchPrev.ShortcutKeyDisplayString = "F4"
        Me.mnuSearchPrev.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuSearchPrev.Size = New System.Drawing.Size(177, 22)
        Me.mnuSearchPrev.Text = "Prev(&P)"
        '
        'mnuWindowMenu
        '
        Me.mnuWindowMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWindowVertical, Me.mnuWindowHorizontal, Me.mnuWindowCascade})
        Me.mnuWindowMenu.Name = "mnuWindowMenu"
        Me.mnuWindowMenu.Size = New System.Drawing.Size(82, 20)
        Me.mnuWindowMenu.Text = "Window(&W)"
        '
        'mnuWindowVertical
        '
        Me.mnuWindowVertical.Name = "mnuWindowVertical"
        Me.mnuWindowVertical.Size = New System.Drawing.Size(146, 22)
        Me.mnuWindowVertical.Text = "Vertical(&V)"
        '
        'mnuWindowHorizontal
        '
        Me.mnuWindowHorizontal.Name = "mnuWindowHorizontal"
        Me.mnuWindowHorizontal.Size = New System.Drawing.Size(146, 22)
        Me.mnuWindowHorizontal.Text = "Horizontal(&H)"
        '
        'mnuWindowCascade
        '
        Me.mnuWindowCascade.Name = "mnuWindowCascade"
        Me.mnuWindowCascade.Size = New System.Drawing.Size(146, 22)
        Me.mnuWindowCascade.Text = "Cascade(&C)"
        '
        'mnuHelpMenu
        '
        Me.mnuHelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVersion, Me.mnuBar10, Me.mnuWebPage})
        Me.mnuHelpMenu.Name = "mnuHelpMenu"
        Me.mnuHelpMenu.Size = New System.Drawing.Size(62, 20)
        Me.mnuHelpMenu.Text = "Help(&H)"
        '
        'mnuVersion
        '
        Me.mnuVersion.Name = "mnuVersion"
        Me.mnuVersion.Size = New System.Drawing.Size(152, 22)
        Me.mnuVersion.Text = "Version(&V)..."
        '
        'mnuBar10
        '
        Me.mnuBar10.Name = "mnuBar10"
        Me.mnuBar10.Size = New System.Drawing.Size(149, 6)
        '
        'mnuWebPage
        '
        Me.mnuWebPage.Name = "mnuWebPage"
        Me.mnuWebPage.Size = New System.Drawing.Size(152, 22)
        Me.mnuWebPage.Text = "WebPage(&W)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnConnect, Me.btnDisconnect, Me.ToolStripSeparator1, Me.btnLoggingStart, Me.btnLoggingStop, Me.ToolStripSeparator2, Me.btnSearch, Me.btnSearchNext, Me.btnSearchPrev, Me.lblLoggerFirmwareVersion, Me.ToolStripSeparator3, Me.btnViewFilterEnable})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(927, 60)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnConnect
        '
        Me.btnConnect.Image = CType(resources.GetObject("btnConnect.Image"), System.Drawing.Image)
        Me.btnConnect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnConnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConnect.Margin = New System.Windows.Forms.Padding(3)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(57, 54)
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnConnect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnDisconnect
        '
        Me.btnDisconnect.Image = CType(resources.GetObject("btnDisconnect.Image"), System.Drawing.Image)
        Me.btnDisconnect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDisconnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDisconnect.Margin = New System.Windows.Forms.Padding(3)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(73, 54)
        Me.btnDisconnect.Text = "Disconnect"
        Me.btnDisconnect.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDisconnect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 60)
        '
        'btnLoggingStart
        '
        Me.btnLoggingStart.AutoSize = False
        Me.btnLoggingStart.Image = CType(resources.GetObject("btnLoggingStart.Image"), System.Drawing.Image)
        Me.btnLoggingStart.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnLoggingStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLoggingStart.Margin = New System.Windows.Forms.Padding(3)
        Me.btnLoggingStart.Name = "btnLoggingStart"
        Me.btnLoggingStart.Size = New System.Drawing.Size(54, 54)
        Me.btnLoggingStart.Text = "Start"
        Me.btnLoggingStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLoggingStart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnLoggingStop
        '
        Me.btnLoggingStop.AutoSize = False
        Me.btnLoggingStop.Image = CType(resources.GetObject("btnLoggingStop.Image"), System.Drawing.Image)
        Me.btnLoggingStop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnLoggingStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLoggingStop.Margin = New System.Windows.Forms.Padding(3)
        Me.btnLoggingStop.Name = "btnLoggingStop"
        Me.btnLoggingStop.Size = New System.Drawing.Size(54, 54)
        Me.btnLoggingStop.Text = "Stop"
        Me.btnLoggingStop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLoggingStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 60)
        '
        'btnSearch
        '
        Me.btnSearch.AutoSize = False
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(54, 54)
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnSearchNext
        '
        Me.btnSearchNext.AutoSize = False
        Me.btnSearchNext.Image = CType(resources.GetObject("btnSearchNext.Image"), System.Drawing.Image)
        Me.btnSearchNext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSearchNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearchNext.Margin = New System.Windows.Forms.Padding(3)
        Me.btnSearchNext.Name = "btnSearchNext"
        Me.btnSearchNext.Size = New System.Drawing.Size(54, 54)
        Me.btnSearchNext.Text = "Next"
        Me.btnSearchNext.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSearchNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnSearchPrev
        '
        Me.btnSearchPrev.AutoSize = False
        Me.btnSearchPrev.Image = CType(resources.GetObject("btnSearchPrev.Image"), System.Drawing.Image)
        Me.btnSearchPrev.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSearchPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearchPrev.Margin = New System.Windows.Forms.Padding(3)
        Me.btnSearchPrev.Name = "btnSearchPrev"
        Me.btnSearchPrev.Size = New System.Drawing.Size(54, 54)
        Me.btnSearchPrev.Text = "Prev"
        Me.btnSearchPrev.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSearchPrev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'lblLoggerFirmwareVersion
        '
        Me.lblLoggerFirmwareVersion.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblLoggerFirmwareVersion.Name = "lblLoggerFirmwareVersion"
        Me.lblLoggerFirmwareVersion.Size = New System.Drawing.Size(46, 57)
        Me.lblLoggerFirmwareVersion.Text = "             "
        Me.lblLoggerFirmwareVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 60)
        '
        'btnViewFilterEnable
        '
        Me.btnViewFilterEnable.AutoSize = False
        Me.btnViewFilterEnable.BackColor = System.Drawing.SystemColors.Control
        Me.btnViewFilterEnable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnViewFilterEnable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnViewFilterEnable.Name = "btnViewFilterEnable"
        Me.btnViewFilterEnable.Size = New System.Drawing.Size(90, 57)
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblOneshotSend, Me.ToolStripSeparator4, Me.lblOneshotSendChannel, Me.cmbOneshotSendChannel, Me.lblOneshotSendIDFormat, Me.cmbOneshotSendIDFormat, Me.lblOneshotSendID, Me.txtOneshotSendID, Me.lblOneshotSendData, Me.txtOneshotSendData, Me.btnOneshotSend})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 84)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(927, 29)
        Me.ToolStrip2.TabIndex = 3
        Me.ToolStrip2.Text = "ToolStrip1"
        '
        'lblOneshotSend
        '
        Me.lblOneshotSend.Name = "lblOneshotSend"
        Me.lblOneshotSend.Size = New System.Drawing.Size(86, 26)
        Me.lblOneshotSend.Text = "Oneshot Send"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 29)
        '
        'lblOneshotSendChannel
        '
        Me.lblOneshotSendChannel.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblOneshotSendChannel.Name = "lblOneshotSendChannel"
        Me.lblOneshotSendChannel.Size = New System.Drawing.Size(54, 23)
        Me.lblOneshotSendChannel.Text = "Channel"
        '
        'cmbOneshotSendChannel
        '
        Me.cmbOneshotSendChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOneshotSendChannel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmbOneshotSendChannel.Items.AddRange(New Object() {""})
        Me.cmbOneshotSendChannel.Margin = New System.Windows.Forms.Padding(0, 3, 10, 3)
        Me.cmbOneshotSendChannel.Name = "cmbOneshotSendChannel"
        Me.cmbOneshotSendChannel.Size = New System.Drawing.Size(75, 23)
        '
        'lblOneshotSendIDFormat
        '
        Me.lblOneshotSendIDFormat.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblOneshotSendIDFormat.Name = "lblOneshotSendIDFormat"
        Me.lblOneshotSendIDFormat.Size = New System.Drawing.Size(61, 23)
        Me.lblOneshotSendIDFormat.Text = "ID Format"
        '
        'cmbOneshotSendIDFormat
        '
        Me.cmbOneshotSendIDFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOneshotSendIDFormat.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmbOneshotSendIDFormat.Margin = New System.Windows.Forms.Padding(0, 3, 10, 3)
        Me.cmbOneshotSendIDFormat.Name = "cmbOneshotSendIDFormat"
        Me.cmbOneshotSendIDFormat.Size = New System.Drawing.Size(100, 23)
        '
        'lblOneshotSendID
        '
        Me.lblOneshotSendID.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblOneshotSendID.Name = "lblOneshotSendID"
        Me.lblOneshotSendID.Size = New System.Drawing.Size(19, 23)
        Me.lblOneshotSendID.Text = "ID"
        '
        'txtOneshotSendID
        '
        Me.txtOneshotSendID.BackColor = System.Drawing.Color.White
        Me.txtOneshotSendID.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.txtOneshotSendID.Margin = New System.Windows.Forms.Padding(0, 3, 10, 3)
        Me.txtOneshotSendID.MaxLength = 8
        Me.txtOneshotSendID.Name = "txtOneshotSendID"
        Me.txtOneshotSendID.Size = New System.Drawing.Size(100, 23)
        Me.txtOneshotSendID.TextBox.MinimumSize = Me.txtOneshotSendID.Size
        '
        'lblOneshotSendData
        '
        Me.lblOneshotSendData.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblOneshotSendData.Name = "lblOneshotSendData"
        Me.lblOneshotSendData.Size = New System.Drawing.Size(33, 23)
        Me.lblOneshotSendData.Text = "Data"
        '
        'txtOneshotSendData
        '
        Me.txtOneshotSendData.BackColor = System.Drawing.Color.White
        Me.txtOneshotSendData.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.txtOneshotSendData.Margin = New System.Windows.Forms.Padding(0, 3, 10, 3)
        Me.txtOneshotSendData.Name = "txtOneshotSendData"
        Me.txtOneshotSendData.Size = New System.Drawing.Size(200, 23)
        Me.txtOneshotSendData.TextBox.MinimumSize = Me.txtOneshotSendData.Size
        '
        'btnOneshotSend
        '
        Me.btnOneshotSend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnOneshotSend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOneshotSend.Margin = New System.Windows.Forms.Padding(0, 3, 10, 3)
        Me.btnOneshotSend.Name = "btnOneshotSend"
        Me.btnOneshotSend.Size = New System.Drawing.Size(119, 23)
        Me.btnOneshotSend.Text = "Oneshot Send Exec"
        '
        'dlgFileOpen
        '
        Me.dlgFileOpen.FileName = "OpenFileDialog1"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 692)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
