''' <summary>
''' Shows the mail send log in a text box when the form opens, creating an empty log file first if
''' it cannot be opened for reading, and lets the user empty that file and close the form.
''' </summary>
Public Class frmLog

    Private Sub frmLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = MyAppName & "(送信ログ)"

        Dim filenum As Integer

        Dim buf As String = "" 'ファイルから読んだデータを入れる変数を宣言する
        Dim alltext As String = "" 'すべてのテキストを入れる変数を宣言する

        filenum = FreeFile() 'ファイル番号を取得する
        Try
            'ファイルを開く
            FileOpen(filenum, MyMailSendLog, OpenMode.Input)
        Catch ex As Exception
            'ファイルを開く
            FileOpen(filenum, MyMailSendLog, OpenMode.Output)
            ' Opening for output creates an empty file, so reopening it for input below succeeds
            ' and the loop ends at once.
            FileClose(filenum)
            FileOpen(filenum, MyMailSendLog, OpenMode.Input)
        End Try
        Do While EOF(filenum) = False 'ファイルの終端まで繰り返す
            buf = LineInput(filenum) '1行読み込む
            ' LineInput drops each line ending, so one is added back, which also leaves a trailing
            ' line break.
            alltext &= buf & vbCrLf '文字列を追加する
        Loop
        FileClose() 'すべてのファイルを閉じる
        'ファイル読み込み終了------------------------------------------------

        txtSendLog.Text = alltext
        ' Puts the caret at the start with nothing selected.
        txtSendLog.SelectionStart = 0
        txtSendLog.SelectionLength = 0


    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        txtSendLog.Text = ""

        'ログファイルを消去します。

        Dim filenum As Integer ' ファイル番号
        filenum = FreeFile()
        ' Output mode cuts the existing log to zero length.
        FileOpen(filenum, MyMailSendLog, OpenMode.Output) '上書モードで開く
        FileClose(filenum) ' ファイルを閉じる
        MessageBox.Show("ログを消去しました。", MyAppName)
        Me.Close()

    End Sub
End Class
