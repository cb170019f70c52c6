' A Windows Forms address book keeps category, name and mail-address rows in a DataTable bound to
' a grid, and reads and writes them as comma-separated text lines in the file named by
' MyAddressFile. MyAddressFile is read and written here but declared elsewhere. Load builds the
' columns before it reads the file, because LoadAddress fills columns that SetColumn creates.
' Save, Save As and Open all change MyAddressFile and the title bar. OldAddressList lets Cancel,
' or an abandoned Save As, put back the path the form opened with.
Option Strict Off
Option Explicit On 
Public Class frmAddress

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Path at form load, used to restore MyAddressFile when it has been cleared to "" and the user
    ''' leaves without choosing a new name.
    ''' </summary>
    Private OldAddressList As String
    Private myDataSet As System.Data.DataSet
    Private myDataTable As New System.Data.DataTable("AddressTable")
    Private myDataColumn As System.Data.DataColumn
    Private myDataRow As System.Data.DataRow

    '=====================================================
    'アドレス帳のカラムの設定
    '=====================================================
    Private Sub SetColumn()
        '種類
        myDataColumn = New System.Data.DataColumn
        myDataColumn.DataType = System.Type.GetType("System.String")
        ' Rows are read and written by these bracketed names in LoadAddress, but SaveAddress reads
        ' them by position 0, 1 and 2, so the column order is part of the file format.
        myDataColumn.ColumnName = "[BUNRUI]"
        myDataColumn.ReadOnly = False
        myDataColumn.Unique = False
        ' With nulls refused, a row cannot be added with a missing field, so every row SaveAddress
        ' reads has three values to join.
        myDataColumn.AllowDBNull = False
        myDataTable.Columns.Add(myDataColumn)

        '名前
        myDataColumn = New System.Data.DataColumn
        myDataColumn.DataType = System.Type.GetType("System.String")
        myDataColumn.ColumnName = "[SIMEI]"
        myDataColumn.ReadOnly = False
        myDataColumn.Unique = False
        myDataColumn.AllowDBNull = False
        myDataTable.Columns.Add(myDataColumn)

        'メールアドレス
        myDataColumn = New System.Data.DataColumn
        myDataColumn.DataType = System.Type.GetType("System.String")
        myDataColumn.ColumnName = "[MAILADDRESS]"
        myDataColumn.ReadOnly = False
        myDataColumn.Unique = False
        myDataColumn.AllowDBNull = False
        myDataTable.Columns.Add(myDataColumn)

        'データテーブルをデータセットに保存
        myDataSet = New DataSet
        myDataSet.Tables.Add(myDataTable)

        'グリッドにデータセットをバインド
        DataGrid1.SetDataBinding(myDataSet, "AddressTable")
    End Sub

    '=====================================================
    'アドレスファイルの読み込み
    '=====================================================
    Private Sub LoadAddress()
        Dim objFN As Integer        'ファイルハンドラ
        Dim objRec As String        '１レコードの内容
        Dim strEA() As String       '項目の内容
        Dim mymsg As String
        '追加
        Dim err2 As System.Exception

        ' The title is set before reading, so it already shows the path if the read then fails.
        Call ChangeTitle()

        'クリア
        myDataTable.Clear()

        Try
            objFN = FreeFile()
            FileOpen(objFN, MyAddressFile, OpenMode.Input)
            Do Until EOF(objFN)
                '１レコードの内容を読み込み
                objRec = LineInput(objFN)
                ' No quoting is handled, so a field with a comma inside shifts the later fields,
                ' and fields after the third are dropped; for example "a,b,c,d" keeps a, b and c.
                strEA = Split(objRec, ",")
                ' A blank line splits into one empty field, so blank lines, lines with fewer than
                ' three fields and lines with an empty category are skipped.
                If UBound(strEA) >= 2 AndAlso strEA(0).Length > 0 Then
                    'データソースに値を格納
                    myDataRow = myDataTable.NewRow()
                    myDataRow.Item("[BUNRUI]") = strEA(0)
                    myDataRow.Item("[SIMEI]") = strEA(1)
                    myDataRow.Item("[MAILADDRESS]") = strEA(2)
                    myDataTable.Rows.Add(myDataRow)
                End If
            Loop

            FileClose(objFN)
        Catch err2
            ' FileClose also runs when FileOpen failed, as when the file does not exist, which
            ' sends control to the message below.
            FileClose(objFN)
            ' With the marker value the path is cleared, so the form opens untitled and the next
            ' save asks for a name. With any other path the table stays empty and the path is
            ' kept, so saving creates that file.
            If MyAddressFile = "[新規作成]" Then
                'アドレスファイルをクリアする
                MyAddressFile = ""
            Else
                'エラーメッセージ表示
                mymsg = "ファイルが見つかりません。" & vbCrLf & MyAddressFile & "を新規に作成します。"
                MessageBox.Show(mymsg, MyAppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Try
    End Sub

    '=====================================================
    'Load処理
    '=====================================================
    Private Sub frmAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        OldAddressList = MyAddressFile

        'DB管理の設定
        Call SetColumn()

        'アドレスファイルの読み込み処理
        Call LoadAddress()

    End Sub

    '=====================================================
    '保存するボタン処理
    '=====================================================
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' With no file, Save As is shown. If it is cancelled, the old path is restored and the
        ' form still closes without writing. If writing fails, the form stays open.
        If MyAddressFile = "" Then
            ' NewNameSave always runs first. The form stays open only when a name was chosen but
            ' writing failed. A cancelled dialog leaves the path at "" and falls through.
            If Not NewNameSave() And MyAddressFile <> "" Then Exit Sub

            If MyAddressFile = "" Then
                'まだ空ならファイル名を元に戻す
                MyAddressFile = OldAddressList
            End If
        Else
            If Not SaveAddress() Then Exit Sub
        End If

        Me.Close()

    End Sub

    '=====================================================
    'キャンセルボタン処理
    '=====================================================
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' The path is put back only if it is empty. A name chosen through Open or Save As stays in
        ' effect even on Cancel.
        If MyAddressFile = "" Then
            MyAddressFile = OldAddressList
            Me.Close()
        Else
            Me.Close()
        End If
    End Sub

    '=====================================================
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        'クリア
        myDataTable.Clear()
        ' Emptying the path starts an untitled list, so the next Save goes through the Save As
        ' dialog.
        MyAddressFile = ""
        Call ChangeTitle()
    End Sub

    '=====================================================
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Call NewNameSave()
    End Sub

    '=====================================================
    ''' <summary>
    ''' True when the list was written under the chosen name.
    ''' </summary>
    Private Function NewNameSave() As Boolean
        Dim result As DialogResult

        'ダイアログを表示する
        result = SaveFileDialog1.ShowDialog()

        'OK で戻ってきたか調べる
        If result = DialogResult.OK Then
            'タイトル表示
            MyAddressFile = SaveFileDialog1.FileName
            Call ChangeTitle()

            '保存処理
            NewNameSave = SaveAddress()
            ' The config is written even when SaveAddress returned False, so it records the newly
            ' chosen path either way.
            Call WriteConfig()
        Else
            MessageBox.Show("ファイル名が指定されなかったため保存されませんでした。", _
                MyAppName, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Stop _
            )
            NewNameSave = False
        End If
    End Function

    '=====================================================
    ''' <summary>
    ''' False when the file could not be written; the error is shown.
    ''' </summary>
    Private Function SaveAddress() As Boolean
        Dim objFN As Integer        'ファイルハンドラ
        Dim objRec As String        '１レコードの内容
        Dim i As Integer

        Try
            objFN = FreeFile()
            ' Output mode replaces the file's whole content, so the file holds exactly the current
            ' rows, one line each.
            FileOpen(objFN, MyAddressFile, OpenMode.Output)

            For i = 0 To myDataTable.Rows.Count - 1 Step 1
                ' Example: a row with fields a, b and c is written as "a,b,c", which LoadAddress
                ' splits back into the same three fields.
                objRec = CStr(Me.myDataTable.Rows(i).Item(0))
                objRec = objRec & "," & Me.myDataTable.Rows(i).Item(1)
                objRec = objRec & "," & Me.myDataTable.Rows(i).Item(2)
                PrintLine(objFN, objRec)
            Next

            FileClose(objFN)
            Return True
        Catch err As System.Exception
            FileClose(objFN)
            MsgBox(err.Message)
            Return False
        End Try
    End Function

    '=====================================================
    Private Sub ChangeTitle()
        'タイトル変更
        Text = "アドレス帳("

        ' Example: for a path C:\x.txt the title becomes "アドレス帳(C:\x.txt)"; for an empty path it
        ' becomes "アドレス帳(無題)".
        If MyAddressFile = "" Then
            Text = Text & "無題)"
        Else
            Text = Text & MyAddressFile & ")"
        End If
    End Sub

    '=====================================================
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim result As DialogResult

        'ダイアログを表示する
        result = OpenFileDialog1.ShowDialog()

        'OK で戻ってきたか調べる
        If result = DialogResult.OK Then
            'タイトル表示
            MyAddressFile = OpenFileDialog1.FileName
            'アドレスファイルを読み込む
            Call LoadAddress()
            'コンフィグ書き込み処理
            Call WriteConfig()
        End If
    End Sub

End Class
