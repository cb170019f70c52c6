' Keeps the program's settings and schedule list in public module variables, and moves them to and
' from two text files in the data folder. ReadSchedule loads the tab-separated schedule file into
' parallel arrays indexed from 1 to SchCount, and SaveSchedule writes them back but leaves out any
' entry whose number is 0. A deletion therefore sets that number to 0, saves, then reads again.
' CheckSchedule scans the loaded arrays and raises SchAriFlg when an unsent entry is still in the
' future. ReadConfig parses "key:value" lines, and WriteConfig writes the same keys, padded with
' spaces that ReadConfig trims away.
Option Strict On
Imports System.IO
Module mdlCommon

	'クラス定数として使用(定数として扱う)    
    Public MyAppName As String = "差込メーラー"
    Public MyAppVersion As String = "Version1.4.1"
    Public MyAppUpdateDate As String = "2009/05/30"
    Public MyAppAuthor As String = "Presented By ヤマダＴ"
    ''' <summary>
    ''' Both data files and the default address list live in this folder under the user's Personal
    ''' folder.
    ''' </summary>
    Public MyDataFolder As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\差込メーラー"
    Public MyMailSendLog As String = MyDataFolder & "\sendlog.log"

    '基本設定情報保持
    Public MyFromAddress As String
    Public MyFromName As String
    Public MySmtpServer As String
    Public MySmtpPort As Integer = 25
    Public MySmtpCertKbn As Boolean
    Public MySmtpCertID As String
    Public MySmtpCertPwd As String
    Public MyAddressKbn As String = "FILE"
    Public MyBunrui As String
    Public MyAddressFile As String
    Public MyPopLogin As Boolean
    Public MyPopServer As String
    Public MyPopUser As String
    Public MyPopPwd As String
    Public MySleepTime As Long

    'ライセンス関連
    Public KaijoKey As String = "YOUR-UNLOCK-KEY"
    Public SeigenSu As Short = 20
    Public RiyoSeigen As Boolean
    Public MyKaijoKey As String
    Public NowBusy As Boolean

    'スケジュール関連
    Public SchCount As Integer
    ''' <summary>
    ''' Parallel arrays: the same index describes one schedule. Index 0 is never filled, so they
    ''' hold at most 1000 entries, at indexes 1 through SchCount.
    ''' </summary>
    Public SchNo(1000) As Integer
    Public SchStatus(1000) As Integer
    Public SchDateTime(1000) As Date
    Public SchTitle(1000) As String
    Public SchMailCount(1000) As Integer
    ''' <summary>
    ''' Indexed by the status code 0 to 3 and filled on every ReadSchedule, so labels exist before
    ''' any list is built.
    ''' </summary>
    Public SchStNm(3) As String
    Public SchProc As String
    ''' <summary>
    ''' SchMaxIdx is the highest schedule number seen, SchCurIdx is the selected schedule's number
    ''' (0 when adding), and SchIdx is that schedule's array position.
    ''' </summary>
    Public SchMaxIdx As Integer
    Public SchCurIdx As Integer
    Public SchIdx As Integer
    Public SchAriFlg As Boolean

    Public Sub ReadSchedule()

        Dim strBuf1 As String
        Dim cnt As Integer
        Dim rec() As String
        Dim IdxFileNo As Integer

        SchStNm(0) = "未送信"
        SchStNm(1) = "送信中"
        SchStNm(2) = "エラー"
        SchStNm(3) = "送信済"
        IdxFileNo = FreeFile()

        Try

            ' A missing file throws into the Catch, which leaves SchCount and the arrays as they
            ' were.
            FileOpen(IdxFileNo, MyDataFolder & "\SchIdx.dat", OpenMode.Input)

            Do Until EOF(IdxFileNo)
                ' Blank lines are skipped, so cnt counts only records.
                strBuf1 = Trim(LineInput(IdxFileNo))
                If strBuf1 <> "" Then
                    cnt = cnt + 1
                    ' Fields are number, status, mail count, date and title. If a field fails to
                    ' convert, the read jumps to the Catch, and SchCount keeps its old value even
                    ' though the earlier slots were already overwritten.
                    rec = Split(strBuf1, vbTab)
                    SchNo(cnt) = CInt(rec(0))
                    SchStatus(cnt) = CInt(rec(1))
                    SchMailCount(cnt) = CInt(rec(2))
                    SchDateTime(cnt) = CDate(rec(3))
                    SchTitle(cnt) = rec(4)
                End If
            Loop

            FileClose(IdxFileNo)
            ' Slots above the new count keep stale data but are ignored, because every loop stops
            ' at SchCount.
            SchCount = cnt

        Catch ex As Exception
            FileClose(IdxFileNo)
        End Try

    End Sub

    Public Sub CheckSchedule()

        Dim cnt As Integer

        SchAriFlg = False

        For cnt = 1 To SchCount
            ' Only entries that are unsent and strictly later than now count. Past-due or finished
            ' entries leave the flag False.
            If SchStatus(cnt) = SojuStatus.SchStatusState.Minso Then
                If SchDateTime(cnt) > Now Then
                    SchAriFlg = True
                End If
            End If
        Next cnt

    End Sub

    Public Sub SaveSchedule()

        Dim IdxFileNo As Integer
        Dim i As Integer
        Dim wk As String

        IdxFileNo = FreeFile()
        ' Output mode truncates, so the whole file is rebuilt from the arrays.
        FileOpen(IdxFileNo, MyDataFolder & "\SchIdx.dat", OpenMode.Output)

        For i = 1 To SchCount
            wk = SchNo(i) & vbTab & SchStatus(i) & vbTab & SchMailCount(i) & vbTab & SchDateTime(i) & vbTab & SchTitle(i)
            Debug.Print(wk)
            ' A number of 0 marks a deleted entry, which is dropped here. The next ReadSchedule
            ' then compacts the arrays.
            If SchNo(i) <> 0 Then
                PrintLine(IdxFileNo, wk)
            End If
        Next i

        FileClose(IdxFileNo)

    End Sub

    Public Sub ReadConfig()

        Dim file As Integer
        Dim line As String
        Dim tmp() As String
        Dim wk As String

        ' Reset on every read. Only a KEY line equal to KaijoKey clears it.
        RiyoSeigen = True

        Try
            file = FreeFile()

            FileOpen(file, MyDataFolder & "\mailsender.ini", OpenMode.Input)

            Do Until EOF(file)

                line = LineInput(file)

                ' tmp(1) holds only the text up to the next colon. A known key with no colon
                ' throws on tmp(1) and falls into the Catch.
                tmp = Split(line, ":")
                ' Trimming lets keys padded by WriteConfig, such as "FromName   ", match.
                wk = Trim(UCase(tmp(0)))

                If wk = "FROMADDRESS" Then
                    MyFromAddress = tmp(1)

                ElseIf wk = "FROMNAME" Then
                    MyFromName = tmp(1)

                ElseIf wk = "BUNRUI" Then
                    MyBunrui = tmp(1)

                ElseIf wk = "SMTPSERVER" Then
                    MySmtpServer = tmp(1)

                ElseIf wk = "SMTPPORT" Then
                    Try
                        ' An empty or non-numeric port makes CInt throw and falls back to 25.
                        MySmtpPort = CInt(tmp(1))
                    Catch ex As Exception
                        MySmtpPort = 25
                    End Try
                ElseIf wk = "SMTPCERTKBN" Then
                    ' CBool throws for text other than true or false, which sends the read to the
                    ' Catch. Otherwise the comparison below sets the final value.
                    MySmtpCertKbn = CBool(UCase(tmp(1)))
                    If UCase(tmp(1)) = "TRUE" Then
                        MySmtpCertKbn = True
                    Else
                        MySmtpCertKbn = False
                    End If
                ElseIf wk = "SMTPCERTID" Then
                    MySmtpCertID = tmp(1)
                ElseIf wk = "SMTPCERTPWD" Then
                    MySmtpCertPwd = tmp(1)
                ElseIf wk = "ADDRESSKBN" Then
                    MyAddressKbn = UCase(tmp(1))

                ElseIf wk = "ADDRESSLIST" Then
                    ' Keeps everything after the first colon, so for "AddressList:C:\a.csv" the
                    ' value is "C:\a.csv" and not just "C".
                    MyAddressFile = line.Substring(tmp(0).Length + 1, line.Length - tmp(0).Length - 1)
                    ' Either "default" or an empty value maps to address.csv in the data folder.
                    If LCase(MyAddressFile) = "default" Or MyAddressFile = "" Then
                        MyAddressFile = MyDataFolder & "\address.csv"
                    End If

                ElseIf wk = "POPLOGIN" Then
                    If UCase(tmp(1)) = "TRUE" Then
                        MyPopLogin = True
                    Else
                        MyPopLogin = False
                    End If
                ElseIf wk = "POPSERVER" Then
                    MyPopServer = tmp(1)
                ElseIf wk = "POPUSER" Then
                    MyPopUser = tmp(1)
                ElseIf wk = "POPPWD" Then
                    MyPopPwd = tmp(1)

                ElseIf wk = "SLEEPTIME" Then
                    ' A non-numeric value throws and ends the read in the Catch.
                    MySleepTime = CLng(tmp(1))

                ElseIf wk = "KEY" Then
                    MyKaijoKey = tmp(1)
                    If KaijoKey = MyKaijoKey Then
                        RiyoSeigen = False
                    End If
                End If


            Loop

            FileClose(file)

        Catch ex As Exception

            ' Closed first, so that saving the settings dialog can rewrite the file.
            FileClose(file)
            Dim frmC As frmConfig
            frmC = New frmConfig

            ' Set before the dialog opens, so the dialog starts from the default path.
            MyAddressFile = MyDataFolder & "\address.csv"

            frmC.ShowDialog()


            ' Dir returns "" when nothing matches, so an empty address file is created only if
            ' none exists.
            If Dir(MyAddressFile) = "" Then
                file = FreeFile()
                FileOpen(file, MyAddressFile, OpenMode.Output)
                FileClose(file)
            End If

        End Try

    End Sub

    Public Sub WriteConfig()

        Dim file As Integer

        Try

            file = FreeFile()

            ' Output mode replaces the whole file each time.
            FileOpen(file, MyDataFolder & "\mailsender.ini", OpenMode.Output)

            PrintLine(file, "FromAddress:" & MyFromAddress)
            ' The padding only aligns the colons. ReadConfig trims the keys, and the values follow
            ' the colon with no space.
            PrintLine(file, "FromName   :" & MyFromName)
            PrintLine(file, "Bunrui     :" & MyBunrui)
            PrintLine(file, "SmtpServer :" & MySmtpServer)
            PrintLine(file, "SmtpPort   :" & CStr(MySmtpPort))
            If MySmtpCertKbn Then
                PrintLine(file, "SmtpCertKbn:True")
            Else
                PrintLine(file, "SmtpCertKbn:False")
            End If
            PrintLine(file, "SmtpCertID :" & MySmtpCertID)
            PrintLine(file, "SmtpCertPWD:" & MySmtpCertPwd)
            PrintLine(file, "AddressKbn :" & MyAddressKbn)
            PrintLine(file, "AddressList:" & MyAddressFile)
            If MyPopLogin Then
                PrintLine(file, "PopLogin   :True")
            Else
                PrintLine(file, "PopLogin   :False")
            End If
            PrintLine(file, "PopServer  :" & MyPopServer)
            PrintLine(file, "PopUser    :" & MyPopUser)
            PrintLine(file, "PopPwd     :" & MyPopPwd)
            PrintLine(file, "SleepTime  :" & CStr(MySleepTime))
            ' The key line is written only when the check is lifted. Otherwise the next ReadConfig
            ' finds no KEY line and keeps RiyoSeigen True.
            If RiyoSeigen = False Then
                PrintLine(file, "Key        :" & MyKaijoKey)
            End If

            FileClose(file)

        Catch ex As Exception
            ' Write errors are shown to the user and not rethrown.
            MessageBox.Show(ex.Message, "基本設定(ini書き込み)")
        End Try

    End Sub

End Module
