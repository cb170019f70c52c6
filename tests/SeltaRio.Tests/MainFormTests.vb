''' <summary>Start, address list, settings, log, restore, about and manual.</summary>
Public Class MainFormTests

    <Fact>
    Sub FirstRunOpensSettingsAndWritesIniAndAddressFile()
        ' This is a fresh folder with no mailsender.ini, so starting the main window is expected
        ' to open the settings first.
        Dim dir As String = NewDataFolder()
        Using user As New User
            user.Answer(Of frmConfig)(Sub(c)
                                         c.txtFromAddress.Text = "first@example.com"
                                         c.btnSave.PerformClick()
                                     End Sub)
            ' The settings window opens during Show; the handler saves, which lets the main window
            ' go on and become visible.
            Using main As New frmMain
                main.Show()
                Assert.True(main.Visible)
            End Using
        End Using
        Assert.Contains("FromAddress:first@example.com", File.ReadAllLines(Path.Combine(dir, "mailsender.ini")))
        ' A first run also creates an empty address file.
        Assert.Equal(0, New FileInfo(Path.Combine(dir, "address.csv")).Length)
    End Sub

    <Fact>
    Sub AddressListSkipsBadLinesAndMovesItemsInOrder()
        ' Lines with an empty name, with nothing before the @ or with nothing after it are
        ' expected to be skipped, which leaves three of the six.
        Using main As frmMain = StartMain("A,Alice,alice@example.com", "B,,bob@example.com", "C,Carol,@example.com",
                                          "D,Dave,dave@", "E,Eve,eve@example.com", "F,Fay,fay@example.com")
            Assert.Equal({"alice@example.com", "eve@example.com", "fay@example.com"}, Addresses(main.lvKoho))
            Assert.Equal("アドレス一覧(3件)", main.grpKoho.Text)
            ' The items are selected in reverse order, yet the move keeps list order: Alice, then
            ' Fay.
            main.lvKoho.Items(2).Selected = True
            main.lvKoho.Items(0).Selected = True
            main.btnSelectTaisho.PerformClick()
            Assert.Equal({"alice@example.com", "fay@example.com"}, Addresses(main.lvTaisho))
            Assert.Equal({"アドレス一覧(1件)", "送信先一覧(2件)"}, {main.grpKoho.Text, main.grpTaisho.Text})
            ' Moving all back puts the returned items after Eve, who stayed in the address list,
            ' and the group captions recount to three and zero.
            main.btnAllKoho.PerformClick()
            Assert.Equal({"eve@example.com", "alice@example.com", "fay@example.com"}, Addresses(main.lvKoho))
            Assert.Equal({"アドレス一覧(3件)", "送信先一覧(0件)"}, {main.grpKoho.Text, main.grpTaisho.Text})
        End Using
    End Sub

    <Fact>
    Sub AddressLinesWithTooFewFieldsAreSkipped()
        ' Lines with fewer than three fields, the empty line included, are dropped without any
        ' message box.
        Using user As New User, main As frmMain = StartMain("A,Alice,alice@example.com", "no fields", "", "G,Gil", "E,Eve,eve@example.com")
            Assert.Equal({"alice@example.com", "eve@example.com"}, Addresses(main.lvKoho))
            Assert.Empty(user.Messages)
        End Using
    End Sub

    <Fact>
    Sub SettingsAreWrittenAndReadBackAndWrongKeyKeepsRestriction()
        ' Every setting is typed and saved through the settings window, together with an unlock
        ' key that must not clear RiyoSeigen.
        Using main As frmMain = StartMain(), user As New User
            user.Answer(Of frmConfig)(Sub(c)
                                         c.txtFromAddress.Text = "boss@example.com"
                                         c.txtFromName.Text = "Boss"
                                         c.txtBunrui.Text = "HQ"
                                         c.txtSMTP.Text = "127.0.0.1"
                                         c.txtSmtpPort.Text = "2526"
                                         c.ckSmtpCertKbn.Checked = True
                                         c.txtSmtpCertID.Text = "smtpuser"
                                         c.txtSmtpCertPwd.Text = "smtppw"
                                         c.ckPopLogin.Checked = True
                                         c.txtPopServer.Text = "127.0.0.1"
                                         c.txtPopUser.Text = "popuser"
                                         c.txtPopPwd.Text = "poppw"
                                         c.txtSleepTime.Text = "5"
                                         c.txtKaijoKey.Text = "WRONG-KEY"
                                         c.btnSave.PerformClick()
                                     End Sub)
            main.MenuItem19.PerformClick()
        End Using
        Assert.True(RiyoSeigen)
        ' The globals are blanked so that whatever ReadConfig returns can only come from the file.
        MyFromAddress = "" : MyFromName = "" : MyBunrui = "" : MySmtpServer = "" : MySmtpPort = 0 : MySmtpCertID = ""
        MySmtpCertPwd = "" : MyPopServer = "" : MyPopUser = "" : MyPopPwd = "" : MySleepTime = 0
        ReadConfig()
        Assert.Equal({"boss@example.com", "Boss", "HQ", "127.0.0.1", "2526", "True", "smtpuser", "smtppw", "True", "127.0.0.1", "popuser", "poppw", "5"},
                     {MyFromAddress, MyFromName, MyBunrui, MySmtpServer, CStr(MySmtpPort), CStr(MySmtpCertKbn), MySmtpCertID,
                      MySmtpCertPwd, CStr(MyPopLogin), MyPopServer, MyPopUser, MyPopPwd, CStr(MySleepTime)})
        Assert.True(RiyoSeigen)
        ' A second start on the same ini, this time saving settings that are not numbers.
        Using main As New frmMain, user As New User
            main.Show()
            user.Answer(Of frmConfig)(Sub(c)
                                         ' A port of abc and an empty pause are expected to be
                                         ' written as 25 and 0, in the ini's padded key:value
                                         ' form.
                                         c.txtSmtpPort.Text = "abc"
                                         c.txtSleepTime.Text = ""
                                         c.btnSave.PerformClick()
                                     End Sub)
            main.MenuItem19.PerformClick()
        End Using
        Assert.Equal({"SmtpPort   :25", "SleepTime  :0"}, DataLines("mailsender.ini").Where(Function(l) l.StartsWith("SmtpPort") OrElse l.StartsWith("SleepTime")))
    End Sub

    <Fact>
    Sub LogShowsSendLogAndClearEmptiesIt()
        Dim shown As String = Nothing
        Using main As frmMain = StartMain(), user As New User
            ' The log is written after startup, so the log window must read what is on disk when
            ' it opens.
            File.WriteAllLines(MyMailSendLog, {"line one", "line two"})
            user.Answer(Of frmLog)(Sub(l)
                                      shown = l.txtSendLog.Text
                                      l.btnClear.PerformClick()
                                  End Sub)
            main.MenuItem21.PerformClick()
            Assert.Equal({"ログを消去しました。"}, user.Messages)
        End Using
        ' The log window shows each line ending in CrLf, the last line included, and clearing it
        ' leaves an empty file.
        Assert.Equal("line one" & vbCrLf & "line two" & vbCrLf, shown)
        Assert.Equal(0, New FileInfo(MyMailSendLog).Length)
    End Sub

    <Fact>
    Sub SavedTitleAndBodyAreBackAtStart()
        SetUpData()
        ' zenkai.txt holds the title on its first line and the body on the lines after it.
        File.WriteAllText(MyDataFolder & "\zenkai.txt", "件名 [SIMEI]" & vbCrLf & "一行目" & vbCrLf & "二行目")
        Using main As New frmMain
            main.Show()
            Assert.Equal("件名 [SIMEI]", main.txtTitle.Text)
            ' The body is rebuilt with a CrLf after every line, including the last.
            Assert.Equal("一行目" & vbCrLf & "二行目" & vbCrLf, main.txtBody.Text)
        End Using
    End Sub

    <Fact>
    Sub AboutShowsNameVersionDateAndAuthor()
        Dim shown As String() = Nothing
        Using main As frmMain = StartMain(), user As New User
            user.Answer(Of frmAbout)(Sub(a)
                                        shown = {a.lblAppName.Text, a.lblVersion.Text, a.lblUpdateDate.Text, a.lblAuthor.Text}
                                        a.btnOK.PerformClick()
                                    End Sub)
            main.MenuItem17.PerformClick()
        End Using
        ' The labels must show the same values that frmAbout_Load reads.
        Assert.Equal({MyAppName, MyAppVersion, MyAppUpdateDate, MyAppAuthor}, shown)
    End Sub

    <Fact>
    Sub ManualIsBesideTheProgram()
        ' CodeBase is a file URI; LocalPath turns it into a path, and that folder must hold
        ' manual.pdf.
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(New Uri(GetType(frmMain).Assembly.CodeBase).LocalPath), "manual.pdf")))
    End Sub

End Class
