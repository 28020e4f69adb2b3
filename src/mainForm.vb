' Runs a tray-resident window that lists monitored checks. On load it either shows the login form
' or, when a login was saved, calls loginSuccess, which enables the timer and starts a refresh.
' Each refresh queries the API on a BackgroundWorker: DoWork yields either a node list or an error
' message, and RunWorkerCompleted rebuilds the panel of checkEntry controls from it.
' lastRefreshTime carries over between refreshes so that only status changes since the previous
' successful refresh raise a balloon. logOut stops the timer, clears the stored credentials and
' empties the list.
Imports System.Xml
Public Class mainForm

    Private Sub mainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing by the user only hides the window so the app keeps running in the tray; the tray
        ' Exit item is what ends the process. A shutdown, logoff or task manager close goes through.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Sets up the tray icon and places the window in the bottom-right corner with a 10 pixel
    ''' margin. For example, with a 1040 pixel high working area and a 400 pixel high form, Top
    ''' becomes 630.
    ''' </summary>
    Private Sub mainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.tb
        NotifyIcon1.Icon = Me.Icon
        NotifyIcon1.Text = Me.Text
        NotifyIcon1.ContextMenuStrip = ContextMenuStripTray

        Me.Top = My.Computer.Screen.WorkingArea.Height - Me.Height - 10
        Me.Left = My.Computer.Screen.WorkingArea.Width - Me.Width - 10

        If Not My.Settings.loginSuccess Then
            login.Show()
        Else
            loginSuccess()
        End If

    End Sub

    Private Sub SignInToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SignInToolStripMenuItem.Click
        login.Show()
    End Sub

    Private Sub SignOutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SignOutToolStripMenuItem.Click

        logOut()

    End Sub

    ''' <summary>
    ''' Hides the login form, shows the sign-out item labelled with the saved username and reveals
    ''' the menus that need an account. It then enables the timer and starts a visible refresh, so
    ''' the list fills at once rather than waiting for the first tick.
    ''' </summary>
    Public Sub loginSuccess()

        login.Hide()
        SignOutToolStripMenuItem.Text = "sign out - " + My.Settings.username
        SignOutToolStripMenuItem.Visible = True
        SignInToolStripMenuItem.Visible = False
        EditJalvoviaSettingsToolStripMenuItem.Visible = True
        ChecksToolStripMenuItem.Visible = True
        timerRefresh.Enabled = True
        Call refresh()

    End Sub

    ''' <summary>
    ''' The timer is stopped first so no new refresh starts while the credentials are being cleared.
    ''' A refresh already running is dropped by the loginSuccess check in RunWorkerCompleted. The
    ''' flag is saved as False, so the next start shows the login form.
    ''' </summary>
    Public Sub logOut()

        timerRefresh.Enabled = False
        EditJalvoviaSettingsToolStripMenuItem.Visible = False
        ChecksToolStripMenuItem.Visible = False
        My.Settings.username = ""
        My.Settings.password = ""
        My.Settings.loginSuccess = False
        My.Settings.Save()
        SignOutToolStripMenuItem.Visible = False
        SignInToolStripMenuItem.Visible = True
        login.Show()
        login.textEmail.Text = ""
        login.textPassword.Text = ""

        FlowLayoutPanel1.Controls.Clear()

    End Sub

    Private Sub mainForm_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Width is pinned at 298, so any resize only changes the height.
        Me.Width = 298
    End Sub

    Private Sub mainForm_ResizeBegin(sender As Object, e As System.EventArgs) Handles Me.ResizeBegin

    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    ''' <summary>
    ''' Runs on the worker thread using the saved credentials. Any exception is turned into its
    ''' message, so RunWorkerCompleted always gets a Result: a node list on success, a string
    ''' otherwise.
    ''' </summary>
    Private Sub BackgroundWorkerRefresh_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerRefresh.DoWork

        Dim apiObj As New jalvoViaApi
        apiObj.setEmail(My.Settings.username)
        apiObj.setPassword(My.Settings.password)

        Try
            e.Result = apiObj.getAllChecks()

        Catch ex As Exception
            e.Result = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Zero (Ticks = 0) until the first successful refresh. It is set only at the end of a refresh
    ''' that got data, so after a failed refresh the next change window reaches back to the last
    ''' good one.
    ''' </summary>
    Private lastRefreshTime As DateTime

    Private Sub BackgroundWorkerRefresh_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerRefresh.RunWorkerCompleted

        Dim notification As String = ""
        Dim isCritical As Boolean = False
        pictureBoxLoading.Visible = False
        ' The list is cleared even when the refresh failed, so stale entries are never shown
        ' beside an error balloon.
        FlowLayoutPanel1.Controls.Clear()

        ' A refresh that was still running when the user signed out shows nothing.
        If Not My.Settings.loginSuccess Then Exit Sub

        ' DoWork stores the error message on any API error. Anything other than a node list is
        ' treated as no data: the list stays empty and a balloon tells the user.
        If Not e.Result.GetType().ToString() = "System.Xml.XPathNodeList" Then
            NotifyIcon1.ShowBalloonTip(4000, "jalvoVia refresh failed", e.Result.ToString(), ToolTipIcon.Warning)
            Exit Sub
        End If

        Dim apiObj As New jalvoViaApi
        Dim checksNodeList As XmlNodeList = e.Result
        For Each checkNode As XmlNode In checksNodeList

            Dim checkEntry As New checkEntry

            ' Any status other than "Offline" counts as up.
            If checkNode.SelectSingleNode("current_status").InnerText <> "Offline" Then
                checkEntry.setCheckStatus(True)
            Else
                checkEntry.setCheckStatus(False)
            End If

            checkEntry.setCheckName(apiObj.getNode("name", checkNode))
            checkEntry.setUrl(apiObj.getNode("webpage_url", checkNode))
            checkEntry.setAutoLoginId(My.Settings.autoLoginId)
            checkEntry.setAutoLoginToken(My.Settings.autoLoginToken)
            checkEntry.setCheckId(apiObj.getNode("id", checkNode))

            ' An enabled value of "1" marks the check as enabled and any other number as disabled.
            If CInt(apiObj.getNode("enabled", checkNode)) = 1 Then
                checkEntry.setCheckEnabled(True)
            Else
                checkEntry.setCheckEnabled(False)
            End If

            checkEntry.setResponseTime(apiObj.getNode("webpage_last_response_time", checkNode))

            FlowLayoutPanel1.Controls.Add(checkEntry)

            ' The first refresh after start raises no balloon, so the current states are not
            ' reported as changes.
            If Not lastRefreshTime.Ticks = 0 Then

                Dim secondsDiff As System.TimeSpan

                secondsDiff = DateTime.Now() - lastRefreshTime

                ' A check is reported when its status changed no longer ago than the time since
                ' the last refresh. For example, if the last refresh was 60 seconds ago and
                ' status_change_since is 45, then 45 <= 60 and the check is included.
                If apiObj.getNode("status_change_since", checkNode) <= Math.Round(secondsDiff.TotalSeconds) Then

                    If apiObj.getNode("current_status", checkNode) = "Offline" Then
                        isCritical = True
                    End If

                    If notification = "" Then
                        notification = apiObj.getNode("name", checkNode) + " is " + apiObj.getNode("current_status", checkNode)
                    Else
                        notification = notification + vbNewLine + apiObj.getNode("name", checkNode) + " is " + apiObj.getNode("current_status", checkNode)
                    End If

                End If

            End If

        Next

        If Not notification = "" Then

            ' One offline check among the changes makes the whole balloon an error and plays the
            ' beep.
            If isCritical Then
                Try
                    ' The path is relative, so it resolves against the current working directory.
                    ' Any playback failure is ignored so the balloon still shows.
                    My.Computer.Audio.Play(IO.Path.Combine("datafiles", "beep.wav"), AudioPlayMode.Background)
                Catch ex As Exception

                End Try
                NotifyIcon1.ShowBalloonTip(4000, "jalvoVia status update", notification, ToolTipIcon.Error)
            Else
                NotifyIcon1.ShowBalloonTip(4000, "jalvoVia status update", notification, ToolTipIcon.Info)
            End If

        End If

        lastRefreshTime = DateTime.Now()

    End Sub

    ''' <summary>
    ''' The timer passes False so the list stays on screen during background refreshes. If the
    ''' worker is busy, the request is dropped rather than queued. A visible refresh still clears
    ''' the list, and the running worker's completion hides the loading image again.
    ''' </summary>
    Public Sub refresh(Optional ByVal showRefreshGif As Boolean = True)

        If showRefreshGif Then
            FlowLayoutPanel1.Controls.Clear()
            pictureBoxLoading.Image = My.Resources.loading
            pictureBoxLoading.Visible = True
        End If

        If Not BackgroundWorkerRefresh.IsBusy Then
            BackgroundWorkerRefresh.RunWorkerAsync()
        End If

    End Sub

    Private Sub RefreshNowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RefreshNowToolStripMenuItem.Click

        Call refresh()

    End Sub

    Private Sub timerRefresh_Tick(sender As System.Object, e As System.EventArgs) Handles timerRefresh.Tick

        Call refresh(False)

    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' Switching TopMost on and back off brings the window to the front without keeping it
        ' above other windows.
        Me.Show()
        Me.TopMost = True
        Me.TopMost = False

        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        ' The tray icon is released here; left to its finalizer at exit, it can hang the process.
        NotifyIcon1.Dispose()
        End
    End Sub


    Private Sub ShowChecksToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShowChecksToolStripMenuItem.Click
        Me.Show()
    End Sub

    Private Sub FlowLayoutPanel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanel1.Paint

    End Sub

    Private Sub ContextMenuStripTray_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripTray.Opening

    End Sub

    Private Sub EditJalvoviaSettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EditJalvoviaSettingsToolStripMenuItem.Click
        ' Opens the account settings page in the default browser. The address is built from the
        ' stored autologin id and token, so the user arrives signed in.
        System.Diagnostics.Process.Start("https://jalvovia.com/a/users/autologin/" + My.Settings.autoLoginId + "/" + My.Settings.autoLoginToken + "/settings/index")
    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' Opens the add-check page through the same autologin path.
        System.Diagnostics.Process.Start("https://jalvovia.com/a/users/autologin/" + My.Settings.autoLoginId + "/" + My.Settings.autoLoginToken + "/uptime/add")
    End Sub

    Private Sub EditOnSiteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EditOnSiteToolStripMenuItem.Click
        ' Opens the check list page through the same autologin path.
        System.Diagnostics.Process.Start("https://jalvovia.com/a/users/autologin/" + My.Settings.autoLoginId + "/" + My.Settings.autoLoginToken + "/checks/index")
    End Sub

    Private Sub pictureBoxLoading_Click(sender As System.Object, e As System.EventArgs) Handles pictureBoxLoading.Click

    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click( sender As System.Object,  e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ' Opens the update information page in the default browser.
        System.Diagnostics.Process.Start("http://jalvovia.com/doc/?page_id=100")
    End Sub
End Class
