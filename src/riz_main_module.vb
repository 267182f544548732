' Module-wide shared state for the metronome: the current motion record, playback and stop flags,
' menu parameters, colours held as integers, the MIDI handle, note and volume, and the metronome
' note numbers. Many names (def_motion, beat_pos, stopflag, save_mode and others) are also fields
' of frm_main, and code inside that form resolves to its own fields.
Option Strict Off
Option Explicit On 
Module riz_main_module
    Public mode As Integer
    Public cur_def_motion As motionParm ' 現在のモーションパラメータ
    Public beat_Start As Integer ' 再生開始場所
    Public xx0 As Double
    Public TT0 As Double
    'T0 at max
    Public Tmax As Short
    Public Hmax As Short
    Public v_tmp As Object
    Public alpha As Single
    Public g_parm(100) As parm
    Public menu1_n As Integer

    Public memoStr As String
    Public def_motion(30) As motionParm
    Public temp_motion(30) As motionParm
    Public beat_pos(30) As Short
    Public flg_sp_chg As Boolean
    Public bgcolor0 As Integer
    Public bgcolor1 As Integer
    Public startbtnStatus As Boolean 'abolished
    Public loadflag As Boolean = True
    Dim calR As Single
    Dim I_fk_para As Integer
    Public fkey_top As Integer
    Public startBeat As Integer
    ' beat_timerがストップした際，ボールを止めるフラグ
    Public stopflag As Integer
    Public stopstatus As Boolean
    Public soundflag As Boolean
    Public Note, hMid, Vol As Integer
    Public Const METROBELL As Integer = 34
    Public Const METROCLICK As Integer = 35
    Public Const URAHAKU As Integer = 48
    Public timerid As Integer
    Public save_mode As Boolean
End Module
