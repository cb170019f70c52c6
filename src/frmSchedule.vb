Imports System.Net.Sockets

''' <summary>
''' Code-behind of the form that creates or edits one scheduled mail. It moves address rows between
''' the candidate list lvKoho and the recipient list lvTaisho, then writes the title, body and
''' recipients to a numbered .dat file under MyDataFolder. It can also send a test mail to the
''' sender's own address.
''' </summary>
Public Class frmSchedule

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Also runs on a double-click in lvKoho. lvTemp is a scratch list: selected rows are copied
    ''' into it and removed from lvKoho, then appended to lvTaisho. Every row must have at least two
    ''' subitems, or SubItems(2) throws.
    ''' </summary>
    Private Sub btnSelectTaisho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectTaisho.Click, lvKoho.DoubleClick
        '=======================================================================================
        ' 機能： ｱﾄﾞﾚｽﾘｽﾄの選択項目を送信先一覧へ移す
        ' 
        ' 
        ' 備考： なし
        '=======================================================================================
        Dim i As Integer
        ' Clear the leftovers of the previous move, so that only this call's selection is
        ' transferred.
        lvTemp.Items.Clear()
        ' Walk from the bottom up so that Remove at index i does not shift the rows still to be
        ' visited. Rows reach lvTemp in reverse order: selected rows 1 and 3 arrive as 3, then 1.
        For i = lvKoho.Items.Count - 1 To 0 Step -1
            If lvKoho.Items.Item(i).Selected Then
                lvTemp.Items.Add(lvKoho.Items.Item(i).Text)
                lvTemp.Items.Item(lvTemp.Items.Count - 1).SubItems.Add(lvKoho.Items.Item(i).SubItems(1))
                lvTemp.Items.Item(lvTemp.Items.Count - 1).SubItems.Add(lvKoho.Items.Item(i).SubItems(2))
                lvKoho.Items.Item(i).Remove()
            End If
        Next
        ' Read lvTemp backwards to undo the reversal, so rows 1 and 3 are appended to lvTaisho as
        ' 1, then 3, keeping their original order.
        For i = lvTemp.Items.Count - 1 To 0 Step -1
            lvTaisho.Items.Add(lvTemp.Items.Item(i).Text)
            lvTaisho.Items.Item(lvTaisho.Items.Count - 1).SubItems.Add(lvTemp.Items.Item(i).SubItems(1))
            lvTaisho.Items.Item(lvTaisho.Items.Count - 1).SubItems.Add(lvTemp.Items.Item(i).SubItems(2))
        Next
        ' Refresh both group captions after every move.
        Call IchiranCount()
    End Sub

    ''' <summary>
    ''' Mirror of btnSelectTaisho_Click, from lvTaisho back to lvKoho, using the same lvTemp buffer
    ''' and the same bottom-up removal and order restoration. It also runs on a double-click in
    ''' lvTaisho.
    ''' </summary>
    Private Sub btnSelectKoho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectKoho.Click, lvTaisho.DoubleClick
        '=======================================================================================
        ' 機能： 送信先一覧の選択項目をｱﾄﾞﾚｽﾘｽﾄへ移す
        ' 
        ' 
        ' 備考： なし
        '=======================================================================================
        Dim i As Integer
        lvTemp.Items.Clear()
        For i = lvTaisho.Items.Count - 1 To 0 Step -1
            If lvTaisho.Items.Item(i).Selected Then
                lvTemp.Items.Add(lvTaisho.Items.Item(i).Text)
                lvTemp.Items.Item(lvTemp.Items.Count - 1).SubItems.Add(lvTaisho.Items.Item(i).SubItems(1))
                lvTemp.Items.Item(lvTemp.Items.Count - 1).SubItems.Add(lvTaisho.Items.Item(i).SubItems(2))
                lvTaisho.Items.Item(i).Remove()
            End If
        Next
        For i = lvTemp.Items.Count - 1 To 0 Step -1
            lvKoho.Items.Add(lvTemp.Items.Item(i).Text)
            lvKoho.Items.Item(lvKoho.Items.Count - 1).SubItems.Add(lvTemp.Items.Item(i).SubItems(1))
            lvKoho.Items.Item(lvKoho.Items.Count - 1).SubItems.Add(lvTemp.Items.Item(i).SubItems(2))
        Next
        Call IchiranCount()
    End Sub

    ''' <summary>
    ''' Moves every row, so nothing is removed inside the loop and a forward walk is enough. Rows
    ''' are appended after any rows already in lvTaisho, in their lvKoho order.
    ''' </summary>
    Private Sub btnAllTaisho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllTaisho.Click
        '=======================================================================================
        ' 機能： ｱﾄﾞﾚｽﾘｽﾄのすべてを送信先一覧へ移す
        ' 
        ' 
        ' 備考： なし
        '=======================================================================================
        Dim i As Integer
        For i = 0 To lvKoho.Items.Count - 1
            lvTaisho.Items.Add(lvKoho.Items.Item(i).Text)
            lvTaisho.Items.Item(lvTaisho.Items.Count - 1).SubItems.Add(lvKoho.Items.Item(i).SubItems(1))
            lvTaisho.Items.Item(lvTaisho.Items.Count - 1).SubItems.Add(lvKoho.Items.Item(i).SubItems(2))
        Next
        ' The source is cleared only after all rows are copied, because the loop reads lvKoho by
        ' index.
        lvKoho.Items.Clear()
        Call IchiranCount()
    End Sub

    ''' <summary>
    ''' Mirror of btnAllTaisho_Click, from lvTaisho back to lvKoho.
    ''' </summary>
    Private Sub btnAllKoho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllKoho.Click
        '=======================================================================================
        ' 機能： 送信先一覧のすべてをｱﾄﾞﾚｽﾘｽﾄへ移す
        ' 
        ' 
        ' 備考： なし
        '=======================================================================================
        Dim i As Integer
        For i = 0 To lvTaisho.Items.Count - 1
            lvKoho.Items.Add(lvTaisho.Items.Item(i).Text)
            lvKoho.Items.Item(lvKoho.Items.Count - 1).SubItems.Add(lvTaisho.Items.Item(i).SubItems(1))
            lvKoho.Items.Item(lvKoho.Items.Count - 1).SubItems.Add(lvTaisho.Items.Item(i).SubItems(2))
        Next
        lvTaisho.Items.Clear()
        Call IchiranCount()
    End Sub

    ''' <summary>
    ''' Writes the current row counts into the group box captions. For example, 5 rows in lvKoho
    ''' give "アドレス一覧(5件)". Every method that changes either list calls it at the end.
    ''' </summary>
    Private Sub IchiranCount()
        '=======================================================================================
        ' 機能：ｱﾄﾞﾚｽ一覧と送信先一覧の件数を表示する
        ' 
        ' 
        ' 備考： なし
        '=======================================================================================
        grpKoho.Text = "アドレス一覧(" & lvKoho.Items.Count & "件)"
        grpTaisho.Text = "送信先一覧(" & lvTaisho.Items.Count & "件)"
    End Sub

    ''' <summary>
    ''' Rebuilds lvKoho from the comma-separated address file. Rows that already appear in lvTaisho
    ''' are skipped, so an address sits in only one of the two lists. The method therefore has to
    ''' run after lvTaisho is filled.
    ''' </summary>
    Private Sub ReadAddress()
        '=======================================================================================
        ' 機能：ｱﾄﾞﾚｽﾌｧｲﾙを読み込む
        ' 
        ' 
        ' 備考： 登録済み件数を数える
        '=======================================================================================
        lvKoho.Items.Clear()
        Dim FileNo As Integer
        Dim MyBuf As String
        Dim i As Integer

        Dim NotChosen As Boolean
        Dim AddressString As String
        Dim TaishoString As String
        Dim AddItem() As String

        Try
            FileNo = FreeFile()
            ' MyAddressFile is set by ReadConfig, which frmSchedule_Load calls before this method.
            FileOpen(FileNo, MyAddressFile, OpenMode.Input)
            Do Until EOF(FileNo)
                MyBuf = LineInput(FileNo)
                ' Fields beyond the third are ignored.
                AddItem = Split(MyBuf, ",")
                ' UBound >= 2 means at least three comma fields, and each of the first three must
                ' be non-empty.
                If UBound(AddItem) >= 2 AndAlso AddItem(0).Length > 0 AndAlso AddItem(1).Length > 0 AndAlso AddItem(2).Length > 0 Then
                    ' InStr is 1-based, so "> 1" requires an '@' that is not the first character,
                    ' and the last character must not be '@'. For example, "A,B,x@y" is accepted,
                    ' while "A,B,@y" and "A,B,x@" are rejected.
                    If InStr(AddItem(2), "@") > 1 And Not AddItem(2).Substring(AddItem(2).Length - 1, 1) = "@" Then
                        ' Joined with tabs in the same way as TaishoString, so that both strings
                        ' compare whole rows.
                        AddressString = AddItem(0) & vbTab & AddItem(1) & vbTab & AddItem(2)
                        NotChosen = True
                        ' A linear scan of lvTaisho for each file line. The match is exact and
                        ' case-sensitive on all three fields.
                        For i = 0 To lvTaisho.Items.Count - 1
                            TaishoString = lvTaisho.Items.Item(i).Text & vbTab & lvTaisho.Items.Item(i).SubItems(1).Text & vbTab & lvTaisho.Items.Item(i).SubItems(2).Text
                            If AddressString = TaishoString Then
                                NotChosen = False
                                Exit For
                            End If
                        Next
                        If NotChosen = True Then
                            lvKoho.Items.Add(AddItem(0))
                            lvKoho.Items.Item(lvKoho.Items.Count - 1).SubItems.Add(AddItem(1))
                            lvKoho.Items.Item(lvKoho.Items.Count - 1).SubItems.Add(AddItem(2))
                        End If
                    End If
                End If
            Loop
            FileClose(FileNo)
        Catch ex As Exception
            ' Any failure while opening or reading the file shows this message and returns before
            ' IchiranCount runs.
            MessageBox.Show("アドレスファイルが見つかりません。" & vbCrLf & "設定画面でファイルを指定するか、アドレス管理画面でアドレスを保存してください。" & vbCrLf & ex.Message, MyAppName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End Try

        Call IchiranCount()
    End Sub

    ''' <summary>
    ''' SchCurIdx = 0 means a new schedule. Any other value is a schedule number that is looked up
    ''' in SchNo(1 To SchCount) to set SchIdx for the other Sch arrays.
    ''' </summary>
    Private Sub frmSchedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '=======================================================================================
        ' 機能：フォームロード時の初期動作
        ' 
        ' 
        ' 備考： なし
        '=======================================================================================
        Dim SCount As Integer
        Dim FileNo As Integer
        Dim MyBuf As String
        Dim StrLine() As String
        Dim StrItems() As String

        txtBody.Text = ""
        lvKoho.View = View.Details
        lvKoho.FullRowSelect = True
        ' The column headers are the same placeholder tags that SubCheckSend replaces in the title
        ' and body.
        lvKoho.Columns.Add("[BUNRUI]")
        lvKoho.Columns.Add("[SIMEI]")
        lvKoho.Columns.Add("[MAILADDRESS]")
        lvTaisho.View = View.Details
        lvTaisho.FullRowSelect = True
        lvTaisho.Columns.Add("[BUNRUI]")
        lvTaisho.Columns.Add("[SIMEI]")
        lvTaisho.Columns.Add("[MAILADDRESS]")
        lvTemp.View = View.Details
        lvTemp.FullRowSelect = True
        lvTemp.Columns.Add("[BUNRUI]")
        lvTemp.Columns.Add("[SIMEI]")
        lvTemp.Columns.Add("[MAILADDRESS]")

        ' Loads the settings used below: MyDataFolder, MyAddressFile and the mail server values.
        ReadConfig()

        If SchCurIdx = 0 Then
            '新規登録の場合
            txtHour.Text = DatePart(DateInterval.Hour, DateAdd(DateInterval.Hour, 1, Now()))
            ' Only the date part of dtpDate is used when saving; the hour and minute come from the
            ' text boxes.
            dtpDate.Value = DateAdd(DateInterval.Hour, 1, Now())
            txtMinute.Text = "00"
            Call ReadAddress()

        Else
            '既存の編集の場合
            For SCount = 1 To SchCount
                If SchNo(SCount) = SchCurIdx Then
                    SchIdx = SCount
                End If
            Next

            ' A schedule whose status is not Minso opens read-only. btnGoProc_Click offers to
            ' reset the status before it allows a save.
            If Not SchStatus(SchIdx) = SojuStatus.SchStatusState.Minso Then
                grpSch.Enabled = False
                btnAllKoho.Enabled = False
                btnAllTaisho.Enabled = False
                btnSelectTaisho.Enabled = False
                btnSelectKoho.Enabled = False
            End If

            dtpDate.Value = SchDateTime(SchIdx)
            txtHour.Text = DatePart(DateInterval.Hour, SchDateTime(SchIdx))
            ' Pads the minute to two digits: 5 becomes "005", then "05".
            txtMinute.Text = Strings.Right("00" & DatePart(DateInterval.Minute, SchDateTime(SchIdx)), 2)
            txtTitle.Text = SchTitle(SchIdx)

            ' A read error is swallowed. The form keeps whatever rows and body lines were loaded
            ' before the error.
            Try
                FileNo = FreeFile()
                ' Reads the file written by btnGoProc_Click, for example "12.dat" for schedule 12.
                FileOpen(FileNo, MyDataFolder & "\" & SchCurIdx & ".dat", OpenMode.Input)
                Do Until EOF(FileNo)
                    MyBuf = LineInput(FileNo)
                    ' The first space-separated token is the line's tag. [TITLE] lines are ignored
                    ' here because the title comes from SchTitle.
                    StrLine = Split(MyBuf, " ")
                    If Not StrLine(0) = "" Then
                        Select Case StrLine(0)
                            Case "[LIST]"
                                ' "[LIST] " is 7 characters long. The rest of the line is the
                                ' three tab-separated fields in the column order.
                                StrItems = Split(MyBuf.Substring(7, MyBuf.Length - 7), vbTab)
                                lvTaisho.Items.Add(StrItems(0))
                                lvTaisho.Items.Item(lvTaisho.Items.Count - 1).SubItems.Add(StrItems(1))
                                lvTaisho.Items.Item(lvTaisho.Items.Count - 1).SubItems.Add(StrItems(2))
                            Case "[BODY]"
                                ' "[BODY] " is also 7 characters long. Each stored line is
                                ' appended with a CRLF.
                                txtBody.Text += MyBuf.Substring(7) & vbCrLf
                        End Select
                    End If
                Loop
                FileClose(FileNo)
                ' The line break after the last body line is not part of the body.
                If txtBody.Text.EndsWith(vbCrLf) Then txtBody.Text = txtBody.Text.Substring(0, txtBody.Text.Length - 2)
            Catch ex As Exception

            End Try
            ' Called after lvTaisho is filled, so that ReadAddress leaves existing recipients out
            ' of lvKoho.
            Call ReadAddress()
        End If
    End Sub

    ''' <summary>
    ''' Validates the form, writes the schedule's .dat file, and then either appends a new line to
    ''' SchIdx.dat or updates the in-memory arrays and calls SaveSchedule.
    ''' </summary>
    Private Sub btnGoProc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoProc.Click
        '=======================================================================================
        ' 機能：登録処理
        ' 
        ' 
        ' 備考： なし
        '=======================================================================================
        Dim i As Integer
        Dim FileNo As Integer
        Dim SettingFileName As String
        Dim sBuf As String
        Dim sBufArray() As String
        Dim Message As String
        Dim Result As DialogResult
        Dim SendDateTime As String

        ' On a read-only schedule, "Yes" only unlocks the controls and sets the status to Minso in
        ' memory. Both answers return, so the user must click again to save.
        If Not grpSch.Enabled Then
            Message = "更新するにはステータスを未送信に変更する必要があります。" & vbCrLf & "変更しますか？"
            Result = MessageBox.Show(Message, MyAppName, MessageBoxButtons.YesNo)
            If Result = DialogResult.Yes Then
                grpSch.Enabled = True
                btnAllKoho.Enabled = True
                btnAllTaisho.Enabled = True
                btnSelectTaisho.Enabled = True
                btnSelectKoho.Enabled = True
                SchStatus(SchIdx) = SojuStatus.SchStatusState.Minso
            End If
            Exit Sub
        End If

        If lvTaisho.Items.Count = 0 Then
            Message = "送信対象のアドレスが選択されていません。" & vbCrLf & "スケジュール登録を行うには送信対象を選択する必要があります。"
            Result = MessageBox.Show(Message, MyAppName, MessageBoxButtons.OK)
            Exit Sub
        Else
            ' An informational warning only: the save continues with all selected recipients.
            If RiyoSeigen And lvTaisho.Items.Count > SeigenSu Then
                Message = "使用制限中です。" & vbCrLf & "使用制限中でもスケジュール機能を利用できますが、一度に送信できるのは" & SeigenSu & "件です。"
                MessageBox.Show(Message, MyAppName, MessageBoxButtons.OK)
            End If
        End If

        ' A time that CDate cannot read, such as 25 時, would end ReadSchedule at its line.
        SendDateTime = Format(dtpDate.Value, "yyyy/MM/dd") & " " & txtHour.Text & ":" & txtMinute.Text & ":00"
        ' The text boxes accept digits only, but that does not limit their range, so an hour such
        ' as 25 is caught here.
        If Not IsDate(SendDateTime) Then
            MessageBox.Show("送信日時が正しくありません。", MyAppName, MessageBoxButtons.OK)
            Exit Sub
        End If

        FileNo = FreeFile()
        If SchCurIdx = 0 Then
            ' A new schedule takes the next number: SchMaxIdx 7 gives "8.dat". Trim turns the
            ' number into text.
            SettingFileName = MyDataFolder & "\" & Trim(SchMaxIdx + 1) & ".dat"
        Else
            SettingFileName = MyDataFolder & "\" & Trim(SchCurIdx) & ".dat"
        End If
        ' Output mode replaces any existing file of that number.
        FileOpen(FileNo, SettingFileName, OpenMode.Output)
        sBuf = "[TITLE] " & txtTitle.Text
        PrintLine(FileNo, sBuf)
        ' Each line of the body gets the 7-character "[BODY] " prefix that frmSchedule_Load strips
        ' with Substring(7).
        sBufArray = txtBody.Lines
        For Each sBuf In sBufArray
            sBuf = "[BODY] " & sBuf
            PrintLine(FileNo, sBuf)
        Next
        For i = 0 To lvTaisho.Items.Count - 1
            sBuf = "[LIST] " & lvTaisho.Items.Item(i).Text & vbTab & lvTaisho.Items.Item(i).SubItems(1).Text & vbTab & lvTaisho.Items.Item(i).SubItems(2).Text
            PrintLine(FileNo, sBuf)
        Next
        FileClose(FileNo)

        If SchCurIdx = 0 Then
            FileNo = FreeFile()
            FileOpen(FileNo, MyDataFolder & "\SchIdx.dat", OpenMode.Append)
            ' Tab-separated index line: number, a literal 0, recipient count, send time and title.
            ' It is appended only after the data file is closed.
            sBuf = Trim(SchMaxIdx + 1) & vbTab & "0" & vbTab & lvTaisho.Items.Count & vbTab & SendDateTime & vbTab & txtTitle.Text
            PrintLine(FileNo, sBuf)
            FileClose(FileNo)
        Else
            ' An existing schedule keeps its number and file. Only its in-memory entry changes,
            ' and SaveSchedule writes it out.
            SchTitle(SchIdx) = txtTitle.Text
            SchDateTime(SchIdx) = SendDateTime
            SchMailCount(SchIdx) = lvTaisho.Items.Count
            SaveSchedule()
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Discards every key whose character is not a digit. This is the same filter as
    ''' txtMinute_KeyPress.
    ''' </summary>
    Private Sub txtHour_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHour.KeyPress
        Select Case e.KeyChar
            Case "0" To "9"

            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub txtMinute_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinute.KeyPress
        Select Case e.KeyChar
            Case "0" To "9"

            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refuses to start a test send while NowBusy is set.
    ''' </summary>
    Private Sub btnCheckSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckSend.Click
        '=======================================================================================
        ' 機能： テスト送信処理
        ' 
        ' 
        ' 備考： なし
        '=======================================================================================
        Dim Message As String

        If NowBusy = True Then
            Message = "現在メール送信中です。しばらくしてから再実行願います。"
            MessageBox.Show(Message, MyAppName, MessageBoxButtons.OK)
            Exit Sub
        End If

        Call SubCheckSend()

    End Sub

    ''' <summary>
    ''' Sends the current title and body to the sender's own address. The placeholders are filled
    ''' with the sender's values, so the user can preview the merge.
    ''' </summary>
    Private Sub SubCheckSend()
        '=======================================================================================
        ' 機能： テスト送信処理
        ' 
        ' 
        ' 備考： なし
        '=======================================================================================
        Dim SendBodyData As String
        Dim SendTitleData As String
        Dim mm As New System.Net.Mail.MailMessage
        Dim sc As New System.Net.Mail.SmtpClient

        sc.Host = MySmtpServer
        sc.Port = MySmtpPort
        ' Credentials are attached only when MySmtpCertKbn is set; otherwise the client sends
        ' without them.
        If MySmtpCertKbn Then
            sc.Credentials = New System.Net.NetworkCredential(MySmtpCertID, MySmtpCertPwd)
        End If

        Dim Result As DialogResult
        Result = MessageBox.Show("差出人アドレスへテスト送信します。", MyAppName, MessageBoxButtons.OKCancel)
        If Result = DialogResult.OK Then
            SendTitleData = txtTitle.Text
            ' Replace is case-sensitive here, so only the exact tags [SIMEI], [BUNRUI] and
            ' [MAILADDRESS] are substituted.
            SendTitleData = Replace(SendTitleData, "[SIMEI]", MyFromName)
            SendTitleData = Replace(SendTitleData, "[BUNRUI]", MyBunrui)
            SendTitleData = Replace(SendTitleData, "[MAILADDRESS]", MyFromAddress)
            SendBodyData = txtBody.Text
            SendBodyData = Replace(SendBodyData, "[SIMEI]", MyFromName)
            SendBodyData = Replace(SendBodyData, "[BUNRUI]", MyBunrui)
            SendBodyData = Replace(SendBodyData, "[MAILADDRESS]", MyFromAddress)

            mm.To.Clear()
            mm.Attachments.Clear()

            mm.Subject = SendTitleData
            mm.Body = SendBodyData

            Try
                mm.From = New System.Net.Mail.MailAddress(MyFromAddress, MyFromName)
                mm.To.Add(New System.Net.Mail.MailAddress(MyFromAddress, MyFromName))
                ' POP-before-SMTP runs immediately before Send. A POP failure is shown inside
                ' LoginPopServer and does not stop the send.
                If MyPopLogin Then
                    Call LoginPopServer()
                End If

                sc.Send(mm)

                MessageBox.Show("テスト送信しました。", MyAppName)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        ' Both objects are disposed whether the user chose OK or Cancel.
        mm.Dispose()
        sc.Dispose()

    End Sub

    ''' <summary>
    ''' Connects to MyPopServer on port 110, reads the greeting, then sends USER, PASS and QUIT
    ''' through SendData. The replies are read but never checked. The connection is closed in
    ''' Finally on every path.
    ''' </summary>
    Private Sub LoginPopServer()
        '=======================================================================================
        ' 機能： POP before SMTP
        ' 
        ' 
        ' 備考： なし
        '=======================================================================================
        Dim tcp As New TcpClient
        Try
            tcp.Connect(MyPopServer, 110)
            Dim ns As NetworkStream = tcp.GetStream()
            ' VB array bounds are inclusive, so the buffer holds ReceiveBufferSize + 1 bytes.
            Dim recBuf(tcp.ReceiveBufferSize) As Byte

            ns.Read(recBuf, 0, tcp.ReceiveBufferSize)

            SendData(ns, "USER " & MyPopUser)
            SendData(ns, "PASS " & MyPopPwd)
            SendData(ns, "QUIT")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            tcp.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sends one command terminated by CRLF, as POP3 requires, then reads once to consume the reply
    ''' and discards it. Read blocks until the server answers. The ASCII encoding turns characters
    ''' outside ASCII into '?'.
    ''' </summary>
    Private Sub SendData(ByVal ns As NetworkStream, ByVal data As String)
        Dim recBuf(8192) As Byte
        Dim sendBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(data + ControlChars.CrLf)
        ns.Write(sendBytes, 0, sendBytes.Length)
        ns.Read(recBuf, 0, recBuf.Length)
    End Sub

End Class
