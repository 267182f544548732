Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the program's main window as My.Application does (its default instance), drives it as a
''' user would through its own events, and reads the messages that the MIDI stand-in prints on
''' standard error.
''' </summary>
Public Module Driver
    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal oldFd As Integer, ByVal newFd As Integer) As Integer

    Private midiPath As String
    Private midiFile As FileStream
    Private savedStderr As Integer

    Public Function OpenMain() As Global.Auftakt.frm_main
        midiPath = Path.GetTempFileName()
        midiFile = New FileStream(midiPath, FileMode.Create, FileAccess.Write, FileShare.ReadWrite)
        savedStderr = dup(2)
        dup2(midiFile.SafeFileHandle.DangerousGetHandle().ToInt32(), 2)
        Dim main = Global.Auftakt.My.MyProject.Forms.frm_main
        main.Show()
        WaitFor(Function() main.stopstatus)
        Return main
    End Function

    ''' <summary>Closes the window, and any other it opened, and returns all that the MIDI stand-in printed.</summary>
    Public Function CloseMain(ByVal main As Form) As String()
        For Each window In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot main).ToList()
            window.Close()
        Next
        main.Close()
        Pump(50)
        CloseMain = Midi()
        dup2(savedStderr, 2)
        midiFile.Close()
        File.Delete(midiPath)
    End Function

    ''' <summary>The lines the MIDI stand-in has printed since the window opened.</summary>
    Public Function Midi() As String()
        Using reader As New StreamReader(New FileStream(midiPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>Runs an action and closes each message box it shows; returns their texts.</summary>
    Public Function MessagesShownWhile(ByVal action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Using watch As New Timer With {.Interval = 100}
            AddHandler watch.Tick,
                Sub()
                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                        shown.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)))
                        box.Close()
                    Next
                End Sub
            watch.Start()
            action()
        End Using
        Return shown
    End Function

    Public Sub Pump(ByVal milliseconds As Integer)
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop While clock.ElapsedMilliseconds < milliseconds
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 5000)
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Do Until condition() OrElse clock.ElapsedMilliseconds > milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop
        Assert.True(condition(), "waited in vain")
    End Sub

    Private Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {e})
    End Sub

    ''' <summary>A click on a control, such as a check box, that has no PerformClick.</summary>
    Public Sub Click(ByVal target As Control)
        Raise(target, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A key pressed and let go: the window sees its KeyDown and then its KeyUp first (KeyPreview),
    ''' and the focused control sees each unless the window handled it.
    ''' </summary>
    Public Sub Press(ByVal main As Global.Auftakt.frm_main, ByVal key As Keys)
        For Each method In {"OnKeyDown", "OnKeyUp"}
            Dim e As New KeyEventArgs(key)
            Raise(main, method, e)
            If Not e.Handled AndAlso main.ActiveControl IsNot Nothing Then Raise(main.ActiveControl, method, e)
        Next
    End Sub

    ''' <summary>
    ''' Types into a box that has the focus: each key goes to the window's KeyDown, then to the box's
    ''' KeyPress, and a character that neither refuses is added to the text.
    ''' </summary>
    Public Sub Type(ByVal main As Form, ByVal box As Control, ByVal text As String)
        main.ActiveControl = box
        For Each c As Char In text
            Dim key As Keys = If(c = "/"c, Keys.OemQuestion, CType(AscW(Char.ToUpper(c)), Keys))
            Dim down As New KeyEventArgs(key)
            Raise(main, "OnKeyDown", down)
            If down.Handled Then Continue For
            Dim e As New KeyPressEventArgs(c)
            Raise(box, "OnKeyPress", e)
            If Not e.Handled AndAlso e.KeyChar <> vbCr AndAlso main.ActiveControl Is box Then box.Text &= e.KeyChar
        Next
    End Sub

    ''' <summary>Empties the box, which leaves no list entry chosen, then types into it.</summary>
    Public Sub Retype(ByVal main As Form, ByVal box As Control, ByVal text As String)
        If TypeOf box Is ComboBox Then CType(box, ComboBox).SelectedIndex = -1
        box.Text = ""
        Type(main, box, text)
    End Sub
End Module
