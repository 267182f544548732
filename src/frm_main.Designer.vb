<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frm_main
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
    'Windows フォーム デザイナで必要
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btn_f5 As System.Windows.Forms.Button
    Public WithEvents btn_f8 As System.Windows.Forms.Button
    Public WithEvents btn_f7 As System.Windows.Forms.Button
    Public WithEvents btn_f6 As System.Windows.Forms.Button
    Public WithEvents btn_f1 As System.Windows.Forms.Button
    Public WithEvents btn_f4 As System.Windows.Forms.Button
    Public WithEvents btn_f3 As System.Windows.Forms.Button
    Public WithEvents btn_f2 As System.Windows.Forms.Button
    Public WithEvents btn_tap As System.Windows.Forms.Button
    Public WithEvents chkBmark As System.Windows.Forms.CheckBox
    Public WithEvents chkDiv As System.Windows.Forms.CheckBox
    Public WithEvents BGdisp As System.Windows.Forms.CheckBox
    Public WithEvents txtBeat As System.Windows.Forms.TextBox
    Public WithEvents beat_timer As System.Windows.Forms.Timer
    Public WithEvents Picture2 As System.Windows.Forms.PictureBox
    Public WithEvents btn_end As System.Windows.Forms.Button
    Public WithEvents cmb_speed As System.Windows.Forms.ComboBox
    Public WithEvents btn_start As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents sound_switch As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents menu1 As System.Windows.Forms.ComboBox
    Public WithEvents btn_save As System.Windows.Forms.Button
    Public WithEvents btn_tune As System.Windows.Forms.Button
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更可能です。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_main))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkBmark = New System.Windows.Forms.CheckBox
        Me.chkDiv = New System.Windows.Forms.CheckBox
        Me.BGdisp = New System.Windows.Forms.CheckBox
        Me._sound_switch_4 = New System.Windows.Forms.RadioButton
        Me._sound_switch_3 = New System.Windows.Forms.RadioButton
        Me._sound_switch_2 = New System.Windows.Forms.RadioButton
        Me.btn_f5 = New System.Windows.Forms.Button
        Me.btn_f8 = New System.Windows.Forms.Button
        Me.btn_f7 = New System.Windows.Forms.Button
        Me.btn_f6 = New System.Windows.Forms.Button
        Me.btn_f1 = New System.Windows.Forms.Button
        Me.btn_f4 = New System.Windows.Forms.Button
        Me.btn_f3 = New System.Windows.Forms.Button
        Me.btn_f2 = New System.Windows.Forms.Button
        Me.btn_tap = New System.Windows.Forms.Button
        Me.txtBeat = New System.Windows.Forms.TextBox
        Me.beat_timer = New System.Windows.Forms.Timer(Me.components)
        Me.btn_end = New System.Windows.Forms.Button
        Me.cmb_speed = New System.Windows.Forms.ComboBox
        Me.btn_start = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.chkBell = New System.Windows.Forms.CheckBox
        Me._sound_switch_1 = New System.Windows.Forms.RadioButton
        Me.chkSound = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.sound_switch = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.sound_timer = New System.Windows.Forms.Timer(Me.components)
        Me.midiOff_timer = New System.Windows.Forms.Timer(Me.components)
        Me.motion_timer = New System.Windows.Forms.Timer(Me.components)
        Me.metro_timer = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Picture2 = New System.Windows.Forms.PictureBox
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.menu1 = New System.Windows.Forms.ComboBox
        Me.btn_save = New System.Windows.Forms.Button
        Me.btn_tune = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        CType(Me.sound_switch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkBmark
        '
        Me.chkBmark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkBmark.BackColor = System.Drawing.Color.Transparent
        Me.chkBmark.Checked = True
        Me.chkBmark.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBmark.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBmark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBmark.Location = New System.Drawing.Point(5, 520)
        Me.chkBmark.Name = "chkBmark"
        Me.chkBmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBmark.Size = New System.Drawing.Size(17, 17)
        Me.chkBmark.TabIndex = 8
        Me.chkBmark.TabStop = False
        Me.chkBmark.Text = "Check1"
        Me.ToolTip1.SetToolTip(Me.chkBmark, "拍点を数字で表示")
        Me.chkBmark.UseVisualStyleBackColor = False
        '
        'chkDiv
        '
        Me.chkDiv.BackColor = System.Drawing.Color.Transparent
        Me.chkDiv.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDiv.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkDiv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDiv.Location = New System.Drawing.Point(85, 4)
        Me.chkDiv.Margin = New System.Windows.Forms.Padding(0)
        Me.chkDiv.Name = "chkDiv"
        Me.chkDiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDiv.Size = New System.Drawing.Size(49, 16)
        Me.chkDiv.TabIndex = 12
        Me.chkDiv.TabStop = False
        Me.chkDiv.Text = "div."
        Me.ToolTip1.SetToolTip(Me.chkDiv, "分割振り")
        Me.chkDiv.UseVisualStyleBackColor = False
        '
        'BGdisp
        '
        Me.BGdisp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BGdisp.BackColor = System.Drawing.SystemColors.Control
        Me.BGdisp.Cursor = System.Windows.Forms.Cursors.Default
        Me.BGdisp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BGdisp.Location = New System.Drawing.Point(649, 74)
        Me.BGdisp.Name = "BGdisp"
        Me.BGdisp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BGdisp.Size = New System.Drawing.Size(13, 12)
        Me.BGdisp.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.BGdisp, "アウフタクトを背景色で表示")
        Me.BGdisp.UseVisualStyleBackColor = False
        '
        '_sound_switch_4
        '
        Me._sound_switch_4.BackColor = System.Drawing.Color.Transparent
        Me._sound_switch_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._sound_switch_4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._sound_switch_4.ForeColor = System.Drawing.Color.DimGray
        Me._sound_switch_4.Location = New System.Drawing.Point(119, 32)
        Me._sound_switch_4.Name = "_sound_switch_4"
        Me._sound_switch_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._sound_switch_4.Size = New System.Drawing.Size(49, 18)
        Me._sound_switch_4.TabIndex = 13
        Me._sound_switch_4.Text = "x4"
        Me.ToolTip1.SetToolTip(Me._sound_switch_4, "16部音符")
        Me._sound_switch_4.UseVisualStyleBackColor = False
        '
        '_sound_switch_3
        '
        Me._sound_switch_3.BackColor = System.Drawing.Color.Transparent
        Me._sound_switch_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._sound_switch_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._sound_switch_3.ForeColor = System.Drawing.Color.DimGray
        Me._sound_switch_3.Location = New System.Drawing.Point(80, 32)
        Me._sound_switch_3.Name = "_sound_switch_3"
        Me._sound_switch_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._sound_switch_3.Size = New System.Drawing.Size(40, 18)
        Me._sound_switch_3.TabIndex = 12
        Me._sound_switch_3.Text = "x3"
        Me.ToolTip1.SetToolTip(Me._sound_switch_3, "3連符")
        Me._sound_switch_3.UseVisualStyleBackColor = False
        '
        '_sound_switch_2
        '
        Me._sound_switch_2.BackColor = System.Drawing.Color.Transparent
        Me._sound_switch_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._sound_switch_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._sound_switch_2.ForeColor = System.Drawing.Color.DimGray
        Me._sound_switch_2.Location = New System.Drawing.Point(42, 32)
        Me._sound_switch_2.Name = "_sound_switch_2"
        Me._sound_switch_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._sound_switch_2.Size = New System.Drawing.Size(39, 18)
        Me._sound_switch_2.TabIndex = 11
        Me._sound_switch_2.Text = "x2"
        Me.ToolTip1.SetToolTip(Me._sound_switch_2, "8分音符")
        Me._sound_switch_2.UseVisualStyleBackColor = False
        '
        'btn_f5
        '
        Me.btn_f5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_f5.BackColor = System.Drawing.SystemColors.Control
        Me.btn_f5.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_f5.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_f5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_f5.Location = New System.Drawing.Point(277, 565)
        Me.btn_f5.Name = "btn_f5"
        Me.btn_f5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_f5.Size = New System.Drawing.Size(85, 20)
        Me.btn_f5.TabIndex = 29
        Me.btn_f5.TabStop = False
        Me.btn_f5.Text = "START/STOP"
        Me.btn_f5.UseVisualStyleBackColor = False
        '
        'btn_f8
        '
        Me.btn_f8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_f8.BackColor = System.Drawing.SystemColors.Control
        Me.btn_f8.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_f8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_f8.Location = New System.Drawing.Point(511, 566)
        Me.btn_f8.Name = "btn_f8"
        Me.btn_f8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_f8.Size = New System.Drawing.Size(64, 20)
        Me.btn_f8.TabIndex = 28
        Me.btn_f8.TabStop = False
        Me.btn_f8.Text = "BELL"
        Me.btn_f8.UseVisualStyleBackColor = False
        '
        'btn_f7
        '
        Me.btn_f7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_f7.BackColor = System.Drawing.SystemColors.Control
        Me.btn_f7.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_f7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_f7.Location = New System.Drawing.Point(444, 565)
        Me.btn_f7.Name = "btn_f7"
        Me.btn_f7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_f7.Size = New System.Drawing.Size(64, 20)
        Me.btn_f7.TabIndex = 27
        Me.btn_f7.TabStop = False
        Me.btn_f7.Text = "SOUND"
        Me.btn_f7.UseVisualStyleBackColor = False
        '
        'btn_f6
        '
        Me.btn_f6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_f6.BackColor = System.Drawing.SystemColors.Control
        Me.btn_f6.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_f6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_f6.Location = New System.Drawing.Point(365, 565)
        Me.btn_f6.Name = "btn_f6"
        Me.btn_f6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_f6.Size = New System.Drawing.Size(74, 20)
        Me.btn_f6.TabIndex = 26
        Me.btn_f6.TabStop = False
        Me.btn_f6.Text = "TAP"
        Me.btn_f6.UseVisualStyleBackColor = False
        '
        'btn_f1
        '
        Me.btn_f1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_f1.BackColor = System.Drawing.SystemColors.Control
        Me.btn_f1.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_f1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_f1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_f1.Location = New System.Drawing.Point(24, 565)
        Me.btn_f1.Name = "btn_f1"
        Me.btn_f1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_f1.Size = New System.Drawing.Size(57, 20)
        Me.btn_f1.TabIndex = 25
        Me.btn_f1.TabStop = False
        Me.btn_f1.Text = "BEAT-"
        Me.btn_f1.UseVisualStyleBackColor = False
        '
        'btn_f4
        '
        Me.btn_f4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_f4.BackColor = System.Drawing.SystemColors.Control
        Me.btn_f4.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_f4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_f4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_f4.Location = New System.Drawing.Point(198, 565)
        Me.btn_f4.Name = "btn_f4"
        Me.btn_f4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_f4.Size = New System.Drawing.Size(59, 20)
        Me.btn_f4.TabIndex = 24
        Me.btn_f4.TabStop = False
        Me.btn_f4.Text = "TEMPO+"
        Me.btn_f4.UseVisualStyleBackColor = False
        '
        'btn_f3
        '
        Me.btn_f3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_f3.BackColor = System.Drawing.SystemColors.Control
        Me.btn_f3.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_f3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_f3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_f3.Location = New System.Drawing.Point(142, 565)
        Me.btn_f3.Name = "btn_f3"
        Me.btn_f3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_f3.Size = New System.Drawing.Size(57, 20)
        Me.btn_f3.TabIndex = 23
        Me.btn_f3.TabStop = False
        Me.btn_f3.Text = "TEMPO-"
        Me.btn_f3.UseVisualStyleBackColor = False
        '
        'btn_f2
        '
        Me.btn_f2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_f2.BackColor = System.Drawing.SystemColors.Control
        Me.btn_f2.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_f2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_f2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_f2.Location = New System.Drawing.Point(80, 565)
        Me.btn_f2.Name = "btn_f2"
        Me.btn_f2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_f2.Size = New System.Drawing.Size(57, 20)
        Me.btn_f2.TabIndex = 22
        Me.btn_f2.TabStop = False
        Me.btn_f2.Text = "BEAT+"
        Me.btn_f2.UseVisualStyleBackColor = False
        '
        'btn_tap
        '
        Me.btn_tap.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.btn_tap.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_tap.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_tap.ForeColor = System.Drawing.Color.DimGray
        Me.btn_tap.Location = New System.Drawing.Point(427, 5)
        Me.btn_tap.Name = "btn_tap"
        Me.btn_tap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_tap.Size = New System.Drawing.Size(70, 48)
        Me.btn_tap.TabIndex = 14
        Me.btn_tap.TabStop = False
        Me.btn_tap.Text = "TAP"
        Me.btn_tap.UseVisualStyleBackColor = False
        '
        'txtBeat
        '
        Me.txtBeat.AcceptsReturn = True
        Me.txtBeat.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBeat.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBeat.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBeat.Location = New System.Drawing.Point(24, 23)
        Me.txtBeat.MaxLength = 15
        Me.txtBeat.Name = "txtBeat"
        Me.txtBeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBeat.Size = New System.Drawing.Size(137, 31)
        Me.txtBeat.TabIndex = 1
        Me.txtBeat.Text = "1111"
        '
        'beat_timer
        '
        Me.beat_timer.Interval = 16
        '
        'btn_end
        '
        Me.btn_end.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_end.BackColor = System.Drawing.Color.Crimson
        Me.btn_end.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_end.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_end.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_end.ForeColor = System.Drawing.Color.Transparent
        Me.btn_end.Location = New System.Drawing.Point(640, 561)
        Me.btn_end.Name = "btn_end"
        Me.btn_end.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_end.Size = New System.Drawing.Size(55, 27)
        Me.btn_end.TabIndex = 7
        Me.btn_end.TabStop = False
        Me.btn_end.Text = "Exit"
        Me.btn_end.UseVisualStyleBackColor = False
        '
        'cmb_speed
        '
        Me.cmb_speed.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_speed.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_speed.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb_speed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_speed.Location = New System.Drawing.Point(170, 22)
        Me.cmb_speed.Name = "cmb_speed"
        Me.cmb_speed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_speed.Size = New System.Drawing.Size(73, 32)
        Me.cmb_speed.TabIndex = 2
        Me.cmb_speed.Text = "80"
        '
        'btn_start
        '
        Me.btn_start.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.btn_start.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_start.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_start.ForeColor = System.Drawing.Color.DimGray
        Me.btn_start.Location = New System.Drawing.Point(320, 5)
        Me.btn_start.Name = "btn_start"
        Me.btn_start.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_start.Size = New System.Drawing.Size(100, 48)
        Me.btn_start.TabIndex = 3
        Me.btn_start.Text = "START"
        Me.btn_start.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me._sound_switch_4)
        Me.Frame1.Controls.Add(Me._sound_switch_3)
        Me.Frame1.Controls.Add(Me.chkBell)
        Me.Frame1.Controls.Add(Me._sound_switch_2)
        Me.Frame1.Controls.Add(Me._sound_switch_1)
        Me.Frame1.Controls.Add(Me.chkSound)
        Me.Frame1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame1.ForeColor = System.Drawing.Color.DimGray
        Me.Frame1.Location = New System.Drawing.Point(503, 2)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(171, 55)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Tick Sound"
        '
        'chkBell
        '
        Me.chkBell.AutoSize = True
        Me.chkBell.Checked = True
        Me.chkBell.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBell.Location = New System.Drawing.Point(72, 15)
        Me.chkBell.Name = "chkBell"
        Me.chkBell.Size = New System.Drawing.Size(48, 16)
        Me.chkBell.TabIndex = 11
        Me.chkBell.TabStop = False
        Me.chkBell.Text = "Bell"
        Me.chkBell.UseVisualStyleBackColor = True
        '
        '_sound_switch_1
        '
        Me._sound_switch_1.BackColor = System.Drawing.Color.Transparent
        Me._sound_switch_1.Checked = True
        Me._sound_switch_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._sound_switch_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._sound_switch_1.ForeColor = System.Drawing.Color.DimGray
        Me._sound_switch_1.Location = New System.Drawing.Point(9, 32)
        Me._sound_switch_1.Name = "_sound_switch_1"
        Me._sound_switch_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._sound_switch_1.Size = New System.Drawing.Size(35, 18)
        Me._sound_switch_1.TabIndex = 10
        Me._sound_switch_1.Text = "1"
        Me._sound_switch_1.UseVisualStyleBackColor = False
        '
        'chkSound
        '
        Me.chkSound.AutoSize = True
        Me.chkSound.Checked = True
        Me.chkSound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSound.Location = New System.Drawing.Point(9, 15)
        Me.chkSound.Name = "chkSound"
        Me.chkSound.Size = New System.Drawing.Size(60, 16)
        Me.chkSound.TabIndex = 10
        Me.chkSound.TabStop = False
        Me.chkSound.Text = "Sound"
        Me.chkSound.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(166, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 25)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "TEMPO"
        '
        'sound_timer
        '
        Me.sound_timer.Interval = 1000000
        '
        'motion_timer
        '
        Me.motion_timer.Interval = 5
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(20, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(69, 25)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "BEAT"
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Picture2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Picture2.Location = New System.Drawing.Point(24, 505)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(650, 48)
        Me.Picture2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Picture2.TabIndex = 19
        Me.Picture2.TabStop = False
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.Blue
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(24, 63)
        Me.Picture1.Margin = New System.Windows.Forms.Padding(0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(650, 433)
        Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Picture1.TabIndex = 16
        Me.Picture1.TabStop = False
        '
        'menu1
        '
        Me.menu1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.menu1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.menu1.DropDownWidth = 200
        Me.menu1.Location = New System.Drawing.Point(580, 565)
        Me.menu1.Name = "menu1"
        Me.menu1.Size = New System.Drawing.Size(56, 20)
        Me.menu1.TabIndex = 30
        Me.menu1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.menu1, "Presets")
        '
        'btn_save
        '
        Me.btn_save.Location = New System.Drawing.Point(249, 5)
        Me.btn_save.Name = "btn_save"
        Me.btn_save.Size = New System.Drawing.Size(66, 22)
        Me.btn_save.TabIndex = 31
        Me.btn_save.TabStop = False
        Me.btn_save.Text = "SAVE"
        '
        'btn_tune
        '
        Me.btn_tune.Location = New System.Drawing.Point(249, 31)
        Me.btn_tune.Name = "btn_tune"
        Me.btn_tune.Size = New System.Drawing.Size(66, 22)
        Me.btn_tune.TabIndex = 32
        Me.btn_tune.TabStop = False
        Me.btn_tune.Text = "TUNE"
        '
        'frm_main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.CancelButton = Me.btn_f5
        Me.ClientSize = New System.Drawing.Size(702, 592)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.menu1)
        Me.Controls.Add(Me.btn_save)
        Me.Controls.Add(Me.btn_tune)
        Me.Controls.Add(Me.btn_f5)
        Me.Controls.Add(Me.btn_f8)
        Me.Controls.Add(Me.btn_f7)
        Me.Controls.Add(Me.btn_f6)
        Me.Controls.Add(Me.btn_f1)
        Me.Controls.Add(Me.btn_f4)
        Me.Controls.Add(Me.btn_f3)
        Me.Controls.Add(Me.btn_f2)
        Me.Controls.Add(Me.btn_tap)
        Me.Controls.Add(Me.chkBmark)
        Me.Controls.Add(Me.chkDiv)
        Me.Controls.Add(Me.BGdisp)
        Me.Controls.Add(Me.txtBeat)
        Me.Controls.Add(Me.btn_end)
        Me.Controls.Add(Me.cmb_speed)
        Me.Controls.Add(Me.btn_start)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Picture2)
        Me.Controls.Add(Me.Picture1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frm_main"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Auftakt3"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.sound_switch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents sound_timer As System.Windows.Forms.Timer
    Friend WithEvents midiOff_timer As System.Windows.Forms.Timer
    Friend WithEvents motion_timer As System.Windows.Forms.Timer
    Friend WithEvents metro_timer As System.Windows.Forms.Timer
    Friend WithEvents chkSound As System.Windows.Forms.CheckBox
    Friend WithEvents chkBell As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents _sound_switch_4 As System.Windows.Forms.RadioButton
    Public WithEvents _sound_switch_3 As System.Windows.Forms.RadioButton
    Public WithEvents _sound_switch_2 As System.Windows.Forms.RadioButton
    Public WithEvents _sound_switch_1 As System.Windows.Forms.RadioButton
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
#End Region
End Class
