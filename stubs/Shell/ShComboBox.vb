' Stand-in for the LogicNP ShComboBox control (LogicNP.ShComboBoxControl): a drop-down list of this
' machine's top folders (the home folder and the file-system roots) that moves its FolderView there.
Imports System.ComponentModel

Namespace LogicNP.ShComboBoxControl

    Public Class ShComboBox
        Inherits ComboBox

        Private m_FolderView As LogicNP.FolderViewControl.FolderView

        Public Sub New()
            MyBase.New()
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            For Each root As String In LogicNP.FolderViewControl.FolderView.GetRootPaths()
                Me.Items.Add(root)
            Next
            ' The home folder is listed first and is where the file view starts.
            If Me.Items.Count > 0 Then Me.SelectedIndex = 0
        End Sub

        <DefaultValue(8)> _
        Public Property DropDownLines As Integer
            Get
                Return Me.MaxDropDownItems
            End Get
            Set(ByVal value As Integer)
                Me.MaxDropDownItems = Math.Max(1, Math.Min(100, value))
            End Set
        End Property

        Public Property FolderView As LogicNP.FolderViewControl.FolderView
            Get
                Return m_FolderView
            End Get
            Set(ByVal value As LogicNP.FolderViewControl.FolderView)
                m_FolderView = value
            End Set
        End Property

        Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As EventArgs)
            MyBase.OnSelectionChangeCommitted(e)
            If m_FolderView IsNot Nothing AndAlso Me.SelectedItem IsNot Nothing Then
                If m_FolderView.FileView IsNot Nothing Then
                    ' The folder view follows its file view, so both move together.
                    m_FolderView.FileView.CurrentFolder = CStr(Me.SelectedItem)
                Else
                    m_FolderView.SelectFolder(CStr(Me.SelectedItem))
                End If
            End If
        End Sub
    End Class

End Namespace
