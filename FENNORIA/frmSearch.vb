' Edits the log search condition for a CAN log view and then starts a forward or backward search
' from the view's selected row. On load the combo boxes and hex text boxes are filled from the
' shared condition. Next or Prev clears a scratch condition, then validates and parses the inputs
' into it. On success it builds binary value and mask arrays plus string patterns, copies the
' scratch into the shared condition, and asks the log view to search with it. On failure the
' shared condition is left untouched.
Option Explicit On
Option Strict On

Imports libProgrammerUSB
Imports System.Windows.Forms


Public Class frmSearch

    ''' <summary>
    ''' Item text for the combo boxes; the order in which these are added must match the numeric
    ''' values of the SearchCondition enums, because indexes and enum values are cast directly into
    ''' each other.
    ''' </summary>
    Private Const STR_CH1 As String = "Ch1"
    Private Const STR_CH2 As String = "Ch2"
    Private Const STR_STANDARD As String = "Standard"
    Private Const STR_EXTENDED As String = "Extended"
    Private Const STR_TX As String = "Tx"
    Private Const STR_RX As String = "Rx"
    Private Const STR_DATAFRAME As String = "Data Frame"
    Private Const STR_REMOTEFRAME As String = "Remote Frame"
    Private Const STR_ERRORFRAME As String = "Error Frame"
    Private Const STR_ANY As String = "Any"

    ''' <summary>
    ''' Condition owned by the caller; it is read on load and overwritten only after a successful
    ''' validation.
    ''' </summary>
    Private _search As SearchCondition
    ''' <summary>
    ''' Log view that performs the actual search from its current selection.
    ''' </summary>
    Private _child As frmLogView
    ''' <summary>
    ''' Scratch condition that receives parsed input, so a failed validation never leaves
    ''' half-written values in _search.
    ''' </summary>
    Private _tempSearch As SearchCondition

    Public Sub New(ByVal search As SearchCondition, ByVal childWindow As frmLogView)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _search = search
        _child = childWindow
        _tempSearch = New SearchCondition
    End Sub

    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        initControl()
    End Sub

    Private Sub initControl()

        ' Each combo box is cleared before it is filled, so calling this again does not duplicate
        ' items; the last entry is always the "Any" choice.
        cmbSearchChannel.Items.Clear()
        cmbSearchChannel.Items.Add(STR_CH1)
        cmbSearchChannel.Items.Add(STR_CH2)
        cmbSearchChannel.Items.Add(STR_ANY)

        cmbSearchIDFormat.Items.Clear()
        cmbSearchIDFormat.Items.Add(STR_STANDARD)
        cmbSearchIDFormat.Items.Add(STR_EXTENDED)
        cmbSearchIDFormat.Items.Add(STR_ANY)

        cmbSearchTxRx.Items.Clear()
        cmbSearchTxRx.Items.Add(STR_RX)
        cmbSearchTxRx.Items.Add(STR_TX)
        cmbSearchTxRx.Items.Add(STR_ANY)

        cmbSearchMessageType.Items.Clear()
        cmbSearchMessageType.Items.Add(STR_DATAFRAME)
        cmbSearchMessageType.Items.Add(STR_REMOTEFRAME)
        cmbSearchMessageType.Items.Add(STR_ERRORFRAME)
        cmbSearchMessageType.Items.Add(STR_ANY)


        ' Enum values are used as item indexes, e.g. a Channel value of 2 selects "Any"; a value
        ' outside the item range would make SelectedIndex throw.
        cmbSearchChannel.SelectedIndex = CInt(_search.Channel)
        cmbSearchIDFormat.SelectedIndex = CInt(_search.CanIDFormat)
        cmbSearchTxRx.SelectedIndex = CInt(_search.TxRx)
        cmbSearchMessageType.SelectedIndex = CInt(_search.Type)

        txtSearchCanData.Text = ""
        If _search.DataInput Then
            Dim i As Integer   '汎用カウンタ
            ' Each stored byte is written as two hex digits followed by a space, and the trailing
            ' space is trimmed; e.g. Data {&H1A, &H02} with DataLength 2 shows "1A 02".
            For i = 0 To _search.DataLength - 1
                txtSearchCanData.Text += String.Format("{0:X2}", _search.Data(i)) + " "
            Next
            txtSearchCanData.Text = txtSearchCanData.Text.Trim
        End If

        txtSearchCanDataMask.Text = ""
        If _search.DataMaskInput Then
            Dim i As Integer   '汎用カウンタ
            For i = 0 To _search.DataMaskLength - 1
                txtSearchCanDataMask.Text += String.Format("{0:X2}", _search.DataMask(i)) + " "
            Next
            txtSearchCanDataMask.Text = txtSearchCanDataMask.Text.Trim
        End If

        If (_search.CanIDInput) Then
            ' A standard ID is shown with 3 hex digits (e.g. &H7FF gives "7FF"); extended and
            ' "Any" formats use 8 digits (e.g. &H1ABCDEF gives "01ABCDEF").
            If (_search.CanIDFormat = SearchCondition.CAN_ID_Format.STANDARD) Then
                txtSearchCanID.Text = String.Format("{0:X3}", _search.CanID)
            Else
                txtSearchCanID.Text = String.Format("{0:X8}", _search.CanID)
            End If
        Else
            txtSearchCanID.Text = ""
        End If

        ' The ID mask follows the same width rule as the ID, based on the stored ID format.
        If _search.CanIDMaskInput Then
            If (_search.CanIDFormat = SearchCondition.CAN_ID_Format.STANDARD) Then
                txtSearchIDMask.Text = String.Format("{0:X3}", _search.CanIDMask)
            Else
                txtSearchIDMask.Text = String.Format("{0:X8}", _search.CanIDMask)
            End If
        Else
            txtSearchIDMask.Text = ""
        End If

        '諸事情により、フォントを再度適用
        txtSearchCanID.Font = New Font("Courier New", 9.0!)
        txtSearchIDMask.Font = New Font("Courier New", 9.0!)
        txtSearchCanData.Font = New Font("Courier New", 9.0!)
        txtSearchCanDataMask.Font = New Font("Courier New", 9.0!)

    End Sub

    Private Sub btnSearchNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchNext.Click

        Dim s As String = ""
        '条件の一時保管場所を空にする
        _tempSearch.clearAllSerachCondition()
        ' An empty return means validation succeeded and _search now holds the new condition; any
        ' other text is the error to show while the dialog stays open.
        s = saveSearchCondition()
        If (s.Length = 0) Then
            ' _search is passed after saveSearchCondition has loaded the scratch values into it.
            _child.searchNext(_child.SelectedIndex, _search)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox(s, MsgBoxStyle.Critical, "FENNORIA")
        End If
    End Sub

    Private Sub btnSearchPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchPrev.Click

        Dim s As String = ""
        '条件の一時保管場所を空にする
        _tempSearch.clearAllSerachCondition()
        s = saveSearchCondition()
        If (s.Length = 0) Then
            _child.searchPrev(_child.SelectedIndex, _search)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox(s, MsgBoxStyle.Critical, "FENNORIA")
        End If
    End Sub

    Private Sub btnSearchCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCancel.Click
        ' Cancel never calls saveSearchCondition, so _search keeps its previous contents.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearchCanID_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearchCanID.KeyPress
        Dim c As Char
        ' When the helper returns the null character the key is swallowed; otherwise the typed key
        ' is replaced by the character the helper returns.
        c = FENNORIA_Shared.checkHexCharOrBackSpace(e.KeyChar)
        If c = Nothing Then
            e.Handled = True
        Else
            e.KeyChar = c
        End If
    End Sub

    Private Sub txtSearchIDMask_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearchIDMask.KeyPress
        Dim c As Char
        c = FENNORIA_Shared.checkHexCharOrBackSpace(e.KeyChar)
        If c = Nothing Then
            e.Handled = True
        Else
            e.KeyChar = c
        End If
    End Sub

    Private Sub txtSearchCanData_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearchCanData.KeyPress
        Dim c As Char
        ' A space is let through unchanged so the data field can hold several bytes separated by
        ' spaces; every other key goes through the hex filter.
        If (e.KeyChar <> " "c) Then
            c = FENNORIA_Shared.checkHexCharOrBackSpace(e.KeyChar)
            If c = Nothing Then
                e.Handled = True
            Else
                e.KeyChar = c
            End If
        End If
    End Sub

    Private Sub txtSearchCanDataMask_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearchCanDataMask.KeyPress
        Dim c As Char
        ' Same rule as the data field: spaces separate mask bytes.
        If (e.KeyChar <> " "c) Then
            c = FENNORIA_Shared.checkHexCharOrBackSpace(e.KeyChar)
            If c = Nothing Then
                e.Handled = True
            Else
                e.KeyChar = c
            End If
        End If
    End Sub

    Private Function saveSearchCondition() As String

        Dim i As Integer    '汎用カウンタ
        Dim s As String = ""
        Dim data() As String
        Try
            ' SelectedIndex is cast straight to the enum, so combo item order and enum order must
            ' stay in step.
            _tempSearch.Channel = CType(cmbSearchChannel.SelectedIndex, SearchCondition.CAN_Channel)
            _tempSearch.CanIDFormat = CType(cmbSearchIDFormat.SelectedIndex, SearchCondition.CAN_ID_Format)
            _tempSearch.TxRx = CType(cmbSearchTxRx.SelectedIndex, SearchCondition.TX_RX)
            _tempSearch.Type = CType(cmbSearchMessageType.SelectedIndex, SearchCondition.FrameType)

            If (txtSearchCanID.Text.Length = 0) Then
                _tempSearch.CanIDInput = False
                _tempSearch.CanID = 0
            Else
                _tempSearch.CanIDInput = True
                ' Text is parsed as base-16 Int32, so an 8-digit value with the top bit set, e.g.
                ' "80000000", becomes negative and fails the range check below; non-hex or
                ' too-long text throws and lands in the Catch.
                _tempSearch.CanID = Convert.ToInt32(txtSearchCanID.Text, 16)
            End If

            If (txtSearchIDMask.Text.Length = 0) Then
                _tempSearch.CanIDMaskInput = False
                _tempSearch.CanIDMask = 0
            Else
                _tempSearch.CanIDMaskInput = True
                _tempSearch.CanIDMask = Convert.ToInt32(txtSearchIDMask.Text, 16)
            End If

            'CANID
            If (_tempSearch.CanIDFormat = SearchCondition.CAN_ID_Format.STANDARD) Then
                ' Standard IDs are limited to 11 bits (0 to 2047); the Else branch applies the
                ' 29-bit limit (0 to 536870911) to both extended and "Any" formats.
                If (_tempSearch.CanID > 2047 _
                    OrElse _tempSearch.CanIDMask > 2047 _
                    OrElse _tempSearch.CanID < 0 _
                    OrElse _tempSearch.CanIDMask < 0) Then
                    s = "120:Search Item Input Error."
                End If
            Else
                If (_tempSearch.CanID > 536870911 _
                    OrElse _tempSearch.CanIDMask > 536870911 _
                    OrElse _tempSearch.CanID < 0 _
                    OrElse _tempSearch.CanIDMask < 0) Then
                    s = "120:Search Item Input Error."
                End If
            End If

            'CAN DATA
            If (s.Length = 0) Then
                'まずはすべて初期化
                For i = 0 To 7
                    _tempSearch.Data(i) = 0
                    _tempSearch.DataMask(i) = &HFF
                Next

                If (txtSearchCanData.Text.Trim.Length = 0) Then
                    'すべて空ならば入力なしとする
                    _tempSearch.DataInput = False
                Else
                    _tempSearch.DataInput = True
                    ' Splitting on spaces with empty entries dropped tolerates repeated spaces;
                    ' e.g. "1A  2 FF" gives three tokens, DataLength 3, and Data 1A, 02, FF.
                    data = txtSearchCanData.Text.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                    If (data.Length > 8) Then
                        s = "120:Search Item Input Error."
                    Else
                        _tempSearch.DataLength = data.Length
                    End If
                    If (s.Length = 0) Then
                        '1Byte単位でデータ化、2Byte以上はエラーとする
                        For i = 0 To data.Length - 1
                            ' Tokens longer than two characters are rejected, so each token is
                            ' exactly one byte.
                            If (data(i).Length > 2) Then
                                s = "120:Search Item Input Error."
                                Exit For
                            End If
                            _tempSearch.Data(i) = Convert.ToByte(data(i), 16)
                        Next
                    End If

                End If

            End If

            'CAN DATA MASK
            If (s.Length = 0) Then
                If (txtSearchCanDataMask.Text.Trim.Length = 0) Then
                    'すべて空ならば入力なしとする
                    _tempSearch.DataMaskInput = False
                Else
                    _tempSearch.DataMaskInput = True
                    ' Mask bytes are parsed like data bytes; only the first DataMaskLength entries
                    ' are overwritten, and the rest keep &HFF.
                    data = txtSearchCanDataMask.Text.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                    If (data.Length > 8) Then
                        s = "120:Search Item Input Error."
                    Else
                        _tempSearch.DataMaskLength = data.Length
                    End If
                    If (s.Length = 0) Then
                        '1Byte単位でデータ化、2Byte以上はエラーとする
                        For i = 0 To data.Length - 1
                            If (data(i).Length > 2) Then
                                s = "120:Search Item Input Error."
                                Exit For
                            End If
                            _tempSearch.DataMask(i) = Convert.ToByte(data(i), 16)
                        Next
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any conversion failure, such as text that is not hex or a value too large for Int32
            ' or Byte, is reported with the same generic message.
            s = "120:Search Item Input Error."
        End Try

        If (s.Length = 0) Then
            ' The binary and string patterns are built on the scratch before it is loaded, so
            ' _search receives a complete condition in one step.
            createFastSearchCondition(_tempSearch)
            _search.load(_tempSearch)

        End If

        Return s
    End Function

    Private Sub createFastSearchCondition(ByVal sCon As SearchCondition)

        Dim i As Integer
        Dim b() As Byte

        'デフォルト状態を設定
        For i = 0 To 22
            sCon(i) = 0
            sCon.SearchMaskBin(i) = 0
        Next

        'データ化
        'データフレーム1Byte目
        If sCon.Channel = SearchCondition.CAN_Channel.CHANNEL2 Then sCon(1) = sCon(1) Or CByte(&H2)
        If sCon.TxRx = SearchCondition.TX_RX.TX Then sCon(1) = sCon(1) Or CByte(&H8)
        Select Case sCon.Type
            Case SearchCondition.FrameType.REMOTE
                sCon(1) = sCon(1) Or CByte(&H10)
            Case SearchCondition.FrameType.ERR
                sCon(1) = sCon(1) Or CByte(&H20)
        End Select

        'データフレーム2Byte目～5Byte目
        b = BitConverter.GetBytes(sCon.CanID)
        ' Bytes 10 to 13 take the ID in the machine's byte order from BitConverter; e.g. &H123 on
        ' a little-endian machine gives 23 01 00 00.
        For i = 0 To 3
            sCon(10 + i) = b(i)
        Next
        ' The extended format sets the top bit of byte 13, e.g. &H1ABCDEF gives EF CD AB 81.
        If sCon.CanIDFormat = SearchCondition.CAN_ID_Format.EXTENDED Then sCon(13) = sCon(13) Or CByte(&H80)

        'データフレーム16Byte目
        sCon(14) = CByte(sCon.DataLength)

        'データフレーム17Byte目～24Byte目
        For i = 0 To 7
            sCon(15 + i) = sCon.Data(i)
        Next

        'マスク生成
        'マスクはすべて1で初期化し、すべてのデータを0にすることで0x00、その後、マスク指定の部分のみ0xFFに変更する
        'データフレーム1Byte目
        sCon.SearchMaskBin(0) = CByte(&HFF)
        ' Byte 0 is fully ignored; &HC5 ignores bits 0, 2, 6 and 7 of byte 1, leaving only the
        ' channel, Tx/Rx and frame-type bits compared unless they are set to "Any".
        sCon.SearchMaskBin(1) = sCon.SearchMaskBin(1) Or CByte(&HC5)
        If sCon.Channel = SearchCondition.CAN_Channel.ANY Then sCon.SearchMaskBin(1) = sCon.SearchMaskBin(1) Or CByte(&H2)
        If sCon.TxRx = SearchCondition.TX_RX.ANY Then sCon.SearchMaskBin(1) = sCon.SearchMaskBin(1) Or CByte(&H8)
        If sCon.Type = SearchCondition.FrameType.ANY Then sCon.SearchMaskBin(1) = sCon.SearchMaskBin(1) Or CByte(&H30)

        'データフレーム2Byte目～5Byte目
        For i = 0 To 7
            ' Bytes 2 to 9 are always ignored.
            sCon.SearchMaskBin(2 + i) = CByte(&HFF)
        Next
        ' With no ID input all 29 ID bits are ignored; with an ID but no mask the mask is 0 and
        ' the ID must match exactly; otherwise the user's ID mask is used as given.
        If sCon.CanIDInput Then
            If sCon.CanIDMaskInput Then
                b = BitConverter.GetBytes(sCon.CanIDMask)
            Else
                b = BitConverter.GetBytes(0)
            End If
        Else
            b = BitConverter.GetBytes(&H1FFFFFFF)
        End If

        For i = 0 To 3
            sCon.SearchMaskBin(10 + i) = CByte(b(i))
        Next

        ' For "Any" format the extended-flag bit in byte 13 is ignored as well.
        If sCon.CanIDFormat = SearchCondition.CAN_ID_Format.ANY Then
            sCon.SearchMaskBin(13) = sCon.SearchMaskBin(13) Or CByte(&H80)
        End If

        'データフレーム16Byte目
        sCon.SearchMaskBin(14) = CByte(&HFF)

        'データフレーム17Byte目～24Byte目
        If sCon.DataInput Then
            If sCon.DataMaskInput Then
                For i = 0 To 7
                    sCon.SearchMaskBin(15 + i) = sCon.DataMask(i)
                Next
            Else
                For i = 0 To 7
                    If i < sCon.DataLength Then
                        sCon.SearchMaskBin(15 + i) = CByte(0)
                    Else
                        sCon.SearchMaskBin(15 + i) = CByte(&HFF)
                    End If
                Next
            End If
        Else
            For i = 0 To 7
                sCon.SearchMaskBin(15 + i) = CByte(&HFF)
            Next
        End If

        'データをマスク
        For i = 0 To 22
            ' Masked bits are forced to 1 in the value bytes. Byte 14 is skipped because its mask
            ' is &HFF and ORing would overwrite the stored data length.
            If i <> 14 Then
                sCon(i) = CByte(sCon(i) Or sCon.SearchMaskBin(i))
            End If
        Next

        '文字列生成
        'デフォルト
        For i = 0 To 14
            ' String slots 0 to 14 start empty with mask "00"; a field set to "Any" changes its
            ' mask string to "FF".
            sCon.SearchStr(i) = ""
            sCon.SearchMaskStr(i) = "00"
        Next

        '文字列を作る
        'データフレーム2Byte目
        Select Case sCon.Channel
            Case SearchCondition.CAN_Channel.CHANNEL1
                sCon.SearchStr(1) = "1"
                sCon.SearchMaskStr(1) = "00"
            Case SearchCondition.CAN_Channel.CHANNEL2
                sCon.SearchStr(1) = "2"
                sCon.SearchMaskStr(1) = "00"
            Case Else
                sCon.SearchMaskStr(1) = "FF"
        End Select

        'データフレーム3Byte目
        Select Case sCon.Type
            Case SearchCondition.FrameType.DATA
                ' Data frames use "S", "X" or "D" by ID format; remote and error frames use "R"
                ' and "E" whatever the format. With type "Any", only a specific format gives a
                ' letter, and otherwise slot 2 is unmasked with "FF".
                Select Case sCon.CanIDFormat
                    Case SearchCondition.CAN_ID_Format.STANDARD
                        sCon.SearchStr(2) = "S"
                    Case SearchCondition.CAN_ID_Format.EXTENDED
                        sCon.SearchStr(2) = "X"
                    Case Else
                        sCon.SearchStr(2) = "D"
                End Select
                sCon.SearchMaskStr(2) = "00"
            Case SearchCondition.FrameType.REMOTE
                sCon.SearchStr(2) = "R"
                sCon.SearchMaskStr(2) = "00"
            Case SearchCondition.FrameType.ERR
                sCon.SearchStr(2) = "E"
                sCon.SearchMaskStr(2) = "00"
            Case Else
                Select Case sCon.CanIDFormat
                    Case SearchCondition.CAN_ID_Format.STANDARD
                        sCon.SearchStr(2) = "S"
                        sCon.SearchMaskStr(2) = "00"
                    Case SearchCondition.CAN_ID_Format.EXTENDED
                        sCon.SearchStr(2) = "X"
                        sCon.SearchMaskStr(2) = "00"
                    Case Else
                        sCon.SearchMaskStr(2) = "FF"
                End Select
        End Select

        'データフレーム5Byte目
        Select Case sCon.TxRx
            Case SearchCondition.TX_RX.TX
                sCon.SearchStr(4) = "T"
                sCon.SearchMaskStr(4) = "00"
            Case SearchCondition.TX_RX.RX
                sCon.SearchStr(4) = "R"
                sCon.SearchMaskStr(4) = "00"
            Case Else
                sCon.SearchMaskStr(4) = "FF"
        End Select

        'データフレーム6Byte目～9Byte目
        If sCon.CanIDInput Then
            ' The ID is written as 8 zero-padded hex digits whatever the format, e.g. &H123 gives
            ' "00000123".
            sCon.SearchStr(3) = Hex(sCon.CanID).ToUpper.PadLeft(8, "0"c)
        End If

        'データフレーム18Byte目～25Byte目
        If sCon.DataInput Then
            ' Each data byte is written to slots 6 onward as two hex digits, e.g. &HA gives "0A";
            ' slots past DataLength stay empty.
            For i = 0 To sCon.DataLength - 1
                sCon.SearchStr(6 + i) = Hex(sCon.Data(i)).ToUpper.PadLeft(2, "0"c)
            Next
        End If

    End Sub

End Class
