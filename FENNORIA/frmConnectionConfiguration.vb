' Lets the user pick a USB or WLAN connection and edit a WLAN IP address, memo and port, all
' stored through FENNORIA_Shared. Load reads the interface type, up to eight saved address/memo
' pairs and a decimal port, which it shows in hex. Key handlers filter what can be typed, and
' choosing a known address fills in its memo. OK validates with checkWLANInput, then saves the
' type. If an address was entered, it goes in slot 1 and the other saved addresses move down into
' slots 2 to 8.
Imports System.Windows.Forms

Public Class frmConnectionConfiguration
    ''' <summary>
    ''' Parallel arrays holding the loaded addresses and their memos, packed from index 0;
    ''' _intIPaddrCnt counts the filled entries.
    ''' </summary>
    Private _strIPaddr(7) As String
    Private _strMemo(7) As String
    Private _intIPaddrCnt As Integer

    Private Sub frmConnectionConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strItfType As String
        Dim strIPaddr As String
        Dim strMemo As String
        Dim strPortNum As String
        Dim intLoopCnt As Integer

        Try
            _intIPaddrCnt = 0
            ' Clear every entry so the unused ones hold "", which the OK handler later writes back
            ' to clear stored slots.
            For intLoopCnt = 0 To 7
                _strIPaddr(intLoopCnt) = ""
                _strMemo(intLoopCnt) = ""
            Next
            ' Get ITF Type
            strItfType = FENNORIA_Shared.getConnectionITFType()
            If strItfType = "0" Then
                radConnectionConfigurationUSB.Checked = True
            Else
                radConnectionConfigurationWLAN.Checked = True
            End If
            ' Get IP Address and Memo
            cmbConnectionConfigurationIPAddress.Items.Clear()
            ' Stored slots are numbered 1 to 8, and empty ones are skipped, so the arrays stay
            ' packed; for example, if only slots 1 and 3 are set, they land at indices 0 and 1 and
            ' the count is 2.
            For intLoopCnt = 1 To 8
                strIPaddr = FENNORIA_Shared.getConnectionIPAddr(intLoopCnt)
                strMemo = FENNORIA_Shared.getConnectionMemo(intLoopCnt)
                If strIPaddr <> "" Then
                    _strIPaddr(_intIPaddrCnt) = strIPaddr
                    _strMemo(_intIPaddrCnt) = strMemo
                    _intIPaddrCnt = _intIPaddrCnt + 1
                    cmbConnectionConfigurationIPAddress.Items.Add(strIPaddr)
                End If
            Next
            If cmbConnectionConfigurationIPAddress.Items.Count > 0 Then
                cmbConnectionConfigurationIPAddress.SelectedIndex = 0
                txtConnectionConfigurationMemo.Text = _strMemo(0)
            Else
                cmbConnectionConfigurationIPAddress.SelectedIndex = -1
                txtConnectionConfigurationMemo.Text = ""
            End If
            ' Get WLAN PortNum
            strPortNum = FENNORIA_Shared.getConnectionPortNum()
            If strPortNum.Length = 0 Then
                txtConnectionConfigurationPortNum.Text = ""
            Else
                ' The port is stored in decimal and shown in hex, so "8080" is displayed as 1F90.
                ' A non-numeric value makes CInt throw, and the Catch block below handles it.
                txtConnectionConfigurationPortNum.Text = Convert.ToString(CInt(strPortNum), 16).ToUpper
            End If
            ' WLAN Control Enable
            changeWLANControlEnable()

        Catch ex As Exception
            ' If any load step fails, the form falls back to USB with empty WLAN fields.
            radConnectionConfigurationUSB.Checked = True
            cmbConnectionConfigurationIPAddress.Items.Clear()
            cmbConnectionConfigurationIPAddress.SelectedIndex = -1
            txtConnectionConfigurationMemo.Text = ""
            txtConnectionConfigurationPortNum.Text = ""
        End Try
    End Sub

    Private Sub radConnectionConfigurationUSB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radConnectionConfigurationUSB.CheckedChanged
    End Sub

    ''' <summary>
    ''' This handler runs whenever WLAN's checked state changes, so it handles switching both into
    ''' and out of WLAN.
    ''' </summary>
    Private Sub radConnectionConfigurationWLAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radConnectionConfigurationWLAN.CheckedChanged
        changeWLANControlEnable()
    End Sub

    Private Sub cmbConnectionConfigurationIPAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbConnectionConfigurationIPAddress.TextChanged
        ' Look for an exact match between the current text and a loaded address. If none matches,
        ' the memo keeps its current text.
        If _intIPaddrCnt > 0 Then
            For intLoopCnt As Integer = 0 To _intIPaddrCnt - 1
                If _strIPaddr(intLoopCnt) = cmbConnectionConfigurationIPAddress.Text Then
                    txtConnectionConfigurationMemo.Text = _strMemo(intLoopCnt)
                    Exit For
                End If
            Next
        End If

    End Sub


    Private Sub txtConnectionConfigurationPortNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConnectionConfigurationPortNum.KeyPress
        ' The helper returns Chr(0) to reject a key; otherwise it returns the character to insert.
        Dim c As Char = FENNORIA_Shared.checkHexCharOrBackSpace(e.KeyChar)
        If c = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = c
        End If
    End Sub

    Private Sub btnConnectionConfigurationOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionConfigurationOK.Click
        Dim strMessage As String = ""
        Dim strItfType As String
        Dim blnExistFlg As Boolean
        Dim strIPAddr As String
        Dim strMemo As String
        Dim strPortNum As String
        Dim intLoopCnt As Integer
        Dim intBackLoopCnt As Integer

        blnExistFlg = True
        ' In USB mode, validation is skipped only when all three WLAN fields are empty, so
        ' leftover invalid WLAN values still block OK.
        If radConnectionConfigurationUSB.Checked = True Then
            strItfType = "0"
            If cmbConnectionConfigurationIPAddress.Text.Length = 0 AndAlso _
                txtConnectionConfigurationPortNum.Text.Length = 0 AndAlso _
                txtConnectionConfigurationMemo.Text.Length = 0 Then

                blnExistFlg = False
            Else
                blnExistFlg = True
            End If
        Else
            strItfType = "1"
            blnExistFlg = True
        End If

        If blnExistFlg = True Then
            strMessage = checkWLANInput()
        End If

        ' Nothing is saved unless validation passed.
        If strMessage.Length = 0 Then
            FENNORIA_Shared.setConnectionITFType(strItfType)
            ' A blank address is possible only in USB mode with every field empty, and then the
            ' port and address slots are left as they were.
            If cmbConnectionConfigurationIPAddress.Text.Length <> 0 Then
                strPortNum = txtConnectionConfigurationPortNum.Text
                ' Convert the hex text back to the decimal form that is stored, so "1F90" is saved
                ' as "8080".
                FENNORIA_Shared.setConnectionPortNum(Convert.ToInt32(strPortNum, 16).ToString)
                strIPAddr = cmbConnectionConfigurationIPAddress.Text
                strMemo = txtConnectionConfigurationMemo.Text
                FENNORIA_Shared.setConnectionIPAddr(1, strIPAddr)
                FENNORIA_Shared.setConnectionMemo(1, strMemo)

                ' Every array entry that differs from the new address fills slots 2 onward, in its
                ' old order, including blank entries, which clear slots. For example, with A,B,C
                ' stored and B entered, the slots become B,A,C and then blanks; once slot 8 is
                ' written the loop stops.
                intBackLoopCnt = 2
                For intLoopCnt = 0 To 7
                    If strIPAddr <> _strIPaddr(intLoopCnt) Then
                        FENNORIA_Shared.setConnectionIPAddr(intBackLoopCnt, _strIPaddr(intLoopCnt))
                        FENNORIA_Shared.setConnectionMemo(intBackLoopCnt, _strMemo(intLoopCnt))
                        intBackLoopCnt = intBackLoopCnt + 1
                        If intBackLoopCnt > 8 Then
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        ' On a validation error the dialog stays open so the user can correct the input.
        If strMessage.Length <> 0 Then
            MsgBox(strMessage, MsgBoxStyle.Critical, "FENNORIA")
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns "" when the input is valid, otherwise the error text. The address is checked first
    ''' and the port only if the address passed.
    ''' </summary>
    Private Function checkWLANInput() As String
        Dim strMessage As String

        strMessage = ""
        If strMessage.Length = 0 Then
            If FENNORIA_Shared.checkIPaddr(cmbConnectionConfigurationIPAddress.Text) = False Then
                strMessage = "160:WLAN Input Error."
            End If
        End If
        If strMessage.Length = 0 Then
            If txtConnectionConfigurationPortNum.Text.Length = 0 Then
                strMessage = "160:WLAN Input Error."
            ElseIf txtConnectionConfigurationPortNum.Text.TrimStart("0"c).Length = 0 OrElse _
                txtConnectionConfigurationPortNum.Text.TrimStart("0"c).Length > 4 Then
                strMessage = "160:WLAN Input Error."
            End If
        End If
        Return strMessage
    End Function

    Private Sub btnConnectionConfigurationCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionConfigurationCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The WLAN inputs and their labels are enabled only while WLAN is checked.
    ''' </summary>
    Private Sub changeWLANControlEnable()
        If radConnectionConfigurationWLAN.Checked = True Then
            cmbConnectionConfigurationIPAddress.Enabled = True
            txtConnectionConfigurationPortNum.Enabled = True
            txtConnectionConfigurationMemo.Enabled = True
            lblConnectionConfigurationIPAddress.Enabled = True
            lblConnectionConfigurationPortNum.Enabled = True
            lblConnectionConfigurationMemo.Enabled = True
        Else
            cmbConnectionConfigurationIPAddress.Enabled = False
            txtConnectionConfigurationPortNum.Enabled = False
            txtConnectionConfigurationMemo.Enabled = False
            lblConnectionConfigurationIPAddress.Enabled = False
            lblConnectionConfigurationPortNum.Enabled = False
            lblConnectionConfigurationMemo.Enabled = False
        End If
    End Sub

    Private Sub cmbConnectionConfigurationIPAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbConnectionConfigurationIPAddress.KeyPress
        ' A dot passes through unchanged so dotted addresses can be typed; every other key goes
        ' through the decimal filter.
        If e.KeyChar <> "."c Then
            Dim c As Char = FENNORIA_Shared.checkDecimalCharOrBackSpace(e.KeyChar)
            If c = Chr(0) Then
                e.Handled = True
            Else
                e.KeyChar = c
            End If
        End If
    End Sub
End Class
