' Declares the main window's state, constants and designer-created controls: connection settings
' and the communication instance, logging and view state, status texts, timeouts, frame
' status-word bit masks, and the menu, toolbar, timer and dialog components. The ERRTYPE and
' DATATYPE value constants fit inside the BIT_ERRTYPE and BIT_DATATYPE masks, so a status word is
' masked first and the result compared with those values. The disposal override releases the
' designer container before handing off to the base form. Every control field is declared
' WithEvents, so handlers bound with Handles follow whichever instance is assigned to the field.
Imports FENNORIA.libProgrammerUSB
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' ダウンロードファイルサイズ上限
    Private Const DOWNLOAD_FILESIZE_MAX As Integer = 4 * 1024 * 1024
    ''''''''''''''''''''''''''''''''''''''''
    ' 内部変数
    ''''''''''''''''''''''''''''''''''''''''
    Private _strConnectionType As String       ' 接続手段(TCP,UDP)
    ''' <summary>
    ''' The connection type is a plain String, so nothing here limits it to TCP or UDP, and the port
    ''' is an unrestricted Integer; until assigned these hold Nothing, Nothing and 0.
    ''' </summary>
    Private _strConnectionIPaddr As String       ' IPアドレス
    Private _intConnectionPortNum As Integer         ' ポート番号
    ''' <summary>
    ''' Stays Nothing until an instance is assigned, so any call through it before then raises
    ''' NullReferenceException.
    ''' </summary>
    Private _commAir As CommAir                    ' 通信インスタンス
    ''' <summary>
    ''' Starts as False, the Boolean default.
    ''' </summary>
    Private _blnLoggingStop As Boolean                   ' ロギング停止中フラグ（通信中にフォーム移行制御用)
    ''' <summary>
    ''' Whether a view form is held is recorded both here and in _blnHasChildWindow, so keeping the
    ''' two in step depends on updating them together.
    ''' </summary>
    Private _formChild As frmLogView                ' ロギングデータ表示用フォーム
    ''' <summary>
    ''' Starts at 0, so window numbering begins from 0 unless it is set first.
    ''' </summary>
    Private _intChildWindowNumber As Integer             ' ロギングデータ表示用フォームへのウィンドウ連番
    ''' <summary>
    ''' This field and the filter, temporary path and search condition fields below are reference
    ''' fields that hold Nothing until assigned.
    ''' </summary>
    Private _loggingConf As LoggingConfiguration     ' ロギング設定情報
    Private _viewFilter As ViewFilter                ' ビュー表示用フィルター定義
    Private _strTmpFilePath As String                    ' 一時ファイルパス
    Private _searchCondition As SearchCondition          ' ビュー検索条件
    ''' <summary>
    ''' Holds the search box form separately from the view form, so each has its own lifetime.
    ''' </summary>
    Private _frmSrh As frmSearch                         ' 検索ボックスフォーム
    ''' <summary>
    ''' CommunicationState is held here as the form's own record of the link status.
    ''' </summary>
    Private _commState As CommunicationState         ' 通信状態
    Private _blnHasChildWindow As Boolean                ' 表示用フォームを保持しているか
    ''''''''''''''''''''''''''''''''''''''''
    ' メインフォームのステート用変数
    ''''''''''''''''''''''''''''''''''''''''
    Private _labelState As String         ' 状態表示用テキスト
    ''' <summary>
    ''' These label texts are stored as strings apart from any control, so changing a field does not
    ''' update what is on screen.
    ''' </summary>
    Private _labelVersion As String       ' バージョン表示用テキスト
    Private _labelHardSerial As String    ' シリアルナンバー表示用テキスト
    Private _labelConfigFilename As String         ' コンフィグファイル名称表示用テキスト
    Private _labelSenarioFilename As String         ' シナリオファイル名称表示用テキスト
    ''' <summary>
    ''' No unit is stated for the three timeouts and each starts at 0; receiving has two separate
    ''' limits, standard and the Del variant, against one send limit.
    ''' </summary>
    Private _SendTimeout As Integer             'タイムアウト時間
    Private _ReceiveTimeoutStd As Integer             'タイムアウト時間（標準）
    Private _ReceiveTimeoutDel As Integer             'タイムアウト時間
    '2011.03.02 add
    Private _folderSize As FolderSizeChecker

    ' 受信フィルター定義
    ' ビットフィールド定数定義
    Private Const ERRTYPE_NONE1 As Integer = 0        ' ビットフィールドERRTYPEのエラーなし
    ''' <summary>
    ''' BIT_ERRTYPE (&amp;H7) keeps the low three bits, so the masked value ranges 0 to 7; both 0
    ''' and 7 mean no error, and 3, 4 and 5 match no constant here. For example, &amp;H2805 And
    ''' &amp;H7 = 5, which is none of these.
    ''' </summary>
    Private Const ERRTYPE_STUFF As Integer = 1        ' ビットフィールドERRTYPEのスタッフエラー
    Private Const ERRTYPE_FORM As Integer = 2        ' ビットフィールドERRTYPEのフォームエラー
    Private Const ERRTYPE_CRC As Integer = 6        ' ビットフィールドERRTYPEのCRCエラー
    Private Const ERRTYPE_NONE2 As Integer = 7        ' ビットフィールドERRTYPEのエラーなし
    'DATATYPE確認用定数定義
    Private Const DATATYPE_DATA As Integer = CInt(&H0000) ' データフレーム
    Private Const DATATYPE_REMOTE As Integer = CInt(&H1000) ' リモートフレーム
    Private Const DATATYPE_ERROR As Integer = CInt(&H2000) ' エラーフレーム

    ' ビットフィールド定数定義
    Private Const BIT_ERRTYPE As UInteger = &H7UI         ' ERRTYPEのビットマスク
    ''' <summary>
    ''' Single-bit masks are tested with (status And mask) &lt;&gt; 0; in &amp;H2805 neither the
    ''' ERROR_PASSIVE bit (&amp;H20) nor the BUSOFF bit (&amp;H80) is set.
    ''' </summary>
    Private Const BIT_ERROR_PASSIVE As UInteger = &H20UI        ' ERROR_PASSIVEのビットマスク
    Private Const BIT_BUSOFF As UInteger = &H80UI        ' BUSOFFのビットマスク
    Private Const BIT_TIMESTAMP As UInteger = &H100UI       ' TIMESTAMPのビットマスク
    ''' <summary>
    ''' One bit can tell apart only two channel values; in &amp;H2805 this bit (&amp;H200) is clear.
    ''' </summary>
    Private Const BIT_CAN_CHANNEL As UInteger = &H200UI       ' チャンネルのビットマスク
    ''' <summary>
    ''' In &amp;H2805 this bit (&amp;H800) is set.
    ''' </summary>
    Private Const BIT_TXRX As UInteger = &H800UI       ' TXRXのビットマスク
    Private Const BIT_DATATYPE As UInteger = &H3000UI      ' DATATYPEのビットマスク

    ' その他定数定義
    Private Const RECEIVE_FILTER_ITEM_MAX As Integer = 16 ' 受信フィルター最大数

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' When disposing is False, as on the finalizer path, managed components are left
            ' alone; components is Nothing when no container-owned component exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls directly, not only
    ''' this form.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggerMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggingConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggingStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoggingStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBar8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSearchMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisconnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBar7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuConnectionConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBar1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewFilter As System.Windows.Forms.ToolStripMenuItem
    'ツールバー関連
    'ツールバー 定義
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Toolbar buttons and menu items such as btnConnect and mnuConnect are distinct objects, so
    ''' enabling or disabling one leaves the other unchanged.
    ''' </summary>
    Friend WithEvents btnConnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDisconnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLoggingStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLoggingStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSearchNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSearchPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' The channel and ID format pickers are ToolStripComboBox controls, while ID and data are
    ''' free-text boxes whose contents arrive as strings with no format enforced by the control.
    ''' </summary>
    Friend WithEvents lblOneshotSendChannel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbOneshotSendChannel As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblOneshotSendIDFormat As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbOneshotSendIDFormat As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblOneshotSendID As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtOneshotSendID As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblOneshotSendData As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtOneshotSendData As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnOneshotSend As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblLoggerFirmwareVersion As System.Windows.Forms.ToolStripLabel
    Friend WithEvents mnuWindowMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowVertical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowHorizontal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowCascade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBar2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuConfigurationFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectCurrentConfigurationFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenLogFileFromPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenLogFileFromAir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoadConfigurationFileFromPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoadConfigurationFileFromAir As System.Windows.Forms.ToolStripMenuItem
    'タイマーコントロール 定義
    Friend WithEvents tmrLogging As System.Windows.Forms.Timer
    ' ファイルダイアログオブジェクト定義
    Friend WithEvents dlgFileSave As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' As fields, the file and folder dialogs are reused, so properties such as FileName keep the
    ''' value from the previous ShowDialog call unless reset.
    ''' </summary>
    Friend WithEvents dlgFileOpen As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' The maintenance menu groups license and firmware items under one parent item, with mnuBar9
    ''' separating the two groups.
    ''' </summary>
    Friend WithEvents mnuMaintenance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddLoggerLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReadLoggerLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBar9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpdateLoggerFirmware As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateAirFirmware As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPurgeConfigurationFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveConfigurationFileToAir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveConfigurationFileToPC As System.Windows.Forms.ToolStripMenuItem
    '2009.09.02 Add
    Friend WithEvents mnuBar5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBar6 As System.Windows.Forms.ToolStripSeparator
    '2010/02/20 ADD Start
    Friend WithEvents dlgFolderSelect As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A toolbar button for the view filter, separate from the mnuViewFilter menu item.
    ''' </summary>
    Friend WithEvents btnViewFilterEnable As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuSaveLogFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUploadLogFiles As System.Windows.Forms.ToolStripMenuItem
    '2010/02/20 ADD End
    Friend WithEvents mnuPurgeLogFileOneFile As System.Windows.Forms.ToolStripMenuItem
    '2011/03/02 ADD Start
    Friend WithEvents mnuPurgeAllLogFileAllFiles As System.Windows.Forms.ToolStripMenuItem
    '2011/03/02 ADD End
    Friend WithEvents mnuBar3 As System.Windows.Forms.ToolStripSeparator
    '2011/06/23
    Friend WithEvents mnuBar4 As System.Windows.Forms.ToolStripSeparator
    '2011/06/23 ADD Start
    Friend WithEvents mnuBar10 As System.Windows.Forms.ToolStripSeparator
    '2011/06/23 ADD End
    '2011/08/19 Mod Start for V2.2.5
    Friend WithEvents mnuWebPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblOneshotSend As System.Windows.Forms.ToolStripLabel
    '2011/08/19 Mod End for V2.2.5
    '2012/01/26 ADD Start for V2.2.6
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' These menu items duplicate btnSearchNext and btnSearchPrev, and each needs its own enabled
    ''' state.
    ''' </summary>
    Friend WithEvents mnuSearchNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSearchPrev As System.Windows.Forms.ToolStripMenuItem
    '2012/01/26 ADD End
    '2014/12/08 ADD Start
    Friend WithEvents mnuToolFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolFiletoair As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Sits beside mnuSelectCurrentConfigurationFile as a separate menu item, so each can be
    ''' enabled on its own.
    ''' </summary>
    Friend WithEvents mnuSelectCurrentSenarioFile As System.Windows.Forms.ToolStripMenuItem
    '2014/12/08 ADD End

End Class
