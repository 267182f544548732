Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frm_tune
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'このコールは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form は dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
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
	Public WithEvents btn_tune_B As System.Windows.Forms.Button
	Public WithEvents _Hz_switch_6 As System.Windows.Forms.RadioButton
	Public WithEvents tune_timer As System.Windows.Forms.Timer
	Public WithEvents btn_tune_on As System.Windows.Forms.Button
	Public WithEvents btn_tune_close As System.Windows.Forms.Button
	Public WithEvents _Hz_switch_5 As System.Windows.Forms.RadioButton
	Public WithEvents _Hz_switch_4 As System.Windows.Forms.RadioButton
	Public WithEvents _Hz_switch_3 As System.Windows.Forms.RadioButton
	Public WithEvents _Hz_switch_2 As System.Windows.Forms.RadioButton
	Public WithEvents _Hz_switch_1 As System.Windows.Forms.RadioButton
	Public WithEvents _Hz_switch_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Hz_switch As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_tune_B = New System.Windows.Forms.Button
        Me._Hz_switch_6 = New System.Windows.Forms.RadioButton
        Me.tune_timer = New System.Windows.Forms.Timer(Me.components)
        Me.btn_tune_on = New System.Windows.Forms.Button
        Me.btn_tune_close = New System.Windows.Forms.Button
        Me._Hz_switch_5 = New System.Windows.Forms.RadioButton
        Me._Hz_switch_4 = New System.Windows.Forms.RadioButton
        Me._Hz_switch_3 = New System.Windows.Forms.RadioButton
        Me._Hz_switch_2 = New System.Windows.Forms.RadioButton
        Me._Hz_switch_1 = New System.Windows.Forms.RadioButton
        Me._Hz_switch_0 = New System.Windows.Forms.RadioButton
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Hz_switch = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        CType(Me.Hz_switch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_tune_B
        '
        Me.btn_tune_B.BackColor = System.Drawing.SystemColors.Control
        Me.btn_tune_B.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_tune_B.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_tune_B.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_tune_B.Location = New System.Drawing.Point(211, 24)
        Me.btn_tune_B.Name = "btn_tune_B"
        Me.btn_tune_B.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_tune_B.Size = New System.Drawing.Size(96, 49)
        Me.btn_tune_B.TabIndex = 10
        Me.btn_tune_B.Text = "B-flat"
        Me.btn_tune_B.UseVisualStyleBackColor = False
        '
        '_Hz_switch_6
        '
        Me._Hz_switch_6.BackColor = System.Drawing.SystemColors.Control
        Me._Hz_switch_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Hz_switch_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Hz_switch_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Hz_switch.SetIndex(Me._Hz_switch_6, CType(6, Short))
        Me._Hz_switch_6.Location = New System.Drawing.Point(32, 128)
        Me._Hz_switch_6.Name = "_Hz_switch_6"
        Me._Hz_switch_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Hz_switch_6.Size = New System.Drawing.Size(49, 17)
        Me._Hz_switch_6.TabIndex = 9
        Me._Hz_switch_6.Text = "-3"
        Me._Hz_switch_6.UseVisualStyleBackColor = False
        '
        'tune_timer
        '
        Me.tune_timer.Enabled = True
        Me.tune_timer.Interval = 30000
        '
        'btn_tune_on
        '
        Me.btn_tune_on.BackColor = System.Drawing.SystemColors.Control
        Me.btn_tune_on.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_tune_on.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_tune_on.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_tune_on.Location = New System.Drawing.Point(112, 24)
        Me.btn_tune_on.Name = "btn_tune_on"
        Me.btn_tune_on.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_tune_on.Size = New System.Drawing.Size(93, 49)
        Me.btn_tune_on.TabIndex = 0
        Me.btn_tune_on.Text = "A"
        Me.btn_tune_on.UseVisualStyleBackColor = False
        '
        'btn_tune_close
        '
        Me.btn_tune_close.BackColor = System.Drawing.SystemColors.Control
        Me.btn_tune_close.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_tune_close.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_tune_close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_tune_close.Location = New System.Drawing.Point(112, 112)
        Me.btn_tune_close.Name = "btn_tune_close"
        Me.btn_tune_close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_tune_close.Size = New System.Drawing.Size(195, 33)
        Me.btn_tune_close.TabIndex = 1
        Me.btn_tune_close.Text = "Close"
        Me.btn_tune_close.UseVisualStyleBackColor = False
        '
        '_Hz_switch_5
        '
        Me._Hz_switch_5.BackColor = System.Drawing.SystemColors.Control
        Me._Hz_switch_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Hz_switch_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Hz_switch_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Hz_switch.SetIndex(Me._Hz_switch_5, CType(5, Short))
        Me._Hz_switch_5.Location = New System.Drawing.Point(32, 112)
        Me._Hz_switch_5.Name = "_Hz_switch_5"
        Me._Hz_switch_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Hz_switch_5.Size = New System.Drawing.Size(49, 17)
        Me._Hz_switch_5.TabIndex = 7
        Me._Hz_switch_5.Text = "-2"
        Me._Hz_switch_5.UseVisualStyleBackColor = False
        '
        '_Hz_switch_4
        '
        Me._Hz_switch_4.BackColor = System.Drawing.SystemColors.Control
        Me._Hz_switch_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Hz_switch_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Hz_switch_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Hz_switch.SetIndex(Me._Hz_switch_4, CType(4, Short))
        Me._Hz_switch_4.Location = New System.Drawing.Point(32, 96)
        Me._Hz_switch_4.Name = "_Hz_switch_4"
        Me._Hz_switch_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Hz_switch_4.Size = New System.Drawing.Size(49, 17)
        Me._Hz_switch_4.TabIndex = 6
        Me._Hz_switch_4.Text = "-1"
        Me._Hz_switch_4.UseVisualStyleBackColor = False
        '
        '_Hz_switch_3
        '
        Me._Hz_switch_3.BackColor = System.Drawing.SystemColors.Control
        Me._Hz_switch_3.Checked = True
        Me._Hz_switch_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Hz_switch_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Hz_switch_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Hz_switch.SetIndex(Me._Hz_switch_3, CType(3, Short))
        Me._Hz_switch_3.Location = New System.Drawing.Point(32, 80)
        Me._Hz_switch_3.Name = "_Hz_switch_3"
        Me._Hz_switch_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Hz_switch_3.Size = New System.Drawing.Size(49, 17)
        Me._Hz_switch_3.TabIndex = 5
        Me._Hz_switch_3.TabStop = True
        Me._Hz_switch_3.Text = " 0"
        Me._Hz_switch_3.UseVisualStyleBackColor = False
        '
        '_Hz_switch_2
        '
        Me._Hz_switch_2.BackColor = System.Drawing.SystemColors.Control
        Me._Hz_switch_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Hz_switch_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Hz_switch_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Hz_switch.SetIndex(Me._Hz_switch_2, CType(2, Short))
        Me._Hz_switch_2.Location = New System.Drawing.Point(32, 64)
        Me._Hz_switch_2.Name = "_Hz_switch_2"
        Me._Hz_switch_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Hz_switch_2.Size = New System.Drawing.Size(49, 17)
        Me._Hz_switch_2.TabIndex = 4
        Me._Hz_switch_2.Text = "+1"
        Me._Hz_switch_2.UseVisualStyleBackColor = False
        '
        '_Hz_switch_1
        '
        Me._Hz_switch_1.BackColor = System.Drawing.SystemColors.Control
        Me._Hz_switch_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Hz_switch_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Hz_switch_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Hz_switch.SetIndex(Me._Hz_switch_1, CType(1, Short))
        Me._Hz_switch_1.Location = New System.Drawing.Point(32, 48)
        Me._Hz_switch_1.Name = "_Hz_switch_1"
        Me._Hz_switch_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Hz_switch_1.Size = New System.Drawing.Size(49, 17)
        Me._Hz_switch_1.TabIndex = 3
        Me._Hz_switch_1.Text = "+2"
        Me._Hz_switch_1.UseVisualStyleBackColor = False
        '
        '_Hz_switch_0
        '
        Me._Hz_switch_0.BackColor = System.Drawing.SystemColors.Control
        Me._Hz_switch_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Hz_switch_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Hz_switch_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Hz_switch.SetIndex(Me._Hz_switch_0, CType(0, Short))
        Me._Hz_switch_0.Location = New System.Drawing.Point(32, 32)
        Me._Hz_switch_0.Name = "_Hz_switch_0"
        Me._Hz_switch_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Hz_switch_0.Size = New System.Drawing.Size(49, 17)
        Me._Hz_switch_0.TabIndex = 2
        Me._Hz_switch_0.Text = "+3"
        Me._Hz_switch_0.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(16, 16)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(73, 137)
        Me.Frame1.TabIndex = 8
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Pitch[Hz]"
        '
        'frm_tune
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(328, 160)
        Me.Controls.Add(Me.btn_tune_B)
        Me.Controls.Add(Me._Hz_switch_6)
        Me.Controls.Add(Me.btn_tune_on)
        Me.Controls.Add(Me.btn_tune_close)
        Me.Controls.Add(Me._Hz_switch_5)
        Me.Controls.Add(Me._Hz_switch_4)
        Me.Controls.Add(Me._Hz_switch_3)
        Me.Controls.Add(Me._Hz_switch_2)
        Me.Controls.Add(Me._Hz_switch_1)
        Me.Controls.Add(Me._Hz_switch_0)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Location = New System.Drawing.Point(422, 368)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_tune"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Calibration"
        CType(Me.Hz_switch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
