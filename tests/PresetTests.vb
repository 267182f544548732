Imports Auftakt

''' <summary>Presets read from ./menu.txt at start and chosen from the window's list.</summary>
Public Class PresetTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a new folder of its own, which the constructor makes the current directory
    ''' because the program reads menu.txt from there.
    ''' </summary>
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly startFolder As String = Environment.CurrentDirectory
    Private main As frm_main

    Public Sub New()
        IO.Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' main is still Nothing if a test fails before opening the window.
        If main IsNot Nothing Then CloseMain(main)
        ' The start directory is set back first, so later tests do not run inside a deleted
        ' folder.
        Environment.CurrentDirectory = startFolder
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>How many pixels of the memo's line on the ball's field differ from its background.</summary>
    Private Function MemoPixels() As Integer
        Pump(200)
        Dim field = main.Picture1
        ' A strip 200 by 16, centred across Picture1 and 12% of its height down; any pixel that
        ' differs from the field's background counts as memo text.
        Dim corner = field.PointToScreen(New Point(field.Width \ 2 - 100, CInt(field.Height * 0.12)))
        Using shot As New Bitmap(200, 16)
            Using g = Graphics.FromImage(shot)
                g.CopyFromScreen(corner, Point.Empty, shot.Size)
            End Using
            Return Enumerable.Range(0, 200 * 16).Count(Function(p) shot.GetPixel(p Mod 200, p \ 200).ToArgb() <> field.BackColor.ToArgb())
        End Using
    End Function

    Private Sub AssertWindow(ByVal beat As String, ByVal tempo As String, ByVal sound1 As Boolean, ByVal auftakt As Boolean, ByVal marks As Boolean, ByVal div As Boolean)
        Assert.Equal({beat, tempo}, {main.txtBeat.Text, main.cmb_speed.Text})
        Assert.Equal({sound1, auftakt, marks, div}, {main._sound_switch_1.Checked, main.BGdisp.Checked, main.chkBmark.Checked, main.chkDiv.Checked})
    End Sub

    <Fact>
    Public Sub ChoosingAPresetSetsTheWindowAndShowsItsMemo()
        ' The ";" line is left out of the list and "-" becomes a line of dashes, so the list reads
        ' Waltz, dashes, March.
        IO.File.WriteAllLines("menu.txt", {
            "; Title parm=(4) m120 s1 a0 d1 g0 f0 memo=text",
            "Waltz parm=(3) m96 s1 memo=slow",
            "-",
            "March parm=(2 2) m120 s0 a1 d0 g0 f1 memo=brisk"})
        main = OpenMain()
        Assert.Equal({"Waltz", "-----------------", "March"}, main.menu1.Items.Cast(Of String)())
        ' Reading the presets leaves the beats as they were: a digit starts the ball from its mark.
        Press(main, Keys.D1)
        ' 738 is a beat's time at the default 80, so reading the presets left the beats untouched.
        Assert.Equal(738, main.def_motion(main.Beat_m).T0)
        Press(main, Keys.Space)
        WaitFor(Function() main.stopstatus)
        ' No memo is shown before a preset is chosen.
        Assert.Equal(0, MemoPixels())
        main.menu1.SelectedIndex = 2
        AssertWindow("2 2", "120", False, True, False, True)
        Assert.InRange(MemoPixels(), 20, 3200)
        ' Choosing the dashes line changes nothing.
        main.menu1.SelectedIndex = 1
        AssertWindow("2 2", "120", False, True, False, True)
        ' Fields that a preset leaves out keep the current setting.
        main.menu1.SelectedIndex = 0
        ' Waltz sets the beat, tempo and sound, while auftakt, marks and div stay as March left
        ' them.
        AssertWindow("3", "96", True, True, False, True)
        Assert.Equal(3, main.Beat_n)
    End Sub

    <Fact>
    Public Sub WithoutMenuTxtTheListIsEmpty()
        main = OpenMain()
        Assert.Empty(main.menu1.Items)
        ' save_mode stays on when there is no menu.txt.
        Assert.True(main.save_mode)
    End Sub

    <Fact>
    Public Sub SaveAppendsThePresetAndTheListShowsIt()
        IO.File.WriteAllLines("menu.txt", {"Waltz parm=(3) m96 s1 memo=slow"})
        main = OpenMain()
        Retype(main, main.txtBeat, "2 3")
        Retype(main, main.cmb_speed, "120" & vbCr)
        main.btn_save.PerformClick()
        Dim save = Global.Auftakt.My.MyProject.Forms.frm_save
        Assert.True(save.Visible)
        Assert.Equal({"2 3", "120"}, {save.beat.Text, save.tempo.Text})
        Assert.Equal({True, False, True, False}, {save.chkS.Checked, save.chkA.Checked, save.chkD.Checked, save.chkF.Checked})
        ' The save window offers a timestamp title made within the last few seconds.
        Dim made = Date.ParseExact(save.title.Text, "yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture)
        Assert.InRange((Now - made).TotalSeconds, 0, 5)
        save.memo.Text = "slow"
        save.btn_save.PerformClick()
        Assert.True(save.IsDisposed)
        ' The current settings are appended after the existing line, in the same form the list
        ' reads.
        Assert.Equal({"Waltz parm=(3) m96 s1 memo=slow", save.title.Text & " parm=(2 3) m120 s1 a0 d1 g0 f0 memo=slow"}, IO.File.ReadAllLines("menu.txt"))
        Assert.Equal({"Waltz", save.title.Text}, main.menu1.Items.Cast(Of String)())
        ' An empty tempo is saved as 80, and no memo is written without one.
        main.btn_save.PerformClick()
        save = Global.Auftakt.My.MyProject.Forms.frm_save
        save.tempo.Text = ""
        save.btn_save.PerformClick()
        Assert.Equal(save.title.Text & " parm=(2 3) m80 s1 a0 d1 g0 f0", IO.File.ReadAllLines("menu.txt").Last())
        ' Cancel writes nothing.
        main.btn_save.PerformClick()
        Global.Auftakt.My.MyProject.Forms.frm_save.btn_cancel.PerformClick()
        ' The original line and two saves make three lines.
        Assert.Equal(3, IO.File.ReadAllLines("menu.txt").Length)
    End Sub

    <Fact>
    Public Sub SaveSaysSoWhereMenuTxtCannotBeWritten()
        ' A directory named menu.txt makes writing fail, but the save window still opens.
        IO.Directory.CreateDirectory("menu.txt")
        main = OpenMain()
        Dim shown = MessagesShownWhile(Sub() main.btn_save.PerformClick())
        Dim save = Global.Auftakt.My.MyProject.Forms.frm_save
        shown.AddRange(MessagesShownWhile(Sub() save.btn_save.PerformClick()))
        ' The message comes once on opening the save window and once on saving.
        Assert.Equal(2, shown.Where(Function(text) text.StartsWith("ファイルへの書き込みができ")).Count())
        save.btn_cancel.PerformClick()
        Assert.True(save.IsDisposed)
        Press(main, Keys.F5)
        ' The main window still answers keys afterwards.
        Assert.Equal("STOP", main.btn_start.Text)
    End Sub

    <Fact>
    Public Sub SaveIsOffAfterASaveOffLine()
        IO.File.WriteAllLines("menu.txt", {"save=off"})
        main = OpenMain()
        main.btn_save.PerformClick()
        ' After a save=off line the button opens no save window.
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(window) TypeOf window Is Global.Auftakt.frm_save)
    End Sub
End Class
