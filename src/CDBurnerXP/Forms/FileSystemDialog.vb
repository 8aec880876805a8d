Imports CDBurnerXP.Burning
Imports RocketDivision.StarBurnX

Namespace Forms

    ''' <summary>
    ''' Chooses the file system of a data disc and, for UDF, its version.
    ''' </summary>
    Public Class FileSystemDialog
        Inherits BaseForm

        Private ReadOnly cboFileSystem As New ComboBox()
        Private ReadOnly cboUdfVersion As New ComboBox()
        Private ReadOnly lblFileSystem As New Label()
        Private ReadOnly lblUdfVersion As New Label()
        Private ReadOnly cmdOk As New Button()
        Private ReadOnly cmdCancel As New Button()

        Public Sub New()
            MyBase.New()
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Size(320, 130)

            lblFileSystem.SetBounds(12, 15, 100, 20)
            cboFileSystem.SetBounds(120, 12, 188, 21)
            cboFileSystem.DropDownStyle = ComboBoxStyle.DropDownList
            lblUdfVersion.SetBounds(12, 48, 100, 20)
            cboUdfVersion.SetBounds(120, 45, 188, 21)
            cboUdfVersion.DropDownStyle = ComboBoxStyle.DropDownList
            cmdOk.SetBounds(152, 92, 75, 25)
            cmdOk.DialogResult = DialogResult.OK
            cmdCancel.SetBounds(233, 92, 75, 25)
            cmdCancel.DialogResult = DialogResult.Cancel
            Me.Controls.AddRange(New Control() {lblFileSystem, cboFileSystem, lblUdfVersion, cboUdfVersion, cmdOk, cmdCancel})
            Me.AcceptButton = cmdOk
            Me.CancelButton = cmdCancel

            ' Each enum value becomes one item tagged with the value itself. SelectTag and
            ' SelectedFileSystem map between items and values through that tag.
            For Each fs As GenericDataBurner.FileSystem In [Enum].GetValues(GetType(GenericDataBurner.FileSystem))
                cboFileSystem.Items.Add(New TaggedComboBoxItem(GetFileSystemName(fs), fs))
            Next
            ' Every UDF version is listed even when the file system is not UDF; in that case the
            ' box is only disabled.
            For Each version As STARBURN_UDF_VERSION In [Enum].GetValues(GetType(STARBURN_UDF_VERSION))
                cboUdfVersion.Items.Add(New TaggedComboBoxItem(UdfVersionName(version), version))
            Next
            ' The version box is enabled only while the chosen file system's enum name contains
            ' "UDF".
            AddHandler cboFileSystem.SelectedIndexChanged, Sub(s, e) cboUdfVersion.Enabled = IsUdf(SelectedFileSystem)
            AddHandler cmdOk.Click, AddressOf cmdOk_Click
        End Sub

        ''' <summary>
        ''' The image whose file system is shown and, on OK, changed.
        ''' </summary>
        Public Property DataImage As GenericDataBurner

        Private ReadOnly Property SelectedFileSystem As GenericDataBurner.FileSystem
            Get
                ' This needs an item to be selected. OnLoad's SelectTag selects one whenever the
                ' list is not empty.
                Return CType(DirectCast(cboFileSystem.SelectedItem, TaggedComboBoxItem).Tag, GenericDataBurner.FileSystem)
            End Get
        End Property

        Private Shared Function IsUdf(ByVal fs As GenericDataBurner.FileSystem) As Boolean
            ' The test uses the name: any value whose name holds "UDF", in any letter case, counts
            ' as UDF.
            Return fs.ToString().ToUpperInvariant().Contains("UDF")
        End Function

        ''' <summary>
        ''' A readable name such as "ISO9660 + Joliet" from the enum name.
        ''' </summary>
        Public Shared Function GetFileSystemName(ByVal fs As GenericDataBurner.FileSystem) As String
            Dim parts As New List(Of String)
            ' The name is split on underscores. A "CDFS" part is dropped and "ISO" becomes
            ' "ISO9660", while other parts are kept as written. For example, "CDFS_UDF" gives
            ' "UDF", and "CDFS" alone gives an empty string.
            For Each part As String In fs.ToString().Split("_"c)
                Select Case part.ToUpperInvariant()
                    Case "CDFS"
                    Case "ISO" : parts.Add("ISO9660")
                    Case Else : parts.Add(part)
                End Select
            Next
            Return String.Join(" + ", parts.ToArray())
        End Function

        Private Shared Function UdfVersionName(ByVal version As STARBURN_UDF_VERSION) As String
            ' This takes the text after the last underscore, or the whole name if there is none.
            ' Any three characters, such as "102", become "UDF 1.02"; any other length shows the
            ' raw enum name.
            Dim digits As String = version.ToString().Substring(version.ToString().LastIndexOf("_"c) + 1)
            If digits.Length = 3 Then Return "UDF " & digits.Substring(0, 1) & "." & digits.Substring(1)
            Return version.ToString()
        End Function

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Me.Text = RM.GetString("File system")
            lblFileSystem.Text = RM.GetString("File system:")
            lblUdfVersion.Text = RM.GetString("UDF version:")
            cmdOk.Text = RM.GetString("OK")
            cmdCancel.Text = RM.GetString("Cancel")
            ' The selection is made on load, so DataImage must be set before the dialog is shown.
            ' A value that is not in the list falls back to the first item.
            SelectTag(cboFileSystem, DataImage.FileSystemType)
            SelectTag(cboUdfVersion, DataImage.FileSystemVersion)
            cboUdfVersion.Enabled = IsUdf(SelectedFileSystem)
        End Sub

        ''' <summary>
        ''' Tag.Equals compares boxed values, so a match needs both the same enum type and the same
        ''' value.
        ''' </summary>
        Private Shared Sub SelectTag(ByVal combo As ComboBox, ByVal value As Object)
            For i As Integer = 0 To combo.Items.Count - 1
                If DirectCast(combo.Items(i), TaggedComboBoxItem).Tag.Equals(value) Then
                    combo.SelectedIndex = i
                    Exit Sub
                End If
            Next
            If combo.Items.Count > 0 Then combo.SelectedIndex = 0
        End Sub

        ''' <summary>
        ''' This runs before the button's DialogResult closes the form. The version is stored
        ''' whenever one is selected, even while its box is disabled.
        ''' </summary>
        Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs)
            DataImage.SetFileSystemType(SelectedFileSystem)
            If cboUdfVersion.SelectedItem IsNot Nothing Then
                DataImage.FileSystemVersion = CType(DirectCast(cboUdfVersion.SelectedItem, TaggedComboBoxItem).Tag, STARBURN_UDF_VERSION)
            End If
        End Sub

        ''' <summary>
        ''' Changes the file system of an image and tells the user the new one.
        ''' </summary>
        Public Shared Sub SwitchFileSystemWithUi(ByVal owner As IWin32Window, ByVal image As GenericDataBurner, ByVal fs As GenericDataBurner.FileSystem)
            ' The change is made at once, without asking. The message then reports the new name
            ' using GetFileSystemName.
            image.SetFileSystemType(fs)
            MessageBox.Show(owner, FormatTranslation("The file system has been changed to {0}.", GetFileSystemName(fs)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub
    End Class

End Namespace
