Imports Xunit
Imports BallonStylePopups
Imports BallonStylePopups.modAPI

''' <summary>
''' Each test shows a real frmTip popup and checks the DialogResult it returns, what it displays, or
''' where it is placed.
''' </summary>
Public Class PopupTests

    <Fact>
    Public Sub ButtonSetShowsItsButtonsAndReturnsThePressedOne()
        ' Filled in by the handler while the popup is open and checked only after the Using block
        ' has ended.
        Dim shown As String = Nothing
        Using New Dialogs(Sub(f, text)
                              ' The names of the visible buttons are sorted so the result does not
                              ' depend on the order of the controls on the form. AbortRetryIgnore
                              ' gives btnAbort, btnIgnore and btnRetry, and the close button is
                              ' visible too, which makes "btnAbort,btnClose,btnIgnore,btnRetry".
                              shown = String.Join(",", f.Controls.OfType(Of Button)().Where(Function(b) b.Visible).Select(Function(b) b.Name).OrderBy(Function(n) n))
                              ' Clicking Retry is the answer, so ShowMessage must return
                              ' DialogResult.Retry.
                              Dialogs.Find(Of Button)(f, "btnRetry").PerformClick()
                          End Sub)
            Dim result As DialogResult = New frmTip().ShowMessage("Print again?", "Printer", IconStyles.Warning, buttonStyle:=MessageBoxButtons.AbortRetryIgnore)
            Assert.Equal(DialogResult.Retry, result)
        End Using
        Assert.Equal("btnAbort,btnClose,btnIgnore,btnRetry", shown)
    End Sub

    <Fact>
    Public Sub AutoCloseEndsThePopupWithoutAnAnswer()
        ' No Dialogs handler is installed here, so nothing answers the popup and only the auto
        ' close can end it.
        Dim tip As New frmTip()
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim result As DialogResult = tip.ShowMessage("Closing soon", "Info", IconStyles.Information, autoCloseAfter:=300)
        Assert.Equal(DialogResult.Cancel, result)
        Assert.True(tip.IsDisposed)
        ' The 250 ms lower bound fails if the popup ends at once instead of after the 300 ms wait.
        ' The 5000 ms upper bound allows for a slow machine.
        Assert.InRange(watch.ElapsedMilliseconds, 250, 5000)
    End Sub

    <Fact>
    Public Sub CloseButtonEndsThePopupAndCanBeHidden()
        Dim hidden As Boolean
        ' The close button alone must end the popup with Cancel.
        Using New Dialogs(Sub(f, text) Dialogs.Find(Of Button)(f, "btnClose").PerformClick())
            Assert.Equal(DialogResult.Cancel, New frmTip().ShowMessage("x", "y", IconStyles.Note))
        End Using
        Using New Dialogs(Sub(f, text)
                              hidden = Not Dialogs.Find(Of Button)(f, "btnClose").Visible
                              ' Setting DialogResult on a modal form closes it, so the test ends
                              ' without clicking anything.
                              f.DialogResult = DialogResult.OK
                          End Sub)
            Call New frmTip().ShowMessage("x", "y", IconStyles.Note, showXbutton:=False)
        End Using
        Assert.True(hidden)
    End Sub

    <Fact>
    Public Sub ThemeIconAndPositionAreApplied()
        Dim back As Color, title As Color, icon As Image = Nothing, place As Point
        Using New Dialogs(Sub(f, text)
                              place = f.Location
                              back = f.BackColor
                              title = Dialogs.Find(Of Label)(f, "lblTitle").BackColor
                              icon = Dialogs.Find(Of PictureBox)(f, "picIcon").Image
                              f.DialogResult = DialogResult.OK
                          End Sub)
            ' Goldy and position 120,140 should come back as the form's colours and location.
            Call New frmTip().ShowMessage("x", "y", IconStyles.Exclaimation, xpos:=120, ypos:=140, themes:=Themes.Goldy)
        End Using
        Assert.Equal(New Point(120, 140), place)
        Assert.Equal(Color.Gold, back)
        Assert.Equal(Color.SaddleBrown, title)
        Assert.NotNull(icon)
    End Sub

End Class
