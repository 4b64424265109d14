<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each job of the main window, driven through a shown frmMain, its own controls and handlers.
''' Pings go only to 127.0.0.1; no-such-host.invalid gives the code's Error branch.
''' </summary>
Public Class FormTests

    ''' <summary>
    ''' Host under the reserved .invalid domain, so name lookup fails and each ping takes the form's
    ''' Error path without leaving the machine.
    ''' </summary>
    Private Const BadHost As String = "no-such-host.invalid"

    ''' <summary>
    ''' The interval is set after Show and DoEvents, so anything the load handling puts on Timer1
    ''' comes first and the 20 ms value wins, keeping each run short.
    ''' </summary>
    Private Function ShownForm() As frmMain
        Dim form As New frmMain()
        form.Show()
        Application.DoEvents()
        form.Timer1.Interval = 20
        Return form
    End Function

    ''' <summary>
    ''' Drives the same controls a user would; a ComboBox SelectedItem only takes effect for a value
    ''' already in its list, such as "5" or "50".
    ''' </summary>
    Private Sub StartPing(form As frmMain, sAddress As String, sRetry As String)
        form.cboAddress.Text = sAddress
        form.cboRetries.SelectedItem = sRetry
        form.cmdPing.PerformClick()
    End Sub

    ''' <summary>Pumps the message loop until bDone holds or 30 seconds pass.</summary>
    Private Sub PumpUntil(bDone As Func(Of Boolean))
        ' The 30-second cap keeps a stuck run from blocking the test; the caller's assert then
        ' reports it.
        Dim dtEnd As Date = Now.AddSeconds(30)
        ' bDone is tested before each pump, so a condition that already holds returns at once; the
        ' 5 ms sleep avoids a busy spin while timer ticks and handlers still run on this thread.
        Do Until bDone() OrElse Now > dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    Private Sub PumpUntilDone(form As frmMain)
        ' cmdPing turning enabled again is taken as the end of a run, since a started run disables
        ' it.
        PumpUntil(Function() form.cmdPing.Enabled)
        Assert.True(form.cmdPing.Enabled, "the run did not end")
    End Sub

    Private Function RowCount(form As frmMain, iRow As Integer) As Integer
        ' Returns 0 while row iRow doesn't exist yet, so polling conditions can run before the
        ' first reply; sub-item 3 is the Count column.
        If form.lstGoodList.Items.Count <= iRow Then Return 0
        Return CInt(form.lstGoodList.Items(iRow).SubItems(3).Text)
    End Function

    ''' <summary>Starts on 127.0.0.1 and switches to the bad host after two replies.</summary>
    Private Sub RunGoodThenBad(form As frmMain, sRetry As String)
        StartPing(form, "127.0.0.1", sRetry)
        ' Waiting for two replies makes sure the Success row exists before the address changes.
        PumpUntil(Function() RowCount(form, 0) >= 2)
        ' Only the text changes mid-run; the later pings are expected to go to the new host.
        form.cboAddress.Text = BadHost
        PumpUntilDone(form)
    End Sub

    <Fact>
    Public Sub NewWindowHasItsStartingState()
        Using form As frmMain = ShownForm()
            Assert.Equal("No_Name", form.txtName.Text)
            Assert.Equal("50", form.cboRetries.Text)
            Assert.Equal("1000", form.cboTimeOut.Text)
            Assert.Equal("32 b", form.ComboBox1.Text)
            Assert.Equal("Pinguy, v.1.0.0.0", form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StartPingGroupsRepliesIntoOneRowAndCountsThem()
        Using form As frmMain = ShownForm()
            ' With 5 retries on loopback, all five replies share one row: Count 5, 5 good, 0 bad,
            ' a rate of 100 and one line.
            StartPing(form, "127.0.0.1", "5")
            ' Ping is disabled as soon as the run starts.
            Assert.False(form.cmdPing.Enabled)
            PumpUntilDone(form)
            Assert.Equal(1, form.lstGoodList.Items.Count)
            Dim row As ListViewItem = form.lstGoodList.Items(0)
            Assert.Equal("127.0.0.1", row.SubItems(0).Text)
            Assert.Equal("Success", row.SubItems(2).Text)
            Assert.Equal("5", row.SubItems(3).Text)
            Assert.Equal("5", form.lblGoodCount.Text)
            Assert.Equal("0", form.lblBadCount.Text)
            Assert.Equal("100", form.lblAvGoodCount.Text)
            Assert.Equal("1", form.lblLineCount.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChangedStatusStartsANewRow()
        Using form As frmMain = ShownForm()
            ' Ten pings are split between the Success and Error rows, e.g. 2 + 8 or 3 + 7
            ' depending on timing, which is why only their sum is checked.
            RunGoodThenBad(form, "10")
            Assert.Equal(2, form.lstGoodList.Items.Count)
            Assert.Equal("Success", form.lstGoodList.Items(0).SubItems(2).Text)
            Assert.Equal("Error", form.lstGoodList.Items(1).SubItems(2).Text)
            Assert.Equal("0.00.000.000", form.lstGoodList.Items(1).SubItems(0).Text)
            Assert.Equal(10, RowCount(form, 0) + RowCount(form, 1))
            Assert.Equal("2", form.lblLineCount.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StopEndsTheRunEarly()
        Using form As frmMain = ShownForm()
            StartPing(form, "127.0.0.1", "50")
            PumpUntil(Function() RowCount(form, 0) >= 1)
            form.cmdStop.PerformClick()
            ' After Stop, 300 ms of pumping, about 15 timer periods of 20 ms, must add nothing to
            ' the row, and the count must stay under the 50 asked for.
            Assert.True(form.cmdPing.Enabled)
            Dim iCount As Integer = RowCount(form, 0)
            Dim dtEnd As Date = Now.AddMilliseconds(300)
            PumpUntil(Function() Now > dtEnd)
            Assert.Equal(iCount, RowCount(form, 0))
            Assert.True(iCount < 50)
        End Using
    End Sub

    <Fact>
    Public Sub RestartZeroesTheTotalsAndStartsANewRun()
        Using form As frmMain = ShownForm()
            StartPing(form, "127.0.0.1", "5")
            PumpUntilDone(form)
            ' cmdClearList acts as a restart: it disables Ping and begins a fresh run, and the
            ' totals after it are the second run's alone, 5 rather than 10.
            form.cmdClearList.PerformClick()
            Assert.False(form.cmdPing.Enabled)
            PumpUntilDone(form)
            Assert.Equal("5", form.lblGoodCount.Text)
            Assert.Equal("100", form.lblAvGoodCount.Text)
            Assert.Equal("5", form.lstGoodList.Items(0).SubItems(3).Text)
        End Using
    End Sub

    <Fact>
    Public Sub RetryDuringARunReplacesThePingsStillToSend()
        Using form As frmMain = ShownForm()
            StartPing(form, "127.0.0.1", "50")
            PumpUntil(Function() RowCount(form, 0) >= 1)
            Dim iSent As Integer = RowCount(form, 0)
            ' A new retry count mid-run replaces what remains: with iSent = 3 already counted,
            ' choosing "5" ends the row at 3 + 5 = 8, not 50.
            form.cboRetries.SelectedItem = "5"
            PumpUntilDone(form)
            Assert.Equal(iSent + 5, RowCount(form, 0))
        End Using
    End Sub

    <Fact>
    Public Sub SaveStoresTheAddressOnce()
        Dim sApp As String = GetType(frmMain).Assembly.GetName().Name
        ' The stored value is kept so the Finally block can put the real setting back.
        Dim sOld As String = GetSetting(sApp, "Settings", "Addresses", "")
        Try
            Using form As frmMain = ShownForm()
                form.cboAddress.Text = "localhost"
                form.cmdSave.PerformClick()
                form.cboAddress.Text = "127.0.0.1"
                form.cmdSave.PerformClick()
                Dim sSaved As String = GetSetting(sApp, "Settings", "Addresses", "")
                form.cboAddress.Text = "127.0.0.1"
                form.cmdSave.PerformClick()
                Assert.Equal(sSaved, GetSetting(sApp, "Settings", "Addresses", ""))
                Assert.Equal(1, sSaved.Split(","c).Count(Function(s) s = "127.0.0.1"))
                Assert.Equal(1, form.cboAddress.Items.Cast(Of Object).Count(Function(o) o.ToString() = "127.0.0.1"))
            End Using
        Finally
            ' If no value existed before, the key is deleted rather than stored empty.
            If sOld = "" Then DeleteSetting(sApp, "Settings", "Addresses") Else SaveSetting(sApp, "Settings", "Addresses", sOld)
        End Try
    End Sub

    <Fact>
    Public Sub SaveToLogWritesEachRowAndOnlyErrorsWhenAsked()
        ' The log is expected next to frmMain's assembly, named from txtName plus "_Log.csv".
        Dim sFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "PinguyTest_Log.csv")
        Const sHeader As String = "Pinging_Address,Returned_IP,RTT,Status,Count,Start_Time,Time_Lapse"
        Try
            Using form As frmMain = ShownForm()
                form.txtName.Text = "PinguyTest"
                form.chkSaveToLog.Checked = True
                RunGoodThenBad(form, "5")
                ' Blank lines are dropped before counting.
                Dim sLines() As String = IO.File.ReadAllLines(sFile).Where(Function(l) l <> "").ToArray()
                Assert.Equal(sHeader, sLines(0))
                Assert.Equal(3, sLines.Length)
                Assert.StartsWith(BadHost & ",127.0.0.1,", sLines(1))
                Assert.Contains(",Error,", sLines(2))

                form.chkOnlyLogError.Checked = True
                RunGoodThenBad(form, "5")
                sLines = IO.File.ReadAllLines(sFile).Where(Function(l) l <> "").ToArray()
                ' Two lines, not five, so the second run's log replaces the file and holds only
                ' the Error row.
                Assert.Equal(2, sLines.Length)
                Assert.Contains(",Error,", sLines(1))
            End Using
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub RatesCountTheCurrentFailedPing()
        Using form As frmMain = ShownForm()
            form.cboAddress.Text = "127.0.0.1"
            form.cboRetries.SelectedItem = "5"
            ' cmdClearList starts the first run of 5 good replies; the bad host then adds 5
            ' failures, giving 5 of 10 each way and both rates at 50.
            form.cmdClearList.PerformClick()
            PumpUntilDone(form)
            StartPing(form, BadHost, "5")
            PumpUntilDone(form)
            Assert.Equal("50", form.lblAvGoodCount.Text)
            Assert.Equal("50", form.lblAvBadCount.Text)

            ' Restarting on the bad host zeroes the totals, so 5 failures out of 5 give a bad rate
            ' of 100.
            form.cmdClearList.PerformClick()
            PumpUntilDone(form)
            Assert.Equal("5", form.lblBadCount.Text)
            Assert.Equal("100", form.lblAvBadCount.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BufferChoiceSetsThePayloadSize()
        Using form As frmMain = ShownForm()
            form.ComboBox1.SelectedItem = "1024 b"
            ' BuildUpString is non-public and is reached by reflection; with "1024 b" chosen, the
            ' seed "a" must grow to exactly 1024 characters.
            Dim build = GetType(frmMain).GetMethod("BuildUpString", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Assert.Equal(1024, CStr(build.Invoke(form, New Object() {"a"})).Length)
        End Using
    End Sub

    <Fact>
    Public Sub SecondsToTextShowsTheChosenUnitAndEverySmallerOne()
        Using form As New frmMain()
            ' 8 × 86400 + 3661 = 694861 s = 604800 (1 w) + 86400 (1 d) + 3661 (1 h, 1 m, 1 s);
            ' units above the chosen one fold into it, so 90000 s reads 25 h at Hours.
            Assert.Equal("1 w, 1 d, 1 h, 1 m, 1 s", form.SecondsToText(8 * 86400 + 3661, frmMain.UpToUnit.Weeks))
            Assert.Equal("1 d, 1 h, 0 m, 0 s", form.SecondsToText(90000, frmMain.UpToUnit.Days))
            Assert.Equal("1 h, 2 m, 5 s", form.SecondsToText(3725, frmMain.UpToUnit.Hours))
            Assert.Equal("25 h, 0 m, 0 s", form.SecondsToText(90000, frmMain.UpToUnit.Hours))
            Assert.Equal("62 m, 5 s", form.SecondsToText(3725, frmMain.UpToUnit.Minutes))
        End Using
    End Sub

    <Fact>
    Public Sub MakeZeroIfNullTurnsNonNumbersIntoZeroOrTheGivenValue()
        Using form As New frmMain()
            ' Text that isn't a number, or Nothing, gives 0 unless a second value is passed, which
            ' is used instead ("7" gives 7).
            Assert.Equal(12.0, form.MakeZeroIfNull("12"))
            Assert.Equal(0.0, form.MakeZeroIfNull("abc"))
            Assert.Equal(0.0, form.MakeZeroIfNull(Nothing))
            Assert.Equal(7.0, form.MakeZeroIfNull("abc", "7"))
        End Using
    End Sub

End Class
