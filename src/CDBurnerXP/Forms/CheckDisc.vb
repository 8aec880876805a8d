Imports NMSDVDXLib

Namespace Forms

    ''' <summary>
    ''' Checks, before a burn or an erase, that the recorder holds a disc that suits the job, and tells the
    ''' user what is wrong otherwise. False means: stop.
    ''' </summary>
    Public NotInheritable Class CheckDisc

        ''' <summary>What the job needs the recorder and disc to do.</summary>
        Public Enum DiscFeature
            ''' <summary>The recorder rewrites discs (erase); the disc type is checked by the caller.</summary>
            AnyRewriteable
            ''' <summary>The disc can take a new session.</summary>
            Writable
            ''' <summary>The disc can take a data session (image burns).</summary>
            DataCDAndDisc
        End Enum

        ''' <summary>Which kinds of disc the data suits; every medium of the virtual recorders holds data and UDF.</summary>
        Public Enum DiscType
            Any
            UDFCompatibleDisc
            DataCDAndDVDDisc
        End Enum

        Public Delegate Sub ShowEraseDialogHandler(ByVal owner As IWin32Window, ByVal device As IDeviceX)

        ''' <summary>Opens the program's erase window; the library cannot reach the program's windows itself.</summary>
        Public Shared OnShowEraseDialog As ShowEraseDialogHandler

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Returns True when the disc in device suits the job. A closed (or, for an image, a written)
        ''' rewritable disc can be erased on the spot through OnShowEraseDialog. isImported says that the
        ''' compilation holds files of a session on the disc, so the disc must not be blank; allowOverburn
        ''' skips the free space check; isImage says that the data is a whole disc image, which needs a blank
        ''' disc. device is an NMSDVDX device or a StarBurnX Drive (which is one).
        ''' </summary>
        Public Shared Function Show(ByVal owner As IWin32Window, ByVal device As IDeviceX, ByVal feature As DiscFeature, ByVal type As DiscType,
                                    ByVal requiredBytes As Long, ByVal isImported As Boolean, ByVal allowOverburn As Boolean,
                                    Optional ByVal isImage As Boolean = False) As Boolean
            Dim caption As String = Application.ProductName
            If device Is Nothing Then
                MessageBox.Show(owner, BaseForm.RM.GetString("No Compatible Drives"), caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Dim recorder As VirtualRecorder.Recorder = DirectCast(device, DeviceX).Recorder

            Do
                If Not recorder.HasMedium Then
                    If MessageBox.Show(owner, BaseForm.RM.GetString("There is no disc in the drive, please insert a disc and press Retry."), caption,
                                       MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation) = DialogResult.Retry Then Continue Do
                    Return False
                End If

                Dim kind As VirtualRecorder.MediumKind = recorder.Medium
                If feature = DiscFeature.AnyRewriteable Then
                    If Not recorder.CanWrite(VirtualRecorder.MediumKind.CDRW) Then
                        MessageBox.Show(owner, BaseForm.RM.GetString("The selected drive cannot erase discs."), caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                    Return True
                End If

                If Not recorder.CanWrite(kind) Then
                    MessageBox.Show(owner, BaseForm.RM.GetString("The selected drive cannot write the disc in it, please insert another disc."), caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                If recorder.IsClosed OrElse (isImage AndAlso Not recorder.IsBlank) Then
                    If VirtualRecorder.Recorder.IsRewritable(kind) AndAlso OnShowEraseDialog IsNot Nothing Then
                        If MessageBox.Show(owner, BaseForm.RM.GetString("The disc is not empty. Do you want to erase it now?"), caption,
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            OnShowEraseDialog(owner, device)
                            Continue Do
                        End If
                        Return False
                    End If
                    MessageBox.Show(owner, BaseForm.RM.GetString("The disc cannot be written any more, please insert an empty disc."), caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                If isImported AndAlso recorder.IsBlank Then
                    MessageBox.Show(owner, BaseForm.RM.GetString("The compilation contains an imported session, but the disc in the drive is empty."), caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                If Not allowOverburn AndAlso requiredBytes > recorder.FreeSectors * VirtualRecorder.Recorder.DataSectorSize Then
                    MessageBox.Show(owner, BaseForm.FormatTranslation("There is not enough free space on the disc: {0} needed, {1} free.",
                                    IO.FormatFileSize.Format(requiredBytes), IO.FormatFileSize.Format(recorder.FreeSectors * VirtualRecorder.Recorder.DataSectorSize)),
                                    caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
                Return True
            Loop
        End Function

    End Class

End Namespace
