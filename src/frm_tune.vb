' A tuning form plays one reference note through the default MIDI output and stops it on a second
' press, a timer tick or closing. The A and B-flat buttons share the status flag and the note
' field. Starting one button disables the other, so only one note sounds at a time, and each stop
' path sends a note-off for the stored note. The device handle is opened on Load and released on
' FormClosed, and the radio group retunes the channel through a fine-tuning RPN.
Option Strict Off
Option Explicit On

Friend Class frm_tune
    Inherits System.Windows.Forms.Form

    'チューニングON/OFF変数
    Dim status As Boolean
    'MID接続用ハンドル
    Dim hMid As Long
    ''' <summary>
    ''' Inst, Vol and note hold the last program, velocity and note number sent; note must keep its
    ''' value after a start so the stop paths silence the same key.
    ''' </summary>
    Dim Inst As Integer
    Dim Vol As Integer
    Dim note As Short

    '外部プロシージャ宣言
    Public Declare Function midiOutOpen Lib "winmm.dll" (ByRef lphMidiOut As Integer, ByVal uDeviceID As Integer, ByVal dwCallback As Integer, ByVal dwInstance As Integer, ByVal dwFlags As Integer) As Integer
    Public Declare Function midiOutShortMsg Lib "winmm.dll" (ByVal hMidiOut As Integer, ByVal dwMsg As Integer) As Integer
    Public Declare Function midiOutClose Lib "winmm.dll" (ByVal hMidiOut As Integer) As Integer

    ''' <summary>
    ''' Toggles the B-flat note: when status is true a note is playing and this press stops it,
    ''' otherwise it starts one.
    ''' </summary>
    Private Sub btn_tune_B_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_tune_B.Click
        If status = True Then
            ' Short messages pack the status byte low, the first data byte times 256 and the
            ' second times 65536; 128 is a channel-1 note-off.
            midiOutShortMsg(hMid, 128 + note * 256)
            status = False
            btn_tune_on.Enabled = True
            btn_tune_B.Text = "B-flat"
            tune_timer.Enabled = False
            btn_tune_close.Focus()
        Else
            note = 70
            Inst = 72
            Vol = 127
            ' The program change (192) goes before the note-on so the note sounds with Inst.
            midiOutShortMsg(hMid, 192 + Inst * 256)
            ' With note 70 and velocity 127 this packs to 144 + 17920 + 8323072 = 8341136.
            midiOutShortMsg(hMid, 144 + note * 256 + Vol * 256 * 256)
            status = True
            btn_tune_B.Text = "STOP"
            btn_tune_on.Enabled = False
            tune_timer.Enabled = True
        End If
    End Sub

    Private Sub btn_tune_close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_tune_close.Click
        ' A note-off is sent before closing in case a note is still sounding.
        midiOutShortMsg(hMid, 128 + note * 256)
        Me.Close()
    End Sub

    Private Sub frm_tune_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' A zero handle means no device was opened, so there is nothing to close.
        If hMid <> 0 Then midiOutClose(hMid)
    End Sub

    Private Sub btn_tune_on_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_tune_on.Click
        If status Then
            midiOutShortMsg(hMid, 128 + note * 256)
            status = False
            btn_tune_on.Text = "A"
            btn_tune_B.Enabled = True
            btn_tune_close.Focus()
            tune_timer.Enabled = False
        Else
            note = 69
            Inst = 23
            Vol = 127
            midiOutShortMsg(hMid, 192 + Inst * 256)
            midiOutShortMsg(hMid, 144 + note * 256 + Vol * 256 * 256)
            status = True
            btn_tune_on.Text = "STOP"
            btn_tune_B.Enabled = False
            tune_timer.Enabled = True
        End If
    End Sub

    Private Sub frm_tune_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'チューニング　OFF
        status = False

        'MIDIデバイスオープン
        If hMid <> 0 Then midiOutClose(hMid)
        ' Device ID -1 selects the MIDI mapper; any nonzero result means the open failed and is
        ' only reported.
        If midiOutOpen(hMid, -1, 0, 0, 0) Then MsgBox("MIDIデバイスオープンに失敗しました。サウンド機能は無効となります。")
    End Sub

    Private Sub Hz_switch_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Hz_switch.CheckedChanged

        ' Checked is late bound under Option Strict Off; acting only when checked skips the event
        ' from the button being unchecked.
        If eventSender.Checked Then
            Dim Index As Short = Hz_switch.GetIndex(eventSender)

            Dim msb As Integer = 0
            Dim lsb As Integer = 0


            ' Controllers 100 and 101 select registered parameter 0,1 (fine tuning), so the data
            ' entry sent next changes only tuning.
            midiOutShortMsg(hMid, 176 + 100 * 256 + 1 * 256 * 256)
            midiOutShortMsg(hMid, 176 + 101 * 256 + 0 * 256 * 256)

            ' Each case forms msb*128+lsb; case 3 gives 64*128+0 = 8192, the middle of 0 to 16383,
            ' and any index outside 0 to 6 leaves both at 0.
            Select Case Index

                Case 0
                    lsb = 115
                    msb = 76
                Case 1
                    lsb = 0
                    msb = 73
                Case 2
                    lsb = 3
                    msb = 69
                Case 3
                    lsb = 0
                    msb = 64
                Case 4
                    lsb = 53
                    msb = 60
                Case 5
                    lsb = 0
                    msb = 58
                Case 6
                    lsb = 100
                    msb = 56

            End Select

            ' Controller 6 takes the data-entry MSB and 38 the LSB.
            midiOutShortMsg(hMid, 176 + 6 * 256 + msb * 256 * 256)
            midiOutShortMsg(hMid, 176 + 38 * 256 + lsb * 256 * 256)

        End If

    End Sub

    ''' <summary>
    ''' Auto-stop silences the note, resets the flag and closes the form, so FormClosed then
    ''' releases the device.
    ''' </summary>
    Private Sub tune_timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tune_timer.Tick
        midiOutShortMsg(hMid, 128 + note * 256)
        status = False
        btn_tune_on.Text = "START"
        tune_timer.Enabled = False
        Me.Close()
    End Sub
End Class
