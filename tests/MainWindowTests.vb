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
End Class
