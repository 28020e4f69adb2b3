''' <summary>
''' Drives sign-in, start-up and sign-out of the main window and sign-in form on the shared UI
''' thread against the stub service, checking what ends up in My.Settings, which menu items are
''' available and how many entries the list shows. Each test calls start first, which resets the
''' forms and the account settings, so no test depends on another's order.
''' </summary>
Public Class accountTests

    <Fact> Public Sub startPlacesTheWindowAndOpensTheSignInForm()
        start(signedIn:=False)
        onUi(Sub()
                 Dim window = mainWindow()
                 Dim area = Screen.PrimaryScreen.WorkingArea
                 ' The window sits 10 pixels in from the bottom-right corner of the primary
                 ' screen's working area.
                 Assert.Equal(area.Width - window.Width - 10, window.Left)
                 Assert.Equal(area.Height - window.Height - 10, window.Top)
                 Assert.NotNull(window.Icon)
                 Assert.Same(window.Icon, window.NotifyIcon1.Icon)
                 Assert.Equal(window.Text, window.NotifyIcon1.Text)
                 Assert.Same(window.ContextMenuStripTray, window.NotifyIcon1.ContextMenuStrip)
                 ' Not signed in, so the sign-in form opens with the main window and the checks
                 ' menu stays hidden.
                 Assert.True(signInWindow().Visible)
                 Assert.False(window.ChecksToolStripMenuItem.Available)
             End Sub)
    End Sub

    <Fact> Public Sub signInStoresTheAccountAndLoadsItsChecks()
        ' One enabled check on a local page that answers 200, so the list after sign-in holds
        ' exactly one entry.
        Using page As New testPage(freePort()), service As New stubService(account(check(3, "shop", page.url)))
            start(signedIn:=False)
            onUi(Sub()
                     signInWindow().textEmail.Text = email
                     signInWindow().textPassword.Text = password
                     signInWindow().buttonSignIn.PerformClick()
                 End Sub)
            waitForList()
            onUi(Sub()
                     ' The service hands back autologin_id 41 and token t41 from the account data,
                     ' so these values show the reply was parsed and stored.
                     Assert.Equal({email, password, "41", "t41"}, {settings.username, settings.password, settings.autoLoginId, settings.autoLoginToken})
                     Assert.True(settings.loginSuccess)
                     ' Reload rereads the saved settings, so loginSuccess still being true shows
                     ' that Save ran, not only that the value in memory changed.
                     settings.Reload()
                     Assert.True(settings.loginSuccess)
                     Assert.False(signInWindow().Visible)
                     Assert.Equal("sign out - " & email, mainWindow().SignOutToolStripMenuItem.Text)
                     Assert.True(mainWindow().SignOutToolStripMenuItem.Available)
                     Assert.False(mainWindow().SignInToolStripMenuItem.Available)
                     Assert.True(mainWindow().EditJalvoviaSettingsToolStripMenuItem.Available)
                     Assert.True(mainWindow().ChecksToolStripMenuItem.Available)
                 End Sub)
            Assert.Single(entries())
        End Using
    End Sub

    <Fact> Public Sub aRefusedSignInTellsTheUserAndStoresNothing()
        Using service As New stubService(account())
            start(signedIn:=False)
            ' postToUi and not onUi, because the failed sign-in opens a modal message box that
            ' would block an Invoke until it is closed.
            postToUi(Sub()
                         signInWindow().textEmail.Text = email
                         signInWindow().textPassword.Text = "wrong"
                         signInWindow().buttonSignIn.PerformClick()
                     End Sub)
            ' The message box is found among the open forms by its type name.
            waitFor(Function() Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name = "MessageBoxForm"))
            onUi(Sub()
                     Application.OpenForms.Cast(Of Form)().First(Function(f) f.GetType().Name = "MessageBoxForm").Close()
                     Assert.False(settings.loginSuccess)
                     ' start left username empty, so it still being empty shows nothing was
                     ' stored.
                     Assert.Equal("", settings.username)
                     Assert.True(signInWindow().Visible)
                     Assert.False(mainWindow().ChecksToolStripMenuItem.Available)
                 End Sub)
        End Using
    End Sub

    <Fact> Public Sub startSignedInSkipsTheSignInForm()
        Using service As New stubService(account())
            start(signedIn:=True)
            waitForList()
            onUi(Sub()
                     Assert.False(signInWindow().Visible)
                     Assert.Equal("sign out - " & email, mainWindow().SignOutToolStripMenuItem.Text)
                     Assert.True(mainWindow().timerRefresh.Enabled)
                 End Sub)
        End Using
    End Sub

    <Fact> Public Sub signOutClearsTheAccountAndTheList()
        Using page As New testPage(freePort()), service As New stubService(account(check(3, "shop", page.url)))
            start(signedIn:=True)
            waitForList()
            Assert.Single(entries())
            onUi(Sub()
                     ' Text typed into the sign-in form before sign-out must be cleared too, as
                     ' asserted below.
                     signInWindow().textEmail.Text = "typed"
                     mainWindow().SignOutToolStripMenuItem.PerformClick()
                     settings.Reload()
                     Assert.Equal({"", ""}, {settings.username, settings.password})
                     Assert.False(settings.loginSuccess)
                     ' Sign-out must stop the refresh timer as well as clear the saved account.
                     Assert.False(mainWindow().timerRefresh.Enabled)
                     Assert.True(signInWindow().Visible)
                     Assert.Equal({"", ""}, {signInWindow().textEmail.Text, signInWindow().textPassword.Text})
                     Assert.True(mainWindow().SignInToolStripMenuItem.Available)
                     Assert.False(mainWindow().SignOutToolStripMenuItem.Available)
                     Assert.False(mainWindow().ChecksToolStripMenuItem.Available)
                 End Sub)
            Assert.Empty(entries())
        End Using
    End Sub

End Class
