Imports System.Drawing.Printing

Namespace Forms

    ''' <summary>
    ''' Shows the pages a window draws in a print preview, or sends them to a printer chosen in the print
    ''' dialog. Under Mono even the preview lays pages out on the paper of an installed printer, so without
    ''' one the user is told and nothing is shown. Mono's preview cannot print, its print button does nothing,
    ''' so the commands that print go through the print dialog.
    ''' </summary>
    Public NotInheritable Class PagePrinter

        ''' <param name="restart">Called before each pass over the pages, since the preview lays them out
        ''' again before printing them.</param>
        Public Shared Sub Print(ByVal owner As IWin32Window, ByVal documentName As String, ByVal printPage As Action(Of PrintPageEventArgs),
                                Optional ByVal restart As Action = Nothing, Optional ByVal preview As Boolean = True)
            If PrinterSettings.InstalledPrinters.Count = 0 Then
                MessageBox.Show(owner, BaseForm.RM.GetString("No printer is installed."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Using doc As New PrintDocument
                doc.DocumentName = documentName
                AddHandler doc.PrintPage, Sub(s, e) printPage(e)
                If restart IsNot Nothing Then AddHandler doc.BeginPrint, Sub(s, e) restart()
                If preview Then
                    Using dlg As New PrintPreviewDialog
                        dlg.Document = doc
                        dlg.ShowDialog(owner)
                    End Using
                Else
                    Using dlg As New PrintDialog
                        dlg.Document = doc
                        If dlg.ShowDialog(owner) = DialogResult.OK Then doc.Print()
                    End Using
                End If
            End Using
        End Sub

    End Class

End Namespace
