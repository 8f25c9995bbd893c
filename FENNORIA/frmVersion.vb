''' <summary>
''' Shows an about box built from the shared version string and closes with OK.
''' </summary>
Public Class frmVersion

    Private Sub frmVersion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strVersion As String

        strVersion = FENNORIA_Shared.getAZ992VersionString

        ' The version string is placed between fixed text on separate lines.
        Me.lblAZ992Version.Text = "FENNORIA NETIMPRESS air Logger Version " + strVersion + vbCrLf + "Copyright(c) 2015" + vbCrLf + "SYVAREL CORPORATION."
    End Sub

    Private Sub btnAZ992VersionOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAZ992VersionOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
