Imports System.Reflection

''' <summary>
''' Drives a real Form1 in this process as a user does (menus, buttons, clicks) and answers the
''' modal windows it opens the way a user answers them: typing where they ask and clicking one
''' of their buttons.
''' </summary>
Public Class User
    Implements IDisposable

    Public ReadOnly Form As TIFF_FixIT.Form1
    ''' <summary>Titles of the modal windows answered, in order.</summary>
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly answers As New Queue(Of Tuple(Of String, String, Action(Of Form)))
    ''' <summary>Each modal window on show, with when it showed.</summary>
    Private ReadOnly met As New Dictionary(Of Form, Date)
    ''' <summary>The windows answered that still show, with when they were answered.</summary>
    Private ReadOnly answered As New Dictionary(Of Form, Date)
    ''' <summary>The window on top at the last tick, and since when.</summary>
    Private top As Form
    Private since As Date
    ''' <summary>What could not be answered, for Perform to report.</summary>
    Private ReadOnly failures As New List(Of String)
    Private Shared ReadOnly shown As New List(Of Form)
    Private WithEvents Timer1 As New Timer With {.Interval = 50}

    ''' <summary>Starts the program, answering its demo notice.</summary>
    Public Sub New()
        Timer1.Start()
        Answer("DEMO Version", "OK")
        Form = New TIFF_FixIT.Form1
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The next modal window titled title is answered: typing runs on it first, then button is
    ''' clicked. With button Nothing, typing alone answers it.
    ''' </summary>
    Public Sub Answer(ByVal title As String, ByVal button As String, Optional ByVal typing As Action(Of Form) = Nothing)
        answers.Enqueue(Tuple.Create(title, button, typing))
    End Sub

    ''' <summary>Answers a file dialog by typing the file name and clicking button.</summary>
    Public Sub AnswerFile(ByVal title As String, ByVal button As String, ByVal filename As String)
        Answer(title, button, Sub(f)
                                  Dim label As Control = All(f).First(Function(c) c.Text = "File name:")
                                  Dim box As Control = All(f).Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) Math.Abs(c.Top - label.Top)).First()
                                  box.Text = filename
                              End Sub)
    End Sub

    ''' <summary>
    ''' Runs what the user does and waits until every answer given was used; fails when one was
    ''' not, or a window could not be answered.
    ''' </summary>
    Public Sub Perform(ByVal action As Action)
        action()
        Dim until As Date = Now.AddSeconds(20)
        Do While answers.Count > 0 And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Application.DoEvents()
        failures.AddRange(answers.Select(Function(a) "never shown: " & a.Item1))
        answers.Clear()
        Assert.Empty(failures)
    End Sub

    ''' <summary>Raises a mouse click on a control, as the mouse does.</summary>
    Public Sub Click(ByVal c As Control, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Dim args As New MouseEventArgs(button, 1, 5, 5, 0)
        Raise(c, "OnMouseDown", args)
        Raise(c, "OnMouseUp", args)
        Raise(c, "OnClick", args)
        Application.DoEvents()
    End Sub

    Public Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {args.GetType()}, Nothing).Invoke(target, New Object() {args})
    End Sub

    ''' <summary>A private field of the form, for state that no control shows.</summary>
    Public Property Field(ByVal name As String) As Object
        Get
            Return GetType(TIFF_FixIT.Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form)
        End Get
        Set(ByVal value As Object)
            GetType(TIFF_FixIT.Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Form, value)
        End Set
    End Property

    Public Shared Function All(ByVal c As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(All(child))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Answers the window on top, the modal one that showed last and was not answered, from the
    ''' tick after it came on top. An answered window may show on while it closes, or stay open
    ''' over a window of its own and then ask again. Nothing here may throw: Mono's timer never
    ''' ticks again after a Tick that threw.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Try
            Dim showing As List(Of Form) = Application.OpenForms.Cast(Of Form).Where(Function(w) w.Modal AndAlso w.Visible).ToList()
            For Each w As Form In showing.Where(Function(s) Not met.ContainsKey(s))
                ' Mono's finalizer of a dialog lays out the form that owned it from the finalizer
                ' thread, which fails there and ends the test run: the dialogs are kept until the
                ' run ends.
                If Not shown.Contains(w) Then shown.Add(w)
                ' Mono shows a file dialog's one window each time it is asked: each showing is new.
                met(w) = Now
                AddHandler w.VisibleChanged, AddressOf Hidden
                ' An answered window still showing when another shows did not close: it asks again.
                answered.Clear()
            Next
            Dim f As Form = showing.Where(Function(w) Not answered.ContainsKey(w)).OrderBy(Function(w) met(w)).LastOrDefault()
            If f Is Nothing Then
                ' One that stays open long after its answer did not take it.
                For Each w As Form In answered.Keys.Where(Function(a) Now > answered(a).AddSeconds(10)).ToList()
                    Fail(w, "still open after its answer")
                    w.DialogResult = DialogResult.Cancel
                    w.Hide()
                Next
                Exit Sub
            End If
            If f IsNot top Then
                top = f
                since = Now
                Exit Sub
            End If
            Dim waited As Double = (Now - since).TotalSeconds
            If answers.Count > 0 AndAlso f.Text = answers.Peek().Item1 Then
                Dim a = answers.Peek()
                Dim button As Button
                Try
                    If a.Item3 IsNot Nothing Then a.Item3.Invoke(f)
                    button = If(a.Item2 Is Nothing, Nothing, All(f).OfType(Of Button).First(Function(c) c.Text = a.Item2))
                Catch ex As Exception
                    ' A window still being built is answered on a later tick.
                    If waited > 10 Then answers.Dequeue() : Fail(f, a.Item2 & ": " & ex.Message)
                    Exit Sub
                End Try
                answers.Dequeue()
                Seen.Add(a.Item1)
                answered(f) = Now
                top = Nothing
                If button IsNot Nothing Then Press(button)
            ElseIf waited > 3 Then
                ' A window nobody expected is cancelled, so that the test fails instead of waiting
                ' for ever.
                Dim message As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Seen.Add("unexpected " & f.Text & If(message Is Nothing, "", ": " & CStr(message.GetValue(f))))
                Fail(f, "unexpected")
            End If
        Catch ex As Exception
            failures.Add(ex.Message)
        End Try
    End Sub

    ''' <summary>Forgets a window's showing, and its answer, when it hides.</summary>
    Private Sub Hidden(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As Form = CType(sender, Form)
        If f.Visible Then Exit Sub
        RemoveHandler f.VisibleChanged, AddressOf Hidden
        met.Remove(f)
        answered.Remove(f)
    End Sub

    ''' <summary>Notes what went wrong with a window and closes it, with Cancel or No where it has them.</summary>
    Private Sub Fail(ByVal f As Form, ByVal what As String)
        failures.Add(f.Text & ": " & what)
        answered(f) = Now
        top = Nothing
        Try
            Press(All(f).OfType(Of Button)().First(Function(b) b.Text = "Cancel" Or b.Text = "No"))
        Catch ex As Exception
            f.DialogResult = DialogResult.Cancel
        End Try
    End Sub

    ''' <summary>
    ''' Clicks once this tick has ended: a click that opens another window would otherwise wait
    ''' inside the tick, and the timer would not tick again to answer it.
    ''' </summary>
    Private Shared Sub Press(ByVal button As Button)
        button.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Timer1.Stop()
        ' A window that a failed test left open would stand in front of the next test's windows.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(w) w.Modal AndAlso w.Visible).ToList()
            f.Dispose()
        Next
        Form.Close()
        Application.DoEvents()
    End Sub
End Class
