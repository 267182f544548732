Imports Auftakt

''' <summary>The jobs of the main window, each driven through frm_main as the program opens it.</summary>
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a new main window from OpenMain, because xUnit builds a new instance of the
    ''' class for each test, and standard error is captured from here until CloseMain.
    ''' </summary>
    Private ReadOnly main As frm_main = OpenMain()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The closing test calls CloseMain itself, which disposes the window, so this check stops
        ' Dispose from closing it a second time.
        If Not main.IsDisposed Then CloseMain(main)
    End Sub

    ''' <summary>Pumps the window for a while and returns each MIDI line printed, with the ms it came at.</summary>
    Private Function Listen(ByVal milliseconds As Integer) As List(Of KeyValuePair(Of Long, String))
        Dim heard As New List(Of KeyValuePair(Of Long, String))
        ' Lines printed before the call are counted here and never reported.
        Dim seen = Midi().Length
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Do While clock.ElapsedMilliseconds < milliseconds
            ' Each pass pumps about 1 ms and then rereads the whole capture file, so a line's time
            ' is when it was read, not when it was sent, and it can be late by up to one pass.
            Pump(1)
            Dim lines = Midi()
            ' Skipping the count from the last read reports each line once.
            For Each line In lines.Skip(seen)
                heard.Add(New KeyValuePair(Of Long, String)(clock.ElapsedMilliseconds, line))
            Next
            seen = lines.Length
        Loop
        Return heard
    End Function

    ''' <summary>For each click or bell heard, how many subdivision notes came before the next one.</summary>
    Private Shared Function NotesBetweenTicks(ByVal heard As List(Of KeyValuePair(Of Long, String))) As List(Of Integer)
        Dim counts As New List(Of Integer)
        For Each message In heard.Select(Function(m) m.Value)
            ' These two lines are the beat's click and bell, and each one opens a new count;
            ' subdivision notes before the first tick are dropped while counts is still empty.
            If message = "7F2299" OrElse message = "7F2399" Then
                counts.Add(0)
            ElseIf message = "503099" AndAlso counts.Count > 0 Then
                counts(counts.Count - 1) += 1
            End If
        Next
        ' The last count is cut short by the end of listening, so it is discarded: the ticks T n n
        ' T n give {2, 1} and return {2}.
        counts.RemoveAt(counts.Count - 1)
        Return counts
    End Function

    ''' <summary>What the screen shows of the beat label at a beat's mark, "#" for the label colour.</summary>
    Private Function LabelAt(ByVal beat As Integer) As String
        ' Gives the window time to repaint before the screen is copied, so the window has to be
        ' showing and uncovered.
        Pump(200)
        ' Mark positions in def_motion are offsets from cx, so adding cx gives the mark's x within
        ' Picture2.
        Dim centre = main.Picture2.PointToScreen(New Point(main.def_motion(beat).x0 + main.cx, 0))
        Dim pixels As New Text.StringBuilder
        ' A strip 50 pixels wide, centred on the mark and as tall as Picture2, becomes a
        ' row-by-row string of # and . so that two marks can be compared as text.
        Using shot As New Bitmap(50, main.Picture2.Height)
            Using g = Graphics.FromImage(shot)
                g.CopyFromScreen(centre.X - 25, centre.Y, 0, 0, shot.Size)
            End Using
            For y = 0 To shot.Height - 1
                For x = 0 To shot.Width - 1
                    pixels.Append(If(shot.GetPixel(x, y).ToArgb() = Color.DarkCyan.ToArgb(), "#", "."))
                Next
            Next
        End Using
        ' Two blank strips would be equal, which would make the caller's comparisons meaningless.
        Assert.Contains("#", pixels.ToString())
        Return pixels.ToString()
    End Function

    <Fact>
    Public Sub StartShowsTheDefaultsWithMidiOpenAndTheBallOnTheUpbeat()
        ' The tempo list has to run from 20 to 300 in ascending order.
        Dim tempos = main.cmb_speed.Items.Cast(Of String)().Select(Function(s) CInt(s)).ToArray()
        Assert.Equal(20, tempos.First())
        Assert.Equal(300, tempos.Last())
        Assert.Equal(tempos.OrderBy(Function(t) t), tempos)
        Assert.Equal("80", main.cmb_speed.Text)
        Assert.Equal("1111", main.txtBeat.Text)
        ' The first MIDI line is printed as the window opens; Beat_m 3 is the last mark of the
        ' default "1111", the upbeat the ball waits on.
        Assert.Equal("0014C0", Midi()(0))
        Assert.Equal(3, main.Beat_m)
        Assert.Equal("START", main.btn_start.Text)
    End Sub

    <Fact>
    Public Sub BeatPatternRebuildsMarksAndArcs()
        ' The trailing carriage return commits the typed tempo.
        Retype(main, main.cmb_speed, "120" & vbCr)
        Retype(main, main.txtBeat, "2 3")
        Assert.Equal(2, main.Beat_n)
        ' 714 is 1.5 times 476, as 3 is to 2, so each beat's time is in proportion to its digit.
        Assert.Equal(476, main.def_motion(0).T0)
        Assert.Equal(714, main.def_motion(1).T0)
        Dim gap = main.def_motion(1).x0 - main.def_motion(0).x0
        ' Each arc's Lx runs to the next mark, and the last beat's arc runs back to the first
        ' mark, which is why its gap is negated.
        Assert.Equal(gap, main.def_motion(0).Lx)
        Assert.Equal(-gap, main.def_motion(1).Lx)
        ' A space takes a place between marks but adds no beat.
        Retype(main, main.txtBeat, "1 11")
        Assert.Equal(3, main.Beat_n)
        ' In "1 11" the space doubles the first gap, so the marks sit at 0, 2g and 3g.
        Assert.Equal(2 * (main.def_motion(2).x0 - main.def_motion(1).x0), main.def_motion(1).x0 - main.def_motion(0).x0)
        ' None of these characters is accepted, so the text stays as it was.
        Type(main, main.txtBeat, "a.0%'")
        Assert.Equal("1 11", main.txtBeat.Text)
    End Sub

    <Fact>
    Public Sub TempoIsChosenOrTypedTakesEffectAtTheNextBeatAndStaysInRange()
        main.btn_start.PerformClick()
        ' Waiting for beat 1 makes the tempo change land in the middle of the pattern.
        WaitFor(Function() main.Beat_m = 1)
        main.cmb_speed.SelectedIndex = main.cmb_speed.Items.IndexOf("120")
        ' The beat already under way keeps its timing at 80.
        Assert.Equal(738, main.def_motion(0).T0)
        WaitFor(Function() main.Beat_m = 2)
        ' The next beat takes the time for 120.
        Assert.Equal(488, main.def_motion(0).T0)
        Retype(main, main.cmb_speed, "400" & vbCr)
        ' Typed tempos are clamped, 400 down to 300 and 0 up to 1.
        Assert.Equal("300", main.cmb_speed.Text)
        Retype(main, main.cmb_speed, "0" & vbCr)
        Assert.Equal("1", main.cmb_speed.Text)
        Retype(main, main.cmb_speed, "9x-")
        ' Letters and signs are refused, so only the digit is left.
        Assert.Equal("9", main.cmb_speed.Text)
        Type(main, main.cmb_speed, "/")
        ' "/" and "p" are tap keys: the window's KeyDown takes them and moves the focus to the tap
        ' button, so they never reach the box.
        Assert.Same(main.btn_tap, main.ActiveControl)
        Type(main, main.cmb_speed, "p")
        Assert.Same(main.btn_tap, main.ActiveControl)
    End Sub

    <Fact>
    Public Sub StartFliesAnArcPerBeatAndStopHaltsOnTheChosenBeat()
        ' B while stopped only moves to the beat pattern.
        Press(main, Keys.B)
        ' B while stopped moves the focus and does not start the beat.
        Assert.Same(main.txtBeat, main.ActiveControl)
        Assert.Equal("START", main.btn_start.Text)
        Retype(main, main.cmb_speed, "120" & vbCr)
        main.btn_start.PerformClick()
        Assert.Equal("STOP", main.btn_start.Text)
        Dim beats As New List(Of Long)
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Dim last = main.Beat_m
        ' Records the time of each change in Beat_m until there are four arrivals, which give
        ' three intervals.
        Do While beats.Count < 4
            Pump(1)
            If main.Beat_m <> last Then beats.Add(clock.ElapsedMilliseconds) : last = main.Beat_m
        Loop
        For i = 1 To 3
            ' Each interval has to be near 488, the beat time at 120; the allowance is wider on
            ' the late side because a change is seen only on the pass after it happens.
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
        ' D2 chooses index 1, the second mark, as the beat to stop on.
        Press(main, Keys.D2)
        WaitFor(Function() main.stopstatus)
        Assert.Equal(1, main.Beat_m)
        ' A digit while stopped starts from that beat's mark; Space stops again, and starts for good.
        Press(main, Keys.D4)
        ' D4 starts the ball from index 3.
        Assert.Equal(3, main.Beat_m)
        Assert.False(main.stopstatus)
        Press(main, Keys.Space)
        WaitFor(Function() main.stopstatus)
        Press(main, Keys.Space)
        ' Waits longer than one beat at 120 to show that the second Space left it running.
        Pump(700)
        Assert.False(main.stopstatus)
        Assert.Equal("STOP", main.btn_start.Text)
        ' After a stop by another key, one press of START starts again.
        Press(main, Keys.X)
        WaitFor(Function() main.stopstatus)
        ' One click is enough after a stop made by a key.
        main.btn_start.PerformClick()
        Assert.False(main.stopstatus)
    End Sub

    <Fact>
    Public Sub BeatDownAndUpMakeShorterOrLongerPatternsOfOnes()
        ' F1 drops one digit from the default "1111".
        Press(main, Keys.F1)
        Assert.Equal("111", main.txtBeat.Text)
        Assert.Equal(3, main.Beat_n)
        For i = 1 To 3
            main.btn_f1.PerformClick()
        Next
        ' Three more steps from "111" go 2, 1, 1, so the pattern stops at one.
        Assert.Equal("1", main.txtBeat.Text)
        Retype(main, main.txtBeat, "2 3")
        ' The focus is taken off the beat box so that F2 goes to the window and is not typed.
        main.btn_start.Focus()
        Press(main, Keys.F2)
        ' A pattern that is not all ones is replaced by ones.
        Assert.Equal("1111", main.txtBeat.Text)
        For i = 1 To 3
            main.btn_f2.PerformClick()
        Next
        ' Three steps up from four reach only six, so six is the top.
        Assert.Equal("111111", main.txtBeat.Text)
        Assert.Equal(6, main.Beat_n)
    End Sub

    <Fact>
    Public Sub TempoDownAndUpStepThroughTheList()
        Press(main, Keys.F3)
        ' F3 and F4 move one entry down or up in the list, where 76, 80 and 84 sit next to each
        ' other.
        Assert.Equal("76", main.cmb_speed.Text)
        Press(main, Keys.F4)
        main.btn_f4.PerformClick()
        Assert.Equal("84", main.cmb_speed.Text)
        main.btn_f3.PerformClick()
        Assert.Equal("80", main.cmb_speed.Text)
        ' Up and Down on a typed tempo that is not in the list take the next entry.
        Retype(main, main.cmb_speed, "85")
        ' Up from a typed 85 lands on 88 and Down on 84, the nearest entries above and below.
        Press(main, Keys.Up)
        Assert.Equal("88", main.cmb_speed.Text)
        Retype(main, main.cmb_speed, "85")
        Press(main, Keys.Down)
        Assert.Equal("84", main.cmb_speed.Text)
    End Sub

    <Fact>
    Public Sub TapTempoTakesTheMeanOfTheLastThreeIntervals()
        Dim clock = Diagnostics.Stopwatch.StartNew()
        ' tapAt waits until a fixed time since the clock started, so the taps land on set offsets
        ' and delays do not add up.
        Dim tapAt = Sub(ms As Integer) WaitFor(Function() clock.ElapsedMilliseconds >= ms)
        main.btn_tap.PerformClick()
        ' F6, "/", P and A tap the tempo just as the tap button does.
        tapAt(500) : Press(main, Keys.F6)
        tapAt(1000) : Press(main, Keys.OemQuestion)
        tapAt(1500) : Press(main, Keys.P)
        ' Three intervals of 500 ms give 60000 / 500 = 120; the range allows for rounding and a
        ' late tap.
        Assert.InRange(CInt(main.cmb_speed.Text), 119, 120)
        ' 500, 500 and 250 ms: a mean of 417 ms.
        tapAt(1750) : Press(main, Keys.A)
        ' 60000 / 416.7 is 144.
        Assert.InRange(CInt(main.cmb_speed.Text), 143, 144)
        ' After a pause over 2 s a tap only starts over.
        tapAt(3900) : main.btn_f6.PerformClick()
        Assert.InRange(CInt(main.cmb_speed.Text), 143, 144)
        tapAt(4200) : main.btn_tap.PerformClick()
        ' The tap at 3900 starts over, and the tap at 4200 gives one 300 ms interval: 60000 / 300
        ' = 200.
        Assert.InRange(CInt(main.cmb_speed.Text), 199, 200)
    End Sub

    <Fact>
    Public Sub TickSoundClicksEachBeatWithTheBellOnBeatOneAndEndsEachNote()
        ' At 300 a beat is 200 ms, so 1000 ms holds about five beats of "1111", and the bell comes
        ' back on the fifth.
        Retype(main, main.cmb_speed, "300" & vbCr)
        Press(main, Keys.F5)
        Dim heard = Listen(1000)
        ' Lines ending in 99 are note-ons; the matching note-off repeats the note's middle two
        ' characters after a zero first byte and ends in 89.
        Dim ons = heard.Where(Function(m) m.Value.EndsWith("99")).ToList()
        Assert.Equal({"7F2299", "7F2399", "7F2399", "7F2399", "7F2299"}, ons.Take(5).Select(Function(m) m.Value))
        For Each noteOn In ons.Take(4)
            Dim noteOff = heard.First(Function(m) m.Key >= noteOn.Key AndAlso m.Value = "00" & noteOn.Value.Substring(2, 2) & "89")
            ' Each note has to end 90 to 140 ms after it starts.
            Assert.InRange(noteOff.Key - noteOn.Key, 90, 140)
        Next
        ' F8 turns the bell off and F7 turns off every note-on; the first few lines heard after
        ' each key are left unchecked.
        Press(main, Keys.F8)
        Assert.DoesNotContain("7F2299", Listen(1200).Skip(4).Select(Function(m) m.Value))
        Press(main, Keys.F7)
        Assert.DoesNotContain(Listen(600).Skip(2), Function(m) m.Value.EndsWith("99"))
        ' A pattern of one beat has no bell.
        main.btn_f7.PerformClick()
        main.btn_f8.PerformClick()
        Retype(main, main.txtBeat, "1")
        Assert.DoesNotContain("7F2299", Listen(800).Skip(2).Select(Function(m) m.Value))
    End Sub

    <Fact>
    Public Sub SubdivisionSoundsThatManyNotesPerBeatOrEachBeatAsOftenAsItsDigit()
        Retype(main, main.cmb_speed, "120" & vbCr)
        main._sound_switch_3.PerformClick()
        Press(main, Keys.F5)
        Assert.Equal({2, 2, 2}, NotesBetweenTicks(Listen(2800)).Skip(1))
        ' "21" with x2: one note more on the beat of 2, none on the beat of 1.
        Retype(main, main.txtBeat, "21")
        main._sound_switch_2.PerformClick()
        ' The first two counts after the change are not checked.
        Dim counts = NotesBetweenTicks(Listen(4000)).Skip(2).ToList()
        Assert.InRange(counts.Count, 3, 6)
        ' Counts next to each other have to be 0 and 1 in either order, so the two beats alternate
        ' whichever of them came first.
        Assert.All(counts.Zip(counts.Skip(1), Function(a, b) {a, b}), Sub(pair) Assert.Equal({0, 1}, pair.OrderBy(Function(n) n)))
    End Sub

    <Fact>
    Public Sub DivSplitsEachDigitIntoEqualBeatsAtOneMark()
        ' With chkDiv on, a digit n becomes n beats at a single mark.
        Click(main.chkDiv)
        Retype(main, main.txtBeat, "3")
        Assert.Equal(3, main.Beat_n)
        ' All three beats of "3" share the mark, and the last of them has no arc length.
        Assert.Equal({main.def_motion(0).x0, main.def_motion(0).x0}, {main.def_motion(1).x0, main.def_motion(2).x0})
        Assert.Equal(0, main.def_motion(2).Lx)
        Retype(main, main.txtBeat, "21")
        Assert.Equal(3, main.Beat_n)
        Assert.Equal(main.def_motion(0).x0, main.def_motion(1).x0)
        Assert.NotEqual(main.def_motion(1).x0, main.def_motion(2).x0)
        ' At 80 each beat of a split digit gets 738, the time of a whole beat.
        Assert.Equal({738, 738, 738}, main.def_motion.Take(3).Select(Function(m) m.T0))
        Retype(main, main.txtBeat, "999999999999999")
        ' 15 nines give 15 × 9 = 135 beats.
        Assert.Equal(135, main.Beat_n)
    End Sub

    <Fact>
    Public Sub BeatMarksShowNumbersOrCaretsAndDigitsFindBeatsThroughThem()
        Retype(main, main.txtBeat, "111")
        ' The marks show different numbers, and after chkBmark they show identical carets.
        Assert.NotEqual(LabelAt(0), LabelAt(1))
        Click(main.chkBmark)
        Assert.Equal(LabelAt(0), LabelAt(1))
        Click(main.chkDiv)
        Retype(main, main.txtBeat, "21")
        main.btn_start.Focus()
        ' With Div on, the beats of "21" are indexes 0 and 1 for the 2 and 2 for the 1; D2 picks
        ' index 2 and starts the ball.
        Press(main, Keys.D2)
        Assert.Equal(2, main.Beat_m)
        Assert.False(main.stopstatus)
    End Sub

    <Fact>
    Public Sub AuftaktShowsTheArcBackToBeatOneOnTheSecondColour()
        Retype(main, main.cmb_speed, "300" & vbCr)
        Press(main, Keys.F5)
        ' Gives the ball time to get going; until BGdisp is checked the field keeps bgcolor0.
        Pump(600)
        Assert.Equal(main.bgcolor0, main.Picture1.BackColor)
        Click(main.BGdisp)
        For beat = 1 To 6
            Dim departing = main.Beat_i
            ' Waits for the ball to reach the beat it was flying to, where the next arc leaves
            ' from.
            WaitFor(Function() main.Beat_m = departing)
            ' Only after beat 3, the last of "1111", is the arc back to beat one shown on
            ' bgcolor1.
            Assert.Equal(If(departing = 3, main.bgcolor1, main.bgcolor0), main.Picture1.BackColor)
        Next
    End Sub

    <Fact>
    Public Sub ResizeKeepsTheMinimumAndThePicturesFollow()
        main.Size = New Size(500, 400)
        ' The window will not shrink below 714 by 630.
        Assert.Equal(New Size(714, 630), main.Size)
        Dim lastMark = main.def_motion(3).x0
        main.Size = New Size(1000, 760)
        ' Picture1 keeps a 68-pixel margin inside the window's width, and Picture2 sits right
        ' under it and above the buttons.
        Assert.Equal(1000 - 68, main.Picture1.Width)
        Assert.Equal(main.Picture1.Bottom, main.Picture2.Top)
        Assert.InRange(main.Picture2.Bottom, 0, main.btn_f1.Top)
        ' The last mark moves right by the width gained, 1000 - 714 = 286, give or take a pixel.
        Assert.InRange(main.def_motion(3).x0 - lastMark, 1000 - 714 - 1, 1000 - 714 + 1)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowStopsTheBeatAndClosesMidi()
        Press(main, Keys.F5)
        ' Closing while the beat runs has to close MIDI and stop beat_timer.
        Assert.Contains("midiOutClose", CloseMain(main))
        Assert.False(main.beat_timer.Enabled)
    End Sub
End Class
