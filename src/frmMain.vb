' Main window of a bulk mailer that sends personalised mail through SmtpClient, replacing the
' tokens [SIMEI], [BUNRUI] and [MAILADDRESS] in the title and body with each recipient's values.
' On load it reads settings, the address file and the schedules, then fills lvKoho from the
' address file; the user moves rows into lvTaisho, and SubSendMail sends one message per lvTaisho
' row and appends the successful addresses to MyMailSendLog. A one-second timer starts SchMailSend
' when a pending schedule's minute arrives, and that send takes its title, body and recipients
' from a numbered .dat file instead of the form. NowBusy is shared by manual, test and scheduled
' sends so that only one runs at a time, because Sleep keeps pumping UI messages during a send.
' The last title and body are stored in zenkai.txt on quit and restored on the next start.
Option Strict Off
Option Explicit On
Imports System.Net.Mail
Imports System.Net
Imports System.Net.Sockets
Imports System.Drawing.Printing
Public Class frmMain

    ''' <summary>
    ''' Countdown for Sleep. Timer1_Tick takes one off each tick and stops the timer once the value
    ''' is below zero, and Sleep waits for exactly -1, so a start value of N lasts N+1 ticks.
    ''' </summary>
    Private SleepCount As Long

    Private SendStatus As Boolean

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Order matters here: the data folder must exist and the stored settings, addresses and
    ''' schedules must be loaded before the lists are shown and the schedule timer starts firing.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim fno As Integer
        Dim sBuff As String = "", rBuff As String = ""

        Me.Text = MyAppName

        ' Any error from creating the data folder is ignored, so a folder left from an earlier run
        ' does not stop startup.
        Try
            MkDir(MyDataFolder)
        Catch ex As Exception
        End Try
        ReadConfig()
        ReadAddress()
        ReadSchedule()
        CheckSchedule()

        ' The column headers reuse the template tokens, so the user sees which token each column
        ' fills in a message.
        With lvKoho
            .View = View.Details
            .FullRowSelect = True
            .Columns.Add("[BUNRUI]")
            .Columns.Add("[SIMEI]")
            .Columns.Add("[MAILADDRESS]")
            .Columns(0).Width = 80
            .Columns(1).Width = 100
            .Columns(2).Width = 400
        End With

        With lvTaisho
            .View = View.Details
            .FullRowSelect = True
            .Columns.Add("[BUNRUI]")
            .Columns.Add("[SIMEI]")
            .Columns.Add("[MAILADDRESS]")
            .Columns(0).Width = 80
            .Columns(1).Width = 100
            .Columns(2).Width = 400
        End With
        ' lvTemp gets the same three columns but no widths, because it only holds rows briefly
        ' while they move between the two visible lists.
        With lvTemp
            .View = View.Details
            .FullRowSelect = True
            .Columns.Add("[BUNRUI]")
            .Columns.Add("[SIMEI]")
            .Columns.Add("[MAILADDRESS]")
        End With

        ' tmrSchedule_Tick compares times to the minute, so a one-second interval is enough to
        ' catch every minute while the form is idle.
        tmrSchedule.Interval = 1000
        tmrSchedule.Start()

        Try

            ' The first line of zenkai.txt is the title and every later line becomes a body line
            ' ending in vbCrLf. For example, a saved body "a" CRLF "b" reads back as "a" CRLF "b"
            ' CRLF. A missing or unreadable file leaves both boxes as they were.
            fno = FreeFile()
            FileOpen(fno, MyDataFolder & "\zenkai.txt", OpenMode.Input)
            txtTitle.Text = LineInput(fno)
            While Not EOF(fno)
                rBuff = LineInput(fno)
                sBuff = sBuff & rBuff & vbCrLf
            End While
            txtBody.Text = sBuff
            FileClose(fno)

        Catch ex As Exception

        End Try

        ' Timer1 is only configured here. Sleep starts it, and Timer1_Tick stops it.
        Timer1.Interval = 1

    End Sub

    ''' <summary>
    ''' Refills lvKoho from MyAddressFile, one comma-separated line per row. Callers that also need
    ''' lvTaisho emptied clear it themselves before calling.
    ''' </summary>
    Private Sub ReadAddress()

        Dim RecCount As Integer = 0
        Dim fno As Integer
        Dim sWkBuff As String
        Dim splitData() As String
        Dim strWk As String

        lvKoho.Items.Clear()

        Try

            fno = FreeFile()
            FileOpen(fno, MyAddressFile, OpenMode.Input)
            While Not EOF(fno)
                sWkBuff = LineInput(fno)
                splitData = Split(sWkBuff, ",", -1, CompareMethod.Binary)
                ' A line needs group, name and address, all non-empty; fields after the third are
                ' ignored, and a line with fewer than three fields is skipped.
                If UBound(splitData) >= 2 AndAlso splitData(0).Length > 0 AndAlso splitData(1).Length > 0 AndAlso splitData(2).Length > 0 Then
                    ' The address must contain "@" after its first character and must not end in
                    ' "@". So "a@b" is kept, while "@b" (InStr gives 1) and "a@" are dropped
                    ' without any message.
                    If (InStr(splitData(2), "@") > 1) And (Not splitData(2).Substring(splitData(2).Length - 1, 1) = "@") Then
                        lvKoho.Items.Add(splitData(0))
                        ' RecCount matches the index of the row just added, because the list was
                        ' cleared at the start and only this loop adds to it.
                        lvKoho.Items(RecCount).SubItems.Add(splitData(1))
                        lvKoho.Items(RecCount).SubItems.Add(splitData(2))
                        RecCount = RecCount + 1
                    End If
                End If
            End While
            FileClose(fno)

        Catch ex As Exception

            strWk = "アドレスファイルが見つかりません。" & vbCrLf & _
                    "既存のファイルを開くか、新規作成メニューからリストを作成しアドレスを保存してください。"
            ' Any read error shows this message and returns before IchiranCount runs. Items read
            ' before the error stay in the list.
            MessageBox.Show(strWk, MyAppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try

        IchiranCount()

    End Sub

    ''' <summary>
    ''' Reloads the address file. When lvTaisho has rows the user is asked first, because both lists
    ''' are emptied before reading.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click

        Dim proc As Boolean = False

        If lvTaisho.Items.Count > 0 Then
            Dim dlg As DialogResult
            dlg = MessageBox.Show("対象に指定した情報はクリアされます。処理を続けますか？", MyAppName, MessageBoxButtons.YesNo)
            If dlg = DialogResult.Yes Then proc = True
        Else
            proc = True
        End If

        If proc = True Then
            lvKoho.Items.Clear()
            lvTaisho.Items.Clear()
            ReadAddress()
        End If

    End Sub

    ''' <summary>
    ''' Moves every lvKoho row to the end of lvTaisho in the same order, after any rows already
    ''' there, then empties lvKoho.
    ''' </summary>
    Private Sub btnAllTaisho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllTaisho.Click

        Dim i As Integer

        For i = 0 To lvKoho.Items.Count - 1
            lvTaisho.Items.Add(lvKoho.Items(i).Text)
            lvTaisho.Items(lvTaisho.Items.Count - 1).SubItems.Add(lvKoho.Items(i).SubItems(1))
            lvTaisho.Items(lvTaisho.Items.Count - 1).SubItems.Add(lvKoho.Items(i).SubItems(2))
        Next
        lvKoho.Items.Clear()

        IchiranCount()

    End Sub

    Private Sub btnAllKoho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllKoho.Click

        Dim i As Integer

        For i = 0 To lvTaisho.Items.Count - 1
            lvKoho.Items.Add(lvTaisho.Items(i).Text)
            lvKoho.Items(lvKoho.Items.Count - 1).SubItems.Add(lvTaisho.Items(i).SubItems(1))
            lvKoho.Items(lvKoho.Items.Count - 1).SubItems.Add(lvTaisho.Items(i).SubItems(2))
        Next
        lvTaisho.Items.Clear()

        IchiranCount()

    End Sub

    ''' <summary>
    ''' Moves the selected rows of lvKoho to lvTaisho; double-clicking a row does the same. The
    ''' first loop runs backwards so that Remove does not shift rows that have not been checked yet.
    ''' </summary>
    Private Sub btnSelectTaisho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectTaisho.Click, lvKoho.DoubleClick

        Dim i As Integer

        lvTemp.Items.Clear()
        For i = lvKoho.Items.Count - 1 To 0 Step -1
            If lvKoho.Items(i).Selected Then
                lvTemp.Items.Add(lvKoho.Items(i).Text)
                lvTemp.Items(lvTemp.Items.Count - 1).SubItems.Add(lvKoho.Items(i).SubItems(1))
                lvTemp.Items(lvTemp.Items.Count - 1).SubItems.Add(lvKoho.Items(i).SubItems(2))
                lvKoho.Items(i).Remove()
            End If
        Next
        ' lvTemp holds the selected rows in reverse order, so reading it backwards restores the
        ' original order. For example, if rows 1 and 3 are selected, lvTemp holds 3 then 1, and
        ' lvTaisho gets 1 then 3.
        For i = lvTemp.Items.Count - 1 To 0 Step -1
            lvTaisho.Items.Add(lvTemp.Items(i).Text)
            lvTaisho.Items(lvTaisho.Items.Count - 1).SubItems.Add(lvTemp.Items(i).SubItems(1))
            lvTaisho.Items(lvTaisho.Items.Count - 1).SubItems.Add(lvTemp.Items(i).SubItems(2))
        Next

        IchiranCount()

    End Sub

    ''' <summary>
    ''' Mirror of btnSelectTaisho_Click: selected lvTaisho rows, or a double-clicked one, go back to
    ''' the end of lvKoho in their original order.
    ''' </summary>
    Private Sub btnSelectKoho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectKoho.Click, lvTaisho.DoubleClick

        Dim i As Integer

        lvTemp.Items.Clear()
        For i = lvTaisho.Items.Count - 1 To 0 Step -1
            If lvTaisho.Items(i).Selected Then
                lvTemp.Items.Add(lvTaisho.Items(i).Text)
                lvTemp.Items(lvTemp.Items.Count - 1).SubItems.Add(lvTaisho.Items(i).SubItems(1))
                lvTemp.Items(lvTemp.Items.Count - 1).SubItems.Add(lvTaisho.Items(i).SubItems(2))
                lvTaisho.Items(i).Remove()
            End If
        Next
        For i = lvTemp.Items.Count - 1 To 0 Step -1
            lvKoho.Items.Add(lvTemp.Items(i).Text)
            lvKoho.Items(lvKoho.Items.Count - 1).SubItems.Add(lvTemp.Items(i).SubItems(1))
            lvKoho.Items(lvKoho.Items.Count - 1).SubItems.Add(lvTemp.Items(i).SubItems(2))
        Next

        IchiranCount()

    End Sub

    ''' <summary>
    ''' Opens the address editor as a modal dialog and rebuilds both lists from the file afterwards.
    ''' If lvTaisho is not empty, the user must first agree to losing those targets.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click

        Dim AddressEdt As frmAddress
        Dim proc As Boolean

        AddressEdt = New frmAddress

        proc = False
        If lvTaisho.Items.Count > 0 Then
            Dim dlg As DialogResult
            dlg = MessageBox.Show("対象に指定した情報はクリアされます。処理を続けますか？", MyAppName, MessageBoxButtons.YesNo)
            If dlg = DialogResult.Yes Then proc = True
        Else
            proc = True
        End If

        If proc = True Then
            AddressEdt.ShowDialog()
            lvKoho.Items.Clear()
            lvTaisho.Items.Clear()
            ReadAddress()
        End If

    End Sub

    ''' <summary>
    ''' Goes through btnCheckSend_Click_1 so the menu entry gets the same NowBusy guard as the
    ''' button.
    ''' </summary>
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click

        btnCheckSend_Click_1(sender, e)

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click

        SubQuit()

    End Sub

    ''' <summary>
    ''' Writes the title as one line and the body with Print, which adds no newline at the end, then
    ''' ends the process with End. A failed write is ignored and the application still exits.
    ''' </summary>
    Private Sub SubQuit()

        Dim fno As Integer

        Try
            fno = FreeFile()
            FileOpen(fno, MyDataFolder & "\zenkai.txt", OpenMode.Output)
            PrintLine(fno, txtTitle.Text)
            Print(fno, txtBody.Text)
            FileClose(fno)

        Catch ex As Exception

        End Try
        End

    End Sub

    ''' <summary>
    ''' Sends one test message to the sender's own address, with the tokens filled from the sender's
    ''' settings instead of a recipient row.
    ''' </summary>
    Private Sub SubCheckSend()

        Dim msgBody As String, msgTitle As String

        Dim MailSender As MailMessage
        Dim MailObj As SmtpClient
        Dim ret As DialogResult

        MailSender = New MailMessage
        MailObj = New SmtpClient

        MailObj.Host = MySmtpServer
        MailObj.Port = MySmtpPort

        If MySmtpCertKbn Then
            MailObj.Credentials = New NetworkCredential(MySmtpCertID, MySmtpCertPwd)
        End If
        If (Not txtAtachment.Text = "") And (Dir(txtAtachment.Text) = "") Then
            MessageBox.Show("添付に指定したファイルが見つかりません。" & vbCrLf & "ファイルを添付せず処理を続けます。", _
                MyAppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ret = MessageBox.Show("差出人アドレスへテスト送信します。", MyAppName, MessageBoxButtons.OKCancel)
        If ret = DialogResult.OK Then

            disableSendCommand()

            ' Replacements run in the order [SIMEI], [BUNRUI], [MAILADDRESS], so a token inside an
            ' earlier replacement value is itself replaced by a later step.
            msgTitle = txtTitle.Text
            msgTitle = Replace(msgTitle, "[SIMEI]", MyFromName)
            msgTitle = Replace(msgTitle, "[BUNRUI]", MyBunrui)
            msgTitle = Replace(msgTitle, "[MAILADDRESS]", MyFromAddress)
            msgBody = txtBody.Text
            msgBody = Replace(msgBody, "[SIMEI]", MyFromName)
            msgBody = Replace(msgBody, "[BUNRUI]", MyBunrui)
            msgBody = Replace(msgBody, "[MAILADDRESS]", MyFromAddress)

            MailSender.To.Clear()
            MailSender.Attachments.Clear()

            MailSender.Subject = msgTitle
            MailSender.Body = msgBody
            ' A file is attached only when the path is non-empty and Dir finds the file.
            If Not (txtAtachment.Text = "") And Not (Dir(txtAtachment.Text) = "") Then
                MailSender.Attachments.Add(New System.Net.Mail.Attachment(txtAtachment.Text))
            End If

            Try

                ' An empty or unparseable sender address is reported like a failed send.
                MailSender.From = New MailAddress(MyFromAddress, MyFromName)
                MailSender.To.Add(New MailAddress(MyFromAddress, MyFromName))
                ' When MyPopLogin is set, a POP3 login runs before the SMTP send; any POP error is
                ' shown by LoginPopServer, and the send still goes ahead.
                If MyPopLogin = True Then
                    LoginPopServer()
                End If
                MailObj.Send(MailSender)
                MessageBox.Show("テスト送信しました。", MyAppName)
                MailSender.Dispose()

                ' The form is re-enabled and NowBusy cleared in both the success path and the
                ' catch path, so a failed test send does not leave the window locked.
                enableSendCommand()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                MailSender.Dispose()
                enableSendCommand()

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Sends one message to every lvTaisho row, in list order, after checking the row count, the
    ''' RiyoSeigen limit and the attachment, then asking the user to confirm.
    ''' </summary>
    Private Sub SubSendMail()

        Dim fno As Integer
        Dim SendCount As Integer, MiSendCount As Integer
        Dim i As Integer

        Dim msgBody As String, msgTitle As String
        Dim MailSender As MailMessage
        Dim MailObj As SmtpClient
        Dim ret As DialogResult
        Dim count As Integer
        Dim SelectUser(4) As String

        Dim OutString As String

        OutString = ""

        MailSender = New MailMessage
        MailObj = New SmtpClient

        MailObj.Host = MySmtpServer
        MailObj.Port = MySmtpPort

        If MySmtpCertKbn Then
            MailObj.Credentials = New NetworkCredential(MySmtpCertID, MySmtpCertPwd)
        End If


        count = lvTaisho.Items.Count

        If count = 0 Then
            MessageBox.Show("対象者を選択してください。", MyAppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' With RiyoSeigen on, nothing is sent when the row count is over SeigenSu. For example,
        ' with SeigenSu = 10, ten rows go through and eleven are refused.
        If (RiyoSeigen = True) And (lvTaisho.Items.Count > SeigenSu) Then
            MessageBox.Show("使用制限中です。" & vbCrLf & "使用制限中に送信できるのは" & SeigenSu & "人までです。", _
                            MyAppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (Not txtAtachment.Text = "") And (Dir(txtAtachment.Text) = "") Then
            MessageBox.Show("添付に指定したファイルが見つかりません。" & vbCrLf & "ファイルを添付せず処理を続けます。", _
                MyAppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' Busy from here, since the log stays open while the question is shown.
        NowBusy = True
        ' The log is opened in Append mode before the confirmation question. If it cannot be
        ' opened, NowBusy is reset and nothing is sent.
        Try
            fno = FreeFile()
            FileOpen(fno, MyMailSendLog, OpenMode.Append)
            ret = MessageBox.Show(count & "人に送信します。よろしいですか？", MyAppName, MessageBoxButtons.OKCancel)
        Catch ex As Exception
            MessageBox.Show(ex.Message, MyAppName)
            NowBusy = False
            Exit Sub
        End Try

        If ret = DialogResult.OK Then

            SendCount = 0
            MiSendCount = 0

            disableSendCommand()

            ' Every body line is prefixed in the log. For example, "a" CRLF "b" is logged as "
            ' BODY  a" CRLF " BODY  b" CRLF.
            PrintLine(fno, Now & " ===== Mail Send Start =====")
            PrintLine(fno, " TITLE " & txtTitle.Text)
            Print(fno, " BODY  " & Replace(txtBody.Text, vbCrLf, vbCrLf & " BODY  ") & vbCrLf)

            ' The POP login runs once for the whole batch, not once per recipient.
            If MyPopLogin = True Then
                LoginPopServer()
            End If

            For i = 0 To count - 1

                SelectUser(0) = lvTaisho.Items(i).Text
                SelectUser(1) = lvTaisho.Items(i).SubItems(1).Text
                SelectUser(2) = lvTaisho.Items(i).SubItems(2).Text

                msgTitle = txtTitle.Text
                msgTitle = Replace(msgTitle, "[SIMEI]", Replace(SelectUser(1), vbTab, ""))
                msgTitle = Replace(msgTitle, "[BUNRUI]", SelectUser(0))
                msgTitle = Replace(msgTitle, "[MAILADDRESS]", SelectUser(2))

                msgBody = txtBody.Text
                msgBody = Replace(msgBody, "[SIMEI]", Replace(SelectUser(1), vbTab, ""))
                msgBody = Replace(msgBody, "[BUNRUI]", SelectUser(0))
                msgBody = Replace(msgBody, "[MAILADDRESS]", SelectUser(2))

                ' One MailMessage is reused for every recipient. To and Attachments are cleared
                ' first so each message goes to exactly one address, and the attachment is opened
                ' again for each send, the previous one released.
                MailSender.To.Clear()
                For Each atc As Attachment In MailSender.Attachments
                    atc.Dispose()
                Next
                MailSender.Attachments.Clear()

                MailSender.Subject = msgTitle
                MailSender.Body = msgBody
                If Not (txtAtachment.Text = "") And (Not (Dir(txtAtachment.Text) = "")) Then
                    MailSender.Attachments.Add(New System.Net.Mail.Attachment(txtAtachment.Text))
                End If
                ' Sleep runs before every message, including the first, and keeps UI messages
                ' flowing while it waits.
                If MySleepTime <> 0 Then
                    Sleep(MySleepTime)
                End If

                ' A failed send, or an address that MailAddress cannot parse, is only counted, not
                ' logged. The log therefore lists successful addresses alone, and SendCount plus
                ' MiSendCount equals count.
                Try
                    MailSender.From = New MailAddress(MyFromAddress, MyFromName)
                    MailSender.To.Add(New MailAddress(SelectUser(2), SelectUser(1)))
                    MailObj.Send(MailSender)
                    PrintLine(fno, " SEND  > " & SelectUser(2))
                    SendCount = SendCount + 1
                Catch ex As Exception
                    MiSendCount = MiSendCount + 1
                End Try


            Next

            ' The summary counts come from the per-recipient Try, so they always add up to count.
            OutString = SendCount & "件を送信しました。"
            If MiSendCount > 0 Then OutString = OutString & vbCrLf & MiSendCount & "件が送信できませんでした。設定またはメールアドレスをご確認ください。"
            MessageBox.Show(OutString, MyAppName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            enableSendCommand()

        End If

        PrintLine(fno, Now & " ----- Mail Send Finish -----" & vbCrLf)
        FileClose(fno)
        NowBusy = False

    End Sub

    ''' <summary>
    ''' Sends a scheduled job read from the file named after idx in the data folder, logs the run
    ''' and marks the matching schedule entries as status 3. Unlike a manual send, it never adds an
    ''' attachment.
    ''' </summary>
    Private Sub SchMailSend(ByVal idx As Integer)

        Dim fno As Integer
        Dim SendCount As Integer, MiSendCount As Integer
        Dim i As Integer, DatFileNo As Integer, idy As Integer

        Dim msgBody As String, msgTitle As String = ""
        Dim MailSender As MailMessage
        Dim MailObj As SmtpClient
        Dim OutString As String

        Dim splitData() As String
        Dim ControlData As String

        Dim ReadData As String
        Dim ReadBody As String
        Dim ReadTitle As String = ""

        NowBusy = True

        MailSender = New MailMessage
        MailObj = New SmtpClient

        MailObj.Host = MySmtpServer
        MailObj.Port = MySmtpPort

        If MySmtpCertKbn Then
            MailObj.Credentials = New NetworkCredential(MySmtpCertID, MySmtpCertPwd)
        End If

        SchAriFlg = False

        lstSchTaisho.Items.Clear()
        ReadBody = ""

        Try
            fno = FreeFile()
            FileOpen(fno, MyMailSendLog, OpenMode.Append)
            PrintLine(fno, Now & " ===== Schedule Mail Send Start =====")
        Catch ex As Exception
            MessageBox.Show(ex.Message, MyAppName)
            NowBusy = False
            Exit Sub
        End Try

        Try

            DatFileNo = FreeFile()
            ' Lines are sorted by their first space-separated word. The offsets skip the tag and
            ' one space: "[TITLE] " is 8 characters, so Mid starts at 9, and "[LIST] " and "[BODY]
            ' " are 7. For example, "[BODY] Hello" adds "Hello" plus vbCrLf to the body.
            FileOpen(DatFileNo, MyDataFolder & "\" & Trim(CStr(idx)) & ".dat", OpenMode.Input)
            While Not EOF(DatFileNo)

                ReadData = LineInput(DatFileNo)
                splitData = Split(ReadData, " ")
                If Not splitData(0) = "" Then
                    Select Case splitData(0)
                        Case "[TITLE]"
                            ReadTitle = Mid(ReadData, 9)
                        Case "[LIST]"
                            lstSchTaisho.Items.Add(ReadData.Substring(7, ReadData.Length - 7))
                        Case "[BODY]"
                            ReadBody = ReadBody & Mid(ReadData, 8) & vbCrLf
                    End Select
                End If

            End While
            FileClose(DatFileNo)

            ' Over the limit, this path does not refuse the job as SubSendMail does. It logs a
            ' notice and sends only to the first SeigenSu entries; for example, 12 entries with
            ' SeigenSu = 10 send to entries 0 to 9.
            If (RiyoSeigen = True) And (lstSchTaisho.Items.Count > SeigenSu) Then
                PrintLine(fno, "使用制限中です。使用制限中に送信できるのは" & SeigenSu & "人までです。")
                idy = SeigenSu
            Else
                idy = lstSchTaisho.Items.Count
            End If

            PrintLine(fno, " TITLE " & ReadTitle)
            Print(fno, " BODY  " & Replace(ReadBody, vbCrLf, vbCrLf & " BODY  ") & vbCrLf)

            SendCount = 0
            MiSendCount = 0

            If MyPopLogin = True Then LoginPopServer()

            For i = 0 To idy - 1
                ControlData = CStr(lstSchTaisho.Items(i))
                ' Each [LIST] entry is split on tabs into group, name and address, in that order,
                ' and that order matches the [BUNRUI], [SIMEI] and [MAILADDRESS] replacements
                ' below.
                splitData = Split(ControlData, vbTab)

                msgTitle = ReadTitle
                msgTitle = Replace(msgTitle, "[SIMEI]", Replace(splitData(1), vbTab, ""))
                msgTitle = Replace(msgTitle, "[BUNRUI]", splitData(0))
                msgTitle = Replace(msgTitle, "[MAILADDRESS]", splitData(2))

                msgBody = ReadBody
                msgBody = Replace(msgBody, "[SIMEI]", Replace(splitData(1), vbTab, ""))
                msgBody = Replace(msgBody, "[BUNRUI]", splitData(0))
                msgBody = Replace(msgBody, "[MAILADDRESS]", splitData(2))

                MailSender.To.Clear()
                MailSender.Attachments.Clear()
                ' From is set outside the per-recipient Try. An invalid sender address therefore
                ' goes to the outer Catch, which logs the error and returns before the schedule is
                ' marked 3.
                MailSender.From = New MailAddress(MyFromAddress, MyFromName)
                MailSender.Subject = msgTitle
                MailSender.Body = msgBody

                If MySleepTime <> 0 Then Sleep(MySleepTime)

                Try
                    MailSender.To.Add(New MailAddress(splitData(2), splitData(1)))
                    MailObj.Send(MailSender)
                    PrintLine(fno, " SEND  > " & splitData(2))
                    SendCount = SendCount + 1
                Catch ex As Exception
                    MiSendCount = MiSendCount + 1
                End Try

            Next

            ' The totals line goes to the log only, because a scheduled run shows no message box
            ' on success.
            OutString = " 正常送信:" & SendCount & "件　送信エラー:" & MiSendCount & "件"
            PrintLine(fno, Now & " " & OutString)

        Catch ex As Exception

            PrintLine(fno, Now & " Schedule Send Mail Error")
            Print(fno, ex.Message)
            FileClose(fno)
            NowBusy = False
            Exit Sub

        End Try

        PrintLine(fno, Now & " ----- Schedule Mail Send Finish -----" & vbCrLf)
        FileClose(fno)

        ' Every schedule entry whose SchNo equals idx is set to 3, and the schedule is saved after
        ' each change.
        For i = 1 To SchCount
            If SchNo(i) = idx Then
                SchStatus(i) = 3
                SaveSchedule()
            End If
        Next

        NowBusy = False

        CheckSchedule()

    End Sub

    Private Sub btnCheckSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        SubCheckSend()

    End Sub

    Private Sub btnSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        SubSendMail()

    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click

        btnSendMail_Click_1(sender, e)

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

    End Sub

    ''' <summary>
    ''' Stops the timer when the count passes below zero, which is the only value that ends the wait
    ''' loop in Sleep.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        SleepCount = SleepCount - 1
        If SleepCount < 0 Then Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Waits by spinning on Application.DoEvents rather than blocking, so clicks and tmrSchedule
    ''' ticks are still handled during a pause. For example, Sleep(3) returns after four ticks: 3 to
    ''' 2, 1, 0, then -1.
    ''' </summary>
    Private Sub Sleep(ByVal SleepTime As Long)
        SleepCount = SleepTime
        Timer1.Start()
        While SleepCount <> -1
            Application.DoEvents()
        End While

    End Sub

    ''' <summary>
    ''' Connects to POP3 on the fixed port 110, logs in with USER and PASS, sends QUIT and closes the
    ''' connection. No mail is read, and server replies are not checked.
    ''' </summary>
    Private Sub LoginPopServer()

        Dim pClient As TcpClient
        Dim pStream As NetworkStream
        Dim pBuff As Byte()

        pClient = New TcpClient

        Try


            pClient.Connect(MyPopServer, 110)

            pStream = pClient.GetStream
            ' A VB array bound is its upper index, so the buffer holds ReceiveBufferSize + 1
            ' bytes. The single Read consumes the server greeting before the first command is
            ' sent.
            pBuff = New Byte(pClient.ReceiveBufferSize) {}

            pStream.Read(pBuff, 0, pClient.ReceiveBufferSize)

            SendData(pStream, "USER " & MyPopUser)

            SendData(pStream, "PASS " & MyPopPwd)

            SendData(pStream, "QUIT")

        Catch ex As Exception
            ' Errors are only shown; the Finally block still closes the TcpClient after the Exit
            ' Sub.
            MessageBox.Show(ex.Message)
            Exit Sub

        Finally
            pClient.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes one POP3 command as ASCII with CRLF, then does one blocking Read of up to 8193 bytes
    ''' for the reply and discards it. Characters outside ASCII, for example in the password, are
    ''' sent as "?".
    ''' </summary>
    Private Sub SendData(ByVal ns As NetworkStream, ByVal data As String)

        Dim pReadBuff(8192) As Byte
        Dim pSendBuff As Byte()

        pSendBuff = System.Text.Encoding.ASCII.GetBytes(data & vbCrLf)
        ns.Write(pSendBuff, 0, pSendBuff.Length)
        ns.Read(pReadBuff, 0, pReadBuff.Length)

    End Sub

    ''' <summary>
    ''' Only stores the chosen path; whether the file exists is checked again each time a send
    ''' starts.
    ''' </summary>
    Private Sub btnAtaFilOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtaFilOpen.Click

        Dim ret As DialogResult

        ret = OpenFileDialog1.ShowDialog()

        If ret = DialogResult.OK Then
            txtAtachment.Text = OpenFileDialog1.FileName
        End If

    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click

        Dim ret As DialogResult

        ret = MessageBox.Show("終了します。よろしいですか？", MyAppName, MessageBoxButtons.OKCancel)

        If ret = DialogResult.OK Then SubQuit()

    End Sub

    ''' <summary>
    ''' Updates both group captions with the current row counts, so every method that changes either
    ''' list calls it afterwards.
    ''' </summary>
    Private Sub IchiranCount()

        grpKoho.Text = "アドレス一覧(" & lvKoho.Items.Count & "件)"
        grpTaisho.Text = "送信先一覧(" & lvTaisho.Items.Count & "件)"

    End Sub

    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint

    End Sub

    Private Sub btnAtaFilClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtaFilClear.Click
        txtAtachment.Text = ""
    End Sub

    ''' <summary>
    ''' The Busy check covers scheduled sends too, because SchMailSend sets NowBusy while it runs.
    ''' </summary>
    Private Sub btnSendMail_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendMail.Click
        If NowBusy = True Then
            Dim WarningMsg As String = "現在メール送信中です。しばらくしてから再実行願います。"
            MessageBox.Show(WarningMsg, MyAppName, MessageBoxButtons.OK)
        Else
            SubSendMail()
        End If
    End Sub

    Private Sub btnCheckSend_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckSend.Click
        If NowBusy = True Then
            Dim WarningMsg As String = "現在メール送信中です。しばらくしてから再実行願います。"
            MessageBox.Show(WarningMsg, MyAppName, MessageBoxButtons.OK)
        Else
            SubCheckSend()
        End If
    End Sub

    ''' <summary>
    ''' Disabling the whole form stops user input while Sleep's DoEvents loop is still handling
    ''' messages; NowBusy also keeps the schedule timer from starting another send.
    ''' </summary>
    Private Sub disableSendCommand()
        Me.Enabled = False
        NowBusy = True
    End Sub

    Private Sub enableSendCommand()
        Me.Enabled = True
        NowBusy = False
    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        Dim indexUI As New frmSchIndex
        indexUI.ShowDialog()
    End Sub

    ''' <summary>
    ''' Starts every entry that is still Minso and whose time matches the current minute; an entry
    ''' set for 10:30 matches any tick from 10:30:00 to 10:30:59. An entry whose minute passes while
    ''' the form is busy or closed is not picked up by this check.
    ''' </summary>
    Private Sub tmrSchedule_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSchedule.Tick
        ' While a send runs (its Sleep pumps messages), a due schedule waits for the next tick.
        If SchAriFlg = False Or NowBusy Then Exit Sub
        Dim i As Integer
        For i = 1 To SchCount
            If SchStatus(i) = SojuStatus.SchStatusState.Minso And Format(SchDateTime(i), "yyyy/MM/dd HH:mm") = Format(Now, "yyyy/MM/dd HH:mm") Then
                ' Status 1 is saved before sending, so later ticks in the same minute do not start
                ' the same entry again.
                SchStatus(i) = 1
                SaveSchedule()
                SchAriFlg = False
                SchMailSend(SchNo(i))
            End If
        Next
    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        Dim aboutUI As New frmAbout
        aboutUI.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens manual.pdf from the application folder with whatever program the system has for that
    ''' file type.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        System.Diagnostics.Process.Start(Application.StartupPath & "\manual.pdf")
    End Sub

    Private Sub grpKoho_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpKoho.Enter

    End Sub

    Private Sub lvKoho_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvKoho.SelectedIndexChanged

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' After the settings dialog closes, the lists are rebuilt only when MyAddressFile changed,
    ''' compared as plain strings; lvTaisho is cleared in that case without asking.
    ''' </summary>
    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        Dim configUI As New frmConfig
        Dim orgAddress As String = MyAddressFile
        configUI.ShowDialog()
        If Not orgAddress = MyAddressFile Then
            lvKoho.Items.Clear()
            lvTaisho.Items.Clear()
            ReadAddress()
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick another address file, reloads the lists from it and saves the choice with
    ''' WriteConfig. OpenFileDialog1 is the same dialog used for attachments, so its last FileName
    ''' carries over between the two uses.
    ''' </summary>
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click

        Dim proc As Boolean = False
        Dim ret As DialogResult

        If lvTaisho.Items.Count > 0 Then
            Dim dlg As DialogResult
            dlg = MessageBox.Show("対象に指定した情報はクリアされます。処理を続けますか？", MyAppName, MessageBoxButtons.YesNo)
            If dlg = DialogResult.Yes Then proc = True
        Else
            proc = True
        End If

        If proc = True Then
            ret = OpenFileDialog1.ShowDialog()
            If ret = DialogResult.OK Then
                MyAddressFile = OpenFileDialog1.FileName
                lvKoho.Items.Clear()
                lvTaisho.Items.Clear()
                ReadAddress()
                WriteConfig()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets MyAddressFile to a placeholder name before opening the editor; ReadAddress then reads
    ''' whatever path MyAddressFile holds when the editor closes.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

        Dim AddressEdt As frmAddress
        Dim proc As Boolean

        AddressEdt = New frmAddress

        proc = False
        If lvTaisho.Items.Count > 0 Then
            Dim dlg As DialogResult
            dlg = MessageBox.Show("対象に指定した情報はクリアされます。処理を続けますか？", MyAppName, MessageBoxButtons.YesNo)
            If dlg = DialogResult.Yes Then proc = True
        Else
            proc = True
        End If

        If proc = True Then
            MyAddressFile = "[新規作成]"
            AddressEdt.ShowDialog()
            lvKoho.Items.Clear()
            lvTaisho.Items.Clear()
            ReadAddress()
        End If

    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        Dim logUI As New frmLog
        logUI.ShowDialog()
    End Sub
End Class
