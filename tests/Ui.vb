Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests on the one thread that the program's forms live on, pumps its messages, and
''' answers the dialogs that the forms open, reading their text.
''' </summary>
Public Module Ui

    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private ReadOnly Handled As New Dictionary(Of Form, Date)
    ''' <summary>The text of every dialog seen, in order.</summary>
    Public ReadOnly Seen As New List(Of String)
    Public ReadOnly Out As String = NewFolder()
    Private Watcher As Windows.Forms.Timer
    Private Failed As ExceptionDispatchInfo
    Private ReadOnly UiThread As Thread = StartThread()

    Private Function StartThread() As Thread
        Environment.SetEnvironmentVariable("HIDSTUB_OUT", Out)
        Dim t As New Thread(Sub()
                                Watcher = New Windows.Forms.Timer With {.Interval = 20}
                                AddHandler Watcher.Tick, AddressOf Watch
                                Watcher.Start()
                                For Each a In Work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    Public Function NewFolder() As String
        Dim p As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(p)
        Return p
    End Function

    ''' <summary>Runs a test body on the forms' thread and rethrows what it threw.</summary>
    Public Sub Run(ByVal body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim done As New ManualResetEventSlim()
        Work.Add(Sub()
                     Seen.Clear()
                     Answers.Clear()
                     Failed = Nothing
                     Try
                         body()
                         If Failed IsNot Nothing Then Failed.Throw()
                     Catch ex As Exception
                         failure = ExceptionDispatchInfo.Capture(ex)
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Pumps messages until the condition holds; False when the time ran out.</summary>
    Public Function PumpUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 30) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Return False
            Application.DoEvents()
            Thread.Sleep(1)
        Loop
        Return True
    End Function

    Public Sub Pump(ByVal milliseconds As Integer)
        Dim limit As Date = Now.AddMilliseconds(milliseconds)
        PumpUntil(Function() Now > limit)
    End Sub

    ''' <summary>Queues answers for the next dialogs, one each, in the order they open.</summary>
    Public Sub Answer(ByVal ParamArray answer() As Action(Of Form))
        For Each a In answer
            Answers.Enqueue(a)
        Next
    End Sub

    ''' <summary>Clicks the dialog's button with this caption.</summary>
    Public Function Press(ByVal caption As String) As Action(Of Form)
        Return Sub(f) Controls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = caption).PerformClick()
    End Function

    ''' <summary>Types into the dialog's text box (an InputBox) or file name box, then presses the button.</summary>
    Public Function Enter(ByVal text As String, Optional ByVal caption As String = "OK") As Action(Of Form)
        Return Sub(f)
                   ' A file dialog still filling its list can hang when pressed at once.
                   Pump(500)
                   Dim box As Control = If(Controls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown),
                                           CType(Controls(f).OfType(Of TextBox)().First(), Control))
                   box.Text = text
                   Press(caption)(f)
               End Sub
    End Function

    ''' <summary>Raises a control's event as the mouse would: a click, or another On... method.</summary>
    Public Sub Click(ByVal c As Control, Optional ByVal method As String = "OnClick")
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(c, {EventArgs.Empty})
    End Sub

    Public Function Controls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    Private Function TextOf(ByVal f As Form) As String
        Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If message IsNot Nothing Then Return CStr(message.GetValue(f))
        Dim label = Controls(f).OfType(Of Label)().LastOrDefault()
        Return f.Text & If(label Is Nothing, "", ": " & label.Text)
    End Function

    ''' <summary>A dialog that is shown again, such as a reused file dialog, is answered again.</summary>
    Private Sub Hidden(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As Form = sender
        If f.Visible Then Exit Sub
        Handled.Remove(f)
        RemoveHandler f.VisibleChanged, AddressOf Hidden
    End Sub

    Private Sub Watch(ByVal sender As Object, ByVal e As EventArgs)
        For Each f In Handled.Keys.ToList()
            If f.IsDisposed OrElse Not f.Visible Then
                Handled.Remove(f)
            ElseIf Now > Handled(f).AddSeconds(15) AndAlso Not Application.OpenForms.Cast(Of Form)().Any(Function(o) o.Modal AndAlso o.Owner Is f) Then
                ' An answer that left its dialog open would hang the test: the dialog is closed.
                Seen.Add("(left open) " & TextOf(f))
                f.Close()
            End If
        Next
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible AndAlso Not Handled.ContainsKey(f) Then
                Handled(f) = Now
                AddHandler f.VisibleChanged, AddressOf Hidden
                Seen.Add(TextOf(f))
                ' Answered after this tick, so that a dialog the answer opens is seen in turn.
                Dim answer As Action(Of Form) = If(Answers.Count > 0, Answers.Dequeue(), Sub(d) d.Close())
                f.BeginInvoke(CType(Sub()
                                        Try
                                            answer(f)
                                        Catch ex As Exception
                                            Failed = ExceptionDispatchInfo.Capture(ex)
                                            f.Close()
                                        End Try
                                    End Sub, MethodInvoker))
            End If
        Next
    End Sub

End Module
