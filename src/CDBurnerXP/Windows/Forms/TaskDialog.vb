Namespace Windows.Forms

    ''' <summary>
    ''' Only YesNo gets its own buttons in ShowOptionalMessageBox; None and OK both fall to the Case
    ''' Else there and show a single OK button.
    ''' </summary>
    Public Enum eTaskDialogButtons
        None
        OK
        YesNo
    End Enum

    ''' <summary>
    ''' SystemIconFor turns each value into the matching Windows system icon, with Information as
    ''' the fallback for any other value.
    ''' </summary>
    Public Enum eSysIcons
        Information
        Question
        Warning
        [Error]
    End Enum

    ''' <summary>
    ''' A message box that the user can turn off ("Do not show this message again"). Whether it shows
    ''' and what it answers while it is off are kept in the settings section "MessageBoxes", which the
    ''' options dialog edits: the key itself (shown or not) and "Result" &amp; key.
    ''' </summary>
    Public NotInheritable Class TaskDialog

        ''' <summary>
        ''' The keys of the dialog texts that Translation serves; the setter fills them with
        ''' translated strings.
        ''' </summary>
        Public Enum UIText
            Cancel
            Close
            HideDetails
            ShowDetails
            DoNotShowAgain
        End Enum

        ''' <summary>
        ''' Starts empty and is filled only through the Translation setter, so until then the
        ''' getter's English fallbacks are used.
        ''' </summary>
        Private Shared ReadOnly m_Translation As New Dictionary(Of UIText, String)

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The getter first looks for a stored translation, then uses the English text for
        ''' DoNotShowAgain, HideDetails and ShowDetails, and otherwise the enum name itself, so
        ''' Cancel without a translation reads "Cancel".
        ''' </summary>
        Public Shared Property Translation(ByVal key As UIText) As String
            Get
                Dim text As String = Nothing
                If m_Translation.TryGetValue(key, text) Then Return text
                Select Case key
                    Case UIText.DoNotShowAgain : Return "Do not show this message again"
                    Case UIText.HideDetails : Return "Hide details"
                    Case UIText.ShowDetails : Return "Show details"
                    Case Else : Return key.ToString()
                End Select
            End Get
            Set(ByVal value As String)
                m_Translation(key) = value
            End Set
        End Property

        Public Shared Function ShowOptionalMessageBox(ByVal owner As IWin32Window, ByVal key As String, ByVal caption As String, ByVal instruction As String, ByVal content As String, ByVal buttons As eTaskDialogButtons, ByVal icon As eSysIcons, ByVal defaultResult As DialogResult) As DialogResult
            ' The flag is read with True as default, so a key that was never stored, or one that
            ' cannot be read as a Boolean, shows the dialog; only a stored False skips it.
            If Not Conversion.ToBoolean(Settings.GetValue("MessageBoxes", key, True)) Then
                ' The stored answer is converted with the type of the default, so it comes back as
                ' a DialogResult; with defaultResult None and no stored answer, the caller gets
                ' OK.
                Return CType(Settings.GetValue("MessageBoxes", "Result" & key, If(defaultResult = DialogResult.None, DialogResult.OK, defaultResult)), DialogResult)
            End If

            ' Using disposes the form and the two controls the code needs to reach again (panel
            ' and checkbox) once the answer is read.
            Using dialog As New Form, panel As New FlowLayoutPanel, check As New CheckBox
                dialog.Text = caption
                dialog.FormBorderStyle = FormBorderStyle.FixedDialog
                dialog.MinimizeBox = False
                dialog.MaximizeBox = False
                dialog.ShowInTaskbar = False
                dialog.StartPosition = FormStartPosition.CenterParent
                dialog.AutoSize = True
                ' GrowAndShrink lets the fixed dialog take exactly the size of the auto-sized
                ' panel, so long texts widen or heighten the window.
                dialog.AutoSizeMode = AutoSizeMode.GrowAndShrink
                panel.FlowDirection = FlowDirection.TopDown
                panel.AutoSize = True
                panel.Padding = New Padding(12)
                Dim iconBox As New PictureBox With {.Image = SystemIconFor(icon).ToBitmap(), .Size = New Size(32, 32)}
                panel.Controls.Add(iconBox)
                ' A width limit of 420 with height 0 makes the label wrap at 420 pixels while
                ' growing downward; an empty instruction adds no bold line at all.
                If instruction <> "" Then panel.Controls.Add(New Label With {.Text = instruction, .AutoSize = True, .MaximumSize = New Size(420, 0), .Font = New Font(dialog.Font, FontStyle.Bold)})
                panel.Controls.Add(New Label With {.Text = content, .AutoSize = True, .MaximumSize = New Size(420, 0)})
                check.Text = Translation(UIText.DoNotShowAgain)
                check.AutoSize = True
                panel.Controls.Add(check)
                Dim buttonRow As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.LeftToRight}
                Select Case buttons
                    Case eTaskDialogButtons.YesNo
                        AddButton(dialog, buttonRow, "&Yes", DialogResult.Yes, defaultResult)
                        AddButton(dialog, buttonRow, "&No", DialogResult.No, defaultResult)
                        ' Closing the dialog answers Cancel, which callers use to stay where they were.
                        dialog.CancelButton = AddButton(dialog, buttonRow, Translation(UIText.Cancel), DialogResult.Cancel, defaultResult)
                    Case Else
                        ' The single OK button is both Accept and Cancel button, so Enter and Esc
                        ' both answer OK.
                        dialog.CancelButton = AddButton(dialog, buttonRow, "OK", DialogResult.OK, DialogResult.OK)
                End Select
                panel.Controls.Add(buttonRow)
                dialog.Controls.Add(panel)

                ' ShowDialog blocks until a button with a DialogResult is clicked or the window is
                ' closed; closing with the title bar also gives Cancel.
                Dim result As DialogResult = dialog.ShowDialog(owner)
                ' A Cancel is not remembered: it would keep the user from ever leaving the question.
                If check.Checked AndAlso result <> DialogResult.Cancel Then
                    ' The flag and the answer are only changed in memory; they reach settings.xml
                    ' when Settings.Save runs.
                    Settings.SetValue("MessageBoxes", key, False)
                    ' SetValue stores the DialogResult as its invariant name, which the enum
                    ' converter reads back in the skip branch above.
                    Settings.SetValue("MessageBoxes", "Result" & key, result)
                End If
                Return result
            End Using
        End Function

        ''' <summary>
        ''' Setting DialogResult on the button makes a click close the modal dialog with that
        ''' result; when no button matches defaultResult (for example None), Enter presses nothing.
        ''' </summary>
        Private Shared Function AddButton(ByVal dialog As Form, ByVal row As FlowLayoutPanel, ByVal text As String, ByVal result As DialogResult, ByVal defaultResult As DialogResult) As Button
            Dim button As New Button With {.Text = text, .DialogResult = result}
            row.Controls.Add(button)
            If result = defaultResult Then dialog.AcceptButton = button
            Return button
        End Function

        Private Shared Function SystemIconFor(ByVal icon As eSysIcons) As Icon
            Select Case icon
                Case eSysIcons.Question : Return SystemIcons.Question
                Case eSysIcons.Warning : Return SystemIcons.Warning
                Case eSysIcons.Error : Return SystemIcons.Error
                Case Else : Return SystemIcons.Information
            End Select
        End Function

    End Class

End Namespace
