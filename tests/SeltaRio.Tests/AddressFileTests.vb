''' <summary>The main window's ファイル menu and the address book editor.</summary>
Public Class AddressFileTests

    <Fact>
    Sub OpenListsAnotherFileRecordsItAndAsksBeforeClearingRecipients()
        ' The two queued answers go to the message boxes in order: No for the first open and Yes
        ' for the second.
        Using main As frmMain = StartMain("A,Alice,alice@example.com"), user As New User(DialogResult.No, DialogResult.Yes)
            Dim other As String = Path.Combine(MyDataFolder, "other.csv")
            File.WriteAllLines(other, {"O,Oscar,oscar@example.com"})
            ' Moving every address into the recipient list gives the open something to ask about
            ' before clearing it.
            main.btnAllTaisho.PerformClick()
            ' With No as the answer, the assertion that follows expects the recipients to be left
            ' as they were.
            main.MenuItem20.PerformClick()
            Assert.Equal({"alice@example.com"}, Addresses(main.lvTaisho))
            ' Queued before the click, so the file dialog shown by the second open is answered
            ' with this path.
            user.ChooseFile(main.OpenFileDialog1, other)
            ' With Yes as the answer, this open replaces the address list with the other file and
            ' empties the recipients.
            main.MenuItem20.PerformClick()
            ' Each open asks one question, so there are two messages.
            Assert.Equal(2, user.Messages.Count)
            Assert.Equal({"oscar@example.com"}, Addresses(main.lvKoho))
            Assert.Empty(main.lvTaisho.Items)
            Assert.Contains("AddressList:" & other, DataLines("mailsender.ini"))
            ' A line is added to the recorded file and MenuItem7 is pressed; the list is expected
            ' to be reread from that file, with the new address after the old one.
            File.AppendAllLines(other, {"P,Pat,pat@example.com"})
            main.MenuItem7.PerformClick()
            Assert.Equal({"oscar@example.com", "pat@example.com"}, Addresses(main.lvKoho))
        End Using
    End Sub

    <Fact>
    Sub NewOpensEmptyEditorWhoseSaveAsksForANameAndRecordsIt()
        Using main As frmMain = StartMain("A,Alice,alice@example.com"), user As New User
            Dim named As String = Path.Combine(MyDataFolder, "named.csv")
            ' -1 shows the handler never ran, so the later check for 0 proves the editor opened
            ' with an empty grid.
            Dim rowsAtStart As Integer = -1
            user.Answer(Of frmAddress)(Sub(a)
                                          rowsAtStart = Grid(a).Rows.Count
                                          Grid(a).Rows.Add("N", "Nana", "nana@example.com")
                                          ' Queued inside the handler, just before btnSave, so
                                          ' that the save dialog for the unnamed list takes this
                                          ' path.
                                          user.ChooseFile(a.SaveFileDialog1, named)
                                          a.btnSave.PerformClick()
                                      End Sub)
            main.MenuItem2.PerformClick()
            Assert.Equal(0, rowsAtStart)
            Assert.Equal({"N,Nana,nana@example.com"}, File.ReadAllLines(named))
            ' Saving also records the named file in mailsender.ini and reloads the main window's
            ' address list from it.
            Assert.Contains("AddressList:" & named, DataLines("mailsender.ini"))
            Assert.Equal({"nana@example.com"}, Addresses(main.lvKoho))
        End Using
    End Sub

    <Fact>
    Sub EditorWritesTypedRowsOnSaveAndNothingOnCancel()
        ' The middle line has too few fields, so the editor is expected to drop it when it
        ' rewrites the file.
        Using main As frmMain = StartMain("A,Alice,alice@example.com", "no fields", "Z,Zoe,zoe@example.com"), user As New User
            user.Answer(Of frmAddress)(Sub(a)
                                          Grid(a).Rows.Add("B", "Bob", "bob@example.com")
                                          a.btnSave.PerformClick()
                                      End Sub)
            main.MenuItem8.PerformClick()
            ' Saving valid rows shows no message box.
            Assert.Empty(user.Messages)
            ' Rows already in the file come first and the typed row comes last; the line without
            ' fields is gone.
            Assert.Equal({"A,Alice,alice@example.com", "Z,Zoe,zoe@example.com", "B,Bob,bob@example.com"}, File.ReadAllLines(MyAddressFile))
            Assert.Equal({"alice@example.com", "zoe@example.com", "bob@example.com"}, Addresses(main.lvKoho))
            ' Pressing Cancel after typing must leave the file as the earlier save wrote it.
            user.Answer(Of frmAddress)(Sub(a)
                                          Grid(a).Rows.Add("C", "Carl", "carl@example.com")
                                          a.btnCancel.PerformClick()
                                      End Sub)
            main.MenuItem8.PerformClick()
            Assert.Equal(3, File.ReadAllLines(MyAddressFile).Length)
        End Using
    End Sub

    <Fact>
    Sub EditorSaveAsAndOpenRecordTheFile()
        Using main As frmMain = StartMain("A,Alice,alice@example.com"), user As New User
            Dim copy As String = Path.Combine(MyDataFolder, "copy.csv")
            Dim other As String = Path.Combine(MyDataFolder, "other.csv")
            File.WriteAllLines(other, {"O,Oscar,oscar@example.com"})
            ' These are filled inside the handler because the ini has to be read after Save As and
            ' before the editor's Open changes it again.
            Dim opened As String() = Nothing, iniAfterSaveAs As String() = Nothing
            user.Answer(Of frmAddress)(Sub(a)
                                          user.ChooseFile(a.SaveFileDialog1, copy)
                                          a.MenuItem4.PerformClick()
                                          iniAfterSaveAs = DataLines("mailsender.ini")
                                          user.ChooseFile(a.OpenFileDialog1, other)
                                          ' The editor's Open loads the other file into the grid;
                                          ' column 1 of each row holds the name.
                                          a.MenuItem2.PerformClick()
                                          opened = Grid(a).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(1))).ToArray()
                                          a.btnCancel.PerformClick()
                                      End Sub)
            ' The editor ends with Cancel, yet the file opened in it stays recorded and the main
            ' list shows its addresses.
            main.MenuItem8.PerformClick()
            Assert.Equal({"A,Alice,alice@example.com"}, File.ReadAllLines(copy))
            Assert.Contains("AddressList:" & copy, iniAfterSaveAs)
            Assert.Equal({"Oscar"}, opened)
            Assert.Contains("AddressList:" & other, DataLines("mailsender.ini"))
            Assert.Equal({"oscar@example.com"}, Addresses(main.lvKoho))
        End Using
    End Sub

    <Fact>
    Sub EditorOnMissingFileShowsMessageAndEmptyGridAndStaysOpenWhenSavingFails()
        Using main As frmMain = StartMain("A,Alice,alice@example.com"), user As New User
            ' The address file is gone, so opening the editor is expected to show the not-found
            ' message and an empty grid.
            File.Delete(MyAddressFile)
            Dim rows As Integer = -1, openAfterFailedSave As Boolean
            user.Answer(Of frmAddress)(Sub(a)
                                          rows = Grid(a).Rows.Count
                                          Grid(a).Rows.Add("B", "Bob", "bob@example.com")
                                          ' A folder at the file's path makes the save fail, and
                                          ' the editor must stay open after that failure.
                                          Directory.CreateDirectory(MyAddressFile)
                                          a.btnSave.PerformClick()
                                          openAfterFailedSave = a.Visible
                                          ' Removing the folder lets the second save write the
                                          ' typed row.
                                          Directory.Delete(MyAddressFile)
                                          a.btnSave.PerformClick()
                                      End Sub)
            main.MenuItem8.PerformClick()
            Assert.Equal(0, rows)
            Assert.StartsWith("ファイルが見つかりません。", user.Messages(0))
            ' One message is for the missing file and one is for the failed save.
            Assert.Equal(2, user.Messages.Count)
            Assert.True(openAfterFailedSave)
            Assert.Equal({"B,Bob,bob@example.com"}, File.ReadAllLines(MyAddressFile))
        End Using
    End Sub

End Class
