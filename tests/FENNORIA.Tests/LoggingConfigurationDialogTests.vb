''' <summary>
''' The logging configuration dialog, made the way the main window's Logger menu makes it.
''' </summary>
Public Class LoggingConfigurationDialogTests

    <Fact>
    Public Sub DialogLoadsWithItsCan2Pages()
        Using dlg As New frmLoggingConfiguration(New CommAir, New LoggingConfiguration)
            dlg.Show()
            Application.DoEvents()
            ' Load ends by selecting the first menu entry, so this holds only when Load ran through.
            Assert.Equal(0, dlg.lstLoggingConfigurationMenu.SelectedIndex)

            ' The menu's fifth entry is "CAN2, Receive Filter".
            dlg.lstLoggingConfigurationMenu.SelectedIndex = 4
            Application.DoEvents()
            Assert.True(dlg.pnlLoggingConfigurationCAN2ReceiveFilter.Visible)
            Assert.Same(dlg.pnlLoggingConfigurationCAN2ReceiveFilter, dlg.grbLoggingConfigurationCAN2ReceiveFilter.Parent)
            Assert.True(dlg.grbLoggingConfigurationCAN2ReceiveFilter.Visible)
            Assert.Equal(6, dlg.dgvLoggingConfigurationCAN2ReceiveFilter.Columns.Count)
            Assert.Equal("clmLoggingConfigurationCAN2ReceiveFilterCanIDMask", dlg.dgvLoggingConfigurationCAN2ReceiveFilter.Columns(4).Name)

            Dim pages As TabControl.TabPageCollection = dlg.TabLoggingConfigurationCAN2dataFilter.TabPages
            Assert.Equal(8, pages.Count)
            For i As Integer = 0 To 7
                Assert.Equal(CStr(i), pages(i).Text)
                Dim grid As DataGridView = pages(i).Controls.OfType(Of DataGridView)().Single()
                Assert.Equal("dgvLoggingConfigurationCAN2dataFilter0" & (i + 1), grid.Name)
                Assert.Equal(6, grid.Columns.Count)
            Next

            ' "CANx, Logging Start" shows its group with the before-time picture.
            dlg.lstLoggingConfigurationMenu.SelectedIndex = 7
            Application.DoEvents()
            Assert.Same(dlg.pnlLoggingConfigurationLoggingStart, dlg.grbLoggingConfigurationLoggingStart.Parent)
            Assert.Same(dlg.grbLoggingConfigurationLoggingStart, dlg.pctLoggingConfigurationLoggingStartBefore.Parent)
            Assert.True(dlg.pctLoggingConfigurationLoggingStartBefore.Visible)
            dlg.Close()
        End Using
    End Sub

End Class
