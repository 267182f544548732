' Dialog that appends one saved pattern entry to ./menu.txt. On load it copies beat, tempo and
' check states from frm_main and sets a timestamp title; on save it writes them as one line and
' asks frm_main to rebuild its pattern menu.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frm_save
	Inherits System.Windows.Forms.Form
	
	Private Sub btn_cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_cancel.Click
		' With no argument, FileClose closes every file opened through FileOpen.
		FileClose()
		Me.Close()
	End Sub
	
	Private Sub btn_save_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_save.Click
		On Error GoTo err_
		
		' Append keeps earlier entries; the Print calls below build one line, ended by PrintLine.
		FileOpen(1, "./menu.txt", OpenMode.Append)
		
		Print(1, title.Text & " parm=(")
		Print(1, beat.Text & ") m")
		
		' Val gives 0 for empty or non-numeric text, so tempo falls back to 80.
		If Val(tempo.Text) = 0 Then
			tempo.Text = 80
		End If
		
		Print(1, tempo.Text & " s")
		' Str puts a leading space before non-negative numbers, which Trim removes.
		Print(1, Trim(Str(chkS.CheckState)) & " a")
		Print(1, Trim(Str(chkA.CheckState)) & " d")
		Print(1, Trim(Str(chkD.CheckState)) & " g")
		Print(1, Trim(Str(chkG.CheckState)) & " f")
		Print(1, Trim(Str(chkF.CheckState)))
		
		If memo.Text <> "" Then
			
			Print(1, " memo=" & memo.Text)
		End If
		PrintLine(1, "")
		FileClose(1)
		Me.Close()
		frm_main.setPatMenu()
		Exit Sub
err_: 
		MsgBox("ファイルへの書き込みができませんでした。キャンセルしてください")
		
	End Sub
	
	Private Sub frm_save_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		beat.Text = frm_main.txtBeat.Text
		
		If frm_main._sound_switch_1.Checked Then
			chkS.CheckState = System.Windows.Forms.CheckState.Checked
		End If
		chkA.CheckState = frm_main.BGdisp.CheckState
		chkF.CheckState = frm_main.chkDiv.CheckState
		chkD.CheckState = frm_main.chkBmark.CheckState
		tempo.Text = frm_main.cmb_speed.Text
		' Yields 14 digits, year through seconds.
		title.Text = VB6.Format(Today.ToOADate + TimeOfDay.ToOADate, "yyyymmddhhmmss")
		On Error GoTo err_
		' Opening and closing at once checks early that the file can be written.
		FileOpen(1, "./menu.txt", OpenMode.Append)
		FileClose(1)
		Exit Sub
err_: 
		MsgBox("ファイルへの書き込みができません。キャンセルしてください")
	End Sub

    
End Class
