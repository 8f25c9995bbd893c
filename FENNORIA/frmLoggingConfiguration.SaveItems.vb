' Holds the form's save routines, which copy one group of controls at a time into _tempConf and
' check ranges, and the grid handlers for the CAN send and filter tables. Each save function
' returns "" on success or a "110:" message. Inside a function, each step runs only while that
' result is still empty, so the first failure skips the later steps. Fields assigned before a
' failure stay in _tempConf. Any exception from a conversion is caught and becomes the section's
' message. The grid handlers attach key filters to text editing controls, add rows up to a fixed
' limit, and remove the current row.
Partial Public Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the CAN2 send grid one row at a time into the index-1 slots of the _tempConf send
    ''' arrays, with the row number j as the item index. It then checks the send cycle against a
    ''' minimum that depends on the row count and the selected baud. It returns "" when every row
    ''' and the cycle pass; otherwise it returns the first error found.
    ''' </summary>
    Private Function saveCAN2Send() As String
        Dim send_enable As Boolean
        Dim send_can_id_format As String
        Dim send_can_id As String
        Dim send_dlc As String
        Dim send_data As String
        Dim send_data_array() As String
        Dim i As Integer
        Dim j As Integer
        Dim sendcnt As Integer
        Dim sendCycle As Integer

        ' The return variable also serves as the error flag: each later block tests its length, so
        ' one failure stops all further parsing.
        saveCAN2Send = ""

        Try
            ' The channel enable is written first, so it is stored even when a row later fails.
            _tempConf.CANxSendEnable(1) = BoolToEnable_Disable(chkLoggingConfigurationCAN2SendEnable.Checked)

            If saveCAN2Send.Length = 0 Then
                For j = 0 To dgvLoggingConfigurationCAN2Send.RowCount - 1
                    ' The cells are taken in this column order: enable, ID format, ID, DLC, data.
                    ' An empty enable cell converts to False.
                    send_enable = CBool(dgvLoggingConfigurationCAN2Send.Rows(j).Cells(0).Value)
                    send_can_id_format = CStr(dgvLoggingConfigurationCAN2Send.Rows(j).Cells(1).Value)
                    send_can_id = CStr(dgvLoggingConfigurationCAN2Send.Rows(j).Cells(2).Value)
                    send_dlc = CStr(dgvLoggingConfigurationCAN2Send.Rows(j).Cells(3).Value)

                    ' An empty data cell becomes "" so that the Split below cannot fail. With a
                    ' DLC of 0, such a row passes with no bytes.
                    send_data = CStr(dgvLoggingConfigurationCAN2Send.Rows(j).Cells(4).Value)
                    If send_data Is Nothing Then
                        send_data = ""
                    End If

                    ' An empty ID cell is rejected here, before the hex conversion.
                    If send_can_id Is Nothing Then
                        saveCAN2Send = "110:Logging Configuration Set Error.(CAN2 Send CAN ID)"
                    End If

                    If saveCAN2Send.Length = 0 Then
                        _tempConf.CANxSendItemEnable(1, j) = BoolToEnable_Disable(send_enable)
                        ' Any format text other than STR_STANDARD, including an empty cell,
                        ' selects EXTENDED.
                        If send_can_id_format = STR_STANDARD Then
                            _tempConf.CANxSendCanIDFormat(1, j) = LoggingConfiguration.CanIdFormat.STANDARD
                        Else
                            _tempConf.CANxSendCanIDFormat(1, j) = LoggingConfiguration.CanIdFormat.EXTENDED
                        End If
                    End If

                    If saveCAN2Send.Length = 0 Then
                        ' The ID is parsed as hex, so "7FF" becomes 2047. Text that is not hex
                        ' throws, and the outer Catch reports it as "(CAN2 Send)" rather than the
                        ' CAN ID message. The value is stored before its range check, so a
                        ' rejected ID still sits in _tempConf.
                        _tempConf.CANxSendCanID(1, j) = Convert.ToInt32(send_can_id, 16)
                        If _tempConf.CANxSendCanIDFormat(1, j) = LoggingConfiguration.CanIdFormat.STANDARD Then
                            ' The range test for each format is left to FENNORIA_Shared.isStdCanId
                            ' and isExtCanId.
                            If Not FENNORIA_Shared.isStdCanId(_tempConf.CANxSendCanID(1, j)) Then
                                saveCAN2Send = "110:Logging Configuration Set Error.(CAN2 Send CAN ID)"
                            End If
                        Else
                            If Not FENNORIA_Shared.isExtCanId(_tempConf.CANxSendCanID(1, j)) Then
                                saveCAN2Send = "110:Logging Configuration Set Error.(CAN2 Send CAN ID)"
                            End If
                        End If
                    End If

                    If saveCAN2Send.Length = 0 Then
                        ' Convert.ToInt32 turns an empty DLC cell into 0, so such a row needs
                        ' empty data to pass.
                        _tempConf.CANxSendDLC(1, j) = Convert.ToInt32(send_dlc)
                        ' The data is split on spaces, with empty pieces dropped, so "01  2A 3"
                        ' gives three tokens. The token count must equal the DLC: a DLC of 3 with
                        ' "01 2A" gives two tokens and the Data error.
                        send_data_array = send_data.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                        If send_data_array.Length <> _tempConf.CANxSendDLC(1, j) Then
                            saveCAN2Send = "110:Logging Configuration Set Error.(CAN2 Send Data)"
                        Else
                            For i = 0 To _tempConf.CANxSendDLC(1, j) - 1
                                ' Each token is one or two hex digits, so "A" becomes 10 and "2A"
                                ' becomes 42. A longer token such as "123" sets the Data error,
                                ' but the loop still parses the remaining bytes, and bytes before
                                ' it are already stored. A token like "ZZ" throws and ends in the
                                ' generic "(CAN2 Send)" message.
                                If send_data_array(i).Length <= 2 Then
                                    _tempConf.CANxSendData(1, j, i) = Convert.ToByte(send_data_array(i), 16)
                                Else
                                    saveCAN2Send = "110:Logging Configuration Set Error.(CAN2 Send Data)"
                                End If
                            Next
                        End If
                    End If
                    ' The loop stops at the first bad row, so rows after it are not read into
                    ' _tempConf.
                    If saveCAN2Send.Length <> 0 Then
                        Exit For
                    End If
                Next
            End If

            If saveCAN2Send.Length = 0 Then
                ' The cycle is required even when the channel's send is disabled. Text that CInt
                ' cannot convert throws and gives the "(CAN2 Send)" message, not the cycle
                ' message.
                If txtLoggingConfigurationCAN2SendCycle.Text.Length <> 0 Then
                    sendCycle = CInt(txtLoggingConfigurationCAN2SendCycle.Text)

                    If dgvLoggingConfigurationCAN2Send.RowCount > 0 Then
                        ' The minimum cycle grows with the row count and shrinks as the bus gets
                        ' faster. "\" divides as integers, so the minimum is the ceiling of the row
                        ' count / 2 at 250K and / 4 at 500K: 4 rows give 2 and 6 rows give 3 at
                        ' 250K; 3 rows give 1 and 7 rows give 2 at 500K. Any baud text not listed
                        ' counts as 1.
                        Select Case cmbLoggingConfigurationCAN2LoggingBaud.GetItemText(cmbLoggingConfigurationCAN2LoggingBaud.SelectedItem)
                            Case STR_125K
                                sendcnt = dgvLoggingConfigurationCAN2Send.RowCount
                            Case STR_250K
                                sendcnt = (dgvLoggingConfigurationCAN2Send.RowCount - 1) \ 2 + 1
                            Case STR_500K
                                sendcnt = (dgvLoggingConfigurationCAN2Send.RowCount - 1) \ 4 + 1
                            Case Else
                                sendcnt = 1
                        End Select
                    Else
                        ' With no rows, the lower bound is 1, so any cycle from 1 to 5000 passes.
                        sendcnt = 1
                    End If

                    ' The accepted cycle is from sendcnt to 5000, both ends included. At 125K with
                    ' 8 rows, 8 is the smallest value that passes.
                    If sendcnt <= sendCycle AndAlso sendCycle <= 5000 Then
                        ' The cycle is stored only when it is in range, so a rejected value leaves
                        ' the previous CANxSendCycle(1) untouched.
                        _tempConf.CANxSendCycle(1) = sendCycle
                    Else
                        saveCAN2Send = "110:Logging Configuration Set Error.(CAN2 SendCycle)"
                    End If
                Else
                    saveCAN2Send = "110:Logging Configuration Set Error.(CAN2 SendCycle)"

                End If
            End If
        Catch ex As Exception
            ' Any exception gives this one message, whichever row or field raised it.
            saveCAN2Send = "110:Logging Configuration Set Error.(CAN2 Send)"
        End Try

    End Function

    ''' <summary>
    ''' Sets the start/end trigger from the radio buttons. The first checked one in this order wins,
    ''' and if none of the first five is checked, TRG_LEVEL is chosen. Only an exception can make
    ''' this fail.
    ''' </summary>
    Private Function saveStartEndTrigger() As String
        saveStartEndTrigger = ""
        Try
            If radLoggingConfigurationStartEndTriggerNone.Checked Then
                _tempConf.StartEndTrigger = LoggingConfiguration.S_E_Trigger.NONE
            ElseIf radLoggingConfigurationStartEndTriggerEXTkey.Checked Then
                _tempConf.StartEndTrigger = LoggingConfiguration.S_E_Trigger.EXTKEY
            ElseIf radLoggingConfigurationStartEndTriggerAccTrigEdge.Checked Then
                _tempConf.StartEndTrigger = LoggingConfiguration.S_E_Trigger.ACC_EDGE
            ElseIf radLoggingConfigurationStartEndTriggerAccTrigHi.Checked Then
                _tempConf.StartEndTrigger = LoggingConfiguration.S_E_Trigger.ACC_LEVEL
            ElseIf radLoggingConfigurationStartEndTriggerTrigEdge.Checked Then
                _tempConf.StartEndTrigger = LoggingConfiguration.S_E_Trigger.TRG_EDGE
            Else
                _tempConf.StartEndTrigger = LoggingConfiguration.S_E_Trigger.TRG_LEVEL
            End If
        Catch ex As Exception
            saveStartEndTrigger = "110:Logging Configuration Set Error.(Start/End Trigger)"
        End Try
    End Function
    ''' <summary>
    ''' Fills the start settings in order: the condition, then the combo selections, the CAN ID,
    ''' Start Before and the noise filter. It stops at the first invalid value. The condition
    ''' defaults to CAN_RECEIVE when neither of the other two radios is checked.
    ''' </summary>
    Private Function saveLoggingStart() As String
        saveLoggingStart = ""
        Try
            If saveLoggingStart.Length = 0 Then
                If radLoggingConfigurationLoggingStartEXTkey.Checked Then
                    _tempConf.StartCondition = LoggingConfiguration.S_Condition.EXTKEY
                ElseIf radLoggingConfigurationLoggingStartTriggerIN.Checked Then
                    _tempConf.StartCondition = LoggingConfiguration.S_Condition.TRIGGER_IN
                Else
                    _tempConf.StartCondition = LoggingConfiguration.S_Condition.CAN_RECEIVE
                End If
            End If

            If saveLoggingStart.Length = 0 Then
                ' The combo indexes are cast straight to the enums, so each combo's item order
                ' must match its enum's value order. An unselected combo gives an index of -1, and
                ' the cast stores it as -1.
                _tempConf.StartConditionTriggerIN = CType(cmbLoggingConfigurationLoggingStartTriggerINMode.SelectedIndex, LoggingConfiguration.S_Condition_TrigIN)
                _tempConf.StartConditionCanChannel = CType(cmbLoggingConfigurationLoggingStartCanReceiveChannel.SelectedIndex, LoggingConfiguration.CanChannel)
                _tempConf.StartConditionCanIDFormat = CType(cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.SelectedIndex, LoggingConfiguration.CanIdFormat)
            End If
            If saveLoggingStart.Length = 0 Then
                ' The CAN ID text is read as hex and checked against the format picked in the
                ' combo; any format other than STANDARD is treated as extended. An empty box is an
                ' error only when the start condition is CAN_RECEIVE. Otherwise -1 is stored, the
                ' value PropertyValueToString shows as an empty string.
                If txtLoggingConfigurationLoggingStartCanReceiveCanID.Text.Length <> 0 Then
                    _tempConf.StartConditionCanID = Convert.ToInt32(txtLoggingConfigurationLoggingStartCanReceiveCanID.Text, 16)
                    If _tempConf.StartConditionCanIDFormat = LoggingConfiguration.CanIdFormat.STANDARD Then
                        If Not FENNORIA_Shared.isStdCanId(_tempConf.StartConditionCanID) Then
                            saveLoggingStart = "110:Logging Configuration Set Error.(Start CAN ID)"
                        End If
                    Else
                        If Not FENNORIA_Shared.isExtCanId(_tempConf.StartConditionCanID) Then
                            saveLoggingStart = "110:Logging Configuration Set Error.(Start CAN ID)"
                        End If
                    End If
                Else
                    If _tempConf.StartCondition = LoggingConfiguration.S_Condition.CAN_RECEIVE Then
                        saveLoggingStart = "110:Logging Configuration Set Error.(Start CAN ID)"
                    Else
                        _tempConf.StartConditionCanID = -1
                    End If
                End If
            End If

            If saveLoggingStart.Length = 0 Then
                If txtLoggingConfigurationLoggingStartBefore.Text.Length <> 0 Then
                    ' Start Before must be 0 to 5, inclusive, and it is required whatever the
                    ' start condition is. "6" fails, and the value is assigned before it is
                    ' checked.
                    _tempConf.StartBefore = CInt(txtLoggingConfigurationLoggingStartBefore.Text)
                    If 5 < _tempConf.StartBefore OrElse 0 > _tempConf.StartBefore Then
                        saveLoggingStart = "110:Logging Configuration Set Error.(Start Before)"
                    End If
                Else
                    saveLoggingStart = "110:Logging Configuration Set Error.(Start Before)"
                End If
            End If

            If saveLoggingStart.Length = 0 Then
                If txtLoggingConfigurationLoggingStartNoiseFilter.Text.Length <> 0 Then
                    ' The noise filter must be 1 to 200, inclusive, and may not be left empty. For
                    ' example, 0 and 201 both fail.
                    _tempConf.NoiseFilter = CInt(txtLoggingConfigurationLoggingStartNoiseFilter.Text)
                    If 200 < _tempConf.NoiseFilter OrElse 1 > _tempConf.NoiseFilter Then
                        saveLoggingStart = "110:Logging Configuration Set Error.(Start Noise Filter)"
                    End If
                Else
                    saveLoggingStart = "110:Logging Configuration Set Error.(Start Noise Filter)"
                End If
            End If
        Catch ex As Exception
            saveLoggingStart = "110:Logging Configuration Set Error.(Start)"
        End Try
    End Function
    ''' <summary>
    ''' Mirrors saveLoggingStart for the end settings. The condition defaults to TIME when none of
    ''' the other three radios is checked. The end CAN ID and the elapsed time may each be empty
    ''' unless the chosen condition needs them; in that case, -1 is stored.
    ''' </summary>
    Private Function saveLoggingEnd() As String
        saveLoggingEnd = ""
        Try
            If saveLoggingEnd.Length = 0 Then
                If radLoggingConfigurationLoggingEndEXTkey.Checked Then
                    _tempConf.EndCondition = LoggingConfiguration.E_Condition.EXTKEY
                ElseIf radLoggingConfigurationLoggingEndTriggerIN.Checked Then
                    _tempConf.EndCondition = LoggingConfiguration.E_Condition.TRIGGER_IN
                ElseIf radLoggingConfigurationLoggingEndCanReceive.Checked Then
                    _tempConf.EndCondition = LoggingConfiguration.E_Condition.CAN_RECEIVE
                Else
                    _tempConf.EndCondition = LoggingConfiguration.E_Condition.TIME
                End If
            End If

            If saveLoggingEnd.Length = 0 Then
                ' As for the start settings, these casts depend on each combo's item order
                ' matching its enum's value order.
                _tempConf.EndConditionTriggerIN = CType(cmbLoggingConfigurationLoggingEndTriggerINMode.SelectedIndex, LoggingConfiguration.E_Condition_TrigIN)
                _tempConf.EndConditionCanChannel = CType(cmbLoggingConfigurationLoggingEndCanReceiveChannel.SelectedIndex, LoggingConfiguration.CanChannel)
                _tempConf.EndConditionCanIDFormat = CType(cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.SelectedIndex, LoggingConfiguration.CanIdFormat)
            End If
            If saveLoggingEnd.Length = 0 Then
                If txtLoggingConfigurationLoggingEndCanReceiveCanID.Text.Length <> 0 Then
                    _tempConf.EndConditionCanID = Convert.ToInt32(txtLoggingConfigurationLoggingEndCanReceiveCanID.Text, 16)
                    If _tempConf.EndConditionCanIDFormat = LoggingConfiguration.CanIdFormat.STANDARD Then
                        If Not FENNORIA_Shared.isStdCanId(_tempConf.EndConditionCanID) Then
                            saveLoggingEnd = "110:Logging Configuration Set Error.(End CAN ID)"
                        End If
                    Else
                        If Not FENNORIA_Shared.isExtCanId(_tempConf.EndConditionCanID) Then
                            saveLoggingEnd = "110:Logging Configuration Set Error.(End CAN ID)"
                        End If
                    End If
                Else
                    If _tempConf.EndCondition = LoggingConfiguration.E_Condition.CAN_RECEIVE Then
                        saveLoggingEnd = "110:Logging Configuration Set Error.(End CAN ID)"
                    Else
                        _tempConf.EndConditionCanID = -1
                    End If
                End If
            End If

            If saveLoggingEnd.Length = 0 Then
                ' The elapsed time must be 1 to 3600, inclusive. An empty box fails only when the
                ' end condition is TIME.
                If txtLoggingConfigurationLoggingEndTimeElapsed.Text.Length <> 0 Then
                    _tempConf.EndConditionTime = CInt(txtLoggingConfigurationLoggingEndTimeElapsed.Text)
                    If 3600 < _tempConf.EndConditionTime OrElse 1 > _tempConf.EndConditionTime Then
                        saveLoggingEnd = "110:Logging Configuration Set Error.(End Time)"
                    End If
                Else
                    If _tempConf.EndCondition = LoggingConfiguration.E_Condition.TIME Then
                        saveLoggingEnd = "110:Logging Configuration Set Error.(End Time)"
                    Else
                        _tempConf.EndConditionTime = -1
                    End If
                End If
            End If
        Catch ex As Exception
            saveLoggingEnd = "110:Logging Configuration Set Error.(End)"
        End Try
    End Function
    ''' <summary>
    ''' The cycle sampling value is required and must be 0 to 5, inclusive. An empty box, a value
    ''' out of range and text that CInt cannot convert all give the same message.
    ''' </summary>
    Private Function saveCycleSampling() As String
        saveCycleSampling = ""
        Try
            If txtLoggingConfigurationCycleSamplingTime.Text.Length <> 0 Then
                _tempConf.CycleSampling = CInt(txtLoggingConfigurationCycleSamplingTime.Text)
                If 5 < _tempConf.CycleSampling OrElse 0 > _tempConf.CycleSampling Then
                    saveCycleSampling = "110:Logging Configuration Set Error.(Cycle Sampling)"
                End If
            Else
                saveCycleSampling = "110:Logging Configuration Set Error.(Cycle Sampling)"
            End If
        Catch ex As Exception
            saveCycleSampling = "110:Logging Configuration Set Error.(Cycle Sampling)"
        End Try
    End Function
    ''' <summary>
    ''' Sets the trigger output from the radio buttons in order, and falls back to TRG_IN when none
    ''' of the first three is checked.
    ''' </summary>
    Private Function saveTriggerOut() As String
        saveTriggerOut = ""

        Try
            If radLoggingConfigurationTriggerOutNone.Checked Then
                _tempConf.TriggerOut = LoggingConfiguration.TrigOut.NONE
            ElseIf radLoggingConfigurationTriggerOutStartHi.Checked Then
                _tempConf.TriggerOut = LoggingConfiguration.TrigOut.HI_LO
            ElseIf radLoggingConfigurationTriggerOutAccTrigIN.Checked Then
                _tempConf.TriggerOut = LoggingConfiguration.TrigOut.ACC_IN
            Else
                _tempConf.TriggerOut = LoggingConfiguration.TrigOut.TRG_IN
            End If

        Catch ex As Exception
            saveTriggerOut = "110:Logging Configuration Set Error.(Trigger Out)"
        End Try

    End Function
    ''' <summary>
    ''' The enable flag is stored first. The sleep time must still be present and within 10 to 3600,
    ''' inclusive, even when sleep is disabled. For example, 5 fails.
    ''' </summary>
    Private Function saveSleep() As String
        saveSleep = ""

        Try
            _tempConf.SleepEnable = BoolToEnable_Disable(chkLoggingConfigurationLoggingSleepEnable.Checked)

            If txtLoggingConfigurationLoggingSleepTime.Text.Length <> 0 Then
                _tempConf.SleepTime = CInt(txtLoggingConfigurationLoggingSleepTime.Text)
                If 3600 < _tempConf.SleepTime OrElse 10 > _tempConf.SleepTime Then
                    saveSleep = "110:Logging Configuration Set Error.(Sleep)"
                End If
            Else
                saveSleep = "110:Logging Configuration Set Error.(Sleep)"
            End If

        Catch ex As Exception
            saveSleep = "110:Logging Configuration Set Error.(Sleep)"
        End Try
    End Function
    ''' <summary>
    ''' Casts both combo indexes straight to their enums, so the item order must match the enum
    ''' order; an unselected combo stores -1.
    ''' </summary>
    Private Function saveLogfile() As String
        saveLogfile = ""

        Try
            _tempConf.LogfileSplit = CType(cmbLoggingConfigurationLogFileSplit.SelectedIndex, LoggingConfiguration.Logfile_Split)
            _tempConf.LogfileSaveMode = CType(cmbLoggingConfigurationLogFileSaveMode.SelectedIndex, LoggingConfiguration.Logfile_SaveMode)

        Catch ex As Exception
            saveLogfile = "110:Logging Configuration Set Error.(Logfile)"
        End Try
    End Function

    ''' <summary>
    ''' The storage size goes to FENNORIA_Shared.setMaxStorageSize, not to _tempConf. It is passed
    ''' on only when the text parses as a whole number greater than 0. Empty text, 0, negatives and
    ''' text that cannot be parsed all return the same message.
    ''' </summary>
    Private Function saveStorageSize() As String
        Dim saveStorageSize_ As String = ""
        Dim storageSizeTmp As Integer

        Try
            If txtLoggingConfigurationStorageSize.Text.Length <> 0 Then
                ' Integer.Parse with no style argument accepts an optional sign and surrounding
                ' spaces, but no thousands separators or decimals. Text like "1,000" therefore
                ' throws and reaches the Catch below.
                storageSizeTmp = Integer.Parse(txtLoggingConfigurationStorageSize.Text)
                If storageSizeTmp > 0 Then
                    FENNORIA_Shared.setMaxStorageSize(storageSizeTmp)
                Else
                    saveStorageSize_ = "110:Logging Configuration Set Error.(Storage Size)"
                End If
            Else
                saveStorageSize_ = "110:Logging Configuration Set Error.(Storage Size)"
            End If
        Catch ex As Exception
            saveStorageSize_ = "110:Logging Configuration Set Error.(Storage Size)"
        End Try

        Return saveStorageSize_
    End Function

    ''' <summary>
    ''' Turns a stored value into display text, with any negative shown as empty. For example, -1
    ''' gives "" and 0 gives "0". This is the inverse of StringToPropertyValue.
    ''' </summary>
    Private Function PropertyValueToString(ByVal intValue As Integer) As String
        If (0 <= intValue) Then
            Return (intValue.ToString())
        Else
            Return ("")
        End If

    End Function
    ''' <summary>
    ''' Returns -1 for Nothing or an empty string. Otherwise, Val reads the leading number, so
    ''' "12ab" gives 12 and "ab" gives 0. CInt then rounds to the nearest even integer on a tie:
    ''' "3.7" gives 4 and "2.5" gives 2.
    ''' </summary>
    Private Function StringToPropertyValue(ByVal strValue As String) As Integer
        If (Not (strValue Is Nothing)) Then
            If (0 = strValue.Length) Then
                Return (-1)
            Else
                Return (CInt(Val(strValue)))
            End If
        Else
            Return (-1)
        End If
    End Function
    ''' <summary>
    ''' Any value other than ENABLE maps to False.
    ''' </summary>
    Private Function Enable_DisableToBool(ByVal enable As LoggingConfiguration.En_Dis) As Boolean
        If (enable = LoggingConfiguration.En_Dis.ENABLE) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function
    Private Function BoolToEnable_Disable(ByVal [bool] As Boolean) As LoggingConfiguration.En_Dis
        If ([bool]) Then
            Return (LoggingConfiguration.En_Dis.ENABLE)
        Else
            Return (LoggingConfiguration.En_Dis.DISABLE)
        End If
    End Function

    ''' <summary>
    ''' All four grid handlers route to dgvTextBoxInputCheck, so key filtering for every send and
    ''' filter grid is set in one place.
    ''' </summary>
    Private Sub dgvLoggingConfigurationCAN1ReceiveFilter_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvLoggingConfigurationCAN1ReceiveFilter.EditingControlShowing
        dgvTextBoxInputCheck(sender, e)
    End Sub
    Private Sub dgvLoggingConfigurationCAN1Send_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvLoggingConfigurationCAN1Send.EditingControlShowing
        dgvTextBoxInputCheck(sender, e)
    End Sub
    Private Sub dgvLoggingConfigurationCAN2ReceiveFilter_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvLoggingConfigurationCAN2ReceiveFilter.EditingControlShowing
        dgvTextBoxInputCheck(sender, e)
    End Sub
    Private Sub dgvLoggingConfigurationCAN2Send_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvLoggingConfigurationCAN2Send.EditingControlShowing
        dgvTextBoxInputCheck(sender, e)
    End Sub

    ''' <summary>
    ''' Chooses the key filter for a text cell when its editor appears. Both handlers are removed
    ''' first because the grid can reuse the same editing control for different cells. Without this,
    ''' handlers would pile up, and the hex-only filter would also block spaces in the Data column.
    ''' Removing a handler that was never attached does nothing.
    ''' </summary>
    Private Sub dgvTextBoxInputCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)

        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim dgv As DataGridView = CType(sender, DataGridView)

            Dim tb As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)

            RemoveHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
            RemoveHandler tb.KeyPress, AddressOf dataGridViewTextBoxData_KeyPress

            ' The column is chosen by its header text, so renaming the "Data" header would put
            ' that column under the hex-only filter.
            If dgv.CurrentCell.OwningColumn.HeaderText = "Data" Then
                AddHandler tb.KeyPress, AddressOf dataGridViewTextBoxData_KeyPress
            Else
                AddHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' FENNORIA_Shared.checkHexCharOrBackSpace returns the character to keep, or vbNullChar to
    ''' reject the key. A rejected key is marked handled so it is never typed. Otherwise, the
    ''' returned character replaces the typed one, so the helper may change what appears.
    ''' </summary>
    Private Sub dataGridViewTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim tempChar As Char

        tempChar = FENNORIA_Shared.checkHexCharOrBackSpace(e.KeyChar)
        If tempChar = vbNullChar Then
            e.Handled = True
        Else
            e.KeyChar = tempChar
        End If

    End Sub
    ''' <summary>
    ''' Applies the same filter, but lets a space through unchanged. This lets bytes be separated
    ''' the way saveCAN2Send splits them.
    ''' </summary>
    Private Sub dataGridViewTextBoxData_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim tempChar As Char

        If e.KeyChar <> " "c Then
            tempChar = FENNORIA_Shared.checkHexCharOrBackSpace(e.KeyChar)
            If tempChar = vbNullChar Then
                e.Handled = True
            Else
                e.KeyChar = tempChar
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds a CAN1 receive filter row unless the grid already has 16 rows, in which case it shows a
    ''' critical message box. A new row has six cells: enabled True, STR_RECEIVE, STR_STANDARD and
    ''' three blanks.
    ''' </summary>
    Private Sub btnLoggingConfigurationCAN1ReceiveFilterAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN1ReceiveFilterAdd.Click
        Dim addContents(5) As Object
        Dim message As String

        message = ""

        If dgvLoggingConfigurationCAN1ReceiveFilter.Rows.Count >= 16 Then

            message = "111:Too Many Receive Filter Items."

        End If

        If message.Length = 0 Then

            addContents(0) = True
            addContents(1) = STR_RECEIVE
            addContents(2) = STR_STANDARD
            addContents(3) = ""
            addContents(4) = ""
            addContents(5) = ""


            dgvLoggingConfigurationCAN1ReceiveFilter.Rows.Add(addContents)

        End If

        If message.Length <> 0 Then
            MsgBox(message, MsgBoxStyle.Critical, "FENNORIA")
        End If

    End Sub
    Private Sub btnLoggingConfigurationCAN1ReceiveFilterDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN1ReceiveFilterDelete.Click
        If dgvLoggingConfigurationCAN1ReceiveFilter.CurrentRow IsNot Nothing Then
            dgvLoggingConfigurationCAN1ReceiveFilter.Rows.Remove(dgvLoggingConfigurationCAN1ReceiveFilter.CurrentRow)
        End If

    End Sub

    ''' <summary>
    ''' Adds a row to the data filter grid of the selected tab: tabs 0 to 7 map to grids 01 to 08.
    ''' Each grid holds at most 4 rows. If the tab index is outside 0 to 7, rowCount stays 0 and the
    ''' second Select matches nothing, so no row is added and no message is shown.
    ''' </summary>
    Private Sub btnLoggingConfigurationCAN1DataFilterAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN1DataFilterAdd.Click

        Dim addContents(5) As Object
        Dim message As String
        Dim rowCount As Integer

        message = ""


        Select Case Me.TabLoggingConfigurationCAN1dataFilter.SelectedIndex
            Case 0
                rowCount = dgvLoggingConfigurationCAN1dataFilter01.Rows.Count
            Case 1
                rowCount = dgvLoggingConfigurationCAN1dataFilter02.Rows.Count
            Case 2
                rowCount = dgvLoggingConfigurationCAN1dataFilter03.Rows.Count
            Case 3
                rowCount = dgvLoggingConfigurationCAN1dataFilter04.Rows.Count
            Case 4
                rowCount = dgvLoggingConfigurationCAN1dataFilter05.Rows.Count
            Case 5
                rowCount = dgvLoggingConfigurationCAN1dataFilter06.Rows.Count
            Case 6
                rowCount = dgvLoggingConfigurationCAN1dataFilter07.Rows.Count
            Case 7
                rowCount = dgvLoggingConfigurationCAN1dataFilter08.Rows.Count
        End Select

        If rowCount >= 4 Then
            message = "111:Too Many Receive Filter Items."
        End If

        If message.Length = 0 Then
            ' A new data filter row starts with STR_MORE in its first cell and five blank cells.
            addContents(0) = STR_MORE
            addContents(1) = ""
            addContents(2) = ""
            addContents(3) = ""
            addContents(4) = ""
            addContents(5) = ""

            Select Case Me.TabLoggingConfigurationCAN1dataFilter.SelectedIndex
                Case 0
                    dgvLoggingConfigurationCAN1dataFilter01.Rows.Add(addContents)
                Case 1
                    dgvLoggingConfigurationCAN1dataFilter02.Rows.Add(addContents)
                Case 2
                    dgvLoggingConfigurationCAN1dataFilter03.Rows.Add(addContents)
                Case 3
                    dgvLoggingConfigurationCAN1dataFilter04.Rows.Add(addContents)
                Case 4
                    dgvLoggingConfigurationCAN1dataFilter05.Rows.Add(addContents)
                Case 5
                    dgvLoggingConfigurationCAN1dataFilter06.Rows.Add(addContents)
                Case 6
                    dgvLoggingConfigurationCAN1dataFilter07.Rows.Add(addContents)
                Case 7
                    dgvLoggingConfigurationCAN1dataFilter08.Rows.Add(addContents)
            End Select
        End If

        If message.Length <> 0 Then
            MsgBox(message, MsgBoxStyle.Critical, "FENNORIA")
        End If


    End Sub
    ''' <summary>
    ''' Removes the current row from the grid of the selected tab. It does nothing when that grid
    ''' has no current row or the tab index is outside 0 to 7.
    ''' </summary>
    Private Sub btnLoggingConfigurationCAN1DataFilterDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN1DataFilterDelete.Click
        Select Case Me.TabLoggingConfigurationCAN1dataFilter.SelectedIndex
            Case 0
                If dgvLoggingConfigurationCAN1dataFilter01.CurrentRow IsNot Nothing Then
                    dgvLoggingConfigurationCAN1dataFilter01.Rows.Remove(dgvLoggingConfigurationCAN1dataFilter01.CurrentRow)
                End If
            Case 1
                If dgvLoggingConfigurationCAN1dataFilter02.CurrentRow IsNot Nothing Then
                    dgvLoggingConfigurationCAN1dataFilter02.Rows.Remove(dgvLoggingConfigurationCAN1dataFilter02.CurrentRow)
                End If
            Case 2
                If dgvLoggingConfigurationCAN1dataFilter03.CurrentRow IsNot Nothing Then
                    dgvLoggingConfigurationCAN1dataFilter03.Rows.Remove(dgvLoggingConfigurationCAN1dataFilter03.CurrentRow)
                End If
            Case 3
                If dgvLoggingConfigurationCAN1dataFilter04.CurrentRow IsNot Nothing Then
                    dgvLoggingConfigurationCAN1dataFilter04.Rows.Remove(dgvLoggingConfigurationCAN1dataFilter04.CurrentRow)
                End If
            Case 4
                If dgvLoggingConfigurationCAN1dataFilter05.CurrentRow IsNot Nothing Then
                    dgvLoggingConfigurationCAN1dataFilter05.Rows.Remove(dgvLoggingConfigurationCAN1dataFilter05.CurrentRow)
                End If
            Case 5
                If dgvLoggingConfigurationCAN1dataFilter06.CurrentRow IsNot Nothing Then
                    dgvLoggingConfigurationCAN1dataFilter06.Rows.Remove(dgvLoggingConfigurationCAN1dataFilter06.CurrentRow)
                End If
            Case 6
                If dgvLoggingConfigurationCAN1dataFilter07.CurrentRow IsNot Nothing Then
                    dgvLoggingConfigurationCAN1dataFilter07.Rows.Remove(dgvLoggingConfigurationCAN1dataFilter07.CurrentRow)
                End If
            Case 7
                If dgvLoggingConfigurationCAN1dataFilter08.CurrentRow IsNot Nothing Then
                    dgvLoggingConfigurationCAN1dataFilter08.Rows.Remove(dgvLoggingConfigurationCAN1dataFilter08.CurrentRow)
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Applies the same 16-row limit as the CAN1 handler, but the CAN2 receive filter grid takes
    ''' five cells per row instead of six.
    ''' </summary>
    Private Sub btnLoggingConfigurationCAN2ReceiveFilterAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN2ReceiveFilterAdd.Click
        Dim addContents(4) As Object
        Dim message As String

        message = ""

        If dgvLoggingConfigurationCAN2ReceiveFilter.Rows.Count >= 16 Then

            message = "111:Too Many Receive Filter Items."

        End If

        If message.Length = 0 Then

            addContents(0) = True
            addContents(1) = STR_RECEIVE
            addContents(2) = STR_STANDARD
            addContents(3) = ""
            addContents(4) = ""


            dgvLoggingConfigurationCAN2ReceiveFilter.Rows.Add(addContents)

        End If

        If message.Length <> 0 Then
            MsgBox(message, MsgBoxStyle.Critical, "FENNORIA")
        End If

    End Sub
    ''' <summary>
    ''' Removes the current CAN2 receive filter row, and does nothing when no row is current.
    ''' </summary>
    Private Sub btnLoggingConfigurationCAN2ReceiveFilterDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoggingConfigurationCAN2ReceiveFilterDelete.Click
        If dgvLoggingConfigurationCAN2ReceiveFilter.CurrentRow IsNot Nothing Then
            dgvLoggingConfigurationCAN2ReceiveFilter.Rows.Remove(dgvLoggingConfigurationCAN2ReceiveFilter.CurrentRow)
        End If

    End Sub
End Class
