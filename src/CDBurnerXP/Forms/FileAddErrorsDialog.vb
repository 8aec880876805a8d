Namespace Forms

    ''' <summary>
    ''' Lists the files that could not be added to a compilation, each with the reason.
    ''' </summary>
    Public Class FileAddErrorsDialog
        Inherits BaseForm

        Friend WithEvents lvErrors As ListView
        Friend WithEvents cmdOK As Button

        ''' <summary>
        ''' Each pair becomes one row, with the key in the File column and the value in the Error
        ''' column, in the order the sequence gives them. Duplicate keys stay as separate rows, and
        ''' an empty sequence leaves the list empty.
        ''' </summary>
        Public Sub New(ByVal errors As IEnumerable(Of KeyValuePair(Of String, String)))
            lvErrors = New ListView With {.View = View.Details, .FullRowSelect = True, .Dock = DockStyle.Fill, .HeaderStyle = ColumnHeaderStyle.Nonclickable}
            lvErrors.Columns.Add(RM.GetString("File"), 260)
            lvErrors.Columns.Add(RM.GetString("Error"), 260)
            For Each pair As KeyValuePair(Of String, String) In errors
                lvErrors.Items.Add(New ListViewItem(New String() {pair.Key, pair.Value}))
            Next
            cmdOK = New Button With {.Text = RM.GetString("OK"), .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            ' The filling list is added before the bottom button so it stays in front in the
            ' z-order. The button then docks first, and the list fills only the space that is
            ' left.
            Controls.Add(lvErrors)
            Controls.Add(cmdOK)
            ' The button's DialogResult closes a modal showing with OK, whether the user clicks it
            ' or presses Enter.
            AcceptButton = cmdOK
            Text = RM.GetString("The following files could not be added")
            ClientSize = New Size(540, 220)
            StartPosition = FormStartPosition.CenterParent
            ShowInTaskbar = False
            MinimizeBox = False
            MaximizeBox = False
        End Sub

    End Class

End Namespace
