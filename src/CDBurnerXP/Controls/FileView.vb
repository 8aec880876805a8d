Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' The explorer pane's file list: the shell file view with a filter, mirroring for right-to-left
    ''' languages and column widths kept between sessions.
    ''' </summary>
    Public Class FileView
        Inherits LogicNP.FileViewControl.FileView

        Public Enum FilterType
            All
        End Enum

        Private m_Filter As FilterType = FilterType.All

        Public Sub New(ByVal container As IContainer)
            MyBase.New()
            If container IsNot Nothing Then container.Add(Me)
            LoadColumnLayout()
        End Sub

        <DefaultValue(FilterType.All)> _
        Public Property Filter As FilterType
            Get
                Return m_Filter
            End Get
            Set(ByVal value As FilterType)
                m_Filter = value
            End Set
        End Property

        <DefaultValue(False)> _
        Public Property Mirror As Boolean
            Get
                Return Me.RightToLeftLayout
            End Get
            Set(ByVal value As Boolean)
                ' WinForms mirrors the control only when RightToLeft is Yes and RightToLeftLayout
                ' is True, so both are set; the getter reads RightToLeftLayout alone.
                Me.RightToLeft = If(value, RightToLeft.Yes, RightToLeft.No)
                Me.RightToLeftLayout = value
            End Set
        End Property

        ''' <summary>
        ''' The caption of a column, counted from 1.
        ''' </summary>
        Public Function GetColumnName(ByVal folder As String, ByVal column As Integer) As String
            ' Columns are counted from 1 here, so column 1 reads Columns(0); 0, a negative number
            ' or one past the count returns "" instead of throwing.
            If column < 1 OrElse column > Me.Columns.Count Then Return ""
            Return Me.Columns(column - 1).Text
        End Function

        Public Sub SaveColumnLayout()
            Dim widths As New List(Of String)
            For Each col As ColumnHeader In Me.Columns
                widths.Add(col.Width.ToString())
            Next
            ' Widths are stored comma-joined in column order, for example "200,80,120", which
            ' LoadColumnLayout reads back by position.
            Settings.SetValue("FileView", "ColumnWidths", String.Join(",", widths.ToArray()))
        End Sub

        Private Sub LoadColumnLayout()
            ' With no saved value, the split gives one empty entry that fails to parse, so every
            ' column keeps its width.
            Dim widths() As String = CStr(Settings.GetValue("FileView", "ColumnWidths", "")).Split(","c)
            ' Only as many entries as there are columns are used: "200,80" with three columns sets
            ' the first two, and extra entries are ignored.
            For i As Integer = 0 To Math.Min(widths.Length, Me.Columns.Count) - 1
                Dim width As Integer
                ' A zero, negative or non-numeric entry is skipped, leaving that column's width as
                ' it was.
                If Integer.TryParse(widths(i), width) AndAlso width > 0 Then Me.Columns(i).Width = width
            Next
        End Sub
    End Class

End Namespace
