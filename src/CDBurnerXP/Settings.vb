Imports System.IO
Imports System.Xml.Linq
Imports System.ComponentModel

''' <summary>
''' The program's one settings store: values by section and key, kept in memory and written to
''' settings.xml in the user's application-data folder when Save is called.
''' </summary>
Public Class Settings

    Private Shared ReadOnly m_Lock As New Object
    Private Shared m_Values As Dictionary(Of String, String)

    Public Shared ReadOnly Property FileName() As String
        Get
            Return Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CDBurnerXP"), "settings.xml")
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored value converted to the type of defaultValue, or defaultValue when the key
    ''' was never stored or cannot be read as that type.
    ''' </summary>
    Public Shared Function GetValue(ByVal section As String, ByVal key As String, ByVal defaultValue As Object) As Object
        Dim text As String = Nothing
        SyncLock m_Lock
            If Not Values.TryGetValue(section & "/" & key, text) Then Return defaultValue
        End SyncLock
        If defaultValue Is Nothing Then Return text
        Try
            Return TypeDescriptor.GetConverter(defaultValue.GetType()).ConvertFromInvariantString(text)
        Catch ex As Exception
            Return defaultValue
        End Try
    End Function

    Public Shared Sub SetValue(ByVal section As String, ByVal key As String, ByVal value As Object)
        Dim text As String = Nothing
        If value IsNot Nothing Then text = TypeDescriptor.GetConverter(value.GetType()).ConvertToInvariantString(value)
        SyncLock m_Lock
            If text Is Nothing Then
                Values.Remove(section & "/" & key)
            Else
                Values(section & "/" & key) = text
            End If
        End SyncLock
    End Sub

    Public Shared Sub Save()
        Dim doc As New XElement("settings")
        SyncLock m_Lock
            For Each pair As KeyValuePair(Of String, String) In Values
                doc.Add(New XElement("value", New XAttribute("key", pair.Key), pair.Value))
            Next
        End SyncLock
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        doc.Save(FileName)
    End Sub

    ''' <summary>Drops what is in memory so that the next read loads the file again.</summary>
    Public Shared Sub Reload()
        SyncLock m_Lock
            m_Values = Nothing
        End SyncLock
    End Sub

    Private Shared ReadOnly Property Values() As Dictionary(Of String, String)
        Get
            If m_Values Is Nothing Then
                m_Values = New Dictionary(Of String, String)
                If File.Exists(FileName) Then
                    Try
                        For Each element As XElement In XElement.Load(FileName).Elements("value")
                            m_Values(CStr(element.Attribute("key"))) = element.Value
                        Next
                    Catch ex As Exception
                        ' A damaged settings file gives the defaults rather than stopping the program.
                        IO.Debug.LogError(ex)
                    End Try
                End If
            End If
            Return m_Values
        End Get
    End Property

End Class
