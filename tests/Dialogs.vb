Imports System.Reflection

''' <summary>
''' Answers the modal windows that the code under test opens, as a user would. Every 50 ms, on the
''' thread that made it, the topmost open modal form is handed to the answer with its message text,
''' unless its answer is running or has just run; the texts are kept in Messages.
''' </summary>
Public NotInheritable Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly _answer As Action(Of Form, String)
    Private ReadOnly _timer As New Timer With {.Interval = 50}
    Private ReadOnly _invoker As New Control
    Private _pending As Boolean
    Private ReadOnly _answering As New HashSet(Of Form)
    Private ReadOnly _answered As New Dictionary(Of Form, Date)

    Public Sub New(ByVal answer As Action(Of Form, String))
        _answer = answer
        _invoker.CreateControl()
        AddHandler _timer.Tick, AddressOf Tick
        _timer.Start()
    End Sub

    ''' <summary>An answer that closes every window with the given result.</summary>
    Public Shared Function Reply(ByVal result As DialogResult) As Action(Of Form, String)
        Return Sub(f, text) f.DialogResult = result
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not f.IsDisposed)
        ' A window just answered is given the time to close.
        If _pending OrElse top Is Nothing OrElse _answering.Contains(top) OrElse (_answered.ContainsKey(top) AndAlso Now < _answered(top).AddMilliseconds(500)) Then Return
        Dim text As String = TextOf(top)
        Messages.Add(text)
        ' The answer runs from the message loop, so a window that it opens in turn is answered by a
        ' later tick.
        _pending = True
        _invoker.BeginInvoke(New MethodInvoker(Sub()
                                                   _pending = False
                                                   If top.IsDisposed Then Return
                                                   ' A window of another thread is answered on its own thread.
                                                   If top.InvokeRequired Then
                                                       top.BeginInvoke(New MethodInvoker(Sub() _answer(top, text)))
                                                       Return
                                                   End If
                                                   ' While its answer runs, a window is not answered again.
                                                   _answering.Add(top)
                                                   Try
                                                       _answer(top, text)
                                                   Finally
                                                       _answering.Remove(top)
                                                       _answered(top) = Now
                                                   End Try
                                               End Sub))
    End Sub

    ''' <summary>The text of a message box (Mono keeps it in a private field), else the caption.</summary>
    Public Shared Function TextOf(ByVal f As Form) As String
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, f.Text, CStr(field.GetValue(f)))
    End Function

    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return DirectCast(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Types the text into the named box and clicks the named button.</summary>
    Public Shared Sub Enter(ByVal f As Form, ByVal box As String, ByVal text As String, ByVal button As String)
        Find(Of TextBox)(f, box).Text = text
        Find(Of Button)(f, button).PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
        _invoker.Dispose()
    End Sub
End Class
