Imports Auftakt

''' <summary>The jobs of the main window, each driven through frm_main as the program opens it.</summary>
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly main As frm_main = OpenMain()

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not main.IsDisposed Then CloseMain(main)
    End Sub

    Private Function NoteOns() As String()
        Return Midi().Where(Function(m) m.EndsWith("99")).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsTheDefaultsWithMidiOpenAndTheBallOnTheUpbeat()
        Dim tempos = main.cmb_speed.Items.Cast(Of String)().Select(Function(s) CInt(s)).ToArray()
        Assert.Equal(20, tempos.First())
        Assert.Equal(300, tempos.Last())
        Assert.Equal(tempos.OrderBy(Function(t) t), tempos)
        Assert.Equal("80", main.cmb_speed.Text)
        Assert.Equal("1111", main.txtBeat.Text)
        Assert.Equal("0014C0", Midi()(0))
        Assert.Equal(3, main.Beat_m)
        Assert.Equal("START", main.btn_start.Text)
    End Sub

    <Fact>
    Public Sub BeatPatternRebuildsMarksAndArcs()
        Retype(main, main.cmb_speed, "120" & vbCr)
        Retype(main, main.txtBeat, "2 3")
        Assert.Equal(2, main.Beat_n)
        Assert.Equal(476, main.def_motion(0).T0)
        Assert.Equal(714, main.def_motion(1).T0)
        Dim gap = main.def_motion(1).x0 - main.def_motion(0).x0
        Assert.Equal(gap, main.def_motion(0).Lx)
        Assert.Equal(-gap, main.def_motion(1).Lx)
        ' A space takes a place between marks but adds no beat.
        Retype(main, main.txtBeat, "1 11")
        Assert.Equal(3, main.Beat_n)
        Assert.Equal(2 * (main.def_motion(2).x0 - main.def_motion(1).x0), main.def_motion(1).x0 - main.def_motion(0).x0)
        Type(main, main.txtBeat, "a.0%'")
        Assert.Equal("1 11", main.txtBeat.Text)
    End Sub

    <Fact>
    Public Sub TempoIsChosenOrTypedTakesEffectAtTheNextBeatAndStaysInRange()
        main.btn_start.PerformClick()
        WaitFor(Function() main.Beat_m = 1)
        main.cmb_speed.SelectedIndex = main.cmb_speed.Items.IndexOf("120")
        Assert.Equal(738, main.def_motion(0).T0)
        WaitFor(Function() main.Beat_m = 2)
        Assert.Equal(488, main.def_motion(0).T0)
        Retype(main, main.cmb_speed, "400" & vbCr)
        Assert.Equal("300", main.cmb_speed.Text)
        Retype(main, main.cmb_speed, "0" & vbCr)
        Assert.Equal("1", main.cmb_speed.Text)
        Retype(main, main.cmb_speed, "9x-")
        Assert.Equal("9", main.cmb_speed.Text)
        Type(main, main.cmb_speed, "/")
        Assert.Same(main.btn_tap, main.ActiveControl)
        Type(main, main.cmb_speed, "p")
        Assert.Same(main.btn_tap, main.ActiveControl)
    End Sub

    <Fact>
    Public Sub StartFliesAnArcPerBeatAndStopHaltsOnTheChosenBeat()
        Retype(main, main.cmb_speed, "120" & vbCr)
        main.btn_start.PerformClick()
        Assert.Equal("STOP", main.btn_start.Text)
        Dim beats As New List(Of Long)
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Dim last = main.Beat_m
        Do While beats.Count < 4
            Pump(1)
            If main.Beat_m <> last Then beats.Add(clock.ElapsedMilliseconds) : last = main.Beat_m
        Loop
        For i = 1 To 3
            Assert.InRange(beats(i) - beats(i - 1), 488 - 30, 488 + 60)
        Next
        ' Stop halts on the beat the ball is heading for.
        Dim heading = main.Beat_i
        main.btn_f5.PerformClick()
        WaitFor(Function() main.stopstatus)
        Assert.Equal(heading, main.Beat_m)
        Assert.Equal("START", main.btn_start.Text)
        ' A digit while running chooses the beat to stop on.
        Press(main, Keys.F5)
        Assert.False(main.stopstatus)
        Press(main, Keys.D2)
        WaitFor(Function() main.stopstatus)
        Assert.Equal(1, main.Beat_m)
        ' A digit while stopped starts from that beat's mark; Space stops again.
        Press(main, Keys.D4)
        Assert.Equal(3, main.Beat_m)
        Assert.False(main.stopstatus)
        Press(main, Keys.Space)
        WaitFor(Function() main.stopstatus)
        Press(main, Keys.F5)
        Assert.Equal("STOP", main.btn_start.Text)
    End Sub

    <Fact>
    Public Sub BeatDownAndUpMakeShorterOrLongerPatternsOfOnes()
        Press(main, Keys.F1)
        Assert.Equal("111", main.txtBeat.Text)
        Assert.Equal(3, main.Beat_n)
        For i = 1 To 3
            main.btn_f1.PerformClick()
        Next
        Assert.Equal("1", main.txtBeat.Text)
        Retype(main, main.txtBeat, "2 3")
        main.btn_start.Focus()
        Press(main, Keys.F2)
        Assert.Equal("1111", main.txtBeat.Text)
        For i = 1 To 3
            main.btn_f2.PerformClick()
        Next
        Assert.Equal("111111", main.txtBeat.Text)
        Assert.Equal(6, main.Beat_n)
    End Sub

    <Fact>
    Public Sub TempoDownAndUpStepThroughTheList()
        Press(main, Keys.F3)
        Assert.Equal("76", main.cmb_speed.Text)
        Press(main, Keys.F4)
        main.btn_f4.PerformClick()
        Assert.Equal("84", main.cmb_speed.Text)
        main.btn_f3.PerformClick()
        Assert.Equal("80", main.cmb_speed.Text)
        ' Up and Down on a typed tempo that is not in the list take the next entry.
        Retype(main, main.cmb_speed, "85")
        Press(main, Keys.Up)
        Assert.Equal("88", main.cmb_speed.Text)
        Retype(main, main.cmb_speed, "85")
        Press(main, Keys.Down)
        Assert.Equal("84", main.cmb_speed.Text)
    End Sub

    <Fact>
    Public Sub TapTempoTakesTheMeanOfTheLastThreeIntervals()
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Dim tapAt = Sub(ms As Integer) WaitFor(Function() clock.ElapsedMilliseconds >= ms)
        main.btn_tap.PerformClick()
        tapAt(500) : Press(main, Keys.F6)
        tapAt(1000) : Press(main, Keys.OemQuestion)
        tapAt(1500) : Press(main, Keys.P)
        Assert.InRange(CInt(main.cmb_speed.Text), 119, 120)
        ' 500, 500 and 250 ms: a mean of 417 ms.
        tapAt(1750) : Press(main, Keys.A)
        Assert.InRange(CInt(main.cmb_speed.Text), 143, 144)
        ' After a pause over 2 s a tap only starts over.
        tapAt(3900) : main.btn_f6.PerformClick()
        Assert.InRange(CInt(main.cmb_speed.Text), 143, 144)
        tapAt(4200) : main.btn_tap.PerformClick()
        Assert.InRange(CInt(main.cmb_speed.Text), 199, 200)
    End Sub
End Class
