Namespace Controls

    ''' <summary>
    ''' The log of a burn window: one line per event with the time it happened. The column captions are
    ''' shared, so that the main window can translate them once for every log.
    ''' </summary>
    Public Class LogListView
        Inherits ListView

        Public Enum LogType
            Ok
            Warning
            Info
        End Enum

        Public Shared TimeColHeader As String = "Time:"
        Public Shared EventColHeader As String = "Event:"

        Public Sub New()
            View = View.Details
            FullRowSelect = True
            HeaderStyle = ColumnHeaderStyle.Nonclickable
            Columns.Add(TimeColHeader, 70)
            Columns.Add(EventColHeader, 400)
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            ' The captions may have been translated after this log was made.
            Columns(0).Text = TimeColHeader
            Columns(1).Text = EventColHeader
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            ' The event column takes the rest of the width, leaving room for the scroll bar.
            If Columns.Count > 1 Then Columns(1).Width = Math.Max(100, ClientSize.Width - Columns(0).Width - SystemInformation.VerticalScrollBarWidth)
        End Sub

        Public Sub AddItem(ByVal type As LogType, ByVal text As String)
            Dim item As New ListViewItem(DateTime.Now.ToLongTimeString())
            item.SubItems.Add(text)
            item.Tag = type
            ' Warnings stand out, so that a cancel or a failure is not lost among the other lines.
            If type = LogType.Warning Then item.ForeColor = Color.DarkRed
            Items.Add(item)
            item.EnsureVisible()
        End Sub

    End Class

End Namespace
