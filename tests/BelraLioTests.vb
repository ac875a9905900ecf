Imports System.IO
Imports System.Reflection
Imports System.Resources
Imports Xunit
Imports BelraLio

''' <summary>
''' The login dialog reads install.xml from the program folder; each test puts the shipped file
''' back when it ends.
''' </summary>
Public Class BelraLioTests
    Implements IDisposable

    ''' <summary>
    ''' Every test in this class reads and rewrites this one file, so each must leave it as it was
    ''' shipped; Dispose does that.
    ''' </summary>
    Private Shared ReadOnly PasswordFile As String = Path.Combine(Application.StartupPath, "install.xml")
    Private Shared ReadOnly Texts As New ResourceManager("BelraLio.Resources", GetType(EncLogin).Assembly)
    ''' <summary>
    ''' The shipped bytes are read when the test instance is created, before the test runs, and
    ''' Dispose writes them back. xUnit makes a new instance for each test.
    ''' </summary>
    Private ReadOnly _shipped As Byte() = File.ReadAllBytes(PasswordFile)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' WriteAllBytes also creates the file, so this restores it even after the test that
        ' deletes it.
        File.WriteAllBytes(PasswordFile, _shipped)
    End Sub

    ''' <summary>Tries the passwords in turn on the login dialog and answers every message box.</summary>
    Private Shared Function LogIn(ByVal seen As List(Of String), ByVal ParamArray passwords As String()) As Boolean
        ' Each time the login window comes up it takes the next password. With the queue empty,
        ' the window is closed with Abort instead.
        Dim tries As New Queue(Of String)(passwords)
        Using answerer As New Dialogs(Sub(f, text)
                                          ' Message boxes and any other window are closed with OK,
                                          ' so each error the dialog shows is recorded in Messages
                                          ' and then dismissed.
                                          If f.Name <> "frmLogin" Then
                                              f.DialogResult = DialogResult.OK
                                          ElseIf tries.Count > 0 Then
                                              Dialogs.Enter(f, "txtKey", tries.Dequeue(), "btnLogin")
                                          Else
                                              f.DialogResult = DialogResult.Abort
                                          End If
                                      End Sub)
            ' ValidUser blocks in its modal windows on this thread, while the answerer's timer
            ' answers them from the same message loop.
            Dim valid As Boolean = New EncLogin().ValidUser()
            ' The texts are copied out before Using disposes the answerer.
            seen.AddRange(answerer.Messages)
            Return valid
        End Using
    End Function

    <Fact>
    Public Sub LoginAcceptsTheShippedPassword()
        Assert.True(LogIn(New List(Of String), "digiwaiter"))
    End Sub

    <Fact>
    Public Sub LoginRefusesWrongPasswordsAndGivesUpAfterTheFourth()
        Dim seen As New List(Of String)
        ' The fifth password is the right one, but the dialog gives up after four wrong tries, so
        ' it is never typed and the result is False.
        Assert.False(LogIn(seen, "a", "b", "c", "d", "digiwaiter"))
        Assert.Equal(4, seen.Where(Function(t) t = Texts.GetString("ErrInvalidPassword")).Count())
        ' The login window's caption is recorded once for each time it is shown: four times, not
        ' five.
        Assert.Equal(4, seen.Where(Function(t) t = "DigiWaiter Login").Count())
    End Sub

    <Fact>
    Public Sub ChangedPasswordReplacesTheOldOne()
        Dim changed As Boolean
        ' The first login window types the shipped password and clicks Change, and the change
        ' window takes the new one. The next login window is aborted, so ValidUser returns.
        Using New Dialogs(Sub(f, text)
                              If f.Name = "frmChange" Then
                                  Dialogs.Enter(f, "txtNewKey", "s3cret", "btnOK")
                              ElseIf f.Name = "frmLogin" AndAlso Not changed Then
                                  changed = True
                                  Dialogs.Enter(f, "txtKey", "digiwaiter", "btnChange")
                              ElseIf f.Name = "frmLogin" Then
                                  f.DialogResult = DialogResult.Abort
                              Else
                                  f.DialogResult = DialogResult.OK
                              End If
                          End Sub)
            Call New EncLogin().ValidUser()
        End Using
        Assert.True(LogIn(New List(Of String), "s3cret"))
        ' With four tries of the old password, all refused, the old password is shown to be gone.
        Assert.False(LogIn(New List(Of String), "digiwaiter", "digiwaiter", "digiwaiter", "digiwaiter"))
    End Sub

    <Fact>
    Public Sub MissingPasswordFileIsReportedAndRefused()
        ' Dispose puts the file back after this test.
        File.Delete(PasswordFile)
        Dim seen As New List(Of String)
        Assert.False(LogIn(seen, "digiwaiter"))
        Assert.Contains(Texts.GetString("ErrPasswordNotFound"), seen)
    End Sub

    Private Shared Function Accepts(ByVal box As NumericTextBox, ByVal key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        ' OnKeyPress is protected, so it is called by reflection. Invoke dispatches to
        ' NumericTextBox's own override, and a key the box refuses comes back with Handled set.
        GetType(TextBox).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {e})
        Return Not e.Handled
    End Function

    <Fact>
    Public Sub NumericTextBoxFiltersKeysByItsRules()
        Dim box As New NumericTextBox()
        Assert.True(Accepts(box, "7"c))
        ' ChrW(8) is backspace.
        Assert.True(Accepts(box, ChrW(8)))
        Assert.False(Accepts(box, "a"c))
        Assert.True(Accepts(box, "-"c))
        Assert.True(Accepts(box, "."c))
        box.Text = "-1.5"
        ' The text already holds a point, so a second one is refused.
        Assert.False(Accepts(box, "."c))
        box.SelectionStart = 0
        ' With the caret at the start of "-1.5", a second minus is refused.
        Assert.False(Accepts(box, "-"c))
        box.Text = "15"
        box.SelectionStart = 1
        ' A minus in the middle of "15" is refused.
        Assert.False(Accepts(box, "-"c))
        box.IntegerOnly = True
        box.PositiveOnly = True
        box.SelectionStart = 0
        ' With both flags set, the point and the minus are refused even at the start of the text.
        Assert.False(Accepts(box, "."c))
        Assert.False(Accepts(box, "-"c))
    End Sub

End Class
