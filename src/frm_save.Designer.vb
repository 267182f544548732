Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frm_save
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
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
	Public WithEvents chkF As System.Windows.Forms.CheckBox
	Public WithEvents chkD As System.Windows.Forms.CheckBox
	Public WithEvents chkG As System.Windows.Forms.CheckBox
	Public WithEvents chkA As System.Windows.Forms.CheckBox
	Public WithEvents chkS As System.Windows.Forms.CheckBox
	Public WithEvents tempo As System.Windows.Forms.TextBox
	Public WithEvents beat As System.Windows.Forms.TextBox
	Public WithEvents btn_cancel As System.Windows.Forms.Button
	Public WithEvents btn_save As System.Windows.Forms.Button
	Public WithEvents memo As System.Windows.Forms.TextBox
	Public WithEvents title As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkF = New System.Windows.Forms.CheckBox
		Me.chkD = New System.Windows.Forms.CheckBox
		Me.chkG = New System.Windows.Forms.CheckBox
		Me.chkA = New System.Windows.Forms.CheckBox
		Me.chkS = New System.Windows.Forms.CheckBox
		Me.tempo = New System.Windows.Forms.TextBox
		Me.beat = New System.Windows.Forms.TextBox
		Me.btn_cancel = New System.Windows.Forms.Button
		Me.btn_save = New System.Windows.Forms.Button
		Me.memo = New System.Windows.Forms.TextBox
		Me.title = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.chkF.BackColor = System.Drawing.SystemColors.Control
		Me.chkF.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkF.Location = New System.Drawing.Point(288, 32)
		Me.chkF.Name = "chkF"
		Me.chkF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkF.Size = New System.Drawing.Size(89, 17)
		Me.chkF.TabIndex = 14
		Me.chkF.Text = "Fluctuation"
		Me.chkF.UseVisualStyleBackColor = False
		Me.chkD.BackColor = System.Drawing.SystemColors.Control
		Me.chkD.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkD.Location = New System.Drawing.Point(216, 56)
		Me.chkD.Name = "chkD"
		Me.chkD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkD.Size = New System.Drawing.Size(97, 17)
		Me.chkD.TabIndex = 13
		Me.chkD.Text = "Beat Number"
		Me.chkD.UseVisualStyleBackColor = False
		Me.chkG.BackColor = System.Drawing.SystemColors.Control
		Me.chkG.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkG.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkG.Location = New System.Drawing.Point(288, 8)
		Me.chkG.Name = "chkG"
		Me.chkG.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkG.Size = New System.Drawing.Size(89, 17)
		Me.chkG.TabIndex = 12
		Me.chkG.Text = "Guide Line"
		Me.chkG.UseVisualStyleBackColor = False
		Me.chkA.BackColor = System.Drawing.SystemColors.Control
		Me.chkA.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkA.Location = New System.Drawing.Point(216, 32)
		Me.chkA.Name = "chkA"
		Me.chkA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkA.Size = New System.Drawing.Size(65, 17)
		Me.chkA.TabIndex = 11
		Me.chkA.Text = "Auftakt"
		Me.chkA.UseVisualStyleBackColor = False
		Me.chkS.BackColor = System.Drawing.SystemColors.Control
		Me.chkS.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkS.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkS.Location = New System.Drawing.Point(216, 8)
		Me.chkS.Name = "chkS"
		Me.chkS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkS.Size = New System.Drawing.Size(65, 17)
		Me.chkS.TabIndex = 10
		Me.chkS.Text = "Sound"
		Me.chkS.UseVisualStyleBackColor = False
		Me.tempo.AcceptsReturn = True
		Me.tempo.BackColor = System.Drawing.SystemColors.Window
		Me.tempo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.tempo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tempo.Location = New System.Drawing.Point(88, 40)
		Me.tempo.MaxLength = 0
		Me.tempo.Name = "tempo"
		Me.tempo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tempo.Size = New System.Drawing.Size(49, 25)
		Me.tempo.TabIndex = 8
		Me.beat.AcceptsReturn = True
		Me.beat.BackColor = System.Drawing.SystemColors.Window
		Me.beat.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.beat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.beat.Location = New System.Drawing.Point(88, 8)
		Me.beat.MaxLength = 0
		Me.beat.Name = "beat"
		Me.beat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.beat.Size = New System.Drawing.Size(97, 25)
		Me.beat.TabIndex = 6
		Me.beat.Text = "Text3"
		Me.btn_cancel.BackColor = System.Drawing.SystemColors.Control
		Me.btn_cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_cancel.Location = New System.Drawing.Point(400, 208)
		Me.btn_cancel.Name = "btn_cancel"
		Me.btn_cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_cancel.Size = New System.Drawing.Size(89, 33)
		Me.btn_cancel.TabIndex = 3
		Me.btn_cancel.Text = "Cancel"
		Me.btn_cancel.UseVisualStyleBackColor = False
		Me.btn_save.BackColor = System.Drawing.SystemColors.Control
		Me.btn_save.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_save.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_save.Location = New System.Drawing.Point(280, 208)
		Me.btn_save.Name = "btn_save"
		Me.btn_save.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_save.Size = New System.Drawing.Size(89, 33)
		Me.btn_save.TabIndex = 2
		Me.btn_save.Text = "Save"
		Me.btn_save.UseVisualStyleBackColor = False
		Me.memo.AcceptsReturn = True
		Me.memo.BackColor = System.Drawing.SystemColors.Window
		Me.memo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.memo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.memo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.memo.Location = New System.Drawing.Point(88, 168)
		Me.memo.MaxLength = 0
		Me.memo.Name = "memo"
		Me.memo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.memo.Size = New System.Drawing.Size(409, 25)
		Me.memo.TabIndex = 1
		Me.title.AcceptsReturn = True
		Me.title.BackColor = System.Drawing.SystemColors.Window
		Me.title.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.title.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.title.ForeColor = System.Drawing.SystemColors.WindowText
		Me.title.Location = New System.Drawing.Point(88, 120)
		Me.title.MaxLength = 0
		Me.title.Name = "title"
		Me.title.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.title.Size = New System.Drawing.Size(289, 28)
		Me.title.TabIndex = 0
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(40, 48)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(51, 17)
		Me.Label4.TabIndex = 9
		Me.Label4.Text = "TEMPO"
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(40, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(41, 17)
		Me.Label3.TabIndex = 7
		Me.Label3.Text = "BEAT"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(24, 168)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(57, 25)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "Memo"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(24, 128)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(57, 25)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "Title"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(534, 266)
		Me.Controls.Add(Me.chkF)
		Me.Controls.Add(Me.chkD)
		Me.Controls.Add(Me.chkG)
		Me.Controls.Add(Me.chkA)
		Me.Controls.Add(Me.chkS)
		Me.Controls.Add(Me.tempo)
		Me.Controls.Add(Me.beat)
		Me.Controls.Add(Me.btn_cancel)
		Me.Controls.Add(Me.btn_save)
		Me.Controls.Add(Me.memo)
		Me.Controls.Add(Me.title)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(228, 274)
		Me.Name = "frm_save"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Save"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
