''' <summary>
''' The logging configuration dialog, made the way the main window's Logger menu makes it.
''' </summary>
Public Class LoggingConfigurationDialogTests

    ''' <summary>
    ''' Builds the dialog directly with a fresh CommAir and LoggingConfiguration, with no main
    ''' window, so its layout does not depend on settings or files left by other tests.
    ''' </summary>
    <Fact>
    Public Sub DialogLoadsWithItsCan2Pages()
        Using dlg As New frmLoggingConfiguration(New CommAir, New LoggingConfiguration)
            dlg.Show()
            ' Pumps the messages queued by Show, so the form's visibility and layout have settled
            ' before anything is read.
            Application.DoEvents()
            ' Load ends by selecting the first menu entry, so this holds only when Load ran through.
            Assert.Equal(0, dlg.lstLoggingConfigurationMenu.SelectedIndex)

            ' The menu's fifth entry is "CAN2, Receive Filter".
            dlg.lstLoggingConfigurationMenu.SelectedIndex = 4
            ' Setting SelectedIndex from code raises the list's selection change, and DoEvents
            ' lets the panel switch it causes settle before Visible is read.
            Application.DoEvents()
            Assert.True(dlg.pnlLoggingConfigurationCAN2ReceiveFilter.Visible)
            ' A control's Visible is true only when all its parents are shown too, so this Parent
            ' check and the Visible check below prove that the group sits in the panel this entry
            ' shows.
            Assert.Same(dlg.pnlLoggingConfigurationCAN2ReceiveFilter, dlg.grbLoggingConfigurationCAN2ReceiveFilter.Parent)
            Assert.True(dlg.grbLoggingConfigurationCAN2ReceiveFilter.Visible)
            ' Index 4 of the six columns is the mask column; the receive filter test in this class
            ' writes its mask into the same index of the CAN1 grid.
            Assert.Equal(6, dlg.dgvLoggingConfigurationCAN2ReceiveFilter.Columns.Count)
            Assert.Equal("clmLoggingConfigurationCAN2ReceiveFilterCanIDMask", dlg.dgvLoggingConfigurationCAN2ReceiveFilter.Columns(4).Name)

            ' There must be eight tabs titled "0" to "7", each holding a single grid whose name
            ' ends in a two-digit, one-based number.
            Dim pages As TabControl.TabPageCollection = dlg.TabLoggingConfigurationCAN2dataFilter.TabPages
            Assert.Equal(8, pages.Count)
            For i As Integer = 0 To 7
                Assert.Equal(CStr(i), pages(i).Text)
                ' Single throws when a tab has no grid or more than one, and that fails the test.
                Dim grid As DataGridView = pages(i).Controls.OfType(Of DataGridView)().Single()
                ' The number is built by appending i + 1 after a "0", so tab 0 gives
                ' "...CAN2dataFilter01" and tab 7 gives "...CAN2dataFilter08".
                Assert.Equal("dgvLoggingConfigurationCAN2dataFilter0" & (i + 1), grid.Name)
                Assert.Equal(6, grid.Columns.Count)
            Next

            ' "CANx, Logging Start" shows its group with the before-time picture.
            dlg.lstLoggingConfigurationMenu.SelectedIndex = 7
            Application.DoEvents()
            ' The picture must sit in the group, and the group in the start panel, so the
            ' picture's Visible below also proves that both parents are shown.
            Assert.Same(dlg.pnlLoggingConfigurationLoggingStart, dlg.grbLoggingConfigurationLoggingStart.Parent)
            Assert.Same(dlg.grbLoggingConfigurationLoggingStart, dlg.pctLoggingConfigurationLoggingStartBefore.Parent)
            Assert.True(dlg.pctLoggingConfigurationLoggingStartBefore.Visible)
            dlg.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The row that Add creates is expected to stay ticked, in both the receive filter grid and the
    ''' view filter grid, after the current cell moves to another column of that row.
    ''' </summary>
    <Fact>
    Public Sub ATickedFirstRowStaysTickedWhenTheCurrentCellMoves()
        ' Under Mono a check box cell that becomes current without a click began editing with False.
        ' The main window starts with no filter rows, whatever another test left in default.lss or default.yvf.
        File.Delete(FENNORIA_Shared.getAZ992AppDataFolder() & "default.lss")
        ' With both files gone, the row this test adds is row 0 of each grid.
        File.Delete(FENNORIA_Shared.getAZ992AppDataFolder() & "default.yvf")
        Using main As frmMain = NewMain()
            ' WithModal answers any message box, and Assert.Empty requires that neither the job
            ' nor Set raised one, so values the dialog rejects would fail the test here.
            Assert.Empty(WithModal(Sub() CallPrivate(main, "execLoggingConfiguration"),
                handle:=Sub(f)
                            Dim dlg As frmLoggingConfiguration = CType(f, frmLoggingConfiguration)
                            dlg.lstLoggingConfigurationMenu.SelectedIndex = 1
                            ' Handlers are invoked by reflection with Nothing as sender;
                            ' CallPrivate chooses the method by argument count, which is two here.
                            CallPrivate(dlg, "btnLoggingConfigurationCAN1ReceiveFilterAdd_Click", Nothing, EventArgs.Empty)
                            Dim row As DataGridViewRow = dlg.dgvLoggingConfigurationCAN1ReceiveFilter.Rows(0)
                            row.Cells(3).Value = "123"
                            row.Cells(4).Value = "7F0"
                            ' Making the current cell column 3 without a click is the case under
                            ' test; Set must still read the tick as set.
                            dlg.dgvLoggingConfigurationCAN1ReceiveFilter.CurrentCell = row.Cells(3)
                            CallPrivate(dlg, "btnLoggingConfigurationSet_Click", Nothing, EventArgs.Empty)
                        End Sub))
            ' Index (0, 0) is the first receive filter item that the CAN1 grid writes back into
            ' the main window's configuration.
            Assert.Equal(LoggingConfiguration.En_Dis.ENABLE, LoggingConfigurationOf(main).CANxReceiveFilterItemEnable(0, 0))

            Assert.Empty(WithModal(Sub() CallPrivate(main, "mnuViewFilter_Click", Nothing, EventArgs.Empty),
                handle:=Sub(f)
                            Dim dlg As frmViewFilter = CType(f, frmViewFilter)
                            ' Unlike the logging dialog, this dialog's buttons are public, so real
                            ' PerformClick calls stand in for the private handlers.
                            dlg.btnViewFilterAddFilter.PerformClick()
                            Dim row As DataGridViewRow = dlg.dgvViewFilter.Rows(0)
                            row.Cells(3).Value = "123"
                            row.Cells(4).Value = "000"
                            dlg.dgvViewFilter.CurrentCell = row.Cells(3)
                            dlg.btnViewFilterOK.PerformClick()
                        End Sub))
            ' _viewFilter is read by reflection; item 0 is the row added above.
            Assert.Equal(ViewFilter.En_Dis.ENABLE, CType(GetField(main, "_viewFilter"), ViewFilter).ViewFilterItemEnable(0))
            main.Close()
        End Using
    End Sub

    ''' <summary>
    ''' For each channel, four send rows with cycle "2" must be accepted, that is, save…Send must
    ''' return no error text.
    ''' </summary>
    <Fact>
    Public Sub FourSendRowsAt250KbpsTakeASendCycleOfTwo()
        Using dlg As New frmLoggingConfiguration(New CommAir, New LoggingConfiguration)
            dlg.Show()
            ' The lowest cycle at 250Kbps is one per two rows, rounded up.
            Dim check As Func(Of String, ComboBox, DataGridView, TextBox, String) =
                Function(can, baud, grid, cycle)
                    ' The baud is set first because the lowest allowed cycle depends on it; 4 rows
                    ' at one per two rows gives 2.
                    baud.SelectedIndex = 1
                    For i As Integer = 0 To 3
                        ' The handler name is built from the channel, for example
                        ' "btnLoggingConfigurationCAN1SendAdd_Click"; each call adds one row, so
                        ' rows 0 to 3 exist when they are filled.
                        CallPrivate(dlg, "btnLoggingConfiguration" & can & "SendAdd_Click", Nothing, EventArgs.Empty)
                        grid.Rows(i).Cells(2).Value = "100"
                        grid.Rows(i).Cells(3).Value = "1"
                        grid.Rows(i).Cells(4).Value = "00"
                    Next
                    cycle.Text = "2"
                    ' save…Send takes no arguments and returns error text; "" means the rows and
                    ' the cycle were accepted.
                    Return CStr(CallPrivate(dlg, "save" & can & "Send"))
                End Function
            Assert.Equal("", check("CAN1", dlg.cmbLoggingConfigurationCAN1LoggingBaud, dlg.dgvLoggingConfigurationCAN1Send, dlg.txtLoggingConfigurationCAN1SendCycle))
            Assert.Equal("", check("CAN2", dlg.cmbLoggingConfigurationCAN2LoggingBaud, dlg.dgvLoggingConfigurationCAN2Send, dlg.txtLoggingConfigurationCAN2SendCycle))
            dlg.Close()
        End Using
    End Sub

End Class
