Partial Class frmSchedule
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpSch As System.Windows.Forms.GroupBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtBody As System.Windows.Forms.TextBox
    Friend WithEvents txtMinute As System.Windows.Forms.TextBox
    Friend WithEvents txtHour As System.Windows.Forms.TextBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpKoho As System.Windows.Forms.GroupBox
    Friend WithEvents lvKoho As System.Windows.Forms.ListView
    Friend WithEvents lvTemp As System.Windows.Forms.ListView
    Friend WithEvents btnSelectTaisho As System.Windows.Forms.Button
    Friend WithEvents btnSelectKoho As System.Windows.Forms.Button
    Friend WithEvents btnAllTaisho As System.Windows.Forms.Button
    Friend WithEvents btnAllKoho As System.Windows.Forms.Button
    Friend WithEvents grpTaisho As System.Windows.Forms.GroupBox
    Friend WithEvents lvTaisho As System.Windows.Forms.ListView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnGoProc As System.Windows.Forms.Button
    Friend WithEvents btnCheckSend As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchedule))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.grpKoho = New System.Windows.Forms.GroupBox
        Me.lvKoho = New System.Windows.Forms.ListView
        Me.lvTemp = New System.Windows.Forms.ListView
        Me.btnSelectTaisho = New System.Windows.Forms.Button
        Me.btnSelectKoho = New System.Windows.Forms.Button
        Me.btnAllTaisho = New System.Windows.Forms.Button
        Me.btnAllKoho = New System.Windows.Forms.Button
        Me.grpTaisho = New System.Windows.Forms.GroupBox
        Me.lvTaisho = New System.Windows.Forms.ListView
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnGoProc = New System.Windows.Forms.Button
        Me.btnCheckSend = New System.Windows.Forms.Button
        Me.grpSch = New System.Windows.Forms.GroupBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtBody = New System.Windows.Forms.TextBox
        Me.txtMinute = New System.Windows.Forms.TextBox
        Me.txtHour = New System.Windows.Forms.TextBox
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.grpKoho.SuspendLayout()
        Me.grpTaisho.SuspendLayout()
        Me.grpSch.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnGoProc)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCheckSend)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpSch)
        Me.SplitContainer1.Size = New System.Drawing.Size(629, 386)
        Me.SplitContainer1.SplitterDistance = 304
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.grpKoho)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lvTemp)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnSelectTaisho)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnSelectKoho)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnAllTaisho)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnAllKoho)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.grpTaisho)
        Me.SplitContainer2.Size = New System.Drawing.Size(304, 386)
        Me.SplitContainer2.SplitterDistance = 191
        Me.SplitContainer2.TabIndex = 0
        '
        'grpKoho
        '
        Me.grpKoho.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpKoho.Controls.Add(Me.lvKoho)
        Me.grpKoho.Location = New System.Drawing.Point(3, 3)
        Me.grpKoho.Name = "grpKoho"
        Me.grpKoho.Size = New System.Drawing.Size(298, 152)
        Me.grpKoho.TabIndex = 13
        Me.grpKoho.TabStop = False
        Me.grpKoho.Text = "アドレス一覧"
        '
        'lvKoho
        '
        Me.lvKoho.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvKoho.HideSelection = False
        Me.lvKoho.Location = New System.Drawing.Point(8, 16)
        Me.lvKoho.Name = "lvKoho"
        Me.lvKoho.Size = New System.Drawing.Size(284, 124)
        Me.lvKoho.TabIndex = 8
        Me.lvKoho.UseCompatibleStateImageBehavior = False
        Me.lvKoho.View = System.Windows.Forms.View.List
        '
        'lvTemp
        '
        Me.lvTemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvTemp.HideSelection = False
        Me.lvTemp.Location = New System.Drawing.Point(126, 114)
        Me.lvTemp.Name = "lvTemp"
        Me.lvTemp.Size = New System.Drawing.Size(90, 65)
        Me.lvTemp.TabIndex = 14
        Me.lvTemp.UseCompatibleStateImageBehavior = False
        Me.lvTemp.View = System.Windows.Forms.View.List
        Me.lvTemp.Visible = False
        '
        'btnSelectTaisho
        '
        Me.btnSelectTaisho.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectTaisho.Location = New System.Drawing.Point(6, 162)
        Me.btnSelectTaisho.Name = "btnSelectTaisho"
        Me.btnSelectTaisho.Size = New System.Drawing.Size(40, 23)
        Me.btnSelectTaisho.TabIndex = 14
        Me.btnSelectTaisho.Text = "↓"
        '
        'btnSelectKoho
        '
        Me.btnSelectKoho.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectKoho.Location = New System.Drawing.Point(46, 162)
        Me.btnSelectKoho.Name = "btnSelectKoho"
        Me.btnSelectKoho.Size = New System.Drawing.Size(40, 23)
        Me.btnSelectKoho.TabIndex = 15
        Me.btnSelectKoho.Text = "↑"
        '
        'btnAllTaisho
        '
        Me.btnAllTaisho.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAllTaisho.Location = New System.Drawing.Point(184, 161)
        Me.btnAllTaisho.Name = "btnAllTaisho"
        Me.btnAllTaisho.Size = New System.Drawing.Size(56, 23)
        Me.btnAllTaisho.TabIndex = 16
        Me.btnAllTaisho.Text = "全て↓"
        '
        'btnAllKoho
        '
        Me.btnAllKoho.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAllKoho.Location = New System.Drawing.Point(240, 161)
        Me.btnAllKoho.Name = "btnAllKoho"
        Me.btnAllKoho.Size = New System.Drawing.Size(56, 23)
        Me.btnAllKoho.TabIndex = 17
        Me.btnAllKoho.Text = "全て↑"
        '
        'grpTaisho
        '
        Me.grpTaisho.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTaisho.Controls.Add(Me.lvTaisho)
        Me.grpTaisho.Location = New System.Drawing.Point(6, 3)
        Me.grpTaisho.Name = "grpTaisho"
        Me.grpTaisho.Size = New System.Drawing.Size(289, 176)
        Me.grpTaisho.TabIndex = 14
        Me.grpTaisho.TabStop = False
        Me.grpTaisho.Text = "送信先一覧"
        '
        'lvTaisho
        '
        Me.lvTaisho.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvTaisho.HideSelection = False
        Me.lvTaisho.Location = New System.Drawing.Point(8, 18)
        Me.lvTaisho.Name = "lvTaisho"
        Me.lvTaisho.Size = New System.Drawing.Size(273, 147)
        Me.lvTaisho.TabIndex = 15
        Me.lvTaisho.UseCompatibleStateImageBehavior = False
        Me.lvTaisho.View = System.Windows.Forms.View.List
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(246, 350)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 29
        Me.btnCancel.Text = "キャンセル"
        '
        'btnGoProc
        '
        Me.btnGoProc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGoProc.Location = New System.Drawing.Point(87, 350)
        Me.btnGoProc.Name = "btnGoProc"
        Me.btnGoProc.Size = New System.Drawing.Size(76, 24)
        Me.btnGoProc.TabIndex = 28
        Me.btnGoProc.Text = "登録"
        '
        'btnCheckSend
        '
        Me.btnCheckSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCheckSend.Location = New System.Drawing.Point(11, 350)
        Me.btnCheckSend.Name = "btnCheckSend"
        Me.btnCheckSend.Size = New System.Drawing.Size(73, 24)
        Me.btnCheckSend.TabIndex = 27
        Me.btnCheckSend.Text = "テスト送信"
        '
        'grpSch
        '
        Me.grpSch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSch.Controls.Add(Me.txtTitle)
        Me.grpSch.Controls.Add(Me.txtBody)
        Me.grpSch.Controls.Add(Me.txtMinute)
        Me.grpSch.Controls.Add(Me.txtHour)
        Me.grpSch.Controls.Add(Me.dtpDate)
        Me.grpSch.Controls.Add(Me.Label8)
        Me.grpSch.Controls.Add(Me.Label7)
        Me.grpSch.Controls.Add(Me.Label6)
        Me.grpSch.Controls.Add(Me.Label5)
        Me.grpSch.Controls.Add(Me.Label4)
        Me.grpSch.Location = New System.Drawing.Point(3, 3)
        Me.grpSch.Name = "grpSch"
        Me.grpSch.Size = New System.Drawing.Size(315, 341)
        Me.grpSch.TabIndex = 26
        Me.grpSch.TabStop = False
        Me.grpSch.Text = "メール送信内容"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(8, 56)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(301, 19)
        Me.txtTitle.TabIndex = 4
        Me.txtTitle.Text = "タイトル"
        '
        'txtBody
        '
        Me.txtBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBody.Location = New System.Drawing.Point(8, 96)
        Me.txtBody.Multiline = True
        Me.txtBody.Name = "txtBody"
        Me.txtBody.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBody.Size = New System.Drawing.Size(299, 237)
        Me.txtBody.TabIndex = 5
        Me.txtBody.Text = "本文"
        '
        'txtMinute
        '
        Me.txtMinute.Location = New System.Drawing.Point(216, 16)
        Me.txtMinute.MaxLength = 2
        Me.txtMinute.Name = "txtMinute"
        Me.txtMinute.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtMinute.Size = New System.Drawing.Size(32, 19)
        Me.txtMinute.TabIndex = 3
        Me.txtMinute.Text = "30"
        '
        'txtHour
        '
        Me.txtHour.Location = New System.Drawing.Point(168, 16)
        Me.txtHour.MaxLength = 2
        Me.txtHour.Name = "txtHour"
        Me.txtHour.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtHour.Size = New System.Drawing.Size(32, 19)
        Me.txtHour.TabIndex = 2
        Me.txtHour.Text = "10"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(64, 16)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(96, 19)
        Me.dtpDate.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "本文"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 12)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "タイトル"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(248, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "分"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(200, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "時"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "送信日時"
        '
        'frmSchedule
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(629, 386)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSchedule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "スケジュール"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.grpKoho.ResumeLayout(False)
        Me.grpTaisho.ResumeLayout(False)
        Me.grpSch.ResumeLayout(False)
        Me.grpSch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
