' A Windows Forms dialog for editing logging settings for two CAN channels and the shared start,
' end, sampling, trigger, sleep, log file and storage options. The constructor keeps the given
' CommAir and LoggingConfiguration and creates a separate empty LoggingConfiguration in _tempConf.
' On load, each init routine fills its controls' choices and sets them from _loggingConf. The
' setXxxEnable calls then read those checkbox and radio states to enable or disable dependent
' items. Finally, the first menu entry and its configuration page are shown.
Partial Public Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

#Region "固定値群"

#End Region

    Public Sub New(ByVal commAir As CommAir, ByVal loggingConfiguration As LoggingConfiguration)

        InitializeComponent()

        _commAir = commAir
        _loggingConf = loggingConfiguration
        ' _tempConf starts as its own new instance, not the configuration passed in.
        _tempConf = New LoggingConfiguration()
    End Sub

#Region "初期化処理"
    ''' <summary>
    ''' The order matters: the init routines must set the checkboxes and radio buttons from
    ''' _loggingConf before the enable routines read their Checked values. Otherwise, item enabling
    ''' would follow the designer defaults instead of the stored settings.
    ''' </summary>
    Private Sub frmLoggingConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        initCAN1LoggingItem()
        initCAN1ReceiveFilterItem()
        initCAN1SendItem()

        initCAN2LoggingItem()
        initCAN2ReceiveFilterItem()
        initCAN2SendItem()

        initStartEndTriggerItem()
        initLoggingStartItem()
        initLoggingEndItem()
        initCycleSamplingItem()
        initTriggerOutItem()
        initSleepItem()
        initLogfileItem()
        initStorageSizeItem()

        '機能の有効無効設定
        setCAN1LoggingItemEnable(chkLoggingConfigurationCAN1LoggingEnable.Checked)

        setCAN1ReceiveFilterItemEnable(chkLoggingConfigurationCAN1ReceiveFilterEnable.Checked)
        setCAN1SendItemEnable(chkLoggingConfigurationCAN1SendEnable.Checked)
        setCAN2LoggingItemEnable(chkLoggingConfigurationCAN2LoggingEnable.Checked)
        setCAN2ReceiveFilterItemEnable(chkLoggingConfigurationCAN2ReceiveFilterEnable.Checked)
        setCAN2SendItemEnable(chkLoggingConfigurationCAN2SendEnable.Checked)

        ' Only the checked start and end option's own sub-items are enabled, so inputs for
        ' unselected trigger sources stay disabled.
        setLoggingStartCANReceiveItemEnable(radLoggingConfigurationLoggingStartCanReceive.Checked)
        setLoggingStartTriggerInItemEnable(radLoggingConfigurationLoggingStartTriggerIN.Checked)
        setLoggingEndCANReceiveItemEnable(radLoggingConfigurationLoggingEndCanReceive.Checked)
        setLoggingEndTriggerInItemEnable(radLoggingConfigurationLoggingEndTriggerIN.Checked)
        setLoggingEndTimeItemEnable(radLoggingConfigurationLoggingEndTime.Checked)

        setLoggingSleepItemEnable(chkLoggingConfigurationLoggingSleepEnable.Checked)

        'メニュー先頭を選択
        lstLoggingConfigurationMenu.SelectedIndex = 0
        ' The first configuration page is shown so that it matches the menu entry selected above.
        changeConfigurationItem(0)
    End Sub

    ''' <summary>
    ''' Each list is cleared before it is filled, so calling this again does not duplicate entries.
    ''' The add order is the index mapping for stored values. For example, a CANxBaudrate(0) of 2
    ''' selects the third entry, STR_500K.
    ''' </summary>
    Private Sub initCAN1LoggingItem()
        '初期化
        cmbLoggingConfigurationCAN1LoggingBaud.Items.Clear()
        cmbLoggingConfigurationCAN1LoggingBaud.Items.Add(STR_125K)
        cmbLoggingConfigurationCAN1LoggingBaud.Items.Add(STR_250K)
        cmbLoggingConfigurationCAN1LoggingBaud.Items.Add(STR_500K)
        cmbLoggingConfigurationCAN1LoggingBaud.Items.Add(STR_1000K)

        cmbLoggingConfigurationCAN1LoggingSamplePoint.Items.Clear()
        cmbLoggingConfigurationCAN1LoggingSamplePoint.Items.Add(STR_60PER)
        cmbLoggingConfigurationCAN1LoggingSamplePoint.Items.Add(STR_65PER)
        cmbLoggingConfigurationCAN1LoggingSamplePoint.Items.Add(STR_70PER)
        cmbLoggingConfigurationCAN1LoggingSamplePoint.Items.Add(STR_75PER)
        cmbLoggingConfigurationCAN1LoggingSamplePoint.Items.Add(STR_80PER)
        cmbLoggingConfigurationCAN1LoggingSamplePoint.Items.Add(STR_85PER)

        cmbLoggingConfigurationCAN1LoggingReceiveACK.Items.Clear()
        cmbLoggingConfigurationCAN1LoggingReceiveACK.Items.Add(STR_ACK_ON)
        cmbLoggingConfigurationCAN1LoggingReceiveACK.Items.Add(STR_ACK_OFF)

        '現在の設定値に合わせる
        chkLoggingConfigurationCAN1LoggingEnable.Checked = Enable_DisableToBool(_loggingConf.CANxEnable(0))
        ' Index 0 of each CANx array is CAN1. Stored values become list positions directly, so
        ' baud must be 0–3, sample point 0–5 and ACK 0–1. A larger value makes ComboBox throw
        ' ArgumentOutOfRangeException.
        cmbLoggingConfigurationCAN1LoggingBaud.SelectedIndex = _loggingConf.CANxBaudrate(0)
        cmbLoggingConfigurationCAN1LoggingSamplePoint.SelectedIndex = _loggingConf.CANxSamplepoint(0)
        cmbLoggingConfigurationCAN1LoggingReceiveACK.SelectedIndex = _loggingConf.CANxReceiveACK(0)
    End Sub
#End Region

End Class
