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
    Private ReadOnly unexpected As New Dictionary(Of Form, Date)
    Private Shared ReadOnly shown As New List(Of Form)
    Private WithEvents Timer1 As New Timer With {.Interval = 100}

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
    ''' clicked.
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

    ''' <summary>Runs what the user does and waits until every answer given was used.</summary>
    Public Sub Perform(ByVal action As Action)
        action()
        Dim until As Date = Now.AddSeconds(20)
        Do While answers.Count > 0 And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Application.DoEvents()
        Assert.Empty(answers.Select(Function(a) a.Item1))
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

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' The window on top: the last modal one still showing.
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(w) w.Modal AndAlso w.Visible)
        If f Is Nothing Then Exit Sub
        ' Mono's finalizer of a dialog lays out the form that owned it from the finalizer thread,
        ' which fails there and ends the test run: the dialogs are kept until the run ends.
        If Not shown.Contains(f) Then shown.Add(f)
        If answers.Count > 0 AndAlso f.Text = answers.Peek().Item1 Then
            Dim a = answers.Dequeue()
            Seen.Add(a.Item1)
            If a.Item3 IsNot Nothing Then a.Item3.Invoke(f)
            Press(CType(All(f).First(Function(c) TypeOf c Is Button AndAlso c.Text = a.Item2), Button))
            Exit Sub
        End If
        ' A window nobody expected is noted and cancelled, so that the test fails instead of waiting
        ' for ever.
        If Not unexpected.ContainsKey(f) Then unexpected(f) = Now
        If Now > unexpected(f).AddSeconds(3) Then
            Dim message As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Seen.Add("unexpected " & f.Text & If(message Is Nothing, "", ": " & CStr(message.GetValue(f))))
            Press(All(f).OfType(Of Button)().OrderBy(Function(b) If(b.Text = "Cancel" Or b.Text = "No", 0, 1)).First())
        End If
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
        Form.Close()
        Application.DoEvents()
    End Sub
End Class
