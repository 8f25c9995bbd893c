<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectCurrentSenarioFile
    Inherits System.Windows.Forms.Form

    'form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectCurrentSenarioFile))
        Me.txtSelectCurrentSenarioFileName = New System.Windows.Forms.TextBox
        Me.lblSelectCurrentSenarioFileList = New System.Windows.Forms.Label
        Me.lblSelectCurrentSenarioCurrent = New System.Windows.Forms.Label
        Me.lstSelectCurrentSenarioFile = New System.Windows.Forms.ListBox
        Me.btnSelectCurrentSenarioFileCancel = New System.Windows.Forms.Button
        Me.btnSelectCurrentSenarioFileSelect = New System.Windows.Forms.Button
        Me.btnSelectCurrentSenarioFileDelete = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtSelectCurrentSenarioFileName
        '
        Me.txtSelectCurrentSenarioFileName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSelectCurrentSenarioFileName.Location = New System.Drawing.Point(13, 28)
        Me.txtSelectCurrentSenarioFileName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSelectCurrentSenarioFileName.Name = "txtSelectCurrentSenarioFileName"
        Me.txtSelectCurrentSenarioFileName.ReadOnly = True
        Me.txtSelectCurrentSenarioFileName.Size = New System.Drawing.Size(305, 21)
        Me.txtSelectCurrentSenarioFileName.TabIndex = 11
        '
        'lblSelectCurrentSenarioFileList
        '
        Me.lblSelectCurrentSenarioFileList.AutoSize = True
        Me.lblSelectCurrentSenarioFileList.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelectCurrentSenarioFileList.Location = New System.Drawing.Point(13, 56)
        Me.lblSelectCurrentSenarioFileList.Name = "lblSelectCurrentSenarioFileList"
        Me.lblSelectCurrentSenarioFileList.Size = New System.Drawing.Size(89, 12)
        Me.lblSelectCurrentSenarioFileList.TabIndex = 12
        Me.lblSelectCurrentSenarioFileList.Text = "Senario File List"
        '
        'lblSelectCurrentSenarioCurrent
        '
        Me.lblSelectCurrentSenarioCurrent.AutoSize = True
        Me.lblSelectCurrentSenarioCurrent.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelectCurrentSenarioCurrent.Location = New System.Drawing.Point(10, 11)
        Me.lblSelectCurrentSenarioCurrent.Name = "lblSelectCurrentSenarioCurrent"
        Me.lblSelectCurrentSenarioCurrent.Size = New System.Drawing.Size(108, 12)
        Me.lblSelectCurrentSenarioCurrent.TabIndex = 10
        Me.lblSelectCurrentSenarioCurrent.Text = "Current Senario File"
        '
        'lstSelectCurrentSenarioFile
        '
        Me.lstSelectCurrentSenarioFile.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSelectCurrentSenarioFile.FormattingEnabled = True
        Me.lstSelectCurrentSenarioFile.ItemHeight = 12
        Me.lstSelectCurrentSenarioFile.Location = New System.Drawing.Point(13, 72)
        Me.lstSelectCurrentSenarioFile.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lstSelectCurrentSenarioFile.Name = "lstSelectCurrentSenarioFile"
        Me.lstSelectCurrentSenarioFile.Size = New System.Drawing.Size(305, 220)
        Me.lstSelectCurrentSenarioFile.TabIndex = 7
        '
        'btnSelectCurrentSenarioFileCancel
        '
        Me.btnSelectCurrentSenarioFileCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSelectCurrentSenarioFileCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectCurrentSenarioFileCancel.Location = New System.Drawing.Point(220, 312)
        Me.btnSelectCurrentSenarioFileCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSelectCurrentSenarioFileCancel.Name = "btnSelectCurrentSenarioFileCancel"
        Me.btnSelectCurrentSenarioFileCancel.Size = New System.Drawing.Size(97, 28)
        Me.btnSelectCurrentSenarioFileCancel.TabIndex = 9
        Me.btnSelectCurrentSenarioFileCancel.Text = "Cancel"
        Me.btnSelectCurrentSenarioFileCancel.UseVisualStyleBackColor = True
        '
        'btnSelectCurrentSenarioFileSelect
        '
        Me.btnSelectCurrentSenarioFileSelect.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectCurrentSenarioFileSelect.Location = New System.Drawing.Point(13, 312)
        Me.btnSelectCurrentSenarioFileSelect.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSelectCurrentSenarioFileSelect.Name = "btnSelectCurrentSenarioFileSelect"
        Me.btnSelectCurrentSenarioFileSelect.Size = New System.Drawing.Size(97, 28)
        Me.btnSelectCurrentSenarioFileSelect.TabIndex = 8
        Me.btnSelectCurrentSenarioFileSelect.Text = "Select"
        Me.btnSelectCurrentSenarioFileSelect.UseVisualStyleBackColor = True
        '
        'btnSelectCurrentSenarioFileDelete
        '
        Me.btnSelectCurrentSenarioFileDelete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectCurrentSenarioFileDelete.Location = New System.Drawing.Point(117, 312)
        Me.btnSelectCurrentSenarioFileDelete.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSelectCurrentSenarioFileDelete.Name = "btnSelectCurrentSenarioFileDelete"
        Me.btnSelectCurrentSenarioFileDelete.Size = New System.Drawing.Size(97, 28)
        Me.btnSelectCurrentSenarioFileDelete.TabIndex = 13
        Me.btnSelectCurrentSenarioFileDelete.Text = "Not Select"
        Me.btnSelectCurrentSenarioFileDelete.UseVisualStyleBackColor = True
        '
        'frmSelectCurrentSenarioFile
        '
        Me.AcceptButton = Me.btnSelectCurrentSenarioFileSelect
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSelectCurrentSenarioFileCancel
        Me.ClientSize = New System.Drawing.Size(329, 352)
        Me.Controls.Add(Me.btnSelectCurrentSenarioFileDelete)
        Me.Controls.Add(Me.txtSelectCurrentSenarioFileName)
        Me.Controls.Add(Me.lblSelectCurrentSenarioFileList)
        Me.Controls.Add(Me.lblSelectCurrentSenarioCurrent)
        Me.Controls.Add(Me.lstSelectCurrentSenarioFile)
        Me.Controls.Add(Me.btnSelectCurrentSenarioFileCancel)
        Me.Controls.Add(Me.btnSelectCurrentSenarioFileSelect)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectCurrentSenarioFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSelectCurrentSenarioFile"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSelectCurrentSenarioFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblSelectCurrentSenarioFileList As System.Windows.Forms.Label
    Friend WithEvents lblSelectCurrentSenarioCurrent As System.Windows.Forms.Label
    Friend WithEvents lstSelectCurrentSenarioFile As System.Windows.Forms.ListBox
    Friend WithEvents btnSelectCurrentSenarioFileCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelectCurrentSenarioFileSelect As System.Windows.Forms.Button
    Friend WithEvents btnSelectCurrentSenarioFileDelete As System.Windows.Forms.Button
End Class
