<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives modal windows in tests: a Windows Forms timer on the test's thread watches the open forms
''' and acts on the first one of the type asked for, while the code under test waits in ShowDialog.
''' </summary>
Public Module Ui

    ''' <summary>Runs action on the first open form of type T once it is shown; gives up after the timeout.</summary>
    Public Function WhenShown(Of T As Form)(ByVal action As Action(Of T), Optional ByVal timeoutMs As Integer = 20000) As Timer
        Return WhenShown(Of T)(Function(f) True, action, timeoutMs)
    End Function

    Public Function WhenShown(Of T As Form)(ByVal match As Func(Of T, Boolean), ByVal action As Action(Of T), Optional ByVal timeoutMs As Integer = 20000) As Timer
        Dim started As Date = Date.Now
        Dim watcher As New Timer With {.Interval = 100}
        AddHandler watcher.Tick, Sub()
                                     For Each open As Form In Application.OpenForms
                                         If TypeOf open Is T AndAlso open.Visible AndAlso match(DirectCast(open, T)) Then
                                             watcher.Stop()
                                             action(DirectCast(open, T))
                                             Return
                                         End If
                                     Next
                                     If (Date.Now - started).TotalMilliseconds > timeoutMs Then watcher.Stop()
                                 End Sub
        watcher.Start()
        Return watcher
    End Function

    ''' <summary>Closes the next message box and returns its text through the list given.</summary>
    Public Function AnswerMessageBox(ByVal texts As List(Of String), Optional ByVal answer As DialogResult = DialogResult.OK) As Timer
        Return WhenShown(Of Form)(Function(f) f.GetType().Name.Contains("MessageBox"),
                                  Sub(box)
                                      ' Mono's message box paints its text from a private field.
                                      Dim field = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                      texts.Add(If(field Is Nothing, box.Text, CStr(field.GetValue(box))))
                                      box.DialogResult = answer
                                      box.Close()
                                  End Sub)
    End Function

    ''' <summary>Lets queued window messages and timers run for a while.</summary>
    Public Sub Pump(Optional ByVal milliseconds As Integer = 300)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

End Module
