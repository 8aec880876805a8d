Imports System.Runtime.InteropServices
Imports RocketDivision.StarBurnX
Imports CDBurnerXP.Burning
Imports CDBurnerXP.Controls

Namespace Forms

    ''' <summary>
    ''' The common part of the burn windows: an options tab that the window fills, a progress tab with the
    ''' log, the Start and Cancel buttons, the elapsed time and the copy counting. A window overrides the
    ''' steps of a burn; this class calls them in order: OneTimeInitialisationBeforeBurn once per click on
    ''' Start, then OnStartBurnClick for every disc, and ResetUiAfterWork when the work is over.
    ''' </summary>
    Public Class BurningBaseForm
        Inherits BaseForm

        Protected Enum Status
            Idle
            Burning
            Writing
            Verifying
        End Enum

        Protected WithEvents tabBurnTabs As TabControl
        Protected WithEvents tabBurnOptions As TabPage
        Protected WithEvents tabBurnProgress As TabPage
        Protected WithEvents cmdStartBurn As Button
        Protected WithEvents cmdCancel As Button
        Protected WithEvents lvwStatus As LogListView
        Protected WithEvents lblStatus As Label
        Protected WithEvents lblTime As Label
        Protected WithEvents lblRemaining As Label
        Protected WithEvents prgProgress As MarqueeProgressBar
        Protected WithEvents Animation As CDBurnerXP.Controls.Animation
        Protected WithEvents tmrElapsed As Timer
        Protected WithEvents tableLayoutPanelTiming As TableLayoutPanel

        Protected m_Status As Status = Status.Idle
        Protected m_StartTime As Date
        Protected m_ElapsedTime As Date
        Protected m_CopiesMade As Integer
        Protected m_BurningProcessCancelled As Boolean

        Private m_NumberOfCopies As Integer = 1
        ' The drive of the running burn, so that only the progress of this window's burner is shown.
        Private m_BurnDrive As Drive
        Private m_WorkTitle As String
        ' The media notifier is paused while this window changes the disc, and resumed afterwards.
        Private m_NotifierPaused As Boolean

        Public Sub New()
            tabBurnTabs = New TabControl
            tabBurnOptions = New TabPage
            tabBurnProgress = New TabPage
            cmdStartBurn = New Button
            cmdCancel = New Button
            lvwStatus = New LogListView
            lblStatus = New Label
            lblTime = New Label
            lblRemaining = New Label
            prgProgress = New MarqueeProgressBar
            Animation = New CDBurnerXP.Controls.Animation
            tmrElapsed = New Timer
            tableLayoutPanelTiming = New TableLayoutPanel

            SuspendLayout()
            tabBurnTabs.SuspendLayout()
            tabBurnProgress.SuspendLayout()

            tabBurnTabs.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            tabBurnTabs.Location = New Point(12, 12)
            tabBurnTabs.Size = New Size(509, 259)
            tabBurnTabs.Name = "tabBurnTabs"
            tabBurnTabs.Controls.Add(tabBurnOptions)
            tabBurnTabs.Controls.Add(tabBurnProgress)

            tabBurnOptions.Name = "tabBurnOptions"
            tabBurnOptions.Text = "Burn Options"
            tabBurnOptions.UseVisualStyleBackColor = True
            tabBurnOptions.Size = New Size(501, 233)

            tabBurnProgress.Name = "tabBurnProgress"
            tabBurnProgress.Text = "Burn Progress"
            tabBurnProgress.UseVisualStyleBackColor = True
            tabBurnProgress.Size = New Size(501, 233)

            Animation.Location = New Point(3, 3)
            Animation.Size = New Size(32, 32)
            Animation.Name = "Animation"

            lblStatus.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            lblStatus.AutoEllipsis = True
            lblStatus.Location = New Point(41, 3)
            lblStatus.Size = New Size(456, 16)
            lblStatus.Name = "lblStatus"
            lblStatus.Text = "Status: Idle"

            tableLayoutPanelTiming.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            tableLayoutPanelTiming.ColumnCount = 2
            tableLayoutPanelTiming.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50.0!))
            tableLayoutPanelTiming.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50.0!))
            tableLayoutPanelTiming.RowCount = 1
            tableLayoutPanelTiming.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
            tableLayoutPanelTiming.Location = New Point(38, 19)
            tableLayoutPanelTiming.Size = New Size(463, 18)
            tableLayoutPanelTiming.Name = "tableLayoutPanelTiming"
            lblTime.Dock = DockStyle.Fill
            lblTime.Name = "lblTime"
            lblRemaining.Dock = DockStyle.Fill
            lblRemaining.Name = "lblRemaining"
            tableLayoutPanelTiming.Controls.Add(lblTime, 0, 0)
            tableLayoutPanelTiming.Controls.Add(lblRemaining, 1, 0)

            prgProgress.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            prgProgress.Location = New Point(3, 40)
            prgProgress.Size = New Size(495, 21)
            prgProgress.Name = "prgProgress"

            lvwStatus.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            lvwStatus.Location = New Point(3, 67)
            lvwStatus.Size = New Size(494, 161)
            lvwStatus.Name = "lvwStatus"

            tabBurnProgress.Controls.Add(Animation)
            tabBurnProgress.Controls.Add(lblStatus)
            tabBurnProgress.Controls.Add(tableLayoutPanelTiming)
            tabBurnProgress.Controls.Add(prgProgress)
            tabBurnProgress.Controls.Add(lvwStatus)

            cmdStartBurn.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            cmdStartBurn.Location = New Point(319, 277)
            cmdStartBurn.Size = New Size(121, 23)
            cmdStartBurn.Name = "cmdStartBurn"
            cmdStartBurn.Text = "Start Burn"

            cmdCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            cmdCancel.Location = New Point(446, 277)
            cmdCancel.Size = New Size(75, 23)
            cmdCancel.Name = "cmdCancel"
            cmdCancel.Text = "Cancel"

            tmrElapsed.Interval = 1000

            Controls.Add(tabBurnTabs)
            Controls.Add(cmdStartBurn)
            Controls.Add(cmdCancel)

            tabBurnProgress.ResumeLayout(False)
            tabBurnTabs.ResumeLayout(False)
            ResumeLayout(False)
        End Sub

