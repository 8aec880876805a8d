Imports RocketDivision.StarBurnX
Imports CDBurnerXP.Forms

Namespace Burning

    ''' <summary>Helpers around the recorder SDK that the burn and compilation windows share.</summary>
    Partial Public Class BurningEngine

        ''' <summary>The name of a disc type as the user knows it, e.g. "DVD+RW"; no disc gives "No Disc".</summary>
        Public Shared Function GetDiscDescription(ByVal type As STARBURN_DISC_TYPE) As String
            Select Case type
                Case STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_CDR : Return "CD-R"
                Case STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_CDRW : Return "CD-RW"
                Case STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_DVDR : Return "DVD-R"
                Case STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_DVDRW : Return "DVD-RW"
                Case STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_DVDPLUSR : Return "DVD+R"
                Case STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_DVDPLUSRW : Return "DVD+RW"
                Case STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_DVDPLUSR_DL : Return "DVD+R DL"
                Case STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_DVDRAM : Return "DVD-RAM"
                Case STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_BDR : Return "BD-R"
                Case STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_BDRE : Return "BD-RE"
                Case Else : Return BaseForm.RM.GetString("No Disc")
            End Select
        End Function

        ''' <summary>Lets the tray open again after a burn that stopped with an error; no drive is no change.</summary>
        Public Shared Sub TryUnlock(ByVal drive As Drive)
            If drive IsNot Nothing Then drive.Locked = False
        End Sub

    End Class

End Namespace
