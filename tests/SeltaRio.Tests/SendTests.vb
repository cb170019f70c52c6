''' <summary>The test send and the mail-merge send, through the mail servers of stubs/.</summary>
Public Class SendTests

    ''' <summary>
    ''' Builds the main form from the given address lines and empties the stub mailbox, so
    ''' Received() in each test sees only mail sent after this point. Subject and body use
    ''' placeholders, so each test can compare the expanded values. The attachment file is written
    ''' so a send finds it; a test that wants it missing overrides the path afterwards.
    ''' </summary>
    Private Shared Function StartWithMessage(ParamArray addressLines() As String) As frmMain
        Dim main As frmMain = StartMain(addressLines)
        ClearMail()
        main.txtTitle.Text = "Hi [SIMEI]"
        main.txtBody.Text = "[BUNRUI]/[MAILADDRESS]"
        main.txtAtachment.Text = Path.Combine(MyDataFolder, "att.txt")
        File.WriteAllText(main.txtAtachment.Text, "attached")
        Return main
    End Function

    <Fact>
    Sub TestSendGoesToSenderWithItsValuesAndAttachment()
        Using main As frmMain = StartWithMessage(), user As New User
            main.btnCheckSend.PerformClick()
            Assert.Equal({"差出人アドレスへテスト送信します。", "テスト送信しました。"}, user.Messages)
        End Using
        ' The mailbox is checked after the Using block, once the form and User are disposed, so
        ' exactly one message must have arrived from the single click.
        Dim m As MimeKit.MimeMessage = Assert.Single(Received())
        Assert.Equal("me@example.com", m.To.Mailboxes.Single().Address)
        Assert.Equal("Hi Sender", m.Subject)
        Assert.Equal("Staff/me@example.com", m.TextBody.TrimEnd())
        Assert.Equal("att.txt", m.Attachments.Single().ContentDisposition.FileName)
    End Sub

    <Fact>
    Sub TestSendAuthenticatesAndLogsInToPopFirst()
        Using main As frmMain = StartWithMessage(), user As New User
            ' These settings are changed after the form exists, and the clicks below show that
            ' they take effect on the next send.
            MySmtpCertKbn = True
            MySmtpCertID = "smtpuser"
            MySmtpCertPwd = "smtppass"
            MyPopLogin = True
            MyPopServer = "127.0.0.1"
            MyPopUser = "popuser"
            MyPopPwd = "poppass"
            Dim smtp As String() = Nothing
            ' The POP log capture wraps the SMTP-logged click, so both logs cover the same single
            ' send and the POP login must happen within it.
            Dim pop As String() = LogLinesDuring("dovecot/dovecot.log",
                                                 Sub() smtp = LogLinesDuring("smtp.log", AddressOf main.MenuItem12.PerformClick))
            Assert.Contains(pop, Function(l) l.Contains("Login: user=<popuser>"))
            Assert.Equal("AUTH smtpuser accepted", smtp(0))
            Assert.Single(Received())
            ' With a wrong password the server refuses AUTH and nothing arrives. Each send attempt
            ' shows two messages, so the count goes from 2 to 4, and the fourth is not the success
            ' text.
            MySmtpCertPwd = "wrong"
            ClearMail()
            smtp = LogLinesDuring("smtp.log", AddressOf main.MenuItem12.PerformClick)
            Assert.Equal("AUTH smtpuser refused", smtp(0))
            Assert.Empty(Received())
            Assert.Equal(4, user.Messages.Count)
            Assert.NotEqual("テスト送信しました。", user.Messages(3))
            ' With an empty sender address the test send also fails, taking the count to 6, and
            ' the form must be left enabled afterwards.
            MyFromAddress = ""
            main.btnCheckSend.PerformClick()
            Assert.Equal(6, user.Messages.Count)
            Assert.NotEqual("テスト送信しました。", user.Messages(5))
            Assert.True(main.Enabled)
        End Using
    End Sub

    <Fact>
    Sub ScheduleFormTestSendGoesToSender()
        Using main As frmMain = StartWithMessage(), user As New User
            ' The handlers answer the forms as they open: the index form adds an entry and closes,
            ' then the schedule form test-sends twice, the second time with no sender address, so
            ' one mail and four messages result.
            user.Answer(Of frmSchIndex)(Sub(i)
                                           i.btnAdd.PerformClick()
                                           i.btnClose.PerformClick()
                                       End Sub)
            user.Answer(Of frmSchedule)(Sub(s)
                                           s.txtTitle.Text = "Plan for [SIMEI]"
                                           s.txtBody.Text = "[MAILADDRESS]"
                                           s.btnCheckSend.PerformClick()
                                           MyFromAddress = ""
                                           s.btnCheckSend.PerformClick()
                                           s.btnCancel.PerformClick()
                                       End Sub)
            main.MenuItem15.PerformClick()
            Assert.Equal({"差出人アドレスへテスト送信します。", "テスト送信しました。"}, user.Messages.Take(2))
            Assert.Equal(4, user.Messages.Count)
            Assert.NotEqual("テスト送信しました。", user.Messages(3))
        End Using
        Dim m As MimeKit.MimeMessage = Assert.Single(Received())
        ' "[MAILADDRESS]" expands to the sender address, so the recipient and the body are the
        ' same text here.
        Assert.Equal({"me@example.com", "Plan for Sender", "me@example.com"}, {m.To.Mailboxes.Single().Address, m.Subject, m.TextBody})
    End Sub

    <Fact>
    Sub MergeSendsEachRecipientItsOwnMessageAndLogsIt()
        Using main As frmMain = StartWithMessage("A,Alice,alice@example.com", "B,Bob,bob@example.com", "C,Carol,carol@example.com"), user As New User
            ' A 20 ms pause per recipient with three recipients gives at least 60 ms, which the
            ' stopwatch checks.
            MySleepTime = 20
            main.btnAllTaisho.PerformClick()
            Dim watch As Stopwatch = Stopwatch.StartNew()
            main.btnSendMail.PerformClick()
            Assert.True(watch.ElapsedMilliseconds >= 60)
            Assert.Equal({"3人に送信します。よろしいですか？", "3件を送信しました。"}, user.Messages)
        End Using
        Dim got As MimeKit.MimeMessage() = Received()
        Assert.Equal({"alice@example.com", "bob@example.com", "carol@example.com"}, got.Select(Function(m) m.To.Mailboxes.Single().Address))
        Assert.Equal({"Hi Alice", "Hi Bob", "Hi Carol"}, got.Select(Function(m) m.Subject))
        Assert.Equal({"A/alice@example.com", "B/bob@example.com", "C/carol@example.com"}, got.Select(Function(m) m.TextBody.TrimEnd()))
        Assert.All(got, Sub(m) Assert.Equal("att.txt", m.Attachments.Single().ContentDisposition.FileName))
        ' The log keeps the subject and body unexpanded and writes one SEND line per recipient, so
        ' the finish line sits at index 6: one start line plus five.
        Dim log As String() = File.ReadAllLines(MyMailSendLog)
        Assert.EndsWith(" ===== Mail Send Start =====", log(0))
        Assert.Equal({" TITLE Hi [SIMEI]", " BODY  [BUNRUI]/[MAILADDRESS]", " SEND  > alice@example.com", " SEND  > bob@example.com", " SEND  > carol@example.com"}, log.Skip(1).Take(5))
        Assert.EndsWith(" ----- Mail Send Finish -----", log(6))
    End Sub

    <Fact>
    Sub MergeSendRefusesWithoutRecipientsPastTheLimitWhileBusyAndWithoutLog()
        ' Twenty-one recipients are past the limit. The first click has nothing selected and gets
        ' the selection prompt; after all are selected, the limit message follows, and nothing
        ' else is shown.
        Dim many As String() = Enumerable.Range(1, 21).Select(Function(i) "G,User" & i & ",user" & i & "@example.com").ToArray()
        Using main As frmMain = StartWithMessage(many), user As New User
            main.MenuItem13.PerformClick()
            main.btnAllTaisho.PerformClick()
            main.MenuItem13.PerformClick()
            Assert.Equal("対象者を選択してください。", user.Messages(0))
            Assert.StartsWith("使用制限中です。", user.Messages(1))
            Assert.Equal(2, user.Messages.Count)
            ' After choosing a single entry, the next two refusals come only from the busy flag.
            main.lvTaisho.Items(0).Selected = True
            main.btnSelectKoho.PerformClick()
            ' Finally resets the shared flag even if a click throws, so later sends are not left
            ' refused.
            NowBusy = True
            Try
                main.MenuItem13.PerformClick()
                main.MenuItem12.PerformClick()
            Finally
                NowBusy = False
            End Try
            Assert.Equal({"現在メール送信中です。しばらくしてから再実行願います。", "現在メール送信中です。しばらくしてから再実行願います。"}, user.Messages.Skip(2))
            ' A directory at the log path blocks writing the log, so the send is refused with one
            ' more message, making 5, and no mail goes out.
            Directory.CreateDirectory(MyMailSendLog)
            main.btnSendMail.PerformClick()
            Assert.Equal(5, user.Messages.Count)
            Assert.True(main.Enabled)
        End Using
        Assert.Empty(Received())
    End Sub

    <Fact>
    Sub MergeSendWarnsOfMissingAttachmentAndSendsWithoutAndPastABadAddress()
        Using main As frmMain = StartWithMessage("X,Xavier,xavier@@example.com", "A,Alice,alice@example.com"), user As New User
            ' The missing attachment is warned about first, and the message at index 2 reports the
            ' result: the malformed address fails and Alice's mail is sent without an attachment.
            main.txtAtachment.Text = Path.Combine(MyDataFolder, "missing.txt")
            main.btnAllTaisho.PerformClick()
            main.btnSendMail.PerformClick()
            Assert.StartsWith("添付に指定したファイルが見つかりません。", user.Messages(0))
            Assert.StartsWith("1件を送信しました。" & vbCrLf & "1件が送信できませんでした。", user.Messages(2))
            Assert.True(main.Enabled)
            ' With no sender address both recipients fail, so the mailbox still holds only Alice's
            ' single mail, which has no attachments.
            MyFromAddress = ""
            main.btnSendMail.PerformClick()
            Assert.StartsWith("0件を送信しました。" & vbCrLf & "2件が送信できませんでした。", user.Messages.Last())
            Assert.True(main.Enabled)
        End Using
        Assert.Empty(Assert.Single(Received()).Attachments)
    End Sub

End Class
