Imports System.Reflection

''' <summary>
''' What the test classes share: reaching private members, answering the modal windows a job opens
''' (see ModalAnswers), main windows made from the settings a test set, and the log text of the log tests.
''' </summary>
Friend Module TestSupport

    Private Const InstanceMembers As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>Calls the instance method name of target that takes as many arguments as args holds.</summary>
    Friend Function CallPrivate(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethods(InstanceMembers).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).Invoke(target, args)
    End Function

    ''' <summary>The instance field name of target, declared by its type or by one of its base types.</summary>
    Private Function FindField(target As Object, name As String) As FieldInfo
        Dim t As Type = target.GetType()
        Do Until t.GetField(name, InstanceMembers Or BindingFlags.DeclaredOnly) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, InstanceMembers Or BindingFlags.DeclaredOnly)
    End Function

    Friend Function GetField(target As Object, name As String) As Object
        Return FindField(target, name).GetValue(target)
    End Function

    Friend Sub SetField(target As Object, name As String, value As Object)
        FindField(target, name).SetValue(target, value)
    End Sub

    ''' <summary>The logging configuration main keeps (what its Logger menu and configuration files use).</summary>
    Friend Function LoggingConfigurationOf(main As frmMain) As LoggingConfiguration
        Return CType(GetField(main, "_loggingConf"), LoggingConfiguration)
    End Function

    ''' <summary>A new path in the test's temp folder, ending in extension (".CSV", or none for a folder).</summary>
    Friend Function NewTempPath(Optional extension As String = "") As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & extension)
    End Function

    ''' <summary>
    ''' Answers the modal windows shown while it lives, from a timer that ticks inside their modal
    ''' loops, so that a test never waits on one: each message box is answered with answer and its
    ''' text kept in Messages; any other modal form is handed to the handle of Run, once each time it
    ''' is shown, when it has been open for a tick. A form still open 20 s later is closed, and what
    ''' handle throws is thrown by Run, so that a test fails instead of hanging.
    ''' </summary>
    Friend NotInheritable Class ModalAnswers
        Implements IDisposable

        Private Const TickMilliseconds As Integer = 50
        Private Const CloseAfterTicks As Integer = 20000 \ TickMilliseconds

        ''' <summary>The texts of the message boxes answered, in order.</summary>
        Public ReadOnly Messages As New List(Of String)
        Private ReadOnly _answer As DialogResult
        Private ReadOnly _timer As New Timer With {.Interval = TickMilliseconds}
        Private ReadOnly _ticks As New Dictionary(Of Form, Integer)
        Private _handle As Action(Of Form)
        Private _failure As Exception

        Public Sub New(Optional answer As DialogResult = DialogResult.OK)
            _answer = answer
            AddHandler _timer.Tick, AddressOf AnswerShownForms
            _timer.Start()
        End Sub

        ''' <summary>Runs action, handing the modal forms other than message boxes that it shows to handle.</summary>
        Public Sub Run(action As Action, Optional handle As Action(Of Form) = Nothing)
            _handle = handle
            _failure = Nothing
            Try
                action()
            Finally
                _handle = Nothing
            End Try
            If _failure IsNot Nothing Then Throw New InvalidOperationException("A modal form could not be handled.", _failure)
        End Sub

        Private Sub AnswerShownForms(sender As Object, e As EventArgs)
            Dim shown As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
            ' A form hidden or closed counts afresh when it is shown again (Mono's file dialogs are
            ' shown again and again).
            For Each gone As Form In _ticks.Keys.Except(shown).ToList()
                _ticks.Remove(gone)
            Next
            For Each f As Form In shown
                Dim n As Integer = If(_ticks.ContainsKey(f), _ticks(f), 0) + 1
                _ticks(f) = n
                If n = 2 AndAlso f.GetType().Name = "MessageBoxForm" Then
                    ' Not when another ModalAnswers answered it already.
                    If f.DialogResult = DialogResult.None Then
                        Messages.Add(CStr(GetField(f, "msgbox_text")))
                        f.DialogResult = _answer
                    End If
                ElseIf n = 2 AndAlso _handle IsNot Nothing Then
                    Dim handle As Action(Of Form) = _handle
                    ' Posted, so that the timer goes on ticking in any modal loop handle opens.
                    f.BeginInvoke(Sub()
                                      Try
                                          handle(f)
                                      Catch ex As Exception
                                          _failure = ex
                                          f.Close()
                                      End Try
                                  End Sub)
                ElseIf n = CloseAfterTicks Then
                    f.Close()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Runs action with a ModalAnswers that answers message boxes with answer and hands other modal
    ''' forms to handle; gives the texts of the message boxes.
    ''' </summary>
    Friend Function WithModal(action As Action, Optional answer As DialogResult = DialogResult.OK,
                              Optional handle As Action(Of Form) = Nothing) As List(Of String)
        Using answers As New ModalAnswers(answer)
            answers.Run(action, handle)
            Return answers.Messages
        End Using
    End Function

    ''' <summary>Picks path in Mono's file dialog (its name box, then Open/Save), from the handle of a ModalAnswers.</summary>
    Friend Sub ChooseFile(dialog As FileDialog, path As String)
        CType(GetField(dialog, "fileNameComboBox"), ComboBox).Text = path
        CType(GetField(dialog, "openSaveButton"), Button).PerformClick()
    End Sub

    ''' <summary>A new main window, shown and loaded (it reads the settings and files of the last session).</summary>
    Friend Function NewMain() As frmMain
        Dim main As New frmMain
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>A new main window whose connection settings point at dev over WLAN (not connected yet).</summary>
    Friend Function NewMain(dev As StandInDevice) As frmMain
        dev.SetConnectionSettings()
        Return NewMain()
    End Function

    ''' <summary>A new main window connected to dev over WLAN, as its Connect button does it.</summary>
    Friend Function ConnectedMain(dev As StandInDevice) As frmMain
        Dim main As frmMain = NewMain(dev)
        Assert.Empty(WithModal(Sub() CallPrivate(main, "execConnectClick")))
        Assert.StartsWith("WLAN Connect", main.lblLoggerFirmwareVersion.Text)
        Assert.True(main.mnuDisconnect.Enabled)
        Return main
    End Function

    ''' <summary>
    ''' Connects main to dev, which shows how (state, "USB Connect" or "WLAN Connect"), the unit's
    ''' serial number and versions; disconnecting clears them.
    ''' </summary>
    Friend Sub ConnectAndDisconnect(main As frmMain, dev As StandInDevice, state As String)
        Assert.Equal("", CallPrivate(main, "execConnect"))
        Dim text As String = main.lblLoggerFirmwareVersion.Text
        Assert.Contains(state, text)
        Assert.Contains("air Serial No. : " & dev.Serial & vbNewLine, text)
        Assert.Contains("air Firm : 15.09    Logger Firm : 2.10", text)

        Assert.Equal("", CallPrivate(main, "execDisconnect"))
        text = main.lblLoggerFirmwareVersion.Text
        Assert.DoesNotContain(dev.Serial, text)
        Assert.DoesNotContain("Firm", text)
    End Sub

    ''' <summary>A log file of the logger: its configuration lines, the column line and four rows.</summary>
    Friend Const LogText As String =
        "2024/1/15 10:30:00" & vbCrLf & "CAN1,500Kbps,85%" & vbCrLf & "CAN2,Off" & vbCrLf &
        "Time,Ch,Type,ID,T/R,DLC,D0,D1,D2,D3,D4,D5,D6,D7,st," & vbCrLf &
        "0000000001234567,1,S,00000123,R,03,01,02,03,  ,  ,  ,  ,  , " & vbCrLf &
        "0000000001240000,2,X,1ABCDEF0,T,08,11,22,33,44,55,66,77,88, " & vbCrLf &
        "0000000002000000,1,S,00000123,T,02,A5,02,  ,  ,  ,  ,  ,  , " & vbCrLf &
        "0000000003000000,1,R,00000456,R,00,  ,  ,  ,  ,  ,  ,  ,  , " & vbCrLf

    ''' <summary>The rows a log window holds, as log file lines.</summary>
    Friend Function LogRows(view As frmLogView) As List(Of String)
        Return Enumerable.Range(0, view.LogLineCount).Select(Function(i) view.getLogData(i)).ToList()
    End Function

End Module
