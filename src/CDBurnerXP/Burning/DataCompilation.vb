Imports CDBurnerXP.FileSystems

Namespace Burning

    ''' <summary>
    ''' The content of a data layout handed to the disc spanning dialog, plus the disc label variables.
    ''' </summary>
    Public Class DataCompilation
        Private ReadOnly m_Image As GenericDataBurner

        Friend Sub New(ByVal image As GenericDataBurner)
            m_Image = image
        End Sub

        ''' <summary>
        ''' The root of the layout with its labels, file system and boot settings.
        ''' </summary>
        Friend ReadOnly Property Image As GenericDataBurner
            Get
                Return m_Image
            End Get
        End Property

        ''' <summary>
        ''' Replaces $date, $time, $user, $hour, $minute, $year, $yr, $month and $day (any case) in a disc label
        ''' with the present values. Characters that a disc label cannot hold (':' and '/') are not produced.
        ''' </summary>
        Public Shared Function ReplaceDiscLabelVariables(ByVal label As String) As String
            If String.IsNullOrEmpty(label) Then Return ""
            Dim now As Date = Date.Now
            ' Longer names go first so that $year is not taken for another variable.
            Dim values() As String = {"$minute", now.ToString("mm"), "$month", now.ToString("MM"), "$date", now.ToString("yyyy-MM-dd"),
                                      "$time", now.ToString("HH-mm"), "$user", Environment.UserName, "$hour", now.ToString("HH"),
                                      "$year", now.ToString("yyyy"), "$yr", now.ToString("yy"), "$day", now.ToString("dd")}
            Dim result As String = label
            For i As Integer = 0 To values.Length - 1 Step 2
                result = Replace(result, values(i), values(i + 1), 1, -1, CompareMethod.Text)
            Next
            Return result
        End Function
    End Class

End Namespace
