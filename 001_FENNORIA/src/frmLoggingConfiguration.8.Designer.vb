Partial Class frmLoggingConfiguration
    ' PLACEHOLDER - being written
    Private Sub InitializeComponentPart3()
    End Sub
End Class
