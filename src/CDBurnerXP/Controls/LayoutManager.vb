Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' The common part of the compilation layouts: the unsaved state and the CompilationChanged event.
    ''' </summary>
    Public MustInherit Class LayoutManager
        Inherits Component

        ''' <summary>
        ''' OldFileCount is the number of files before the change; it is -1 when neither before nor after the
        ''' change the compilation held a file, so that no conclusion about its files is drawn from it.
        ''' ContentsChanged tells whether the size may have changed.
        ''' </summary>
        Public Class CompilationChangedEventArgs
            Inherits EventArgs

            Private ReadOnly m_OldFileCount As Integer
            Private ReadOnly m_ContentsChanged As Boolean

            Public Sub New(ByVal oldFileCount As Integer, ByVal contentsChanged As Boolean)
                m_OldFileCount = oldFileCount
                m_ContentsChanged = contentsChanged
            End Sub

            Public ReadOnly Property OldFileCount As Integer
                Get
                    Return m_OldFileCount
                End Get
            End Property

            Public ReadOnly Property ContentsChanged As Boolean
                Get
                    Return m_ContentsChanged
                End Get
            End Property
        End Class

        Public Event CompilationChanged(ByVal sender As Object, ByVal e As CompilationChangedEventArgs)

        Private m_Unsaved As Boolean
        Private m_LastFileCount As Integer

        Public ReadOnly Property IsUnsaved As Boolean
            Get
                Return m_Unsaved
            End Get
        End Property

        Public MustOverride ReadOnly Property IsEmpty As Boolean

        Public MustOverride Function GetFileCount() As Integer

        ''' <summary>
        ''' Marks the compilation changed (True) or saved (False) and tells the window, which updates its title
        ''' and size.
        ''' </summary>
        Public Sub SetCompilationChanged(ByVal changed As Boolean)
            OnCompilationChanged(changed, True)
        End Sub

        Protected Sub OnCompilationChanged(ByVal unsaved As Boolean, ByVal contentsChanged As Boolean)
            m_Unsaved = unsaved
            Dim newCount As Integer = GetFileCount()
            Dim oldCount As Integer = m_LastFileCount
            If oldCount = 0 AndAlso newCount = 0 Then oldCount = -1
            m_LastFileCount = newCount
            RaiseEvent CompilationChanged(Me, New CompilationChangedEventArgs(oldCount, contentsChanged))
        End Sub
    End Class

End Namespace