#Region "Overridables"

        ''' <summary>How many discs a click on Start burns; kept per window for the next time.</summary>
        Public Overridable Property NumberOfCopies() As Integer
            Get
                Return m_NumberOfCopies
            End Get
            Set(ByVal value As Integer)
                m_NumberOfCopies = value
            End Set
        End Property

        ''' <summary>The drive the window burns to.</summary>
        Protected Overridable ReadOnly Property StarBurnDevice() As Drive
            Get
                Return Nothing
            End Get
        End Property

        Protected Overridable Sub ActivateControls(ByVal enable As Boolean)
            cmdStartBurn.Enabled = enable
        End Sub

        ''' <summary>Runs once per click on Start, before the first disc; False stops the start.</summary>
        Protected Overridable Function OneTimeInitialisationBeforeBurn() As Boolean
            Return True
        End Function

        ''' <summary>Starts the burn of one disc. The base changes nothing, so a window may return early.</summary>
        Protected Overridable Sub OnStartBurnClick(ByVal sender As Object, ByVal e As EventArgs)
        End Sub

        Protected Overridable Sub OnCancelClick(ByVal sender As Object, ByVal e As EventArgs)
        End Sub

        ''' <summary>
        ''' Called by the burn thread when the work begins. The texts and the animation are set on the
        ''' window's own thread before the burn goes on.
        ''' </summary>
        Protected Overridable Sub HandleBurnProcessStarted()
            If InvokeRequired Then
                Invoke(New MethodInvoker(AddressOf BurnProcessStarted))
            Else
                BurnProcessStarted()
            End If
        End Sub

        Private Sub BurnProcessStarted()
            m_BurnDrive = StarBurnDevice
            m_WorkTitle = Text
            m_ElapsedTime = Now
            ' Frame 0 until the data flows; the writing animation starts with the first progress. This
            ' also clears a success animation left from the disc before.
            Animation.FirstFrame = 0
            Animation.LastFrame = 0
            Animation.ShowFrame(0)
            SetBurnProcessStartedText()
        End Sub

        Protected Overridable Sub SetBurnProcessStartedText()
            lblStatus.Text = RM.GetString("Preparing to write disc...")
        End Sub

        ''' <summary>Reports an error of the burn thread; called on the window's thread.</summary>
        Protected Overridable Sub HandleError(ByVal ex As Object)
            HandleError(ex, ApplicationSettings.LoggingEnabled, False, STARBURN_RESULT_CODES.STARBURN_RESULT_SUCCEED)
        End Sub

        ''' <summary>
        ''' Logs the error and tells the user. When the computer is to shut down after the burn, nobody is
        ''' there to read a message, so it shuts down instead. With logging on the error also goes to the
        ''' program's error log.
        ''' </summary>
        Protected Sub HandleError(ByVal ex As Object, ByVal logging As Boolean, ByVal shutdown As Boolean, ByVal errorCode As STARBURN_RESULT_CODES)
            Dim exception As Exception = TryCast(ex, Exception)
            Dim message As String = If(exception Is Nothing, Convert.ToString(ex), exception.Message)

            tmrElapsed.Enabled = False
            Animation.FirstFrame = 0
            Animation.ShowFrame(0)
            lblStatus.Text = RM.GetString("Status: Error")
            lvwStatus.AddItem(LogListView.LogType.Warning, If(errorCode = STARBURN_RESULT_CODES.STARBURN_RESULT_SUCCEED, message, String.Format("{0} ({1})", message, errorCode)))
            If logging AndAlso exception IsNot Nothing Then CDBurnerXP.IO.Debug.LogError(exception)

            If shutdown Then
                ExitWindows.ForceShutdown()
                Return
            End If

            Dim verifyError As GenericDataBurner.VerifyException = TryCast(ex, GenericDataBurner.VerifyException)
            If verifyError IsNot Nothing AndAlso OnShowVerifyErrors IsNot Nothing Then
                OnShowVerifyErrors(Me, verifyError.Files, verifyError.Details)
            Else
                MessageBox.Show(Me, message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Sub

        ''' <summary>
        ''' Shows the files that failed verification (path on the disc, what was wrong). The list window
        ''' belongs to the program, so the program sets this.
        ''' </summary>
        Public Shared OnShowVerifyErrors As Action(Of IWin32Window, String(), String())

        ''' <summary>Counts the disc just made; True while more copies are wanted.</summary>
        Protected Overridable Function FurtherCopiesRequired() As Boolean
            m_CopiesMade += 1
            Return m_CopiesMade < NumberOfCopies
        End Function

        ''' <summary>Brings the window back to idle after the work, whatever its outcome.</summary>
        Protected Overridable Sub ResetUiAfterWork()
            m_Status = Status.Idle
            m_BurningProcessCancelled = False
            cmdCancel.Tag = Nothing
            tmrElapsed.Enabled = False
            prgProgress.ShowMarquee = False
            prgProgress.Value = 0
            lblRemaining.Text = String.Format(RM.GetString("Time Remaining (hh:mm:ss): {0}"), "")
            If m_WorkTitle IsNot Nothing Then Text = m_WorkTitle
            If m_NotifierPaused Then
                m_NotifierPaused = False
                MediaNotifier.Enabled = True
            End If
            ActivateControls(True)
        End Sub

#End Region

#Region "Helpers"

        ''' <summary>Locks the options and shows the progress tab while the work runs.</summary>
        Protected Sub PrepareUiForWork()
            ' The window's own writing and ejecting must not reach the windows as a changed disc.
            If Not m_NotifierPaused AndAlso MediaNotifier.Enabled Then
                m_NotifierPaused = True
                MediaNotifier.Enabled = False
            End If
            ActivateControls(False)
            cmdCancel.Enabled = True
            tabBurnTabs.SelectedTab = tabBurnProgress
            prgProgress.Value = 0
            prgProgress.ShowMarquee = True
            lblRemaining.Text = String.Format(RM.GetString("Time Remaining (hh:mm:ss): {0}"), "")
        End Sub

        ''' <summary>
        ''' Asks for the next blank disc and starts its burn. It returns at once; the burn starts once the
        ''' user has changed the disc, or the window goes back to idle if the user gives up.
        ''' </summary>
        Protected Sub BeginBurnNextDisc()
            BeginInvoke(New MethodInvoker(AddressOf BurnNextDisc))
        End Sub

        Private Sub BurnNextDisc()
            ' The disc just burned must come out, or a disc left open would get the next copy as a new
            ' session. The title is the window's own again until the next disc starts.
            Text = m_WorkTitle
            TryEject(StarBurnDevice)
            lvwStatus.AddItem(LogListView.LogType.Info, RM.GetString("Waiting for the next disc"))
            If MessageBox.Show(Me, RM.GetString("Please insert the next blank disc and click OK."), Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> DialogResult.OK Then
                ResetUiAfterWork()
                Return
            End If
            Try
                StarBurnDevice.CloseTray()
            Catch ex As Exception When TypeOf ex Is COMException OrElse TypeOf ex Is System.IO.IOException
                ' A tray that cannot close is reported by the disc check that follows.
            End Try

            m_BurningProcessCancelled = False
            m_Status = Status.Idle
            OnStartBurnClick(cmdStartBurn, EventArgs.Empty)
            ' A window that found no usable disc returns without starting; the window must not stay busy.
            If m_Status = Status.Idle Then ResetUiAfterWork()
        End Sub

        ''' <summary>
        ''' Tells the user that the drive refused the chosen speed. True means burn at the drive's own
        ''' speed instead, False not to burn.
        ''' </summary>
        Protected Function HandleStarBurnSpeedError(ByVal owner As Form, ByVal ex As COMException, ByVal speed As Object) As Boolean
            Dim text As String = String.Format(RM.GetString("The recorder does not support the speed {0} for this disc. Do you want to burn at the recorder's default speed instead?"), speed) &
                Environment.NewLine & Environment.NewLine & ex.Message
            Return MessageBox.Show(owner, text, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes
        End Function

        ''' <summary>
        ''' Tells the user that the recorder or the disc cannot simulate. skip is True when the user does
        ''' not want a real burn instead.
        ''' </summary>
        Protected Sub HandleTestWriteDisabled(ByRef skip As Boolean)
            Dim text As String = RM.GetString("The recorder or the inserted disc does not support simulated burning. Do you want to burn the disc for real?")
            skip = MessageBox.Show(Me, text, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes
        End Sub

        ''' <summary>Opens the tray; a drive that cannot is left as it is.</summary>
        Protected Sub TryEject(ByVal drive As Drive)
            If drive Is Nothing Then Return
            Try
                drive.Eject()
            Catch ex As Exception When TypeOf ex Is COMException OrElse TypeOf ex Is System.IO.IOException
                lvwStatus.AddItem(LogListView.LogType.Warning, ex.Message)
            End Try
        End Sub

        Protected Sub SetTimeRemaining(ByVal remaining As TimeSpan)
            lblRemaining.Text = String.Format(RM.GetString("Time Remaining (hh:mm:ss): {0}"), Utility.TimeSpanSeconds(remaining).ToString())
        End Sub

        ''' <summary>Reads a check box; the burn thread may ask.</summary>
        Protected Function IsChecked(ByVal box As CheckBox) As Boolean
            If box.InvokeRequired Then Return CBool(box.Invoke(New Func(Of Boolean)(Function() box.Checked)))
            Return box.Checked
        End Function

#End Region

#Region "Events"

        Private Sub cmdStartBurn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStartBurn.Click
            ' A new series: nothing made yet, nothing cancelled.
            m_CopiesMade = 0
            m_BurningProcessCancelled = False
            If Not OneTimeInitialisationBeforeBurn() Then Return
            OnStartBurnClick(sender, e)
        End Sub

        Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
            OnCancelClick(sender, e)
        End Sub

        Private Sub tmrElapsed_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrElapsed.Tick
            m_ElapsedTime = Now
            lblTime.Text = String.Format(RM.GetString("Time Elapsed (hh:mm:ss): {0}"), Utility.TimeSpanSeconds(m_ElapsedTime - m_StartTime).ToString())
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            AddHandler GenericDataBurner.BurnProgress, AddressOf DataBurnerProgress
        End Sub

        Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
            RemoveHandler GenericDataBurner.BurnProgress, AddressOf DataBurnerProgress
            MyBase.OnHandleDestroyed(e)
        End Sub

        ' Raised by the burn thread of any data burner; the window shows only its own drive's.
        Private Sub DataBurnerProgress(ByVal sender As GenericDataBurner, ByVal verifying As Boolean, ByVal percent As Integer, ByVal secondsRemaining As Integer)
            If m_BurnDrive Is Nothing OrElse sender.Drive IsNot m_BurnDrive OrElse IsDisposed Then Return
            BeginInvoke(New Action(Of Boolean, Integer, Integer)(AddressOf ShowDataBurnerProgress), verifying, percent, secondsRemaining)
        End Sub

        Private Sub ShowDataBurnerProgress(ByVal verifying As Boolean, ByVal percent As Integer, ByVal secondsRemaining As Integer)
            If m_Status = Status.Idle Then Return
            m_ElapsedTime = Now
            If verifying Then
                If m_Status <> Status.Verifying Then
                    ' From now on Cancel stops the verification only; a cancel already asked for stays.
                    If cmdCancel.Tag IsNot Nothing Then cmdCancel.Tag = "Verify"
                    ShowVerifyStarted()
                End If
                SetTitle(String.Format(RM.GetString("{0}% Verifying The Media - [{1}]"), percent, m_WorkTitle))
            Else
                If Animation.FirstFrame <> 1 Then ShowWriteStarted()
                SetTitle(String.Format(RM.GetString("{0}% Writing to disc"), percent))
            End If
            prgProgress.ShowMarquee = False
            prgProgress.Value = Math.Max(0, Math.Min(100, percent))
            SetTimeRemaining(TimeSpan.FromSeconds(secondsRemaining))
        End Sub

        ''' <summary>Switches animation and label to the writing.</summary>
        Protected Sub ShowWriteStarted()
            Animation.FirstFrame = 1
            Animation.LastFrame = 18
            Animation.Delay = 80
            Animation.Pause = 50
            Animation.StartAnimation()
            lblStatus.Text = RM.GetString("Writing disc...")
        End Sub

        ''' <summary>Switches status, animation, label and log to the verification.</summary>
        Protected Sub ShowVerifyStarted()
            m_Status = Status.Verifying
            Animation.FirstFrame = 124
            Animation.LastFrame = 143
            Animation.Delay = 90
            Animation.Pause = 180
            Animation.StartAnimation()
            lblStatus.Text = RM.GetString("Status: Verifying data")
            lvwStatus.AddItem(LogListView.LogType.Info, RM.GetString("Verification started"))
        End Sub

        ''' <summary>A window stays open while it works; the copy count is kept for the next time.</summary>
        Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
            MyBase.OnClosing(e)
            If m_Status <> Status.Idle Then
                e.Cancel = True
                Return
            End If
            Settings.SetValue(Name, "NumberOfCopies", NumberOfCopies)
        End Sub

        Protected Overrides Sub OnClosed(ByVal e As EventArgs)
            ' The windows turn automatic import off while they are open.
            m_AutoImportEnabled = True
            MyBase.OnClosed(e)
        End Sub

#End Region

    End Class

End Namespace
