''' <summary>
''' Runs one instance only, using a named mutex and showing error 100 otherwise, then runs frmMain
''' and releases the mutex when it closes.
''' </summary>
Module modMain
Sub Main()
        Dim Mutex As New System.Threading.Mutex(False, FENNORIA_APP_MUTEX)
        If Mutex.WaitOne(0, False) = False Then
            Call MsgBox(ERR_100_MULTI_START, MSGBOX_ERR_ICON, MSGBOX_TITLE)
            Exit Sub
        End If
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New frmMain)
        Mutex.ReleaseMutex()
    End Sub
End Module
