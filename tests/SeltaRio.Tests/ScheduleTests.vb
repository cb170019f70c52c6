''' <summary>Schedules in frmSchIndex and frmSchedule, and their sending by frmMain's timer.</summary>
Public Class ScheduleTests

    ''' <summary>
    ''' Builds a tab-separated line, the form used for SchIdx.dat rows and [LIST] entries; index
    ''' rows hold number, status, recipient count, date and time, and title.
    ''' </summary>
    Private Shared Function Tabbed(ParamArray fields() As Object) As String
        Return String.Join(vbTab, fields)
    End Function

    <Fact>
    Sub AddWritesTheScheduleFilesAndChangeRewritesTheIndex()
        Using main As frmMain = StartMain("A,Alice,alice@example.com", "no fields", "B,Bob,bob@example.com"), user As New User
            ' Index 1 is dated in the past and has status 3, which the list shows as [送信済].
            Dim past As String = Tabbed(1, 3, 1, "2020/01/02 10:00:00", "Past")
            File.WriteAllLines(Path.Combine(MyDataFolder, "SchIdx.dat"), {past})
            File.WriteAllLines(Path.Combine(MyDataFolder, "1.dat"), {"[TITLE] Past"})
            Dim listed As String = Nothing, datAfterAdd As String() = Nothing, idxAfterAdd As String() = Nothing
            Dim loadedBody As String = Nothing
            ' The date is tomorrow, so the new schedule is in the future and is listed even while
            ' past schedules are hidden.
            Dim day As Date = Today.AddDays(1)
            user.Answer(Of frmSchedule)(Sub(s)
                                           s.txtTitle.Text = "Plan for [SIMEI] today"
                                           s.txtBody.Text = "Line one has words" & vbLf & "second line [MAILADDRESS]"
                                           s.dtpDate.Value = day
                                           s.txtHour.Text = "9"
                                           s.txtMinute.Text = "30"
                                           ' Pressed before any recipient is chosen, this save is
                                           ' expected to give the not-selected message rather than
                                           ' save.
                                           s.btnGoProc.PerformClick()
                                           ' Item 1 is Bob, because the line without fields is not
                                           ' listed.
                                           s.lvKoho.Items(1).Selected = True
                                           s.btnSelectTaisho.PerformClick()
                                           s.btnGoProc.PerformClick()
                                       End Sub)
            user.Answer(Of frmSchIndex)(Sub(i)
                                           i.btnAdd.PerformClick()
                                           ' The list fills after the add, so the wait lasts until
                                           ' it shows the new row alone, with the past row hidden.
                                           WaitFor(Function() i.lstSchedule.Items.Count = 1 AndAlso CStr(i.lstSchedule.Items(0)).Contains("Plan"))
                                           listed = CStr(i.lstSchedule.Items(0))
                                           idxAfterAdd = DataLines("SchIdx.dat")
                                           ' The first field of the new index row names its .dat
                                           ' file; index 1 is already taken, so this is 2.
                                           datAfterAdd = DataLines(idxAfterAdd(1).Split(CChar(vbTab))(0) & ".dat")
                                           ' Answer replaces the frmSchedule handler, so the edit
                                           ' window opened next is handled by this one.
                                           user.Answer(Of frmSchedule)(Sub(s)
                                                                          loadedBody = s.txtBody.Text
                                                                          s.txtTitle.Text = "Changed"
                                                                          s.btnGoProc.PerformClick()
                                                                      End Sub)
                                           i.lstSchedule.SelectedIndex = 0
                                           i.btnUpd.PerformClick()
                                           i.btnClose.PerformClick()
                                       End Sub)
            main.MenuItem15.PerformClick()
            Assert.StartsWith("送信対象のアドレスが選択されていません。", Assert.Single(user.Messages))
            ' The hour is stored without a leading zero; the status is 0 and the count is 1.
            Assert.Equal({past, Tabbed(2, 0, 1, Format(day, "yyyy/MM/dd") & " 9:30:00", "Plan for [SIMEI] today")}, idxAfterAdd)
            Assert.Equal({"[TITLE] Past"}, DataLines("1.dat"))
            ' Each body line becomes its own [BODY] line, and each recipient becomes a [LIST] line
            ' of three tabbed fields.
            Assert.Equal({"[TITLE] Plan for [SIMEI] today", "[BODY] Line one has words", "[BODY] second line [MAILADDRESS]",
                          "[LIST] " & Tabbed("B", "Bob", "bob@example.com")}, datAfterAdd)
            ' The list row shows the hour zero-padded, the status in brackets and the count of
            ' recipients.
            Assert.Equal(Format(day, "yyyy/MM/dd") & " 09:30 [未送信] Plan for [SIMEI] today(1件)", listed)
            ' Lines split on LF are joined back with CrLf when the schedule loads.
            Assert.Equal("Line one has words" & vbCrLf & "second line [MAILADDRESS]", loadedBody)
            ' The update rewrote the title in the same index row and kept its number, status,
            ' count and time.
            Assert.Equal({past, Tabbed(2, 0, 1, Format(day, "yyyy/MM/dd") & " 9:30:00", "Changed")}, DataLines("SchIdx.dat"))
        End Using
    End Sub

    <Fact>
    Sub SentScheduleChangesOnlyAfterResetAndPastOnesHideAndDeleteRemoves()
        SetUpData("A,Alice,alice@example.com")
        ' One past schedule and one future schedule, both with status 3.
        File.WriteAllLines(Path.Combine(MyDataFolder, "SchIdx.dat"),
                           {Tabbed(1, 3, 1, "2020/01/02 10:00:00", "Past"), Tabbed(2, 3, 1, Format(Today.AddDays(2), "yyyy/MM/dd") & " 10:00:00", "Sent")})
        File.WriteAllLines(Path.Combine(MyDataFolder, "2.dat"), {"[TITLE] Sent", "[BODY] body", "[LIST] " & Tabbed("A", "Alice", "alice@example.com")})
        Dim shownAll As Integer, shownFuture As String() = Nothing, afterReset As String() = Nothing, afterDelete As Integer = -1, locked As Boolean
        ' The single Yes answers the question about resetting the sent schedule to 未送信.
        Using main As New frmMain, user As New User(DialogResult.Yes)
            user.Answer(Of frmSchedule)(Sub(s)
                                           ' The edit window for the sent schedule is expected to
                                           ' open with grpSch disabled.
                                           locked = Not s.grpSch.Enabled
                                           s.btnGoProc.PerformClick()
                                           s.btnGoProc.PerformClick()
                                       End Sub)
            user.Answer(Of frmSchIndex)(Sub(i)
                                           ' While past schedules are hidden, only the future sent
                                           ' schedule is listed.
                                           WaitFor(Function() i.lstSchedule.Items.Count = 1 AndAlso CStr(i.lstSchedule.Items(0)).Contains("Sent"))
                                           shownFuture = i.lstSchedule.Items.Cast(Of String)().ToArray()
                                           ' Unchecking ckPast lists both schedules with the past
                                           ' one first, so row 1 is the sent one.
                                           i.ckPast.Checked = False
                                           shownAll = i.lstSchedule.Items.Count
                                           i.lstSchedule.SelectedIndex = 1
                                           ' Updating a sent schedule asks for a status reset;
                                           ' answering Yes sets the status back to 0 in
                                           ' SchIdx.dat.
                                           i.btnUpd.PerformClick()
                                           WaitFor(Function() CStr(i.lstSchedule.Items(1)).Contains("[未送信]"))
                                           afterReset = DataLines("SchIdx.dat")
                                           i.lstSchedule.SelectedIndex = 1
                                           ' Only one message is recorded, so Delete asks nothing;
                                           ' it just removes the index row.
                                           i.btnDel.PerformClick()
                                           afterDelete = i.lstSchedule.Items.Count
                                           i.btnClose.PerformClick()
                                       End Sub)
            main.Show()
            main.MenuItem15.PerformClick()
            Assert.StartsWith("更新するにはステータスを未送信に変更する必要があります。", Assert.Single(user.Messages))
        End Using
        Assert.True(locked)
        Assert.Equal(2, shownAll)
        Assert.Equal({Format(Today.AddDays(2), "yyyy/MM/dd") & " 10:00 [送信済] Sent(1件)"}, shownFuture)
        Assert.Equal(Tabbed(2, 0, 1, Format(Today.AddDays(2), "yyyy/MM/dd") & " 10:00:00", "Sent"), afterReset(1))
        Assert.Equal(1, afterDelete)
        ' Only the past schedule is left in the index.
        Assert.Equal({Tabbed(1, 3, 1, "2020/01/02 10:00:00", "Past")}, DataLines("SchIdx.dat"))
    End Sub

    <Fact>
    Sub ListRowsMapToTheirSchedulesWhateverTheHour()
        SetUpData()
        ' As text, "10" sorts before "9", the reverse of their time order; the list must order by
        ' time, so row 0 is Nine, index 2.
        Dim day As String = Format(Today.AddDays(1), "yyyy/MM/dd")
        File.WriteAllLines(Path.Combine(MyDataFolder, "SchIdx.dat"), {Tabbed(1, 0, 1, day & " 10:00:00", "Ten"), Tabbed(2, 0, 1, day & " 9:00:00", "Nine")})
        Using main As New frmMain, user As New User
            user.Answer(Of frmSchIndex)(Sub(i)
                                           WaitFor(Function() i.lstSchedule.Items.Count = 2)
                                           i.lstSchedule.SelectedIndex = 0
                                           i.btnDel.PerformClick()
                                           i.btnClose.PerformClick()
                                       End Sub)
            main.Show()
            main.MenuItem15.PerformClick()
        End Using
        ' Deleting row 0 removed index 2, which shows each row maps to its own schedule.
        Assert.Equal({Tabbed(1, 0, 1, day & " 10:00:00", "Ten")}, DataLines("SchIdx.dat"))
    End Sub

    <Fact>
    Sub DueScheduleWaitsForARunningMergeSend()
        ' Near the end of a minute the test waits into the next one, so the due time written below
        ' stays the current minute while the test runs.
        If Now.Second >= 50 Then Threading.Thread.Sleep(11000)
        SetUpData("A,Alice,alice@example.com")
        ' The stub's mail folder is emptied so that Received sees only this test's messages.
        ClearMail()
        ' The first schedule is due this minute; the second is due tomorrow and is expected to
        ' stay unsent.
        File.WriteAllLines(Path.Combine(MyDataFolder, "SchIdx.dat"), {Tabbed(1, 0, 1, Format(Now, "yyyy/MM/dd HH:mm") & ":00", "Due"),
                                                                      Tabbed(2, 0, 1, Format(Today.AddDays(1), "yyyy/MM/dd") & " 10:00:00", "Later")})
        File.WriteAllLines(Path.Combine(MyDataFolder, "1.dat"), {"[TITLE] Due", "[BODY] body", "[LIST] " & Tabbed("B", "Bob", "bob@example.com")})
        Using main As New frmMain, user As New User
            main.Show()
            main.txtBody.Text = "Now"
            main.btnAllTaisho.PerformClick()
            ' Raised after the window has loaded its settings, so the merge send is slow enough to
            ' still be running when the timer finds the schedule due.
            MySleepTime = 150
            main.btnSendMail.PerformClick()
            ' Status 3 marks the due schedule as sent; the wait allows up to 20 seconds.
            WaitFor(Function() DataLines("SchIdx.dat")(0).Split(CChar(vbTab))(1) = "3", 20)
            Assert.Equal(2, user.Messages.Count)
        End Using
        Assert.Equal("3", DataLines("SchIdx.dat")(0).Split(CChar(vbTab))(1))
        ' Alice's mail from the merge send arrives before Bob's from the schedule, so the schedule
        ' waited for the merge send to finish.
        Assert.Equal({"alice@example.com", "bob@example.com"}, Received().Select(Function(m) m.To.Mailboxes.Single().Address))
    End Sub

    <Fact>
    Sub TimerSendsTheDueScheduleWholeAndOnlyTwentyWhileRestricted()
        ' Leaves a few seconds between setup and the next minute, which is used as the due time.
        If Now.Second >= 55 Then Threading.Thread.Sleep(6000)
        Dim due As String = Format(Now.AddMinutes(1), "yyyy/MM/dd HH:mm") & ":00"
        SetUpData()
        ClearMail()
        ' Schedule 1 has a count of 2 but lists three recipients, one with an invalid address;
        ' schedule 2 lists 21 recipients.
        File.WriteAllLines(Path.Combine(MyDataFolder, "SchIdx.dat"), {Tabbed(1, 0, 2, due, "Sched for [SIMEI] today"), Tabbed(2, 0, 21, due, "Many")})
        File.WriteAllLines(Path.Combine(MyDataFolder, "1.dat"), {"[TITLE] Sched for [SIMEI] today", "[BODY] Line one has words", "[BODY] second line [MAILADDRESS]",
                                                                   "[LIST] " & Tabbed("A", "Alice", "alice@example.com"), "[LIST] " & Tabbed("X", "Xavier", "xavier@@example.com"),
                                                                   "[LIST] " & Tabbed("B", "Bob", "bob@example.com")})
        File.WriteAllLines(Path.Combine(MyDataFolder, "2.dat"), {"[TITLE] Many", "[BODY] Hello"}.Concat(
                           Enumerable.Range(1, 21).Select(Function(n) "[LIST] " & Tabbed("G", "User" & n, "user" & n & "@example.com"))))
        Using main As New frmMain
            main.Show()
            ' Waits up to 75 seconds for every index row to reach status 3.
            WaitFor(Function() DataLines("SchIdx.dat").All(Function(l) l.Split(CChar(vbTab))(1) = "3"), 75)
        End Using
        Assert.All(DataLines("SchIdx.dat"), Sub(l) Assert.Equal("3", l.Split(CChar(vbTab))(1)))
        Dim got As MimeKit.MimeMessage() = Received()
        ' 22 in all: two from schedule 1, with the invalid address skipped, and 20 of the 21 from
        ' schedule 2, because RiyoSeigen is true.
        Assert.Equal(22, got.Length)
        ' [SIMEI] is replaced by each recipient's name.
        Assert.Equal({"Sched for Alice today", "Sched for Bob today"}, got.Take(2).Select(Function(m) m.Subject))
        ' [MAILADDRESS] becomes the recipient's address; carriage returns are stripped before the
        ' comparison.
        Assert.Equal("Line one has words" & vbLf & "second line bob@example.com", got(1).TextBody.Replace(vbCr, "").TrimEnd())
        ' The restricted schedule sends to its first twenty recipients, in list order.
        Assert.Equal(Enumerable.Range(1, 20).Select(Function(n) "user" & n & "@example.com"), got.Skip(2).Select(Function(m) m.To.Mailboxes.Single().Address))
        Dim log As String() = File.ReadAllLines(MyMailSendLog)
        ' The send log records the title and body with their placeholders unreplaced, and it also
        ' records the restriction message.
        Assert.Contains(" TITLE Sched for [SIMEI] today", log)
        Assert.Contains(" BODY  second line [MAILADDRESS]", log)
        Assert.Contains("使用制限中です。使用制限中に送信できるのは20人までです。", log)
    End Sub

End Class
