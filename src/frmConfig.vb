''' <summary>
''' Moves mail and account settings between shared module-level variables and the form's controls.
''' Load copies the stored values into the fields, and the save button reads them back, trimming
''' sender and SMTP text, before WriteConfig persists them. The POP fields and the SMTP credential
''' fields are enabled only while their check box is ticked.
''' </summary>
Public Class frmConfig

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Every field is read into its variable before WriteConfig runs, so WriteConfig sees the whole
    ''' new set at once. POP server, user and password are stored untrimmed, unlike the sender and
    ''' SMTP fields.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        MyFromAddress = Trim(txtFromAddress.Text)
        MyFromName = Trim(txtFromName.Text)
        MyBunrui = Trim(txtBunrui.Text)

        MySmtpServer = Trim(txtSMTP.Text)
        Try
            ' CInt throws on empty or non-numeric text, so such a port falls back to 25.
            MySmtpPort = CInt(txtSmtpPort.Text)
        Catch ex As Exception
            MySmtpPort = 25
        End Try
        If ckSmtpCertKbn.Checked Then
            MySmtpCertKbn = True
        Else
            MySmtpCertKbn = False
        End If
        MySmtpCertID = Trim(txtSmtpCertID.Text)
        MySmtpCertPwd = Trim(txtSmtpCertPwd.Text)

        ' The address source is always set to "FILE". An existing MyAddressFile is kept, and only
        ' an empty one gets address.csv under MyDataFolder.
        MyAddressKbn = "FILE"
        If MyAddressFile = "" Then
            MyAddressFile = MyDataFolder & "\address.csv"
        End If

        If ckPopLogin.Checked Then
            MyPopLogin = True
        Else
            MyPopLogin = False
        End If
        MyPopServer = txtPopServer.Text
        MyPopUser = txtPopUser.Text
        MyPopPwd = txtPopPwd.Text
        ' Val gives 0 for empty or non-numeric text, so such a field means no pause.
        MySleepTime = CLng(Val(txtSleepTime.Text))

        MyKaijoKey = txtKaijoKey.Text
        ' Only text exactly equal to KaijoKey clears RiyoSeigen; any other text, empty included,
        ' sets it to True. The message shows only when RiyoSeigen was still True, so only the save
        ' that first clears it shows the message.
        If MyKaijoKey = KaijoKey Then
            If RiyoSeigen Then MessageBox.Show("利用制限が解除されました。" + vbCrLf + "設定を有効にするにはアプリケーションを再起動してください。", MyAppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            RiyoSeigen = False
        Else
            RiyoSeigen = True
        End If

        WriteConfig()
    End Sub

    Private Sub frmConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtFromAddress.Text = MyFromAddress
        txtFromName.Text = MyFromName
        txtBunrui.Text = MyBunrui

        txtSMTP.Text = MySmtpServer
        txtSmtpPort.Text = CStr(MySmtpPort)
        If MySmtpCertKbn Then
            ckSmtpCertKbn.Checked = True
        Else
            ckSmtpCertKbn.Checked = False
        End If
        txtSmtpCertID.Text = MySmtpCertID
        txtSmtpCertPwd.Text = MySmtpCertPwd

        If MyPopLogin Then
            ckPopLogin.Checked = True
        Else
            ckPopLogin.Checked = False
        End If
        txtPopServer.Text = MyPopServer
        txtPopUser.Text = MyPopUser
        txtPopPwd.Text = MyPopPwd

        ' A stored 0 shows as "0", which Val reads back as 0 on save.
        txtSleepTime.Text = CStr(MySleepTime)

        txtKaijoKey.Text = MyKaijoKey

        ' Setting Checked raises CheckedChanged only when the value changes, so this block applies
        ' the POP enabled state even when it does not.
        If ckPopLogin.Checked Then
            txtPopServer.Enabled = True
            txtPopUser.Enabled = True
            txtPopPwd.Enabled = True
        Else
            txtPopServer.Enabled = False
            txtPopUser.Enabled = False
            txtPopPwd.Enabled = False
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rslt As DialogResult

        rslt = OpenFileDialog1.ShowDialog()

    End Sub

    ''' <summary>
    ''' Keeps the three POP fields enabled only while POP login is ticked.
    ''' </summary>
    Private Sub ckPopLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckPopLogin.CheckedChanged
        If ckPopLogin.Checked Then
            txtPopServer.Enabled = True
            txtPopUser.Enabled = True
            txtPopPwd.Enabled = True
        Else
            txtPopServer.Enabled = False
            txtPopUser.Enabled = False
            txtPopPwd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the credential ID and password fields enabled only while SMTP authentication is
    ''' ticked.
    ''' </summary>
    Private Sub ckSmtpCertKbn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSmtpCertKbn.CheckedChanged
        If ckSmtpCertKbn.Checked Then
            txtSmtpCertID.Enabled = True
            txtSmtpCertPwd.Enabled = True
        Else
            txtSmtpCertID.Enabled = False
            txtSmtpCertPwd.Enabled = False
        End If
    End Sub
End Class
