<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionBunkatu
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtName12 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber12 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName11 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber11 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName10 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber10 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName09 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber09 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName08 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber08 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName07 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber07 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName06 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber06 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName05 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber05 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName04 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber04 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName03 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber03 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName02 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber02 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtName01 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtNumber01 = New WakoTextBoxEx.WakoTextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtStart = New WakoTextBoxEx.WakoTextBoxEx()
        Me.txtLength = New WakoTextBoxEx.WakoTextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtLength)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtStart)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtName12)
        Me.GroupBox1.Controls.Add(Me.txtNumber12)
        Me.GroupBox1.Controls.Add(Me.txtName11)
        Me.GroupBox1.Controls.Add(Me.txtNumber11)
        Me.GroupBox1.Controls.Add(Me.txtName10)
        Me.GroupBox1.Controls.Add(Me.txtNumber10)
        Me.GroupBox1.Controls.Add(Me.txtName09)
        Me.GroupBox1.Controls.Add(Me.txtNumber09)
        Me.GroupBox1.Controls.Add(Me.txtName08)
        Me.GroupBox1.Controls.Add(Me.txtNumber08)
        Me.GroupBox1.Controls.Add(Me.txtName07)
        Me.GroupBox1.Controls.Add(Me.txtNumber07)
        Me.GroupBox1.Controls.Add(Me.txtName06)
        Me.GroupBox1.Controls.Add(Me.txtNumber06)
        Me.GroupBox1.Controls.Add(Me.txtName05)
        Me.GroupBox1.Controls.Add(Me.txtNumber05)
        Me.GroupBox1.Controls.Add(Me.txtName04)
        Me.GroupBox1.Controls.Add(Me.txtNumber04)
        Me.GroupBox1.Controls.Add(Me.txtName03)
        Me.GroupBox1.Controls.Add(Me.txtNumber03)
        Me.GroupBox1.Controls.Add(Me.txtName02)
        Me.GroupBox1.Controls.Add(Me.txtNumber02)
        Me.GroupBox1.Controls.Add(Me.txtName01)
        Me.GroupBox1.Controls.Add(Me.txtNumber01)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(299, 473)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "分割データ"
        '
        'txtName12
        '
        Me.txtName12.BackColor = System.Drawing.Color.White
        Me.txtName12.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName12.Location = New System.Drawing.Point(115, 371)
        Me.txtName12.Name = "txtName12"
        Me.txtName12.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName12.OutBackColor = System.Drawing.Color.White
        Me.txtName12.Size = New System.Drawing.Size(146, 22)
        Me.txtName12.TabIndex = 25
        '
        'txtNumber12
        '
        Me.txtNumber12.BackColor = System.Drawing.Color.White
        Me.txtNumber12.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber12.Location = New System.Drawing.Point(25, 371)
        Me.txtNumber12.Name = "txtNumber12"
        Me.txtNumber12.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber12.OutBackColor = System.Drawing.Color.White
        Me.txtNumber12.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber12.TabIndex = 24
        '
        'txtName11
        '
        Me.txtName11.BackColor = System.Drawing.Color.White
        Me.txtName11.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName11.Location = New System.Drawing.Point(115, 343)
        Me.txtName11.Name = "txtName11"
        Me.txtName11.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName11.OutBackColor = System.Drawing.Color.White
        Me.txtName11.Size = New System.Drawing.Size(146, 22)
        Me.txtName11.TabIndex = 23
        '
        'txtNumber11
        '
        Me.txtNumber11.BackColor = System.Drawing.Color.White
        Me.txtNumber11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber11.Location = New System.Drawing.Point(25, 343)
        Me.txtNumber11.Name = "txtNumber11"
        Me.txtNumber11.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber11.OutBackColor = System.Drawing.Color.White
        Me.txtNumber11.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber11.TabIndex = 22
        '
        'txtName10
        '
        Me.txtName10.BackColor = System.Drawing.Color.White
        Me.txtName10.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName10.Location = New System.Drawing.Point(115, 315)
        Me.txtName10.Name = "txtName10"
        Me.txtName10.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName10.OutBackColor = System.Drawing.Color.White
        Me.txtName10.Size = New System.Drawing.Size(146, 22)
        Me.txtName10.TabIndex = 21
        '
        'txtNumber10
        '
        Me.txtNumber10.BackColor = System.Drawing.Color.White
        Me.txtNumber10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber10.Location = New System.Drawing.Point(25, 315)
        Me.txtNumber10.Name = "txtNumber10"
        Me.txtNumber10.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber10.OutBackColor = System.Drawing.Color.White
        Me.txtNumber10.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber10.TabIndex = 20
        '
        'txtName09
        '
        Me.txtName09.BackColor = System.Drawing.Color.White
        Me.txtName09.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName09.Location = New System.Drawing.Point(115, 287)
        Me.txtName09.Name = "txtName09"
        Me.txtName09.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName09.OutBackColor = System.Drawing.Color.White
        Me.txtName09.Size = New System.Drawing.Size(146, 22)
        Me.txtName09.TabIndex = 19
        '
        'txtNumber09
        '
        Me.txtNumber09.BackColor = System.Drawing.Color.White
        Me.txtNumber09.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber09.Location = New System.Drawing.Point(25, 287)
        Me.txtNumber09.Name = "txtNumber09"
        Me.txtNumber09.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber09.OutBackColor = System.Drawing.Color.White
        Me.txtNumber09.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber09.TabIndex = 18
        '
        'txtName08
        '
        Me.txtName08.BackColor = System.Drawing.Color.White
        Me.txtName08.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName08.Location = New System.Drawing.Point(115, 259)
        Me.txtName08.Name = "txtName08"
        Me.txtName08.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName08.OutBackColor = System.Drawing.Color.White
        Me.txtName08.Size = New System.Drawing.Size(146, 22)
        Me.txtName08.TabIndex = 17
        '
        'txtNumber08
        '
        Me.txtNumber08.BackColor = System.Drawing.Color.White
        Me.txtNumber08.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber08.Location = New System.Drawing.Point(25, 259)
        Me.txtNumber08.Name = "txtNumber08"
        Me.txtNumber08.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber08.OutBackColor = System.Drawing.Color.White
        Me.txtNumber08.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber08.TabIndex = 16
        '
        'txtName07
        '
        Me.txtName07.BackColor = System.Drawing.Color.White
        Me.txtName07.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName07.Location = New System.Drawing.Point(115, 231)
        Me.txtName07.Name = "txtName07"
        Me.txtName07.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName07.OutBackColor = System.Drawing.Color.White
        Me.txtName07.Size = New System.Drawing.Size(146, 22)
        Me.txtName07.TabIndex = 15
        '
        'txtNumber07
        '
        Me.txtNumber07.BackColor = System.Drawing.Color.White
        Me.txtNumber07.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber07.Location = New System.Drawing.Point(25, 231)
        Me.txtNumber07.Name = "txtNumber07"
        Me.txtNumber07.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber07.OutBackColor = System.Drawing.Color.White
        Me.txtNumber07.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber07.TabIndex = 14
        '
        'txtName06
        '
        Me.txtName06.BackColor = System.Drawing.Color.White
        Me.txtName06.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName06.Location = New System.Drawing.Point(115, 203)
        Me.txtName06.Name = "txtName06"
        Me.txtName06.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName06.OutBackColor = System.Drawing.Color.White
        Me.txtName06.Size = New System.Drawing.Size(146, 22)
        Me.txtName06.TabIndex = 13
        '
        'txtNumber06
        '
        Me.txtNumber06.BackColor = System.Drawing.Color.White
        Me.txtNumber06.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber06.Location = New System.Drawing.Point(25, 203)
        Me.txtNumber06.Name = "txtNumber06"
        Me.txtNumber06.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber06.OutBackColor = System.Drawing.Color.White
        Me.txtNumber06.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber06.TabIndex = 12
        '
        'txtName05
        '
        Me.txtName05.BackColor = System.Drawing.Color.White
        Me.txtName05.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName05.Location = New System.Drawing.Point(115, 175)
        Me.txtName05.Name = "txtName05"
        Me.txtName05.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName05.OutBackColor = System.Drawing.Color.White
        Me.txtName05.Size = New System.Drawing.Size(146, 22)
        Me.txtName05.TabIndex = 11
        '
        'txtNumber05
        '
        Me.txtNumber05.BackColor = System.Drawing.Color.White
        Me.txtNumber05.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber05.Location = New System.Drawing.Point(25, 175)
        Me.txtNumber05.Name = "txtNumber05"
        Me.txtNumber05.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber05.OutBackColor = System.Drawing.Color.White
        Me.txtNumber05.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber05.TabIndex = 10
        '
        'txtName04
        '
        Me.txtName04.BackColor = System.Drawing.Color.White
        Me.txtName04.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName04.Location = New System.Drawing.Point(115, 147)
        Me.txtName04.Name = "txtName04"
        Me.txtName04.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName04.OutBackColor = System.Drawing.Color.White
        Me.txtName04.Size = New System.Drawing.Size(146, 22)
        Me.txtName04.TabIndex = 9
        '
        'txtNumber04
        '
        Me.txtNumber04.BackColor = System.Drawing.Color.White
        Me.txtNumber04.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber04.Location = New System.Drawing.Point(25, 147)
        Me.txtNumber04.Name = "txtNumber04"
        Me.txtNumber04.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber04.OutBackColor = System.Drawing.Color.White
        Me.txtNumber04.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber04.TabIndex = 8
        '
        'txtName03
        '
        Me.txtName03.BackColor = System.Drawing.Color.White
        Me.txtName03.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName03.Location = New System.Drawing.Point(115, 119)
        Me.txtName03.Name = "txtName03"
        Me.txtName03.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName03.OutBackColor = System.Drawing.Color.White
        Me.txtName03.Size = New System.Drawing.Size(146, 22)
        Me.txtName03.TabIndex = 7
        '
        'txtNumber03
        '
        Me.txtNumber03.BackColor = System.Drawing.Color.White
        Me.txtNumber03.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber03.Location = New System.Drawing.Point(25, 119)
        Me.txtNumber03.Name = "txtNumber03"
        Me.txtNumber03.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber03.OutBackColor = System.Drawing.Color.White
        Me.txtNumber03.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber03.TabIndex = 6
        '
        'txtName02
        '
        Me.txtName02.BackColor = System.Drawing.Color.White
        Me.txtName02.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName02.Location = New System.Drawing.Point(115, 91)
        Me.txtName02.Name = "txtName02"
        Me.txtName02.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName02.OutBackColor = System.Drawing.Color.White
        Me.txtName02.Size = New System.Drawing.Size(146, 22)
        Me.txtName02.TabIndex = 5
        '
        'txtNumber02
        '
        Me.txtNumber02.BackColor = System.Drawing.Color.White
        Me.txtNumber02.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber02.Location = New System.Drawing.Point(25, 91)
        Me.txtNumber02.Name = "txtNumber02"
        Me.txtNumber02.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber02.OutBackColor = System.Drawing.Color.White
        Me.txtNumber02.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber02.TabIndex = 4
        '
        'txtName01
        '
        Me.txtName01.BackColor = System.Drawing.Color.White
        Me.txtName01.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName01.Location = New System.Drawing.Point(115, 63)
        Me.txtName01.Name = "txtName01"
        Me.txtName01.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName01.OutBackColor = System.Drawing.Color.White
        Me.txtName01.Size = New System.Drawing.Size(146, 22)
        Me.txtName01.TabIndex = 3
        '
        'txtNumber01
        '
        Me.txtNumber01.BackColor = System.Drawing.Color.White
        Me.txtNumber01.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNumber01.Location = New System.Drawing.Point(25, 63)
        Me.txtNumber01.Name = "txtNumber01"
        Me.txtNumber01.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNumber01.OutBackColor = System.Drawing.Color.White
        Me.txtNumber01.Size = New System.Drawing.Size(59, 22)
        Me.txtNumber01.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(121, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "名称"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "番号"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(327, 21)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(103, 39)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(327, 103)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(103, 39)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 418)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 15)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "開始(0スタート)"
        '
        'txtStart
        '
        Me.txtStart.BackColor = System.Drawing.Color.White
        Me.txtStart.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtStart.Location = New System.Drawing.Point(124, 415)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtStart.OutBackColor = System.Drawing.Color.White
        Me.txtStart.Size = New System.Drawing.Size(59, 22)
        Me.txtStart.TabIndex = 27
        '
        'txtLength
        '
        Me.txtLength.BackColor = System.Drawing.Color.White
        Me.txtLength.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtLength.Location = New System.Drawing.Point(124, 443)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtLength.OutBackColor = System.Drawing.Color.White
        Me.txtLength.Size = New System.Drawing.Size(59, 22)
        Me.txtLength.TabIndex = 29
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 446)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 15)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "長さ"
        '
        'frmOptionBunkatu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 497)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptionBunkatu"
        Me.Text = "分割オプション"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNumber01 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName01 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName12 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber12 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName11 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber11 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName10 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber10 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName09 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber09 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName08 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber08 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName07 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber07 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName06 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber06 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName05 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber05 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName04 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber04 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName03 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber03 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtName02 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents txtNumber02 As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents txtLength As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtStart As WakoTextBoxEx.WakoTextBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
