Partial Class frmSchIndex
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstSchIdx As System.Windows.Forms.ListBox
    Friend WithEvents lstSchedule As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnUpd As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ckPast As System.Windows.Forms.CheckBox
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSchIndex))
        Me.lstSchIdx = New System.Windows.Forms.ListBox()
        Me.lstSchedule = New System.Windows.Forms.ListBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnUpd = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ckPast = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lstSchIdx
        '
        Me.lstSchIdx.ItemHeight = 12
        Me.lstSchIdx.Location = New System.Drawing.Point(120, 24)
        Me.lstSchIdx.Name = "lstSchIdx"
        Me.lstSchIdx.Size = New System.Drawing.Size(144, 64)
        Me.lstSchIdx.Sorted = True
        Me.lstSchIdx.TabIndex = 18
        Me.lstSchIdx.Visible = False
        '
        'lstSchedule
        '
        Me.lstSchedule.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstSchedule.ItemHeight = 12
        Me.lstSchedule.Location = New System.Drawing.Point(8, 8)
        Me.lstSchedule.Name = "lstSchedule"
        Me.lstSchedule.Size = New System.Drawing.Size(392, 136)
        Me.lstSchedule.Sorted = True
        Me.lstSchedule.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(8, 168)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "追加"
        '
        'btnUpd
        '
        Me.btnUpd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpd.Location = New System.Drawing.Point(88, 168)
        Me.btnUpd.Name = "btnUpd"
        Me.btnUpd.TabIndex = 4
        Me.btnUpd.Text = "変更"
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDel.Location = New System.Drawing.Point(168, 168)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.TabIndex = 5
        Me.btnDel.Text = "削除"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(328, 168)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "閉じる"
        '
        'ckPast
        '
        Me.ckPast.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ckPast.Checked = True
        Me.ckPast.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckPast.Location = New System.Drawing.Point(8, 148)
        Me.ckPast.Name = "ckPast"
        Me.ckPast.Size = New System.Drawing.Size(208, 16)
        Me.ckPast.TabIndex = 2
        Me.ckPast.Text = "時間が過ぎたものは表示しない"
        '
        'frmSchIndex
        '
        Me.AcceptButton = Me.btnAdd
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(408, 198)
        Me.Controls.Add(Me.ckPast)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUpd)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lstSchIdx)
        Me.Controls.Add(Me.lstSchedule)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSchIndex"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "スケジュール一覧"
        Me.ResumeLayout(False)

    End Sub

End Class
