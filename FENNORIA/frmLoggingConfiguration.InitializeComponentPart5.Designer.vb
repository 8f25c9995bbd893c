Partial Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLoggingConfiguration))
        '
        'radLoggingConfigurationStartEndTriggerAccTrigEdge
        '
        Me.radLoggingConfigurationStartEndTriggerAccTrigEdge.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationStartEndTriggerEXTkey
        '
        Me.radLoggingConfigurationStartEndTriggerEXTkey.AutoSize = True
        Me.radLoggingConfigurationStartEndTriggerEXTkey.Location = New System.Drawing.Point(11, 47)
        Me.radLoggingConfigurationStartEndTriggerEXTkey.Name = "radLoggingConfigurationStartEndTriggerEXTkey"
        Me.radLoggingConfigurationStartEndTriggerEXTkey.Size = New System.Drawing.Size(136, 16)
        Me.radLoggingConfigurationStartEndTriggerEXTkey.TabIndex = 43
        Me.radLoggingConfigurationStartEndTriggerEXTkey.TabStop = True
        Me.radLoggingConfigurationStartEndTriggerEXTkey.Text = "Start && End : EXT Key"
        Me.radLoggingConfigurationStartEndTriggerEXTkey.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationStartEndTriggerNone
        '
        Me.radLoggingConfigurationStartEndTriggerNone.AutoSize = True
        Me.radLoggingConfigurationStartEndTriggerNone.Location = New System.Drawing.Point(11, 20)
        Me.radLoggingConfigurationStartEndTriggerNone.Name = "radLoggingConfigurationStartEndTriggerNone"
        Me.radLoggingConfigurationStartEndTriggerNone.Size = New System.Drawing.Size(118, 16)
        Me.radLoggingConfigurationStartEndTriggerNone.TabIndex = 42
        Me.radLoggingConfigurationStartEndTriggerNone.TabStop = True
        Me.radLoggingConfigurationStartEndTriggerNone.Text = "Start && End : None"
        Me.radLoggingConfigurationStartEndTriggerNone.UseVisualStyleBackColor = True
        '
        'pnlLoggingConfigurationStorageSize
        '
        Me.pnlLoggingConfigurationStorageSize.Controls.Add(Me.grbLoggingConfigurationStorageSize)
        Me.pnlLoggingConfigurationStorageSize.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationStorageSize.Name = "pnlLoggingConfigurationStorageSize"
        Me.pnlLoggingConfigurationStorageSize.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationStorageSize.TabIndex = 2
        '
        'grbLoggingConfigurationStorageSize
        '
        Me.grbLoggingConfigurationStorageSize.Controls.Add(Me.txtLoggingConfigurationStorageSize)
        Me.grbLoggingConfigurationStorageSize.Controls.Add(Me.lblLoggingConfigurationStorageSizeMB)
        Me.grbLoggingConfigurationStorageSize.Controls.Add(Me.lblLoggingConfigurationStorageSize)
        Me.grbLoggingConfigurationStorageSize.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationStorageSize.Name = "grbLoggingConfigurationStorageSize"
        Me.grbLoggingConfigurationStorageSize.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationStorageSize.TabIndex = 99
        Me.grbLoggingConfigurationStorageSize.TabStop = False
        Me.grbLoggingConfigurationStorageSize.Text = "Storage Size"
        '
        'txtLoggingConfigurationStorageSize
        '
        Me.txtLoggingConfigurationStorageSize.Location = New System.Drawing.Point(81, 17)
        Me.txtLoggingConfigurationStorageSize.MaxLength = 6
        Me.txtLoggingConfigurationStorageSize.Name = "txtLoggingConfigurationStorageSize"
        Me.txtLoggingConfigurationStorageSize.Size = New System.Drawing.Size(91, 21)
        Me.txtLoggingConfigurationStorageSize.TabIndex = 100
        '
        'lblLoggingConfigurationStorageSizeMB
        '
        Me.lblLoggingConfigurationStorageSizeMB.AutoSize = True
        Me.lblLoggingConfigurationStorageSizeMB.Location = New System.Drawing.Point(178, 21)
        Me.lblLoggingConfigurationStorageSizeMB.Name = "lblLoggingConfigurationStorageSizeMB"
        Me.lblLoggingConfigurationStorageSizeMB.Size = New System.Drawing.Size(22, 12)
        Me.lblLoggingConfigurationStorageSizeMB.TabIndex = 102
        Me.lblLoggingConfigurationStorageSizeMB.Text = "MB"
        '
        'lblLoggingConfigurationStorageSize
        '
        Me.lblLoggingConfigurationStorageSize.AutoSize = True
        Me.lblLoggingConfigurationStorageSize.Location = New System.Drawing.Point(6, 20)
        Me.lblLoggingConfigurationStorageSize.Name = "lblLoggingConfigurationStorageSize"
        Me.lblLoggingConfigurationStorageSize.Size = New System.Drawing.Size(69, 12)
        Me.lblLoggingConfigurationStorageSize.TabIndex = 101
        Me.lblLoggingConfigurationStorageSize.Text = "Storage Size"
        '
        'lblLoggingConfigurationLogFileSaveMode
        '
        Me.lblLoggingConfigurationLogFileSaveMode.AutoSize = True
        Me.lblLoggingConfigurationLogFileSaveMode.Location = New System.Drawing.Point(10, 54)
        Me.lblLoggingConfigurationLogFileSaveMode.Name = "lblLoggingConfigurationLogFileSaveMode"
        Me.lblLoggingConfigurationLogFileSaveMode.Size = New System.Drawing.Size(61, 12)
        Me.lblLoggingConfigurationLogFileSaveMode.TabIndex = 100
        Me.lblLoggingConfigurationLogFileSaveMode.Text = "Save Mode"
        '
        'cmbLoggingConfigurationLogFileSaveMode
        '
        Me.cmbLoggingConfigurationLogFileSaveMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationLogFileSaveMode.FormattingEnabled = True
        Me.cmbLoggingConfigurationLogFileSaveMode.Location = New System.Drawing.Point(94, 50)
        Me.cmbLoggingConfigurationLogFileSaveMode.Name = "cmbLoggingConfigurationLogFileSaveMode"
        Me.cmbLoggingConfigurationLogFileSaveMode.Size = New System.Drawing.Size(126, 20)
        Me.cmbLoggingConfigurationLogFileSaveMode.TabIndex = 99
        '
        'frmLoggingConfiguration
        '
        Me.AcceptButton = Me.btnLoggingConfigurationSet
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnLoggingConfigurationCancel
        Me.ClientSize = New System.Drawing.Size(762, 528)
        Me.Controls.Add(Me.pnlLoggingConfigurationLogFile)
        Me.Controls.Add(Me.pnlLoggingConfigurationCAN1Logging)
        Me.Controls.Add(Me.pnlLoggingConfigurationCAN2ReceiveFilter)
        Me.Controls.Add(Me.pnlLoggingConfigurationCAN1ReceiveFilter)
        Me.Controls.Add(Me.pnlLoggingConfigurationCAN2Send)
        Me.Controls.Add(Me.pnlLoggingConfigurationCAN1Send)
        Me.Controls.Add(Me.pnlLoggingConfigurationStartEndTrigger)
        Me.Controls.Add(Me.pnlLoggingConfigurationLoggingStart)
        Me.Controls.Add(Me.pnlLoggingConfigurationLoggingEnd)
        Me.Controls.Add(Me.pnlLoggingConfigurationStorageSize)
        Me.Controls.Add(Me.pnlLoggingConfigurationLoggingSleep)
        Me.Controls.Add(Me.pnlLoggingConfigurationTriggerOut)
        Me.Controls.Add(Me.pnlLoggingConfigurationCycleSampling)
        Me.Controls.Add(Me.pnlLoggingConfigurationCAN2Logging)
        Me.Controls.Add(Me.lstLoggingConfigurationMenu)
        Me.Controls.Add(Me.btnLoggingConfigurationCancel)
        Me.Controls.Add(Me.btnLoggingConfigurationSet)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLoggingConfiguration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Logging Configuration"
        Me.pnlLoggingConfigurationCAN1Logging.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN1Logging.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN1Logging.PerformLayout()
        Me.pnlLoggingConfigurationCAN1ReceiveFilter.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN1ReceiveFilter.PerformLayout()
        Me.TabLoggingConfigurationCAN1dataFilter.ResumeLayout(False)
        Me.TabPage01.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN1dataFilter01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage02.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN1dataFilter02, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage03.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN1dataFilter03, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage04.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN1dataFilter04, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage05.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN1dataFilter05, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage06.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN1dataFilter06, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage07.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN1dataFilter07, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage08.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN1dataFilter08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLoggingConfigurationCAN1ReceiveFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoggingConfigurationCAN1Send.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN1Send.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN1Send.PerformLayout()
        CType(Me.dgvLoggingConfigurationCAN1Send, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoggingConfigurationCAN2Send.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN2Send.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN2Send.PerformLayout()
        CType(Me.dgvLoggingConfigurationCAN2Send, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoggingConfigurationCAN2Logging.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN2Logging.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN2Logging.PerformLayout()
        Me.pnlLoggingConfigurationCAN2ReceiveFilter.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.ResumeLayout(False)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.PerformLayout()
        Me.TabLoggingConfigurationCAN2dataFilter.ResumeLayout(False)
        Me.TabPage09.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN2dataFilter01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN2dataFilter02, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage11.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN2dataFilter03, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN2dataFilter04, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN2dataFilter05, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage14.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN2dataFilter06, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage15.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN2dataFilter07, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage16.ResumeLayout(False)
        CType(Me.dgvLoggingConfigurationCAN2dataFilter08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLoggingConfigurationCAN2ReceiveFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoggingConfigurationLoggingStart.ResumeLayout(False)
        Me.grbLoggingConfigurationLoggingStart.ResumeLayout(False)
        Me.grbLoggingConfigurationLoggingStart.PerformLayout()
        CType(Me.pctLoggingConfigurationLoggingStartBefore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoggingConfigurationLoggingEnd.ResumeLayout(False)
        Me.grbLoggingConfigurationLoggingEnd.ResumeLayout(False)
        Me.grbLoggingConfigurationLoggingEnd.PerformLayout()
        Me.pnlLoggingConfigurationLoggingSleep.ResumeLayout(False)
        Me.grbLoggingConfigurationLoggingSleep.ResumeLayout(False)
        Me.grbLoggingConfigurationLoggingSleep.PerformLayout()
        Me.pnlLoggingConfigurationLogFile.ResumeLayout(False)
        Me.grbLoggingConfigurationLogFile.ResumeLayout(False)
        Me.grbLoggingConfigurationLogFile.PerformLayout()
        Me.pnlLoggingConfigurationTriggerOut.ResumeLayout(False)
        Me.grbLoggingConfigurationTriggerOut.ResumeLayout(False)
        Me.grbLoggingConfigurationTriggerOut.PerformLayout()
        Me.pnlLoggingConfigurationCycleSampling.ResumeLayout(False)
        Me.grbLoggingConfigurationCycleSampling.ResumeLayout(False)
        Me.grbLoggingConfigurationCycleSampling.PerformLayout()
        Me.pnlLoggingConfigurationStartEndTrigger.ResumeLayout(False)
        Me.grbLoggingConfigurationStartEndTrigger.ResumeLayout(False)
        Me.grbLoggingConfigurationStartEndTrigger.PerformLayout()
        Me.pnlLoggingConfigurationStorageSize.ResumeLayout(False)
        Me.grbLoggingConfigurationStorageSize.ResumeLayout(False)
        Me.grbLoggingConfigurationStorageSize.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
