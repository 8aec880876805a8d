Imports System.IO

''' <summary>
''' What the program was started to do. mdiMain reads the action once it is shown; the compilation
''' windows read the file and clear both.
''' </summary>
Module modMain

    ''' <summary>OpenData, OpenDataFiles, OpenAudio, OpenISO or oi; "" for none.</summary>
    Public g_sAction As String = ""
    ''' <summary>The file of the action; for OpenDataFiles the files joined by "?".</summary>
    Public g_sActionFile As String = ""

    ''' <summary>
    ''' Sets the start-up action from the command line. An action may be named before the files as
    ''' /OpenData, /OpenDataFiles, /OpenAudio, /OpenISO or /oi; otherwise a single .dxp opens as data
    ''' compilation, a single .axp as audio compilation, a single disc image goes to the ISO burner and
    ''' any other files are added to a new data compilation.
    ''' </summary>
    Public Sub SetActionFromCommandLine(ByVal args As IList(Of String))
        Dim files As New List(Of String)(args)
        Dim action As String = ""
        If files.Count > 0 AndAlso (files(0).StartsWith("/") OrElse files(0).StartsWith("-")) AndAlso Not File.Exists(files(0)) Then
            action = files(0).Substring(1)
            files.RemoveAt(0)
        End If
        If files.Count = 0 Then Return

        If action = "" Then
            Select Case If(files.Count = 1, Path.GetExtension(files(0)).ToLowerInvariant(), "")
                Case ".dxp" : action = "OpenData"
                Case ".axp" : action = "OpenAudio"
                Case ".iso", ".mds" : action = "OpenISO"
                Case Else : action = "OpenDataFiles"
            End Select
        End If
        For Each name As String In New String() {"OpenData", "OpenDataFiles", "OpenAudio", "OpenISO", "oi"}
            If String.Equals(name, action, StringComparison.OrdinalIgnoreCase) Then action = name
        Next
        g_sAction = action
        g_sActionFile = String.Join("?", files.ConvertAll(Function(f) Path.GetFullPath(f)).ToArray())
    End Sub

End Module
