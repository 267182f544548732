' Runs a visual metronome: a ball flies in parabolic arcs between beat positions in Picture1 while
' MIDI clicks sound through winmm. make_def_motion turns the digit pattern in txtBeat and the
' tempo in cmb_speed into one motionParm per beat, and B_Disp draws the matching marks in
' Picture2. On each beat_timer tick, putMark_beat lands the ball and advances Beat_i. TimerAtBeat
' then re-arms beat_timer, metro_timer, motion_timer and sound_timer for the next flight, whose
' frames putMark paints from the elapsed time. Tempo changes are built in temp_motion and take
' effect at the next beat, and stopflag names the beat at which play halts.
#Const LANG_ENG = 1
#Const LIMITED_RELEASE = 0
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Public Class frm_main
	Inherits System.Windows.Forms.Form
	
	Public Declare Function CreateCompatibleBitmap Lib "gdi32.dll" (ByVal hdc As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As System.IntPtr
	Public Declare Function CreateCompatibleDC Lib "gdi32.dll" (ByVal hdc As System.IntPtr) As System.IntPtr
	Public Declare Function SelectObject Lib "gdi32.dll" (ByVal hdc As System.IntPtr, ByVal hgdiobj As System.IntPtr) As System.IntPtr
	Public Declare Auto Function BitBlt Lib "GDI32.DLL" (ByVal hdcDest As System.IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As System.IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
	
	Public Const DEBUGTIMESCALE As Integer = 2000
	Public Const BEATTIMEMARGIN As Long = 10
	Public t_count As Long
	
	Public Const DEV_T_COUNT As Long = 40
	
	''' <summary>
	''' How many ms before a landing metro_timer plays the click; TimerAtBeat sets its interval to
	''' T0 - BEFOREBEAT, so with T0 738 the click is due 698 ms into the flight.
	''' </summary>
	Public Const BEFOREBEAT As Short = 40
	Public Const VK_OEM_2 As Integer = 191
	
	Public Const SRCCOPY As Integer = &HCC0020 ' (DWORD) dest = source
	Public Const SRCPAINT As Integer = &HEE0086 ' (DWORD) dest = source OR dest
	Public Const SRCAND As Integer = &H8800C6 ' (DWORD) dest = source AND dest
	Public Const SRCINVERT As Integer = &H660046 ' (DWORD) dest = source XOR dest
	
	''' <summary>
	''' Milliseconds since system start; PrevBTime, NextBTime and the tap timestamps all come from
	''' it, so their differences are durations in ms.
	''' </summary>
	Declare Function GetTickCount Lib "kernel32.dll" () As Integer
	
	
	Public Declare Function timeKillEvent Lib "WINMM" (ByVal uID As Integer) As Integer
	Declare Function timeSetEvent Lib "WINMM" (ByVal uDelay As Integer, ByVal uResolution As Integer, ByVal lpFunction As Integer, ByVal dwUser As Integer, ByVal uFlags As Integer) As Integer
	Declare Function timeBeginPeriod Lib "winmm.dll" Alias "timeBeginPeriod" (ByVal uPeriod As Integer) As Integer
	Declare Function timeEndPeriod Lib "winmm.dll" Alias "timeEndPeriod" (ByVal uPeriod As Integer) As Integer
	Declare Function timeGetTime Lib "winmm.dll" () As Integer
	Declare Function QueryPerformanceCounter Lib "Kernel32" (ByRef X As Long) As Short
	Declare Function QueryPerformanceFrequency Lib "Kernel32" (ByRef X As Long) As Short
	Public Declare Function midiOutOpen Lib "winmm.dll" (ByRef lphMidiOut As Integer, ByVal uDeviceID As Integer, ByVal dwCallback As Integer, ByVal dwInstance As Integer, ByVal dwFlags As Integer) As Integer
	Public Declare Function midiOutShortMsg Lib "winmm.dll" (ByVal hMidiOut As Integer, ByVal dwMsg As Integer) As Integer
	Public Declare Function midiOutClose Lib "winmm.dll" (ByVal hMidiOut As Integer) As Integer
	Declare Function ShellExecute Lib "shell32.dll"  Alias "ShellExecuteA"(ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
	
	Private Const HH_DISPLAY_TOPIC As Integer = &H0
	Private Const HH_SET_WIN_TYPE As Integer = &H4
	Private Const HH_GET_WIN_TYPE As Integer = &H5
	Private Const HH_GET_WIN_HANDLE As Integer = &H6
	Private Const HH_DISPLAY_TEXT_POPUP As Integer = &HE
	Private Const HH_HELP_CONTEXT As Integer = &HF
	Private Const HH_TP_HELP_CONTEXTMENU As Integer = &H10
	Private Const HH_TP_HELP_WM_HELP As Integer = &H11
	
	Public Declare Function HtmlHelp Lib "hhctrl.ocx" Alias "HtmlHelpA"(ByVal hwndCaller As Integer, ByVal pszFile As String, ByVal uCommand As Integer, ByVal dwData As Integer) As Integer
	
	
	''' <summary>
	''' Set from the pixel size of ballBitmap in setBallImage and again in frm_main_Load;
	''' make_def_motion subtracts them from the flight range.
	''' </summary>
	Public cx, cy As Integer '弾の大きさ
	''' <summary>
	''' Margins in pixels used by make_def_motion: rangeW = Picture1.Width - 2·mgnLR - cx and rangeH
	''' = Picture1.Height - mgnT - mgnB - cy - 3.
	''' </summary>
	Public Const mgnT As Integer = 5
	Public Const mgnLR As Integer = 30
	Public Const mgnB As Integer = 1
	
	Public rangeW As Integer '弾の運動範囲（幅）
	Public rangeH As Integer '弾の運動範囲（高さ）
	
	Public fs As System.IO.FileStream
	Public gp_p As System.Drawing.Graphics
	Public hDC As System.IntPtr
	
	Public gp_c As System.Drawing.Graphics
	Public gp_m As System.Drawing.Graphics
	Public hDC_c As System.IntPtr '弾の取込
	Public hDC_m As System.IntPtr '弾の送込
	
	Public ballBitmap As Bitmap
	Public ballImage As Image
	
	''' <summary>
	''' motion_timer interval in ms set by TimerAtBeat, so Picture1 is repainted as often as the
	''' Forms timer allows during a flight.
	''' </summary>
	Public Const tm0 As Short = 2
	
	''' <summary>
	''' GetTickCount values for the start of the current flight and its expected end; putMark
	''' measures the ball's progress from PrevBTime.
	''' </summary>
	Public PrevBTime As Integer
	Public NextBTime As Integer
	
	Public OnTheBeat As Boolean
	''' <summary>
	''' Tempo in beats per minute, clamped to 1..300 by make_def_motion.
	''' </summary>
	Public mm As Short
	Public t As Double
	Public g As Double
	Public X As Double
	Public Y As Double
	Public xprev As Short
	Public yprev As Short
	Public Vx As Double
	''' <summary>
	''' Beat_n is the number of beats in the motion table, Beat_i the beat the ball flies toward
	''' next, and Beat_m the beat whose flight is under way; putMark_beat copies Beat_i into Beat_m
	''' and then advances Beat_i cyclically with nextBeat.
	''' </summary>
	Public Beat_n As Short
	Public Beat_i As Short
	Public Beat_m As Short
	''' <summary>
	''' DS_n is how many parts a beat is split into for sound; sound_timer_Tick plays a note only
	''' while its counter DS_i is below DS_n, and set_DivSound resets DS_i to 0.
	''' </summary>
	Public DS_i As Integer
	Public DS_n As Integer
	Public NormBeat As Boolean
	
	Public intMrgnL As Short
	Public intMrgnR As Short
	Public intMrgnB As Short
	Public intMrgnT As Short
	
	Public intXwidth As Double
	Public intYheight As Double
	Public T4H As Double
	Public L As Double
	
	Public xx0 As Double
	Public TT0 As Double
	Public Tmax As Short
	Public Hmax As Short
	Public alpha As Single
	
	''' <summary>
	''' One entry per menu.txt line that setPatMenu keeps, separators included, in the same order as
	''' the items of menu1, so a menu index selects its m_parm entry directly.
	''' </summary>
	Public m_parm(100) As parm
	Public menu1_n As Short
	Public memoStr As String
	' With div. on, each of txtBeat's 15 characters may give up to 9 beats.
	Public def_motion(134) As motionParm
	''' <summary>
	''' Staging table: tempo, tap and menu changes build it and set flg_sp_chg, and putMark_beat
	''' copies it into def_motion at the next landing, so a flight already under way keeps its
	''' timing.
	''' </summary>
	Public temp_motion(134) As motionParm
	''' <summary>
	''' Maps a beat-mark number to the def_motion index to start from, as laid out by B_Disp; the
	''' digit-key handlers use it to choose the first beat when restarting.
	''' </summary>
	Public beat_pos(30) As Short
	Public flg_sp_chg As Boolean
	''' <summary>
	''' Picture1 backgrounds: with BGdisp checked, putMark_beat uses bgcolor1 during the last beat
	''' of the bar and bgcolor0 during every other beat.
	''' </summary>
	Public bgcolor0 As Color
	Public bgcolor1 As Color
	''' <summary>
	''' While True, MetroStart starts play; otherwise it asks play to stop by setting stopflag.
	''' </summary>
	Public startbtnStatus As Boolean
	Public loadflag As Boolean = True '2016/4/14
	Public fkey_top As Integer
	Public startBeat As Short
	''' <summary>
	''' beat_timer_Tick halts play once Beat_m, the beat just landed on, equals this value;
	''' BeatStart sets -1 so play runs until a key or MetroStart names a beat.
	''' </summary>
	Public stopflag As Integer
	''' <summary>
	''' Set when play has halted. In that state the digit-key handlers choose a start beat and
	''' restart; while playing, the same keys set stopflag instead.
	''' </summary>
	Public stopstatus As Boolean
	Public soundflag As Boolean
	''' <summary>
	''' hMid is the MIDI-out handle filled by midiOutOpen; Note and Vol hold the last note-on, and
	''' midiOff_timer_Tick reuses Note to send the matching note-off.
	''' </summary>
	Public Note As Long
	Public hMid As Long
	Public Vol As Long
	Public Inst As Integer
	''' <summary>
	''' Note numbers sent on MIDI channel 10: the bell before the first beat of a bar, the click
	''' before other beats, and URAHAKU for the subdivision notes from sound_timer.
	''' </summary>
	Public Const METROBELL As Long = 34
	Public Const METROCLICK As Long = 35
	Public Const URAHAKU As Long = 48
	Public save_mode As Boolean
	
	
	''' <summary>
	''' Stops the beat timer and closes the MIDI handle if one was opened.
	''' </summary>
	Public Sub frm_main_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		btn_start.Focus()
		beat_timer.Enabled = False
		' hMid is Long, so any nonzero handle counts as True here; while it is 0 the close is
		' skipped.
		If hMid Then midiOutClose(hMid)
	End Sub
	
	''' <summary>
	''' Keeps the form at least 714 × 630. At that width Picture1 becomes 646 wide.
	''' </summary>
	Private Sub frm_main_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		Dim pW, pH As Short
		Dim pW0, pH0 As Short
		
		pW = 714
		pH = 630 ' 最小の高さ
		If Me.Width < pW Then Me.Width = pW
		If Me.Height < pH Then Me.Height = pH
		pW0 = 0
		
		pW0 = Me.Width - 24 - 48 + 4
		' The bottom button row is anchored and grows with the font's autoscaling, so Picture2 ends
		' 3 px above it.
		pH0 = btn_f1.Top - 64 - Picture2.Height - 3
		
		' Only with a positive size are the pictures placed, and the motion table and marks
		' rebuilt, so their positions follow the new Picture1 size.
		If (pW0 > 0) And (pH0 > 0) Then
			Picture1.Left = 24
			Picture1.Top = 64
			Picture1.Width = pW0
			Picture1.Height = pH0
			Picture2.Left = Picture1.Left
			' Picture2, the strip holding the beat marks, sits directly below Picture1 and has the
			' same width.
			Picture2.Top = Picture1.Top + Picture1.Height
			Picture2.Width = pW0
			' 関連項を直しておく
			make_def_motion(def_motion)
			B_Disp()
		End If
	End Sub
	
	''' <summary>
	''' One step of a map on x0: below 0.5 it adds 2·x0², from 0.5 up it subtracts 2·(1 - x0)², each
	''' time with a random term below 1e-7; 0.25 gives about 0.375 and 0.75 about 0.625.
	''' </summary>
	Public Function nextX(ByRef x0 As Double) As Double
		If x0 < 0.5 Then
			nextX = x0 + 2 * x0 * x0 + 0.0000001 * Rnd()
		Else
			nextX = x0 - 2 * (1 - x0) * (1 - x0) - 0.0000001 * Rnd()
		End If
	End Function
	''' <summary>
	''' Same step without the random term, and adding on both sides: 0.25 gives 0.375, 0.75 gives
	''' 0.875.
	''' </summary>
	Public Function nextX0(ByRef x0 As Double) As Double
		If x0 < 0.5 Then
			nextX0 = x0 + 2 * x0 * x0
		Else
			nextX0 = x0 + 2 * (1 - x0) * (1 - x0)
		End If
	End Function
	''' <summary>
	''' Cyclic successor within the pattern: with Beat_n 4 the order is 0, 1, 2, 3, 0, and any i at
	''' or above Beat_n - 1 wraps to 0.
	''' </summary>
	Public Function nextBeat(ByVal i As Short) As Short
		If i >= Beat_n - 1 Then
			nextBeat = 0
		Else
			nextBeat = i + 1
		End If
	End Function
	
	
	''' <summary>
	''' cx and cy follow the sprite's pixel size, which make_def_motion subtracts from the ranges
	''' and B_Disp uses to centre marks under the ball.
	''' </summary>
	Public Sub setBallImage()
        ballBitmap = My.Resources.Resource1.yellownote
        cx = ballBitmap.Width
        cy = ballBitmap.Height
    End Sub
	
	''' <summary>
	''' The tempo steps go in ascending order; TempoUp, TempoDown and cmb_speed_KeyDown depend on
	''' that order to find the neighbouring step of a typed value.
	''' </summary>
	Public Sub init()
		setBallImage()
		cmb_speed.Items.Add("20")
		cmb_speed.Items.Add("30")
		cmb_speed.Items.Add("40")
		cmb_speed.Items.Add("42")
		cmb_speed.Items.Add("46")
		cmb_speed.Items.Add("48")
		cmb_speed.Items.Add("50")
		cmb_speed.Items.Add("52")
		cmb_speed.Items.Add("54")
		cmb_speed.Items.Add("56")
		cmb_speed.Items.Add("58")
		cmb_speed.Items.Add("60")
		cmb_speed.Items.Add("63")
		cmb_speed.Items.Add("66")
		cmb_speed.Items.Add("69")
		cmb_speed.Items.Add("72")
		cmb_speed.Items.Add("76")
		cmb_speed.Items.Add("80")
		cmb_speed.Items.Add("84")
		cmb_speed.Items.Add("88")
		cmb_speed.Items.Add("92")
		cmb_speed.Items.Add("96")
		cmb_speed.Items.Add("100")
		cmb_speed.Items.Add("104")
		cmb_speed.Items.Add("108")
		cmb_speed.Items.Add("112")
		cmb_speed.Items.Add("116")
		cmb_speed.Items.Add("120")
		cmb_speed.Items.Add("126")
		cmb_speed.Items.Add("132")
		cmb_speed.Items.Add("138")
		cmb_speed.Items.Add("144")
		cmb_speed.Items.Add("152")
		cmb_speed.Items.Add("160")
		cmb_speed.Items.Add("168")
		cmb_speed.Items.Add("176")
		cmb_speed.Items.Add("184")
		cmb_speed.Items.Add("192")
		cmb_speed.Items.Add("200")
		cmb_speed.Items.Add("208")
		cmb_speed.Items.Add("250")
		cmb_speed.Items.Add("300")
	End Sub
	
	Private Sub btn_f1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_f1.Click 'BEAT-
		BeatDown()
    End Sub
    Private Sub btn_f2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_f2.Click 'BEAT+
        BeatUp()
    End Sub
    Private Sub btn_f3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_f3.Click 'TEMPO-
        TempoDown()
    End Sub
    Private Sub btn_f4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_f4.Click
        TempoUp()
    End Sub

    Private Sub btn_f5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_f5.Click 'START/STOP
        MetroStart()
    End Sub
    Private Sub btn_f6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_f6.Click 'TAP
        tapping()
    End Sub
    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click
        ' setPatMenu turns save_mode off for a menu.txt line starting "save=o".
        If save_mode Then frm_save.Show()
    End Sub
    Private Sub btn_tune_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_tune.Click
        frm_tune.Show()
    End Sub
    Private Sub btn_f7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_f7.Click 'Sound ON/OFF
        chkSound.Checked = Not chkSound.Checked
    End Sub
    Private Sub btn_f8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_f8.Click 'BELL ON/OFF
        chkBell.Checked = Not chkBell.Checked
    End Sub
    '2008.1.27 修正
    Private Sub BeatStart()
        ' putMark_beat draws the ball at Beat_i and makes it Beat_m, then TimerAtBeat arms the
        ' timers for that beat's flight.
        putMark_beat()
        B_Disp()
        TimerAtBeat()
        startbtnStatus = False
        stopflag = -1
        btn_start.Text = "STOP"
        btn_start.Focus()
    End Sub

    Private Sub btn_start_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_start.Click
        Call MetroStart()
    End Sub
    ''' <summary>
    ''' Toggles play. Starting rebuilds def_motion and puts Beat_i on the last beat, so the ball
    ''' appears there and its first flight goes to beat 0. Stopping sets stopflag to the beat being
    ''' flown toward, so the ball finishes its flight and halts on landing.
    ''' </summary>
    Private Sub MetroStart()
        If startbtnStatus Then
            make_def_motion(def_motion)
            Beat_i = Beat_n - 1
            BeatStart()
        Else
            stopflag = Beat_i
            btn_start.Focus()
            startbtnStatus = True 'maybe not used
        End If
        btn_start.Focus()
    End Sub
    Private Sub btn_start_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles btn_start.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Select Case KeyCode
            Case Keys.T
                cmb_speed.Focus()
            Case Keys.M
            Case Keys.B
                txtBeat.Focus()
            ' 191 is the virtual-key code of the '/' key on a US layout, matching the "/" accepted
            ' in cmb_speed_KeyPress.
            Case Keys.P, VK_OEM_2
                btn_tap.Focus()
            Case Keys.Up, Keys.Left, Keys.Down, Keys.Right, Keys.T
                cmb_speed.Focus()
            Case Else
                ' When halted, digits restart from the beat beat_pos gives for that mark, Space
                ' from the current Beat_i, and any other key from the last beat, so that the first
                ' flight lands on beat 0.
                If stopstatus Then
                    Select Case KeyCode
                        Case Keys.D1 : Beat_i = beat_pos(1)
                        Case Keys.D2 : Beat_i = beat_pos(2)
                        Case Keys.D3 : Beat_i = beat_pos(3)
                        Case Keys.D4 : Beat_i = beat_pos(4)
                        Case Keys.D5 : Beat_i = beat_pos(5)
                        Case Keys.D6 : Beat_i = beat_pos(6)
                        Case Keys.D7 : Beat_i = beat_pos(7)
                        Case Keys.D8 : Beat_i = beat_pos(8)
                        Case Keys.D9 : Beat_i = beat_pos(9)
                        Case Keys.D0 : Beat_i = beat_pos(10)
                        Case Keys.Space
                            'do nothing
                        Case Else
                            Beat_i = Beat_n - 1
                    End Select
                    ' beat_pos can name one past the last beat: mark 4 of '1111' is stored as
                    ' beat_pos(5) = 4, so it is clamped to 3.
                    If Beat_i > Beat_n - 1 Then Beat_i = Beat_n - 1
                    BeatStart()
                End If
        End Select
    End Sub

    Private Sub btn_tap_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_tap.Enter
        btn_tap.BackColor = Color.Gold
    End Sub
    Private Sub btn_tap_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles btn_tap.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Select Case KeyCode
            Case Keys.T
                cmb_speed.Focus()
            Case Keys.M
            Case Keys.B
                txtBeat.Focus()
            Case Keys.S
                btn_start.Focus()
            Case Keys.Down
                btn_start.Focus()
            Case Else
                Call tapping()
        End Select
    End Sub
    
    ''' <summary>
    ''' Wired to the form's KeyDown, so it runs for keys in any control, but it acts only when
    ''' cmb_speed holds typed text that matches no item. Up selects the step after the last item at
    ''' or below the text, so 85 becomes 88; Down selects the step before the first item at or above
    ''' it, so 85 becomes 84.
    ''' </summary>
    Public Sub cmb_speed_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim i_spd, i As Short
        
		If cmb_speed.SelectedIndex = -1 Then
			i_spd = Val(cmb_speed.Text)
			Select Case KeyCode
				Case System.Windows.Forms.Keys.Up
					' Handled keeps the combo box from moving the new choice on by one again.
					eventArgs.Handled = True
					For i = cmb_speed.Items.Count To 1 Step -1
						If i_spd >= Val(GetItemString(cmb_speed, i - 1)) Then
							If i >= cmb_speed.Items.Count Then
								cmb_speed.SelectedIndex = cmb_speed.Items.Count - 1
							Else
								cmb_speed.SelectedIndex = i
							End If
							Exit For
						End If
					Next 
				Case System.Windows.Forms.Keys.Down
					eventArgs.Handled = True
					For i = 0 To cmb_speed.Items.Count - 1
						If i_spd <= Val(GetItemString(cmb_speed, i)) Then
							cmb_speed.SelectedIndex = i - 1
							Exit For
						End If
					Next 
			End Select
        End If
    End Sub

    Private Sub cmb_speed_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmb_speed.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Keys values are compared with character codes here: Keys.D0..D9 are 48..57, the ASCII
        ' digits, Keys.Back is 8 and Keys.Enter is 13, so only digits, backspace and Enter reach
        ' the box. Every other character is zeroed and marked handled.
        Select Case KeyAscii
            Case System.Windows.Forms.Keys.Enter
                make_def_motion(temp_motion)
                flg_sp_chg = True
                btn_start.Focus()
                ''add 2008.1.4
            Case Keys.D0, Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D5, Keys.D6, Keys.D7, Keys.D8, Keys.D9, Keys.Back
            Case 47, 112 ' "/", "p"
                KeyAscii = 0
                btn_tap.Focus()
            Case Else
                KeyAscii = 0
        End Select
        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            make_def_motion(temp_motion)
            flg_sp_chg = True
            btn_start.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    '2008.1.27 追加
    Private Sub frm_main_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'フォームのキー押下でイベントが発生するように設定
        KeyPreview = True

        '2016/4/18 以下追加
        'ウィンドウがサイズ変更されたとき再描画させる
        SetStyle(ControlStyles.ResizeRedraw, True)
        'ちらつきを抑える
        SetStyle(ControlStyles.DoubleBuffer, True)
        'ユーザーによるペイントを有効にする
        SetStyle(ControlStyles.UserPaint, True)
        'WM_PAINT直接処理
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        '2016/4/18 以上追加

        init()
        ' メニュー項目は空にしておく
        save_mode = True '最初に初期化するとき，save mode offにすることを忘れない
        menu1_n = 0
        sound_timer.Enabled = False
        soundflag = True
        If hMid Then midiOutClose(hMid)
        ' Device -1 is the winmm MIDI mapper, and a nonzero return is an error code.
        If midiOutOpen(hMid, -1, 0, 0, 0) Then
            MsgBox("MIDIデバイスオープンに失敗しました。サウンド機能は無効となります。")
        End If
        Note = 37 'REST
        Inst = 20
        Vol = 127
        ' Program change: status &HC0 in the low byte and the instrument in the next, so Inst 20
        ' gives &H14C0.
        midiOutShortMsg(hMid, &HC0 + Inst * &H100)
        midiOutShortMsg(hMid, 28799)
        startbtnStatus = True
        g = 9.8
        bgcolor0 = ColorTranslator.FromOle(&H996644)
        bgcolor1 = ColorTranslator.FromOle(&HFF6600)
        Me.ForeColor = Color.Blue
        Picture1.BackColor = bgcolor0
        cx = ballBitmap.Width '弾の大きさ
        cy = ballBitmap.Height
        intMrgnL = 40
        intMrgnR = 40
        intMrgnT = 20
        ' Autoscaling has enlarged the window since InitializeComponent: place the pictures anew.
        frm_main_Resize(Me, EventArgs.Empty)
        setPatMenu()
        'def_motion(i)とtemp_motion(i)
        make_def_motion(def_motion)
        ' Beat_i on the last beat with stopflag equal to it makes the first beat_timer tick draw
        ' the ball there and halt at once, so the form opens stopped with the ball in place.
        Beat_i = Beat_n - 1
        motion_timer.Stop()
        beat_timer.Start()
        stopflag = Beat_i
        Call B_Disp()
    End Sub
	
	''' <summary>
	''' Builds one motionParm per beat from txtBeat and the tempo. Each non-space digit is one beat
	''' lasting digit × BeatInterval. Spaces add no beat and only widen the gap between marks.
	''' </summary>
	Sub make_def_motion(ByRef motion() As motionParm)
		Dim i, j As Short
		Dim T0 As Integer
		Dim div As Short
		Dim strB As String 'Beatで要素である1桁の文字
		Dim strxl As String
		Dim widthL As Short 'Lxの幅
		Dim distanceL As Integer '各beatからの距離
		Dim minTimerRange As Integer
		Dim flg_normbeat As Boolean
		Dim k As Short
		
		' Resets entries 0 to UBound - 1, so fields left by a longer earlier pattern do not remain
		' in the slots below.
		For i = 0 To UBound(motion) - 1
			motion(i) = Nothing
		Next i
		
		' Example: Picture1 646 px wide and a 32 px ball give rangeW = 646 - 60 - 32 = 554.
		rangeW = Picture1.Width - 2 * mgnLR - cx
		rangeH = Picture1.Height - (mgnT + mgnB) - cy - 3
		mm = Val(cmb_speed.Text)
		' Val of text that is not a number is 0, which is clamped up to 1; values over 300 are
		' clamped down, and the box text is rewritten to the clamped value.
		If (mm < 1) Then
			mm = 1
			cmb_speed.Text = LTrim(Str(mm))
		End If
		If (mm > 300) Then
			mm = 300
			cmb_speed.Text = LTrim(Str(mm))
		End If
		strxl = Trim(txtBeat.Text)
		If Len(strxl) = 0 Then strxl = "1"
		mm = Int(Val(cmb_speed.Text))

        T0 = BeatInterval(strxl, mm)

        ' A space anywhere in the pattern enables the width-scaled height in mode 2 below; beats
        ' of unequal length turn it off again.
        If InStr(strxl, " ") Then flg_normbeat = True
        If chkDiv.Checked = False Then
			' 付点表示のない場合
			If Len(strxl) = 1 Then
				' mode 1
				div = Val(strxl)
				motion(0).div = div
				motion(0).T0 = T0 * div
				motion(0).H = rangeH
				motion(0).Lx = 0
				motion(0).x0 = 30 + (-cx / 2 + rangeW / 2)
				motion(0).Vx = 0
				' 4·H/T0 is the starting slope of the arc y = 4H·t·(T0 - t)/T0² that mark_point
				' traces, which peaks at H when t = T0/2.
				motion(0).Ypara = 4 * motion(0).H / motion(0).T0
				Tmax = T0
				Hmax = rangeH
				Beat_n = 1
				motion(1).x0 = motion(0).x0
			Else
				' mode 2
				widthL = rangeW / (Len(strxl) - 1)
				i = 0
				distanceL = 0
				' Start values for the running maximum (distanceL) and minimum (minTimerRange) of
				' the beat lengths.
				minTimerRange = 5000
				For j = 0 To Len(strxl) - 1
					strB = Mid(strxl, j + 1, 1)
					If strB <> " " Then
						div = Val(strB)
						motion(i).div = div
						motion(i).T0 = T0 * div
						If motion(i).T0 > distanceL Then
							distanceL = motion(i).T0
						End If
						If motion(i).T0 < minTimerRange Then
							minTimerRange = motion(i).T0
						End If
						' j counts characters rather than beats, so a space leaves an empty column
						' between marks.
						motion(i).x0 = 30 - cx / 2 + widthL * j
						i = i + 1
					End If
				Next 
				Beat_n = i
				If distanceL <> minTimerRange Then
					flg_normbeat = False
				End If
				For j = 0 To Beat_n - 1
					' Height grows with the square of the beat's share of the longest beat: a beat
					' half as long as the longest rises to a quarter of rangeH, as a thrown ball
					' does for half the flight time.
					motion(j).H = ((motion(j).T0 / distanceL) ^ 2) * rangeH
					If j = Beat_n - 1 Then
						' The last beat flies from its own column back to the first beat's column,
						' so its Lx is negative.
						motion(j).Lx = motion(0).x0 - motion(j).x0
					Else
						motion(j).Lx = motion(j + 1).x0 - motion(j).x0
						If flg_normbeat Then
							' Height is also scaled by the square root of the step's share of
							' rangeW: a step across a quarter of the range rises to half the
							' height. The last, returning beat is not scaled.
							motion(j).H = ((motion(j).Lx / rangeW) ^ 0.5) * motion(j).H
						End If
					End If
					' Vx is in px per ms.
					motion(j).Vx = motion(j).Lx / motion(j).T0
					motion(j).Ypara = 4 * motion(j).H / motion(j).T0
				Next 
			End If
		Else
            '' 付点表示のある場合
            If Len(strxl) = 1 Then
                ' With div on, a single digit n gives n unit beats bouncing in place at the
                ' centre; the first n - 1 rise to 0.6 of rangeH and the last rises to full height.
                div = Val(strxl)
                For i = 0 To div - 1
                    motion(i).div = 1
                    motion(i).T0 = T0
                    '' 0.6 --> same as default size at beat-there is one or less
                    motion(i).H = 0.6 * rangeH
                    motion(i).x0 = intMrgnL - cx / 2 + rangeW / 2
                    motion(i).Lx = 0
                    motion(i).Vx = 0
                    motion(i).Ypara = 4 * motion(i).H / motion(i).T0
                Next
                motion(div - 1).H = rangeH
                motion(div - 1).Ypara = 4 * motion(div - 1).H / motion(div - 1).T0
                Beat_n = div
            Else
                '' div>=2
                '' mode 2
                widthL = rangeW / (Len(strxl) - 1)
                i = 0
                For j = 0 To Len(strxl) - 1
                    strB = Mid(strxl, j + 1, 1)
                    If strB <> " " Then
                        div = Val(strB)
                        For k = 0 To div - 1
                            motion(i).div = 1
                            motion(i).T0 = T0
                            motion(i).x0 = 30 - cx / 2 + widthL * j
                            i = i + 1
                        Next
                    End If
                Next
                Beat_n = i
                For i = 0 To Beat_n - 1
                    If i = Beat_n - 1 Then
                        motion(i).Lx = motion(0).x0 - motion(i).x0
                    Else
                        motion(i).Lx = motion(i + 1).x0 - motion(i).x0
                    End If
                    If motion(i).Lx = 0 Then
                        motion(i).H = 0.6 * rangeH
                    Else
                        motion(i).H = rangeH
                    End If
                    motion(i).Vx = motion(i).Lx / motion(i).T0
                    motion(i).Ypara = 4 * motion(i).H / motion(i).T0
                Next
            End If
        End If
    End Sub
	''' <summary>
	''' Redraws a mark under each position the ball leaves (Lx &lt;&gt; 0): '^' by default, or the
	''' running mark number when chkBmark is checked. With div on, a group of beats bouncing in
	''' place therefore gets one mark, at its last beat. Marks go straight onto the control surface,
	''' so a repaint of Picture2 clears them until this runs again.
	''' </summary>
	Sub B_Disp()
		Dim ch As String
		Dim i As Short
		Dim j As Short
		Dim x_cr As Integer
		Dim wideBmark As Integer
		
		Dim bcol_brush As System.Drawing.Brush
		bcol_brush = System.Drawing.Brushes.DarkCyan
		Dim mfont As System.Drawing.Font
		Dim g As Graphics = Picture2.CreateGraphics()
		Dim y_cr As Integer = 3
		Dim sf As System.Drawing.StringFormat = New System.Drawing.StringFormat()
		ch = "^"
		mfont = New Font("Arial", 30)
		wideBmark = g.MeasureString(ch, mfont, 1000, sf).Width
		g.Clear(Picture2.BackColor)
		' Mono repaints, and so wipes the labels, on every new Font even when it is equal.
		If Not mfont.Equals(Picture2.Font) Then Picture2.Font = mfont

        i = 1 'Beat数字 - i, 拍のない場合にも弾が正反射するため
        For j = 0 To 29
            beat_pos(j) = 0
        Next j
        ' Key 1 always maps to beat 0, the start of the bar.
        beat_pos(1) = 0
        If Beat_n > 1 Then
			For j = 0 To Beat_n - 1
				If def_motion(j).Lx <> 0 Then
					If chkBmark.CheckState = CheckState.Checked Then
						ch = LTrim(Str(i))
                        wideBmark = g.MeasureString(ch, mfont, 1000, sf).Width
                    End If
					' The ball is drawn with its left edge at x0 + cx/2, so its centre is x0 + cx,
					' and each mark is centred there.
					x_cr = def_motion(j).x0 + cx - wideBmark / 2
					i = i + 1
					' The mark labelled i is stored as beat_pos(i + 1) = j + 1, the first beat
					' after the ball leaves that spot; with '1111' this gives beat_pos(k) = k - 1
					' for k = 2..5.
					beat_pos(i) = j + 1
                    g.DrawString(ch, mfont, bcol_brush, x_cr, y_cr)
                End If
            Next
        Else
            If chkBmark.CheckState = CheckState.Checked Then
                ch = "1"
                wideBmark = g.MeasureString(ch, mfont, 1000, sf).Width
            End If
            x_cr = def_motion(0).x0 + cx - wideBmark / 2
            g.DrawString(ch, mfont, bcol_brush, x_cr, y_cr)
        End If
        g.Dispose()
        ' When mfont was assigned to Picture2 it stays in use there, so it is disposed only when
        ' Picture2 kept its earlier, equal font.
        If Picture2.Font IsNot mfont Then mfont.Dispose()
    End Sub
	
	''' <summary>
	''' Offset t ms into a flight: X moves linearly to Lx and Y follows a parabola that peaks at
	''' Hmax halfway. Example: Hmax 400, Lx 200, T0 800 and t 200 give X = 50 and Y =
	''' 4·400·200·0.75/800 = 300.
	''' </summary>
	Function mark_point(ByVal Hmax As Integer, ByVal Lx As Integer, ByVal T0 As Integer, ByVal t As Integer) As System.Drawing.Point
		Dim pt As System.Drawing.Point
		
		pt.X = t * Lx / T0
		pt.Y = 4 * Hmax * t * (1 - t / T0) / T0
		mark_point = pt
	End Function

    ''' <summary>
    ''' Length in ms of the shortest beat unit: 60000/mm divided by the smallest nonzero digit,
    ''' minus 12, never below 100. '1111' at 80 gives 750 - 12 = 738, and '24' at 60 gives 500 - 12
    ''' = 488. When no digit is above 0, t0 keeps its start value of 100.
    ''' </summary>
    Private Function BeatInterval(ByVal strBeat As String, ByVal mm As Integer) As Integer
        Dim i, j As Integer
        Dim t0 As Integer 'can not be zero!!
        Dim T1 As Integer

        t0 = 100
        T1 = Len(strBeat)
        For j = 1 To T1

            i = Val(Mid(strBeat, j, 1))
            If i > 0 Then
                If i < t0 Then t0 = i
            End If
        Next

        BeatInterval = 60000 / mm / t0
        BeatInterval = BeatInterval - 12
        If BeatInterval < 100 Then BeatInterval = 100

    End Function
	
	Public Sub setPatMenu()
		On Error GoTo man2
		Dim i As Short
		Dim str As String
		Dim tmp As String
		Dim char1 As String
		
		If menu1_n > 0 Then
			' Removing from the highest index down keeps the remaining lower indices valid.
			For i = menu1_n - 1 To 0 Step -1
				menu1.Items.RemoveAt(i)
			Next 
		End If
		' The path is relative to the working directory; if opening or reading fails, control
		' jumps to man2, which closes file 1 and turns save_mode back on.
		FileOpen(1, "./menu.txt", OpenMode.Input)
		i = 0
		Do While Not EOF(1)
			str = LineInput(1)
			If Len(str) > 0 Then
				'end and check if save parameter is accepted.
				tmp = Strings.Left(str, 6)
				If tmp = "save=o" Then
					save_mode = False
				Else
					'comment in menu.txt
					char1 = Strings.Left(str, 1)
					If char1 = ";" Then
						'do nothing but continue
					ElseIf char1 = "-" Then
						m_parm(i).title = "-----------------"
						i = i + 1
					Else
						' パラメータの読み込み
						setParm(i, str)
						i = i + 1
					End If
				End If
			End If
		Loop 
		' menu1_n counts separator entries too, so it matches the number of menu1 items added
		' below.
		menu1_n = i
		For i = 0 To menu1_n - 1
			menu1.Items.Add(m_parm(i).title)
		Next
        FileClose(1)
        '2008.1.27 追加
        ' The flag swaps temp_motion in at the next beat, so it is built first.
        make_def_motion(temp_motion)
        flg_sp_chg = True
        Exit Sub
man2: 
        FileClose(1)
        save_mode = True

    End Sub
	''' <summary>
	''' Each letter field takes the digits after the last occurrence of that letter following
	''' 'parm=' (the '.*' is greedy), so letters followed by digits inside the memo also count.
	''' Example: 'Waltz parm=(1 11) m92 d1 memo=x' gives title 'Waltz', beatstr '1 11', m '92', d
	''' '1' and memo 'x'.
	''' </summary>
	Sub setParm(ByRef i As Short, ByRef strIn As String)
		Dim strPatm, strPats, strPata, strPatg, strPatd, strPatf As String
		
		strPatm = "parm=.*m(\d+)"
		strPats = "parm=.*s(\d+)"
		strPata = "parm=.*a(\d+)"
		strPatg = "parm=.*g(\d+)"
		strPatd = "parm=.*d(\d+)"
		strPatf = "parm=.*f(\d+)"
		
		m_parm(i).m = getParm(strIn, strPatm)
		m_parm(i).s = getParm(strIn, strPats)
		m_parm(i).a = getParm(strIn, strPata)
		m_parm(i).g = getParm(strIn, strPatg)
		m_parm(i).d = getParm(strIn, strPatd)
		m_parm(i).f = getParm(strIn, strPatf)
		m_parm(i).title = Trim(getParm(strIn, "^(.+)parm="))
		m_parm(i).memo = Trim(getParm(strIn, "memo=(.+)"))
		m_parm(i).beatstr = getParm(strIn, "parm=\(([\d ]+-*)\)")
		
		Exit Sub
	End Sub
	''' <summary>
	''' Runs the pattern through a late-bound VBScript.RegExp object and returns the first submatch
	''' of the first match, or an empty string when nothing matches.
	''' </summary>
	Function getParm(ByRef strIn As String, ByRef strPat As String)
		Dim re, matches, match
		
		'Create a regular expression object.
		re = CreateObject("VBScript.RegExp")
		'Set the pattern by using the Pattern property.
		re.Pattern = strPat
		'Execute search.
        matches = re.Execute(strIn)

        If matches.Count > 0 Then
            'Get submatches
            match = matches(0)
            If match.SubMatches.Count >= 0 Then
                getParm = match.SubMatches(0)
            Else
                getParm = ""
            End If
		Else
			getParm = ""
			Exit Function
		End If
		Exit Function
	End Function
	''' <summary>
	''' Applies a menu entry: empty fields leave their controls as they are, and s, a, d and f
	''' switch a control only for the exact strings '1' or '0'. Setting txtBeat.Text raises
	''' txtBeat_TextChanged, which rebuilds def_motion and the marks.
	''' </summary>
	Sub setMenuParm(ByRef Index As Short)
		If m_parm(Index).beatstr <> "" Then
			txtBeat.Text = m_parm(Index).beatstr
		End If
		If m_parm(Index).m <> "" Then
			cmb_speed.Text = m_parm(Index).m
		End If
		If m_parm(Index).s = "1" Then
			_sound_switch_1.Checked = True
		End If
		If m_parm(Index).s = "0" Then
			_sound_switch_1.Checked = False
		End If
		If m_parm(Index).a = "1" Then
			BGdisp.CheckState = CheckState.Checked
		End If
		If m_parm(Index).a = "0" Then
			BGdisp.CheckState = CheckState.Unchecked
		End If
		If m_parm(Index).d = "1" Then
			chkBmark.CheckState = CheckState.Checked
		End If
		If m_parm(Index).d = "0" Then
			chkBmark.CheckState = CheckState.Unchecked
		End If
		If m_parm(Index).f = "1" Then
			chkDiv.CheckState = CheckState.Checked
		End If
		If m_parm(Index).f = "0" Then
			chkDiv.CheckState = CheckState.Unchecked
		End If
		dispMemo(m_parm(Index).memo)
		memoStr = m_parm(Index).memo
	End Sub
	'2008.1.27追加
	Sub dispMemo(ByRef str As String)
		Dim bcol_brush As Brush
		'この行は追加 2016/07/07
		Dim g As Graphics = Picture1.CreateGraphics()
		Dim sf As System.Drawing.StringFormat = New System.Drawing.StringFormat
		
		Dim mfont As Font = New Font("Arial", 10)
		Dim wideBmark As Integer
		
		'注：y_crが増えるごとに文字が下に下がる．x_crが増えるごとに文字が右にずれていく
		
		bcol_brush = New SolidBrush(System.Drawing.Color.FromArgb(128, System.Drawing.Color.Yellow))
		wideBmark = g.MeasureString(str, mfont, 1000, sf).Width
		Picture1.Font = mfont
		wideBmark = g.MeasureString(str, mfont, 1000, sf).Width
		Picture1.ForeColor = Color.White
		' The new font repaints Picture1: that comes first, so it does not wipe the memo.
		Picture1.Update()
		Dim y_cr As Integer = Picture1.Height - 0.88 * Picture1.Height
		Dim x_cr As Integer = Picture1.Width / 2 - wideBmark / 2
		g.DrawString(str, mfont, bcol_brush, x_cr, y_cr)
		
	End Sub
	Sub setDefault()
		txtBeat.Text = "1111"
		cmb_speed.Text = "80"
		chkDiv.Checked = False
		chkSound.Checked = True
		chkBell.Checked = True
		_sound_switch_1.Checked = True
		BGdisp.Checked = False
		chkBmark.Checked = False
	End Sub
	
	Private Sub frm_main_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim isProcessed As Boolean
		
		'2008.1.4 changed
		isProcessed = False
		
		' Nothing happens while txtBeat has focus; with cmb_speed focused, the Select ends without
		' acting, so typing there goes to the combo box alone.
		Select Case True
			Case Me.ActiveControl Is cmb_speed
			Case Me.ActiveControl Is txtBeat
				Exit Sub
			Case Else
				Select Case KeyCode
					Case Keys.B
						txtBeat.Focus()
						isProcessed = True
					Case Keys.T
						cmb_speed.Focus()
						isProcessed = True
					Case Keys.S
						btn_start.Focus()
						isProcessed = True
					Case Keys.F1
						BeatDown()
						isProcessed = True
					Case Keys.F2
						BeatUp()
						isProcessed = True
					Case Keys.F3
						TempoDown()
						isProcessed = True
					Case Keys.F4
						TempoUp()
						isProcessed = True
					Case Keys.F5, Keys.Space
						MetroStart()
						isProcessed = True
					Case Keys.F6, VK_OEM_2, Keys.P, Keys.A
						tapping()
						isProcessed = True
					Case Keys.F7
						chkSound.Checked = Not chkSound.Checked
						isProcessed = True
					Case Keys.F8
						chkBell.Checked = Not chkBell.Checked
						isProcessed = True
					Case Keys.F9
						beat_timer.Enabled = False
						If hMid Then midiOutClose(hMid)
						isProcessed = True
						End
					' While playing, digit n sets stopflag to beat n - 1, clamped to the last
					' beat, so play halts when the ball lands there.
					Case Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D5, Keys.D6, Keys.D7, Keys.D8, Keys.D9
						If (Not stopstatus) Then
							stopflag = Val(Chr(KeyCode)) - 1
							If (stopflag >= Beat_n) Then
								stopflag = Beat_n - 1
							End If
							isProcessed = True
						End If
					Case Else
						' Any other key sets stopflag to the beat in flight, so play halts when
						' that beat comes round again; with one beat that is the next landing.
						stopflag = Beat_m
				End Select
				'2008.1.4 changed
				If (isProcessed) Then
					eventArgs.Handled = True
					
					'2008.1.23 追加
				ElseIf stopstatus Then
					Select Case KeyCode
						Case Keys.D1
							Beat_i = beat_pos(1)
						Case Keys.D2
							Beat_i = beat_pos(2)
						Case Keys.D3
							Beat_i = beat_pos(3)
						Case Keys.D4
							Beat_i = beat_pos(4)
						Case Keys.D5
							Beat_i = beat_pos(5)
						Case Keys.D6
							Beat_i = beat_pos(6)
						Case Keys.D7
							Beat_i = beat_pos(7)
						Case Keys.D8
							Beat_i = beat_pos(8)
						Case Keys.D9
							Beat_i = beat_pos(9)
						Case Keys.D0
							Beat_i = beat_pos(10)
						Case Keys.Space
							'do nothing
						Case Else
							Beat_i = Beat_n - 1
					End Select
					If Beat_i > Beat_n - 1 Then Beat_i = Beat_n - 1
					BeatStart()
				End If
		End Select
	End Sub
	
	' Under Mono a focused button clicks on Space's key-up even when KeyDown has handled the key.
	Private Sub frm_main_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
		If eventArgs.KeyCode = Keys.Space AndAlso Not (Me.ActiveControl Is cmb_speed OrElse Me.ActiveControl Is txtBeat) Then eventArgs.Handled = True
	End Sub
	
	''' <summary>
	''' Rewrites the pattern as all ones, one character shorter and at least '1', whatever digits it
	''' had: '2 11' (length 4) becomes '111'. Setting txtBeat.Text already rebuilds def_motion
	''' through txtBeat_TextChanged.
	''' </summary>
	Private Sub BeatDown()
		'F1を押すたびに，拍数を１つずつ減らす．パラメータの設定も。
		Dim i, j As Integer
		Dim tmp As String
		
		tmp = ""
		If Len(txtBeat.Text) > 1 Then
			j = Len(txtBeat.Text) - 1
		Else
			j = 1
		End If
		For i = 1 To j
			tmp = tmp & "1"
		Next i
		txtBeat.Text = tmp
		Beat_n = j
		make_def_motion(def_motion)
	End Sub

	''' <summary>
	''' Rewrites the pattern as all ones, one character longer and at most six; the rebuild comes
	''' from txtBeat_TextChanged alone.
	''' </summary>
	Private Sub BeatUp()
		'F2を押すたびに，拍数を１つずつ増やす．
		Dim i, j As Integer
		Dim tmp As String
		
		tmp = ""
		If Len(txtBeat.Text) < 6 Then
			j = Len(txtBeat.Text) + 1
		Else
			j = 6
		End If
		For i = 1 To j
			tmp = tmp & "1"
		Next i
		txtBeat.Text = tmp
		Beat_n = j
	End Sub
	
	''' <summary>
	''' Selects the step just below the first item at or above the current tempo: 85 gives 84, 84
	''' gives 80. cmb_speed_SelectedIndexChanged stages the change in temp_motion for the next beat.
	''' </summary>
	Private Sub TempoDown()
		'F3を押すたびに，テンポを１段ずつ下げる．
		Dim i As Integer
		Dim i_spd As Integer
		
		i_spd = Val(cmb_speed.Text)
		If i_spd <= 20 Then Exit Sub
		For i = 0 To cmb_speed.Items.Count - 1
            If i_spd <= Val(GetItemString(cmb_speed, i)) Then
                cmb_speed.SelectedIndex = i - 1
                Exit Sub
            End If
        Next
    End Sub
	
	''' <summary>
	''' Selects the step after the last item at or below the tempo: 84 or 85 gives 88, and 250 to
	''' 299 give 300. Unlike TempoDown, it also rebuilds def_motion at once.
	''' </summary>
	Private Sub TempoUp()
		'F4を押すたびに，テンポを１段ずつ上げる．
		Dim i As Short
		Dim i_spd As Integer
		
		i_spd = Val(cmb_speed.Text)
		If i_spd < 300 Then
			For i = cmb_speed.Items.Count To 1 Step -1
	            If i_spd >= Val(GetItemString(cmb_speed, i - 1)) Then
	                If i >= cmb_speed.Items.Count Then
	                    cmb_speed.SelectedIndex = cmb_speed.Items.Count - 1
	                Else
	                    cmb_speed.SelectedIndex = i
	                End If
	                Exit For
	            End If
	        Next
		End If
        make_def_motion(def_motion)
    End Sub
	
	Private Function KeyHandle(ByVal KeyCode As Short, ByVal Shift As Short) As Boolean
		Select Case True
			Case Me.ActiveControl Is cmb_speed
				KeyHandle = False
			Case Me.ActiveControl Is txtBeat
				KeyHandle = False
		End Select
	End Function
	''' <summary>
	''' Runs at each landing: putMark_beat lands the ball and advances the beat, and B_Disp
	''' refreshes the marks. Then either every timer stops, because stopflag was reached, or
	''' TimerAtBeat schedules the next flight. putMark_beat stops beat_timer, so TimerAtBeat re-arms
	''' it with the length of each beat in turn.
	''' </summary>
	Private Sub beat_timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles beat_timer.Tick
		putMark_beat()
		B_Disp()
		btn_tap.BackColor = Color.PaleGoldenrod
        If stopflag = Beat_m Then
			motion_timer.Stop()
			beat_timer.Stop()
			sound_timer.Stop()
			midiOff_timer.Stop()
			stopstatus = True
			startbtnStatus = True
			btn_start.Text = "START"
			btn_start.Focus()
		Else
			Call TimerAtBeat()
		End If
	End Sub

    Private Sub menu1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menu1.SelectedIndexChanged
        ' Emptying the list in setPatMenu leaves no entry chosen.
        If menu1.SelectedIndex >= 0 Then setMenuParm(menu1.SelectedIndex)
    End Sub

    Private Sub menu1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles menu1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then

            btn_start.Focus()

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
	Private Sub BGdisp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BGdisp.CheckedChanged
		btn_start.Focus()
	End Sub
	
    Private Sub txtBeat_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBeat.KeyDown
    End Sub
	
	''' <summary>
	''' Accepts digits 1–9, space, Enter and backspace, compared by character code. The rebuild here
	''' runs before the key's character enters the box, so it sees the old text; txtBeat_TextChanged
	''' rebuilds again with the new text.
	''' </summary>
	Private Sub txtBeat_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBeat.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If (KeyAscii >= Keys.D1) And (KeyAscii <= Keys.D9) Or (KeyAscii = Keys.Space) Or KeyAscii = System.Windows.Forms.Keys.Enter Or (KeyAscii = System.Windows.Forms.Keys.Back) Then
			If Len(txtBeat.Text) > 0 Then
				make_def_motion(def_motion)
			End If
			B_Disp()
			If KeyAscii = System.Windows.Forms.Keys.Enter Then cmb_speed.Focus()
			
			eventArgs.KeyChar = Chr(KeyAscii)
		Else
			eventArgs.Handled = True
		End If
    End Sub
	
	Private Sub btn_end_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_end.Click
		' End terminates the process at once, so the timer and the MIDI handle are shut down
		' first.
		beat_timer.Enabled = False
		If hMid Then midiOutClose(hMid)
		End
	End Sub
	
	
	Private Sub btn_tap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_tap.Click
		Call tapping()
	End Sub
	
	Private Sub chkBmark_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBmark.CheckStateChanged
		Call B_Disp()
	End Sub
	
	Private Sub cmb_speed_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_speed.SelectedIndexChanged
		make_def_motion(temp_motion)
		flg_sp_chg = True
		'2008.1.4 temp_motionは一時motion用
	End Sub
	
	Private Sub Picture1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
		putMark(eventArgs)
	End Sub
	
	' 2005.12.27 on the specified beat with t
	' t : in ms.
	Private Sub putMark(ByVal e As System.Windows.Forms.PaintEventArgs)
		Dim t As Integer
		Dim tt As Long
		Dim pt As System.Drawing.Point
		
		tt = NextBTime - GetTickCount
		t = GetTickCount - PrevBTime
		If t < def_motion(Beat_m).T0 Then
			pt = mark_point(def_motion(Beat_m).H, def_motion(Beat_m).Lx, def_motion(Beat_m).T0, t)
            xprev = def_motion(Beat_m).x0 + pt.X + cx / 2
            yprev = rangeH + 5 - pt.Y
            e.Graphics.DrawImage(ballBitmap, xprev, yprev)
		Else
			motion_timer.Stop()
        End If
    End Sub
	
	''' <summary>
	''' Lands the ball at Beat_i on a cleared Picture1, makes that beat Beat_m and advances Beat_i.
	''' A staged temp_motion is copied in here, between flights, for the first Beat_n entries.
	''' </summary>
	Private Sub putMark_beat()
		Dim x As Integer
		Dim g As Graphics = Picture1.CreateGraphics()
		
		beat_timer.Stop()
		g.Clear(bgcolor0)
		x = def_motion(Beat_i).x0 + cx / 2
		g.DrawImage(ballBitmap, x, rangeH + 5)
		g.Dispose()
		' Gives back the 1 ms resolution that TimerAtBeat asked for at the beat that ends here.
		timeEndPeriod(1)
		Beat_m = Beat_i
		Beat_i = nextBeat(Beat_i)

        '挿入部
        If BGdisp.CheckState Then
            If Beat_m = Beat_n - 1 Then
                Picture1.BackColor = bgcolor1
            Else
                Picture1.BackColor = bgcolor0
            End If
        End If
        If flg_sp_chg Then
            Dim j As Integer
            For j = 0 To Beat_n - 1
                def_motion(j) = temp_motion(j)
            Next
            flg_sp_chg = False
        End If
    End Sub
	
	''' <summary>
	''' Plays one subdivision note per tick until DS_i reaches DS_n, and midiOff_timer cuts each
	''' note after 100 ms.
	''' </summary>
	Private Sub sound_timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sound_timer.Tick
		If DS_i < DS_n Then
			DS_i = DS_i + 1
			Note = URAHAKU
			Vol = 80
			' Packed as in metronome_sound0: note 48 at velocity 80 gives &H503099.
			midiOutShortMsg(hMid, &H99 + Note * &H100 + Vol * &H10000)
			midiOff_timer.Interval = 100
			midiOff_timer.Start()
		End If
	End Sub
	
	Private Sub midiOff_timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles midiOff_timer.Tick
		midiOff_timer.Stop()
		' Note-off on channel 10 for the last note played, with velocity 0: note 35 gives &H2389.
		' The timer is one-shot and stops itself.
		midiOutShortMsg(hMid, &H89 + Note * &H100)
	End Sub
	
	Private Sub motion_timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles motion_timer.Tick
		' Refresh repaints Picture1 at once, so putMark draws a frame on every tick.
		Picture1.Refresh()
	End Sub
	
    '2008.1.22 追加
    Private Sub metronome_sound0()
        ' Beat_i is the beat being flown toward, so the bell sounds just before landing on beat 0,
        ' and only when the bar has more than one beat and chkBell is on.
        If (Beat_n <> 1) And (Beat_i = 0) And (chkBell.Checked) Then
            Note = METROBELL
        Else
            Note = METROCLICK
        End If
        Vol = 127
        ' The note-on is packed low byte first: status, note, velocity. &H99 is note-on on MIDI
        ' channel 10, and Note 35 with Vol 127 gives &H7F2399. midiOff_timer runs 100 ms, so
        ' each note lasts 100 ms.
        midiOutShortMsg(hMid, &H99 + Note * &H100 + Vol * &H10000)
        midiOff_timer.Start()
    End Sub
	Private Sub btn_testBEAT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) 
		putMark_beat()
	End Sub
	
	Private Sub btn_testMotion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) 
		t_count = t_count + DEV_T_COUNT
		Picture1.Refresh()
	End Sub
	
	Private Sub chkDiv_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDiv.CheckedChanged
		'2008.1.4 追加
		make_def_motion(def_motion)
	End Sub
	
	''' <summary>
	''' One-shot, once per beat: plays the click before the landing and, unless _sound_switch_1 is
	''' checked, restarts the subdivision notes for the beat through set_DivSound.
	''' </summary>
	Private Sub metro_timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles metro_timer.Tick
		If chkSound.Checked Then
			metronome_sound0()
			'2008.1.23 追加
			If Not _sound_switch_1.Checked Then
				set_DivSound()
			End If
		End If
		metro_timer.Stop()
	End Sub
	
	''' <summary>
	''' When every nonzero digit is the same (isNormBeat), switches 2–4 give the split count;
	''' otherwise each beat is split by its own digit. T0 738 with DS_n 3 gives a note every 246 ms.
	''' </summary>
	Private Sub set_DivSound()
		sound_timer.Stop()
		DS_i = 0
		DS_n = 1
		If isNormBeat Then
			If _sound_switch_2.Checked Then
				DS_n = 2
			ElseIf _sound_switch_3.Checked Then 
				DS_n = 3
			ElseIf _sound_switch_4.Checked Then 
				DS_n = 4
			End If
		Else
			If Beat_m > Beat_n - 1 Then Beat_m = Beat_n - 1
            DS_n = def_motion(Beat_m).div
        End If
        sound_timer.Interval = def_motion(Beat_m).T0 / DS_n
        sound_timer.Start()

    End Sub
	
	''' <summary>
	''' Arms the timers for the flight of Beat_m: beat_timer ends it after T0 ms, metro_timer clicks
	''' BEFOREBEAT ms earlier, motion_timer animates, and sound_timer plays any subdivisions.
	''' </summary>
	Private Sub TimerAtBeat()
		' この行が必要だった・・・
		DS_n = 1 'div sound
		' This asks winmm for 1 ms timer resolution on every beat; putMark_beat gives it back.
		timeBeginPeriod(1)
		PrevBTime = GetTickCount
		NextBTime = PrevBTime + def_motion(Beat_m).T0
		' << 以外でも．変化する場合があるため
		If Beat_m >= Beat_n Then Beat_m = Beat_n - 1
		beat_timer.Interval = def_motion(Beat_m).T0
		beat_timer.Start()
		'BEFOREBEAT ms before a beat
		If chkSound.Checked Then
			metro_timer.Interval = def_motion(Beat_m).T0 - BEFOREBEAT
			metro_timer.Start()
		End If
		
		motion_timer.Interval = tm0
		motion_timer.Start()
		If isNormBeat Then
			If _sound_switch_1.Checked Then
				sound_timer.Stop()
			ElseIf _sound_switch_2.Checked Then 
				DS_n = 2
			ElseIf _sound_switch_3.Checked Then 
				DS_n = 3
			ElseIf _sound_switch_4.Checked Then 
				DS_n = 4
			End If
		Else
			' For patterns with different digits and switch 1 checked, no subdivision runs and the
			' method returns early, still clearing stopstatus.
			If _sound_switch_1.Checked Then
				sound_timer.Stop()
				stopstatus = False
				Exit Sub
			Else
				DS_n = def_motion(Beat_m).div
			End If
		End If
		' Example: T0 738 ms and DS_n 2 give a subdivision note every 369 ms. Stop restarts the
		' count at this beat, as Start alone leaves a running timer as it was. Switch 1 runs none.
		sound_timer.Stop()
		sound_timer.Interval = def_motion(Beat_m).T0 / DS_n
        If Not _sound_switch_1.Checked Then sound_timer.Start()
        stopstatus = False
    End Sub
	
	''' <summary>
	''' True when every nonzero digit equals the first character: '1111', '2 2' and '202' qualify,
	''' while '12' does not. An empty pattern gives True.
	''' </summary>
	Private Function isNormBeat() As Boolean
		Dim i As Integer
		Dim str1 As String
		Dim strCh As String
		
		str1 = Trim(txtBeat.Text)
		strCh = Mid(str1, 1, 1)
		For i = 1 To Len(str1)
			If Val(Mid(str1, i, 1)) > 0 Then
				If Mid(str1, i, 1) <> strCh Then
					Return False
				End If
			End If
		Next i
		Return True
	End Function
	'New Proc. 90.7.15
	'タップ設定テンポを認識して，自動的にmm及び，テンポを差し込む関数
	Private Sub tapping()
        '-----------------------------------------------------------------------

        Static IntTapPos As Short
        Static TapTime(5) As Integer
        Static TapTimeSum As Integer
        Dim i As Short
        Static TapStTime As Integer
        Dim NewTime As Long
        Dim avspeed As Long
        Dim avtempo As Short

        btn_tap.BackColor = Color.Gold
        '//NEW 90.6.28
        NewTime = GetTickCount

        If NewTime - TapStTime > 2000 Then
            '2000ms経過していたら全時間を0にする．
            TapStTime = NewTime
            IntTapPos = 0
        Else
            If IntTapPos <= 2 Then
                '点を取り終わっていなかったら
                TapTime(IntTapPos) = NewTime - TapStTime
                TapStTime = NewTime
                IntTapPos = IntTapPos + 1
            Else
                TapTime(3) = NewTime - TapStTime
                TapStTime = NewTime
                For i = 0 To 2 'm+1
                    TapTime(i) = TapTime(i + 1)
                Next
            End If

            TapTimeSum = 0
            For i = 0 To IntTapPos - 1
                TapTimeSum = TapTimeSum + TapTime(i)
            Next

            avspeed = TapTimeSum / IntTapPos
            ' An average that rounds to 0 ms becomes 100 ms, a tempo of 600, which make_def_motion
            ' then clamps to 300.
            If avspeed = 0 Then
                avspeed = 100
            End If
            avtempo = Int(60000 / avspeed)
            cmb_speed.Text = LTrim(Str(avtempo))
            make_def_motion(temp_motion)
            flg_sp_chg = True
        End If
    End Sub

    Private Sub txtBeat_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBeat.TextChanged
        ' Every change, whether typed or set by BeatDown, BeatUp or setMenuParm, rebuilds
        ' def_motion directly rather than going through temp_motion.
        make_def_motion(def_motion)
        B_Disp()
    End Sub

End Class
