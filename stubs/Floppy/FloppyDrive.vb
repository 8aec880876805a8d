' Stands in for a floppy drive, a device this machine does not have. The drive's root is the folder named by
' %CDBXP_FLOPPY%, else <application data>\CDBurnerXP\Floppy; the drive counts as holding a disk while that
' folder exists, and the disk is the image file floppy.img in it, read in place of the raw device.
Namespace Floppy

    Public Module FloppyDrive

        ''' <summary>The root of the stand-in drive: its folder, ending in a separator.</summary>
        Public Function Root() As String
            Dim sFolder As String = Environment.GetEnvironmentVariable("CDBXP_FLOPPY")
            If String.IsNullOrEmpty(sFolder) Then
                sFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CDBurnerXP", "Floppy")
            End If
            Return sFolder.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        End Function

        ''' <summary>The image file that stands for the disk in the drive at root; Nothing for any other root.</summary>
        Public Function ImageOf(ByVal root As String) As String
            If Not String.Equals(root.TrimEnd(Path.DirectorySeparatorChar), FloppyDrive.Root().TrimEnd(Path.DirectorySeparatorChar)) Then Return Nothing
            Return Path.Combine(FloppyDrive.Root(), "floppy.img")
        End Function

    End Module

End Namespace
