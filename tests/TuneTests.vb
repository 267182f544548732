Imports Auftakt

''' <summary>The tuning window, opened from the main window; every message goes to the MIDI stand-in.</summary>
Public Class TuneTests
    Implements IDisposable

    ''' <summary>
    ''' Each test opens its own main window, and Dispose closes it along with any tuning window
    ''' still open.
    ''' </summary>
    Private ReadOnly main As frm_main = OpenMain()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMain(main)
    End Sub

    Private Function OpenTune() As frm_tune
        ' The tuning window is the default instance, so the one the button showed is read back
        ' through My.Forms.
        main.btn_tune.PerformClick()
        Dim tune = Global.Auftakt.My.MyProject.Forms.frm_tune
        Assert.True(tune.Visible)
        Return tune
    End Function

    Private Function SentWhile(ByVal action As Action) As String()
        ' Lines printed before the action are counted, so only what the action sent is returned.
        Dim before = Midi().Length
        action()
        Return Midi().Skip(before).ToArray()
    End Function

    <Fact>
    Public Sub ANoteSoundsUntilItsButtonIsPressedAgain()
        Dim tune = OpenTune()
        Dim sent = SentWhile(Sub()
                                 tune.btn_tune_on.PerformClick()
                                 Assert.Equal("STOP", tune.btn_tune_on.Text)
                                 Assert.False(tune.btn_tune_B.Enabled)
                                 tune.btn_tune_on.PerformClick()
                                 Assert.Equal("A", tune.btn_tune_on.Text)
                                 tune.btn_tune_B.PerformClick()
                                 Assert.Equal("STOP", tune.btn_tune_B.Text)
                                 Assert.False(tune.btn_tune_on.Enabled)
                                 tune.btn_tune_B.PerformClick()
                                 Assert.Equal("B-flat", tune.btn_tune_B.Text)
                                 Assert.True(tune.btn_tune_on.Enabled)
                             End Sub)
        ' Each start of a note sends two lines and each stop sends one, and the note's characters,
        ' 45 or 46, are the same in its start and its stop.
        Assert.Equal({"0017C0", "7F4590", "004580", "0048C0", "7F4690", "004680"}, sent)
    End Sub

    <Fact>
    Public Sub EachPitchSendsTheFineTuningOfItsRow()
        Dim tune = OpenTune()
        ' After two fixed lines, a row's second number is sent in hex ahead of 06B0 and its first
        ' ahead of 26B0.
        Dim rows = {({115, 76}), ({0, 73}), ({3, 69}), ({0, 64}), ({53, 60}), ({0, 58}), ({100, 56})}
        ' Index 3 is clicked last, after other pitches have been chosen, so its click changes the
        ' choice.
        For Each index In {0, 1, 2, 4, 5, 6, 3}
            Dim pitch = CType(tune.Controls("_Hz_switch_" & index), RadioButton)
            Dim sent = SentWhile(Sub() pitch.PerformClick())
            Assert.Equal({"0164B0", "0065B0", String.Format("{0:X2}06B0", rows(index)(1)), String.Format("{0:X2}26B0", rows(index)(0))}, sent)
        Next
    End Sub

    <Fact>
    Public Sub CloseOrThirtySecondsEndTheNoteAndTheWindow()
        Dim tune = OpenTune()
        tune.btn_tune_on.PerformClick()
        ' Each window closed gives its MIDI device back.
        Assert.Equal({"004580", "midiOutClose"}, SentWhile(Sub() tune.btn_tune_close.PerformClick()))
        Assert.True(tune.IsDisposed)
        tune = OpenTune()
        Assert.Equal(30000, tune.tune_timer.Interval)
        tune.btn_tune_B.PerformClick()
        ' The test does not wait the 30 s.
        tune.tune_timer.Interval = 100
        Assert.Equal({"004680", "midiOutClose"}, SentWhile(Sub() WaitFor(Function() tune.IsDisposed)))
    End Sub
End Class
