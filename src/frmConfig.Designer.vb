<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        Me.txtSMTP = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFromName = New System.Windows.Forms.TextBox
        Me.txtFromAddress = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.txtPopServer = New System.Windows.Forms.TextBox
        Me.ckPopLogin = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPopPwd = New System.Windows.Forms.TextBox
        Me.txtPopUser = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSleepTime = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ckSmtpCertKbn = New System.Windows.Forms.CheckBox
        Me.txtSmtpPort = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtSmtpCertPwd = New System.Windows.Forms.TextBox
        Me.txtSmtpCertID = New System.Windows.Forms.TextBox
        Me.txtBunrui = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtKaijoKey = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSMTP
        '
        Me.txtSMTP.Location = New System.Drawing.Point(8, 34)
        Me.txtSMTP.Name = "txtSMTP"
        Me.txtSMTP.Size = New System.Drawing.Size(184, 19)
        Me.txtSMTP.TabIndex = 1
        Me.txtSMTP.Text = "smtp.mail.example"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "サーバー"
        '
        'txtFromName
        '
        Me.txtFromName.Location = New System.Drawing.Point(8, 72)
        Me.txtFromName.Name = "txtFromName"
        Me.txtFromName.Size = New System.Drawing.Size(80, 19)
        Me.txtFromName.TabIndex = 13
        Me.txtFromName.Text = "山田太郎"
        '
        'txtFromAddress
        '
        Me.txtFromAddress.Location = New System.Drawing.Point(8, 34)
        Me.txtFromAddress.Name = "txtFromAddress"
        Me.txtFromAddress.Size = New System.Drawing.Size(184, 19)
        Me.txtFromAddress.TabIndex = 12
        Me.txtFromAddress.Text = "sender@mail.example"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "差出人名"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "差出人アドレス"
        '
        'btnSave
        '
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSave.Location = New System.Drawing.Point(8, 258)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 24)
        Me.btnSave.TabIndex = 18
        Me.btnSave.Text = "保存"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(339, 258)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "キャンセル"
        '
        'txtPopServer
        '
        Me.txtPopServer.Location = New System.Drawing.Point(8, 54)
        Me.txtPopServer.Name = "txtPopServer"
        Me.txtPopServer.Size = New System.Drawing.Size(184, 19)
        Me.txtPopServer.TabIndex = 8
        '
        'ckPopLogin
        '
        Me.ckPopLogin.Location = New System.Drawing.Point(8, 18)
        Me.ckPopLogin.Name = "ckPopLogin"
        Me.ckPopLogin.Size = New System.Drawing.Size(152, 16)
        Me.ckPopLogin.TabIndex = 7
        Me.ckPopLogin.Text = "送信前にログオンが必要"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPopServer)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtPopPwd)
        Me.GroupBox1.Controls.Add(Me.txtPopUser)
        Me.GroupBox1.Controls.Add(Me.ckPopLogin)
        Me.GroupBox1.Location = New System.Drawing.Point(214, 115)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 134)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "受信メールサーバー(POP)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 102)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 12)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "パスワード"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 12)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "ユーザーＩＤ"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "サーバー"
        '
        'txtPopPwd
        '
        Me.txtPopPwd.Location = New System.Drawing.Point(72, 102)
        Me.txtPopPwd.Name = "txtPopPwd"
        Me.txtPopPwd.PasswordChar = "*"c
        Me.txtPopPwd.Size = New System.Drawing.Size(120, 19)
        Me.txtPopPwd.TabIndex = 10
        '
        'txtPopUser
        '
        Me.txtPopUser.Location = New System.Drawing.Point(72, 78)
        Me.txtPopUser.Name = "txtPopUser"
        Me.txtPopUser.Size = New System.Drawing.Size(120, 19)
        Me.txtPopUser.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 174)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 15)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "送信間隔(ミリ秒)"
        '
        'txtSleepTime
        '
        Me.txtSleepTime.Location = New System.Drawing.Point(98, 171)
        Me.txtSleepTime.Name = "txtSleepTime"
        Me.txtSleepTime.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtSleepTime.Size = New System.Drawing.Size(40, 19)
        Me.txtSleepTime.TabIndex = 6
        Me.txtSleepTime.Text = "0"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtSleepTime)
        Me.GroupBox2.Controls.Add(Me.ckSmtpCertKbn)
        Me.GroupBox2.Controls.Add(Me.txtSmtpPort)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtSMTP)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtSmtpCertPwd)
        Me.GroupBox2.Controls.Add(Me.txtSmtpCertID)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 204)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "送信メールサーバー(SMTP)"
        '
        'ckSmtpCertKbn
        '
        Me.ckSmtpCertKbn.AutoSize = True
        Me.ckSmtpCertKbn.Location = New System.Drawing.Point(10, 96)
        Me.ckSmtpCertKbn.Name = "ckSmtpCertKbn"
        Me.ckSmtpCertKbn.Size = New System.Drawing.Size(108, 16)
        Me.ckSmtpCertKbn.TabIndex = 3
        Me.ckSmtpCertKbn.Text = "認証を必要とする"
        Me.ckSmtpCertKbn.UseVisualStyleBackColor = True
        '
        'txtSmtpPort
        '
        Me.txtSmtpPort.Location = New System.Drawing.Point(10, 70)
        Me.txtSmtpPort.Name = "txtSmtpPort"
        Me.txtSmtpPort.Size = New System.Drawing.Size(55, 19)
        Me.txtSmtpPort.TabIndex = 2
        Me.txtSmtpPort.Text = "25"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 142)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 12)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "パスワード"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 12)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "ポート番号"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 118)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 12)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "ユーザーＩＤ"
        '
        'txtSmtpCertPwd
        '
        Me.txtSmtpCertPwd.Enabled = False
        Me.txtSmtpCertPwd.Location = New System.Drawing.Point(72, 142)
        Me.txtSmtpCertPwd.Name = "txtSmtpCertPwd"
        Me.txtSmtpCertPwd.PasswordChar = "*"c
        Me.txtSmtpCertPwd.Size = New System.Drawing.Size(120, 19)
        Me.txtSmtpCertPwd.TabIndex = 5
        '
        'txtSmtpCertID
        '
        Me.txtSmtpCertID.Enabled = False
        Me.txtSmtpCertID.Location = New System.Drawing.Point(72, 118)
        Me.txtSmtpCertID.Name = "txtSmtpCertID"
        Me.txtSmtpCertID.Size = New System.Drawing.Size(120, 19)
        Me.txtSmtpCertID.TabIndex = 4
        '
        'txtBunrui
        '
        Me.txtBunrui.Location = New System.Drawing.Point(95, 72)
        Me.txtBunrui.Name = "txtBunrui"
        Me.txtBunrui.Size = New System.Drawing.Size(80, 19)
        Me.txtBunrui.TabIndex = 14
        Me.txtBunrui.Text = "サンプル商事"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(95, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 12)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "分類(確認用)"
        '
        'txtKaijoKey
        '
        Me.txtKaijoKey.Location = New System.Drawing.Point(92, 222)
        Me.txtKaijoKey.Name = "txtKaijoKey"
        Me.txtKaijoKey.PasswordChar = "*"c
        Me.txtKaijoKey.Size = New System.Drawing.Size(112, 19)
        Me.txtKaijoKey.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 224)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 12)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "制限解除キー"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtFromName)
        Me.GroupBox3.Controls.Add(Me.txtFromAddress)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtBunrui)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(214, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(197, 101)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "差出人"
        '
        'frmConfig
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(421, 288)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtKaijoKey)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtSMTP As System.Windows.Forms.TextBox
    Friend WithEvents txtFromName As System.Windows.Forms.TextBox
    Friend WithEvents txtFromAddress As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtPopServer As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPopUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPopPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ckPopLogin As System.Windows.Forms.CheckBox
    Friend WithEvents txtSleepTime As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtKaijoKey As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ckSmtpCertKbn As System.Windows.Forms.CheckBox
    Friend WithEvents txtSmtpPort As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSmtpCertPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtSmtpCertID As System.Windows.Forms.TextBox
    Friend WithEvents txtBunrui As System.Windows.Forms.TextBox
End Class
