<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKaniPass
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents cmdTouroku As System.Windows.Forms.Button
	Public WithEvents txtUser As System.Windows.Forms.TextBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdOnline As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents lbZan As System.Windows.Forms.Label
	Public WithEvents lbUserInfo As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lbMSG As System.Windows.Forms.Label
	Public WithEvents lbComment As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKaniPass))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Timer1 = New System.Windows.Forms.Timer(components)
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cmdTouroku = New System.Windows.Forms.Button
		Me.txtUser = New System.Windows.Forms.TextBox
		Me.cmdOnline = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.lbZan = New System.Windows.Forms.Label
		Me.lbUserInfo = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.lbMSG = New System.Windows.Forms.Label
		Me.lbComment = New System.Windows.Forms.Label
		Me.cmdEnd = New System.Windows.Forms.Button
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Timer1
		'
		Me.Timer1.Interval = 1
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.cmdTouroku)
		Me.Frame1.Controls.Add(Me.txtUser)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(286, 128)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(189, 101)
		Me.Frame1.TabIndex = 10
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "ライセンス登録"
		'
		'cmdTouroku
		'
		Me.cmdTouroku.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTouroku.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTouroku.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTouroku.Location = New System.Drawing.Point(84, 60)
		Me.cmdTouroku.Name = "cmdTouroku"
		Me.cmdTouroku.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTouroku.Size = New System.Drawing.Size(97, 31)
		Me.cmdTouroku.TabIndex = 12
		Me.cmdTouroku.Text = "ライセンス登録"
		Me.cmdTouroku.UseVisualStyleBackColor = False
		'
		'txtUser
		'
		Me.txtUser.AcceptsReturn = True
		Me.txtUser.BackColor = System.Drawing.SystemColors.Window
		Me.txtUser.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUser.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUser.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.txtUser.Location = New System.Drawing.Point(12, 22)
		Me.txtUser.MaxLength = 0
		Me.txtUser.Name = "txtUser"
		Me.txtUser.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUser.Size = New System.Drawing.Size(169, 19)
		Me.txtUser.TabIndex = 11
		'
		'cmdOnline
		'
		Me.cmdOnline.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOnline.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOnline.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOnline.Location = New System.Drawing.Point(372, 53)
		Me.cmdOnline.Name = "cmdOnline"
		Me.cmdOnline.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOnline.Size = New System.Drawing.Size(105, 31)
		Me.cmdOnline.TabIndex = 3
		Me.cmdOnline.Text = "オンライン申請(&O)"
		Me.cmdOnline.UseVisualStyleBackColor = False
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(372, 16)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(105, 31)
		Me.cmdClose.TabIndex = 2
		Me.cmdClose.Text = "あとで登録(&C)"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'lbZan
		'
		Me.lbZan.BackColor = System.Drawing.SystemColors.Control
		Me.lbZan.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbZan.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lbZan.ForeColor = System.Drawing.Color.Red
		Me.lbZan.Location = New System.Drawing.Point(26, 80)
		Me.lbZan.Name = "lbZan"
		Me.lbZan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbZan.Size = New System.Drawing.Size(307, 19)
		Me.lbZan.TabIndex = 13
		Me.lbZan.Text = "*"
		Me.lbZan.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lbUserInfo
		'
		Me.lbUserInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lbUserInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbUserInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbUserInfo.Location = New System.Drawing.Point(126, 104)
		Me.lbUserInfo.Name = "lbUserInfo"
		Me.lbUserInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbUserInfo.Size = New System.Drawing.Size(237, 15)
		Me.lbUserInfo.TabIndex = 9
		Me.lbUserInfo.Text = "*"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(8, 210)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(265, 19)
		Me.Label6.TabIndex = 8
		Me.Label6.Text = "④入金確認後、ライセンス番号をメール致します。"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 170)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(265, 32)
		Me.Label5.TabIndex = 7
		Me.Label5.Text = "③メールに記載されている振込先に送金下さい。販売店経由の場合は、不要です。"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 148)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(265, 19)
		Me.Label4.TabIndex = 6
		Me.Label4.Text = "②登録のご確認のメールを弊社から返信します。"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 126)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(265, 19)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "①オンライン申請（お客様情報を記入下さい）"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(4, 104)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(111, 17)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "製品登録までの流れ"
		'
		'lbMSG
		'
		Me.lbMSG.BackColor = System.Drawing.SystemColors.Control
		Me.lbMSG.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbMSG.ForeColor = System.Drawing.Color.Black
		Me.lbMSG.Location = New System.Drawing.Point(4, 32)
		Me.lbMSG.Name = "lbMSG"
		Me.lbMSG.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbMSG.Size = New System.Drawing.Size(359, 41)
		Me.lbMSG.TabIndex = 1
		Me.lbMSG.Text = "*"
		'
		'lbComment
		'
		Me.lbComment.BackColor = System.Drawing.SystemColors.Control
		Me.lbComment.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbComment.ForeColor = System.Drawing.Color.Red
		Me.lbComment.Location = New System.Drawing.Point(6, 8)
		Me.lbComment.Name = "lbComment"
		Me.lbComment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbComment.Size = New System.Drawing.Size(357, 19)
		Me.lbComment.TabIndex = 0
		Me.lbComment.Text = "注意!!  本製品は、フリーウェアではありません。"
		'
		'cmdEnd
		'
		Me.cmdEnd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEnd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEnd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEnd.Location = New System.Drawing.Point(372, 88)
		Me.cmdEnd.Name = "cmdEnd"
		Me.cmdEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEnd.Size = New System.Drawing.Size(105, 31)
		Me.cmdEnd.TabIndex = 14
		Me.cmdEnd.Text = "終了(&X)"
		Me.cmdEnd.UseVisualStyleBackColor = False
		Me.cmdEnd.Visible = False
		'
		'frmKaniPass
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(480, 236)
		Me.Controls.Add(Me.cmdEnd)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.cmdOnline)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.lbZan)
		Me.Controls.Add(Me.lbUserInfo)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lbMSG)
		Me.Controls.Add(Me.lbComment)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(192, 214)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmKaniPass"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "ユーザー登録"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents cmdEnd As System.Windows.Forms.Button
#End Region 
End Class
