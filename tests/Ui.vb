<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: ResetUi>

''' <summary>
''' Drives modal windows in tests: a Windows Forms timer on the test's thread watches the open forms
''' and acts on the first one of the type asked for, while the code under test waits in ShowDialog.
''' </summary>
Public Module Ui

    Private m_Failure As Exception
    Private ReadOnly m_Watchers As New List(Of Timer)

    ''' <summary>Stops the watchers an earlier test left running, so that they cannot act on this test's windows.</summary>
    Public Sub Reset()
        For Each watcher As Timer In m_Watchers
            watcher.Stop()
        Next
        m_Watchers.Clear()
        m_Failure = Nothing
        ' The main window sets the thread's language from the settings; each test starts in the same one.
        Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.InvariantCulture
        ' Windows an earlier test left open (with their timers) must not act during this one.
        For Each leftOver As Form In Application.OpenForms.Cast(Of Form)().ToList()
            leftOver.Dispose()
        Next
    End Sub

    ''' <summary>Reports a check that failed inside a window's action.</summary>
    Public Sub ThrowFailure()
        Dim failure As Exception = m_Failure
        m_Failure = Nothing
        If failure IsNot Nothing Then Throw New Exception("Failed while a window was shown", failure)
    End Sub

    ''' <summary>Runs action on the first open form of type T once it is shown; gives up after the timeout.</summary>
    Public Function WhenShown(Of T As Form)(ByVal action As Action(Of T), Optional ByVal timeoutMs As Integer = 20000) As Timer
        Return WhenShown(Of T)(Function(f) True, action, timeoutMs)
    End Function

    Public Function WhenShown(Of T As Form)(ByVal match As Func(Of T, Boolean), ByVal action As Action(Of T), Optional ByVal timeoutMs As Integer = 20000) As Timer
        ThrowFailure()
        Dim started As Date = Date.Now
        Dim watcher As New Timer With {.Interval = 100}
        AddHandler watcher.Tick, Sub()
                                     For Each open As Form In Application.OpenForms
                                         If TypeOf open Is T AndAlso open.Visible AndAlso match(DirectCast(open, T)) Then
                                             watcher.Stop()
                                             Try
                                                 action(DirectCast(open, T))
                                             Catch ex As Exception
                                                 ' A failed check closes the window, so that the test goes on and reports it.
                                                 m_Failure = ex
                                                 open.Close()
                                             End Try
                                             Return
                                         End If
                                     Next
                                     If (Date.Now - started).TotalMilliseconds > timeoutMs Then watcher.Stop()
                                 End Sub
        watcher.Start()
        m_Watchers.Add(watcher)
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

    ''' <summary>Clicks a toolbar button as the mouse does: Mono's PerformClick does not raise the toolbar's ItemClicked.</summary>
    Public Sub Click(ByVal item As ToolStripItem)
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(item.Owner, {New ToolStripItemClickedEventArgs(item)})
        item.PerformClick()
    End Sub

    ''' <summary>Lets queued window messages and timers run for a while.</summary>
    Public Sub Pump(Optional ByVal milliseconds As Integer = 300)
        ThrowFailure()
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

End Module

''' <summary>Runs Ui.Reset before every test.</summary>
Public Class ResetUiAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub Before(ByVal methodUnderTest As Reflection.MethodInfo)
        Ui.Reset()
    End Sub
End Class
