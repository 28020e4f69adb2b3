''' <summary>
''' Checks how the main window's list shows what the stub service returns: names, URLs, status
''' images, response times, Paused for disabled checks and TO past the limit, plus the manual and
''' timer refresh paths and the tray balloon on status changes. Pages opened and disposed during a
''' test make the service's probes come out Online or Offline.
''' </summary>
Public Class checksTests

    ''' <summary>
    ''' Compares only the top-left pixel of the shown image with that of a resource image to tell
    ''' which status picture an entry shows; this relies on the images differing at that pixel.
    ''' </summary>
    Private Function shows(ByVal entry As welritix.checkEntry, ByVal image As Drawing.Bitmap) As Boolean
        Return CType(entry.pictureStatus.Image, Drawing.Bitmap).GetPixel(0, 0) = image.GetPixel(0, 0)
    End Function

    <Fact> Public Sub theListShowsEachCheck()
        ' blog points at a second free port where nothing listens, so its probe fails and it shows
        ' busy; old is disabled, so it is not probed and shows Paused.
        Using page As New testPage(freePort()), service As New stubService(account(
                check(1, "shop", page.url), check(2, "blog", "http://127.0.0.1:" & freePort() & "/"), check(3, "old", page.url, enabled:=0)))
            start(signedIn:=True)
            waitForList()
            Dim list = entries()
            onUi(Sub()
                     Assert.Equal({"shop", "blog", "old"}, list.Select(Function(e) e.labelCheckName.Text))
                     Assert.Equal(page.url, list(0).labelUrl.Text)
                     Assert.True(shows(list(0), welritix.My.Resources.active))
                     Assert.Matches("^\d+ ms$", list(0).labelResponseTime.Text)
                     Assert.True(shows(list(1), welritix.My.Resources.busy))
                     Assert.Equal("Paused", list(2).labelResponseTime.Text)
                 End Sub)
        End Using
    End Sub

    <Fact> Public Sub aFailedFetchLeavesTheListEmpty()
        Using page As New testPage(freePort()), service As New stubService(account(check(1, "shop", page.url)))
            start(signedIn:=True)
            waitForList()
            onUi(Sub()
                     ' Changing only the password held in memory makes the next fetch get a 401,
                     ' and the list is expected to empty rather than keep the old entries.
                     settings.password = "wrong"
                     mainWindow().RefreshNowToolStripMenuItem.PerformClick()
                 End Sub)
            waitForList()
            Assert.Empty(entries())
        End Using
    End Sub

    <Fact> Public Sub aResponseTimeAbove29000MsShowsTO()
        onUi(Sub()
                 Dim entry As New welritix.checkEntry
                 entry.setCheckEnabled(True)
                 ' 29000 is the largest time still shown in ms; one more shows TO.
                 entry.setResponseTime("29000")
                 Assert.Equal("29000 ms", entry.labelResponseTime.Text)
                 entry.setResponseTime("29001")
                 Assert.Equal("TO", entry.labelResponseTime.Text)
             End Sub)
    End Sub

    <Fact> Public Sub refreshNowAndTheTimerFetchTheListAgain()
        Dim port = freePort()
        Dim page As New testPage(port)
        Using service As New stubService(account(check(1, "shop", page.url)))
            start(signedIn:=True)
            waitForList()
            ' The refresh timer fires every 57000 ms, that is 57 seconds.
            Assert.Equal(57000, onUi(Function() mainWindow().timerRefresh.Interval))
            ' With the page closed, the next probe of shop fails and its entry turns busy.
            page.Dispose()
            onUi(Sub()
                     mainWindow().RefreshNowToolStripMenuItem.PerformClick()
                     ' A manual refresh clears the list and shows the loading picture while the
                     ' worker runs.
                     Assert.True(mainWindow().pictureBoxLoading.Visible)
                     Assert.Empty(mainWindow().FlowLayoutPanel1.Controls)
                     ' A tick while that refresh runs is skipped.
                     raise(mainWindow().timerRefresh, "OnTick", EventArgs.Empty)
                 End Sub)
            waitForList()
            Assert.True(onUi(Function() shows(entries()(0), welritix.My.Resources.busy)))

            page = New testPage(port)
            onUi(Sub()
                     raise(mainWindow().timerRefresh, "OnTick", EventArgs.Empty)
                     Assert.True(mainWindow().BackgroundWorkerRefresh.IsBusy)
                     ' A timer refresh, unlike the manual one, keeps the current entries and
                     ' leaves the loading picture hidden while the worker runs.
                     Assert.False(mainWindow().pictureBoxLoading.Visible)
                     Assert.Single(mainWindow().FlowLayoutPanel1.Controls)
                 End Sub)
            waitForList()
            Assert.True(onUi(Function() shows(entries()(0), welritix.My.Resources.active)))
            page.Dispose()
        End Using
    End Sub

    <Fact> Public Sub aStatusChangeShowsOneBalloon()
        Dim port = freePort()
        Dim shop As New testPage(port), blog As New testPage(freePort())
        Using service As New stubService(account(check(1, "shop", shop.url), check(2, "blog", blog.url), check(3, "old", blog.url, enabled:=0)))
            start(signedIn:=True)
            waitForList()
            ' The first load reports no change, since every check starts Online.
            Assert.Empty(onUi(Function() balloons()))
            ' The stand-in dates a change to its previous probe, in whole seconds: a second and more
            ' between the refreshes keeps blog's change out of the balloon of the refresh after next.
            Threading.Thread.Sleep(1500)

            ' Closing both pages turns shop and blog Offline on the next probe, while old stays
            ' out because it is disabled.
            shop.Dispose()
            blog.Dispose()
            onUi(Sub() mainWindow().RefreshNowToolStripMenuItem.PerformClick())
            waitForList()
            onUi(Sub()
                     Dim balloon = balloons().Single()
                     ' Both changes land in one balloon, one line per check in list order, with
                     ' the error icon for checks gone Offline.
                     Assert.Equal("shop is Offline" & vbCrLf & "blog is Offline", member(balloon, "Text"))
                     Assert.Equal(ToolTipIcon.Error, member(balloon, "Icon"))
                     balloon.Close()
                 End Sub)

            ' Only shop comes back, so the next balloon names shop alone and blog's earlier change
            ' is not repeated.
            shop = New testPage(port)
            onUi(Sub() mainWindow().RefreshNowToolStripMenuItem.PerformClick())
            waitForList()
            onUi(Sub()
                     Dim balloon = balloons().Single()
                     Assert.Equal("shop is Online", member(balloon, "Text"))
                     Assert.Equal(ToolTipIcon.Info, member(balloon, "Icon"))
                 End Sub)
            shop.Dispose()
        End Using
    End Sub

End Class
