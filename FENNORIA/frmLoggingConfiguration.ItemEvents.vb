' Runs the logging configuration dialog's user interaction. Check boxes and radio buttons enable
' or disable the controls that belong to each option, and KeyPress handlers pass typed characters
' through decimal or hex check helpers. Grid handlers open combo box drop-downs and route cell
' edits. The Set button rebuilds the working copy `_tempConf` through a fixed chain of save
' functions, each returning an empty string on success or an error message. The first message
' stops the chain and is shown; otherwise `_loggingConf` is loaded from `_tempConf` and the dialog
' closes with OK, while Cancel closes without touching `_loggingConf`.
Partial Public Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CheckedChanged fires only when the value actually changes, so the initial enabled state of
    ''' the send controls has to come from a direct call to the matching set routine, not from this
    ''' handler.
    ''' </summary>
    Private Sub chkLoggingConfigurationCAN1SendEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLoggingConfigurationCAN1SendEnable.CheckedChanged
        setCAN1SendItemEnable(chkLoggingConfigurationCAN1SendEnable.Checked)
    End Sub
    ''' <summary>
    ''' Enables or disables the label, grid, cycle box and add/delete buttons of the CAN1 send group
    ''' together, so the user cannot edit send entries while sending is off. Disabled controls keep
    ''' their contents.
    ''' </summary>
    Private Sub setCAN1SendItemEnable(ByVal blnEnable As Boolean)
        lblLoggingConfigurationCAN1Send.Enabled = blnEnable
        dgvLoggingConfigurationCAN1Send.Enabled = blnEnable
        lblLoggingConfigurationCAN1SendCycle.Enabled = blnEnable
        lblLoggingConfigurationCAN1SendCycleMsec.Enabled = blnEnable
        txtLoggingConfigurationCAN1SendCycle.Enabled = blnEnable
        btnLoggingConfigurationCAN1SendAdd.Enabled = blnEnable
        btnLoggingConfigurationCAN1SendDelete.Enabled = blnEnable
    End Sub

    Private Sub chkLoggingConfigurationCAN2SendEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLoggingConfigurationCAN2SendEnable.CheckedChanged
        setCAN2SendItemEnable(chkLoggingConfigurationCAN2SendEnable.Checked)
    End Sub
    ''' <summary>
    ''' Mirrors `setCAN1SendItemEnable` for the CAN2 send group. A control added to one group's
    ''' layout has to be added to the matching routine here as well.
    ''' </summary>
    Private Sub setCAN2SendItemEnable(ByVal blnEnable As Boolean)
        lblLoggingConfigurationCAN2Send.Enabled = blnEnable
        dgvLoggingConfigurationCAN2Send.Enabled = blnEnable
        lblLoggingConfigurationCAN2SendCycle.Enabled = blnEnable
        lblLoggingConfigurationCAN2SendCycleMsec.Enabled = blnEnable
        txtLoggingConfigurationCAN2SendCycle.Enabled = blnEnable
        btnLoggingConfigurationCAN2SendAdd.Enabled = blnEnable
        btnLoggingConfigurationCAN2SendDelete.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Every numeric or hex text box uses this pattern. A returned `Chr(0)` means reject, and
    ''' `Handled = True` drops the key. Any other returned character is written back to `KeyChar`,
    ''' so the text box receives the helper's result rather than the raw key.
    ''' </summary>
    Private Sub txtLoggingConfigurationCAN1SendCycle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoggingConfigurationCAN1SendCycle.KeyPress
        Dim key As Char = checkDecimalCharOrBackSpace(e.KeyChar)
        If key = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = key
        End If
    End Sub

    Private Sub txtLoggingConfigurationCAN2SendCycle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoggingConfigurationCAN2SendCycle.KeyPress
        Dim key As Char = checkDecimalCharOrBackSpace(e.KeyChar)
        If key = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = key
        End If
    End Sub

    ''' <summary>
    ''' Selecting this start option needs no extra work here. The option that loses the check raises
    ''' its own CheckedChanged with Checked False, and that disables its dependent controls.
    ''' </summary>
    Private Sub radLoggingConfigurationLoggingStartEXTkey_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radLoggingConfigurationLoggingStartEXTkey.CheckedChanged
    End Sub

    Private Sub radLoggingConfigurationLoggingStartTriggerIN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radLoggingConfigurationLoggingStartTriggerIN.CheckedChanged
        ' The same handler runs for both check and uncheck, so passing `Checked` straight through
        ' both enables the trigger-input mode controls and disables them again.
        setLoggingStartTriggerInItemEnable(radLoggingConfigurationLoggingStartTriggerIN.Checked)
    End Sub

    Private Sub radLoggingConfigurationLoggingStartCanReceive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radLoggingConfigurationLoggingStartCanReceive.CheckedChanged
        setLoggingStartCANReceiveItemEnable(radLoggingConfigurationLoggingStartCanReceive.Checked)
    End Sub

    Private Sub txtLoggingConfigurationLoggingStartCanReceiveCanID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoggingConfigurationLoggingStartCanReceiveCanID.KeyPress
        ' CAN IDs are typed in hexadecimal, so this box uses the hex check rather than the decimal
        ' one.
        Dim key As Char = checkHexCharOrBackSpace(e.KeyChar)
        If key = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = key
        End If
    End Sub

    Private Sub txtLoggingConfigurationLoggingStartBefore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoggingConfigurationLoggingStartBefore.KeyPress
        Dim key As Char = checkDecimalCharOrBackSpace(e.KeyChar)
        If key = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = key
        End If
    End Sub

    Private Sub txtLoggingConfigurationLoggingStartNoiseFilter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoggingConfigurationLoggingStartNoiseFilter.KeyPress
        Dim key As Char = checkDecimalCharOrBackSpace(e.KeyChar)
        If key = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = key
        End If
    End Sub

    ''' <summary>
    ''' This routine is public, unlike the CAN send routines, so it can be called from outside these
    ''' handlers to bring the trigger-input mode controls in line with a radio state that was set
    ''' without an event.
    ''' </summary>
    Public Sub setLoggingStartTriggerInItemEnable(ByVal blnEnable As Boolean)
        lblLoggingConfigurationLoggingStartTriggerINMode.Enabled = blnEnable
        cmbLoggingConfigurationLoggingStartTriggerINMode.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Turns the channel, ID format and CAN ID controls for a CAN-receive start condition on or off
    ''' as one unit.
    ''' </summary>
    Public Sub setLoggingStartCANReceiveItemEnable(ByVal blnEnable As Boolean)
        lblLoggingConfigurationLoggingStartCanReceiveChannel.Enabled = blnEnable
        lblLoggingConfigurationLoggingStartCanReceiveIDFormat.Enabled = blnEnable
        lblLoggingConfigurationLoggingStartCanReceiveCanID.Enabled = blnEnable
        cmbLoggingConfigurationLoggingStartCanReceiveChannel.Enabled = blnEnable
        cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.Enabled = blnEnable
        txtLoggingConfigurationLoggingStartCanReceiveCanID.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Like the start EXTkey option, this has nothing of its own to enable. The end option being
    ''' unchecked raises its own handler, which disables its controls.
    ''' </summary>
    Private Sub radLoggingConfigurationLoggingEndEXTkey_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radLoggingConfigurationLoggingEndEXTkey.CheckedChanged
    End Sub

    Private Sub radLoggingConfigurationLoggingEndTriggerIN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radLoggingConfigurationLoggingEndTriggerIN.CheckedChanged
        setLoggingEndTriggerInItemEnable(radLoggingConfigurationLoggingEndTriggerIN.Checked)
    End Sub

    Private Sub radLoggingConfigurationLoggingEndCanReceive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radLoggingConfigurationLoggingEndCanReceive.CheckedChanged
        setLoggingEndCANReceiveItemEnable(radLoggingConfigurationLoggingEndCanReceive.Checked)
    End Sub

    Private Sub radLoggingConfigurationLoggingEndTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radLoggingConfigurationLoggingEndTime.CheckedChanged
        setLoggingEndTimeItemEnable(radLoggingConfigurationLoggingEndTime.Checked)
    End Sub

    Private Sub txtLoggingConfigurationLoggingEndCanReceiveCanID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoggingConfigurationLoggingEndCanReceiveCanID.KeyPress
        Dim key As Char = checkHexCharOrBackSpace(e.KeyChar)
        If key = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = key
        End If
    End Sub

    Private Sub txtLoggingConfigurationLoggingEndTimeElapsed_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoggingConfigurationLoggingEndTimeElapsed.KeyPress
        Dim key As Char = checkDecimalCharOrBackSpace(e.KeyChar)
        If key = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = key
        End If
    End Sub

    ''' <summary>
    ''' End-side counterpart of `setLoggingStartTriggerInItemEnable`, covering the end trigger-input
    ''' mode label and combo box.
    ''' </summary>
    Public Sub setLoggingEndTriggerInItemEnable(ByVal blnEnable As Boolean)
        lblLoggingConfigurationLoggingEndTriggerINMode.Enabled = blnEnable
        cmbLoggingConfigurationLoggingEndTriggerINMode.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' End-side counterpart of the CAN-receive enable routine. It touches only end-condition
    ''' controls, so start and end settings stay independent.
    ''' </summary>
    Public Sub setLoggingEndCANReceiveItemEnable(ByVal blnEnable As Boolean)
        lblLoggingConfigurationLoggingEndCanReceiveChannel.Enabled = blnEnable
        lblLoggingConfigurationLoggingEndCanReceiveIDFormat.Enabled = blnEnable
        lblLoggingConfigurationLoggingEndCanReceiveCanID.Enabled = blnEnable
        cmbLoggingConfigurationLoggingEndCanReceiveChannel.Enabled = blnEnable
        cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.Enabled = blnEnable
        txtLoggingConfigurationLoggingEndCanReceiveCanID.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Enables the elapsed-time entry and its seconds label only while time is the chosen end
    ''' condition.
    ''' </summary>
    Public Sub setLoggingEndTimeItemEnable(ByVal blnEnable As Boolean)
        lblLoggingConfigurationLoggingEndTimeElapsed.Enabled = blnEnable
        lblLoggingConfigurationLoggingEndTimeElapsedSec.Enabled = blnEnable
        txtLoggingConfigurationLoggingEndTimeElapsed.Enabled = blnEnable
    End Sub

    Private Sub txtLoggingConfigurationCycleSamplingTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoggingConfigurationCycleSamplingTime.KeyPress
        Dim key As Char = checkDecimalCharOrBackSpace(e.KeyChar)
        If key = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = key
        End If
    End Sub

    Private Sub txtLoggingConfigurationLoggingSleepTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoggingConfigurationLoggingSleepTime.KeyPress
        Dim key As Char = checkDecimalCharOrBackSpace(e.KeyChar)
        If key = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = key
        End If
    End Sub

    Private Sub chkLoggingConfigurationLoggingSleepEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLoggingConfigurationLoggingSleepEnable.CheckedChanged
        setLoggingSleepItemEnable(chkLoggingConfigurationLoggingSleepEnable.Checked)
    End Sub
    ''' <summary>
    ''' Sleep time can be edited only while sleep is enabled. Disabling leaves the typed value in
    ''' the box.
    ''' </summary>
    Public Sub setLoggingSleepItemEnable(ByVal blnEnable As Boolean)
        lblLoggingConfigurationLoggingSleepTime.Enabled = blnEnable
        lblLoggingConfigurationLoggingSleepTimeSec.Enabled = blnEnable
        txtLoggingConfigurationLoggingSleepTime.Enabled = blnEnable
    End Sub

    Private Sub txtLoggingConfigurationStorageSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLoggingConfigurationStorageSize.KeyPress
        Dim key As Char = checkDecimalCharOrBackSpace(e.KeyChar)
        If key = Chr(0) Then
            e.Handled = True
        Else
            e.KeyChar = key
        End If
    End Sub

    Private Sub btnLoggingConfigurationSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationSet.Click
        Dim msg As String = ""

        ' The working copy is cleared first so that values from an earlier failed Set attempt
        ' cannot survive into this one.
        _tempConf.clearAllLoggingConfiguration()
        ' Each save returns "" on success. A non-empty message skips every later save; for
        ' example, an error from `saveCAN1Send` means the CAN2, trigger, sleep, logfile and
        ' storage steps never run, and `_tempConf` stays partly filled.
        msg = saveCAN1Logging()
        If msg.Length = 0 Then
            msg = saveCAN1ReceiveFilter()
        End If
        If msg.Length = 0 Then
            msg = saveCAN1Send()
        End If
        If msg.Length = 0 Then
            msg = saveCAN2Logging()
        End If
        If msg.Length = 0 Then
            msg = saveCAN2ReceiveFilter()
        End If
        If msg.Length = 0 Then
            msg = saveCAN2Send()
        End If
        If msg.Length = 0 Then
            msg = saveStartEndTrigger()
        End If
        If msg.Length = 0 Then
            msg = saveLoggingStart()
        End If
        If msg.Length = 0 Then
            msg = saveLoggingEnd()
        End If
        If msg.Length = 0 Then
            msg = saveCycleSampling()
        End If
        If msg.Length = 0 Then
            msg = saveTriggerOut()
        End If
        If msg.Length = 0 Then
            msg = saveSleep()
        End If
        If msg.Length = 0 Then
            msg = saveLogfile()
        End If
        If msg.Length = 0 Then
            msg = saveStorageSize()
        End If

        ' `_loggingConf` is updated only after every step succeeded, so a failure leaves the live
        ' configuration untouched and keeps the dialog open for correction.
        If msg.Length = 0 Then
            _loggingConf.load(_tempConf)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' Only the first error is reported, because the chain stops at it. The dialog stays
            ' open with the user's input intact.
            MsgBox(msg, MsgBoxStyle.Critical, "FENNORIA")
        End If
    End Sub

    Private Sub btnLoggingConfigurationCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCancel.Click
        ' Nothing is copied into `_loggingConf`. Anything written to `_tempConf` by an earlier
        ' failed Set is cleared by the next Set.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dgvLoggingConfigurationCAN1ReceiveFilter_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLoggingConfigurationCAN1ReceiveFilter.CellEnter
        dgvComboBoxSend(sender, e)
    End Sub

    Private Sub dgvLoggingConfigurationCAN1Send_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLoggingConfigurationCAN1Send.CellEnter
        dgvComboBoxSend(sender, e)
    End Sub

    Private Sub dgvLoggingConfigurationCAN2ReceiveFilter_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLoggingConfigurationCAN2ReceiveFilter.CellEnter
        dgvComboBoxSend(sender, e)
    End Sub

    Private Sub dgvLoggingConfigurationCAN2Send_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLoggingConfigurationCAN2Send.CellEnter
        dgvComboBoxSend(sender, e)
    End Sub

    ''' <summary>
    ''' Shared by all four grids. Sending F4 when a combo box column cell is entered opens its
    ''' drop-down at once, so a value can be picked with a single click instead of first selecting
    ''' the cell. Other column types are left alone.
    ''' </summary>
    Private Sub dgvComboBoxSend(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then
            SendKeys.Send("{F4}")
        End If
    End Sub

    ''' <summary>
    ''' Check box cells of the Enable column keep their value under Mono (see beginCheckBoxEdit).
    ''' </summary>
    Private Sub dgvCheckBoxBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvLoggingConfigurationCAN1ReceiveFilter.CellBeginEdit, dgvLoggingConfigurationCAN1Send.CellBeginEdit, dgvLoggingConfigurationCAN2ReceiveFilter.CellBeginEdit, dgvLoggingConfigurationCAN2Send.CellBeginEdit
        ' One handler serves all four grids through its Handles list, so a new grid needs to be
        ' added to that list to get the same check box behaviour.
        beginCheckBoxEdit(CType(sender, DataGridView), e)
    End Sub

    ''' <summary>
    ''' Copies the CAN1 logging controls into `_tempConf`. Returns "" on success or the message with
    ''' code 110 if any assignment throws.
    ''' </summary>
    Private Function saveCAN1Logging() As String
        Dim msg As String = ""

        Try
            ' The check box state is converted to the enable/disable value through
            ' `BoolToEnable_Disable` and stored through the configuration's default indexed
            ' property for channel CH1.
            _tempConf(LoggingConfiguration.CanChannel.CH1) = BoolToEnable_Disable(chkLoggingConfigurationCAN1LoggingEnable.Checked)
            ' The selected position in the list is stored, not its text, so reordering the combo
            ' box items changes the stored value. With nothing selected, `SelectedIndex` is -1.
            _tempConf.CANxBaudrate(LoggingConfiguration.CanChannel.CH1) = cmbLoggingConfigurationCAN1LoggingBaud.SelectedIndex
            _tempConf.CANxSamplepoint(LoggingConfiguration.CanChannel.CH1) = cmbLoggingConfigurationCAN1LoggingSamplePoint.SelectedIndex
            _tempConf.CANxReceiveACK(LoggingConfiguration.CanChannel.CH1) = cmbLoggingConfigurationCAN1LoggingReceiveACK.SelectedIndex
        Catch ex As Exception
            ' A single catch covers all four assignments. Values assigned before the failing one
            ' remain in `_tempConf`, and the caller's chain stops on this message.
            msg = "110:Logging Configuration Set Error.(CAN1 Logging)"
        End Try

        Return msg
    End Function

End Class
