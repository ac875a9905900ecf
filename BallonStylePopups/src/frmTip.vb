''' <summary>
''' A borderless popup message box: ShowMessage fills in the title, text or RTF file, icon,
''' position, size, colour theme and a MessageBox-style button set, then shows the form modally and
''' returns its DialogResult. Rounded shapes come from CreateRoundRectRgn regions applied with
''' SetWindowRgn, sized from each control's current dimensions, so they are rebuilt after every
''' resize. Dragging the title label moves the form. The auto-close timer, the X button and the
''' Closing event all end in HideBalloon, which disposes the form, so each instance is shown once.
''' </summary>
Public Class frmTip
#Region "Form Movement"

    ''' <summary>
    ''' Reused on every drag step; only its value is assigned to Location.
    ''' </summary>
    Private newPoint As New Point
    ''' <summary>
    ''' Offsets of the pointer from the form's top-left corner, recorded at MouseDown and read on
    ''' every MouseMove.
    ''' </summary>
    Dim mouseOffsetX As Integer
    Dim mouseOffsetY As Integer
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        ' MousePosition is in screen coordinates, like Location here. Pointer at (500,300) over a
        ' form at (450,280) gives an offset of (50,20).
        mouseOffsetX = MousePosition.X - Me.Location.X
        mouseOffsetY = MousePosition.Y - Me.Location.Y
    End Sub

    ''' <summary>
    ''' Runs only while the left button is held. Subtracting the saved offset keeps the grabbed
    ''' point under the pointer, so with offset (50,20) and the pointer at (600,400) the form moves
    ''' to (550,380).
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            newPoint = MousePosition
            newPoint.X -= mouseOffsetX
            newPoint.Y -= mouseOffsetY
            Me.Location = newPoint
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Load fires during ShowDialog, after ShowMessage has set the final size, so these regions
    ''' match the displayed dimensions.
    ''' </summary>
    Private Sub frmTip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RoundFormCorners()
        RoundXButtonCorners()
    End Sub
    Public Function ShowMessage(ByVal msg As String, ByVal title As String, ByVal icon As IconStyles, Optional ByVal titleTextAlignment As ContentAlignment = ContentAlignment.MiddleCenter, Optional ByVal xpos As Integer = 0, Optional ByVal ypos As Integer = 0, Optional ByVal showXbutton As Boolean = True, Optional ByVal autoCloseAfter As Integer = 0, Optional ByVal pwidth As Integer = 400, Optional ByVal pheight As Integer = 200, Optional ByVal sRTFFilename As String = "", Optional ByVal themes As Themes = Themes.Normal, Optional ByVal buttonStyle As MessageBoxButtons = MessageBoxButtons.OK) As DialogResult
        lblTitle.Text = title
        lblTitle.TextAlign = titleTextAlignment
        ' Trim(msg).Length is used as a Boolean: any nonzero length is True. A blank or
        ' whitespace-only msg leaves txtTip's existing text in place.
        If Trim(msg).Length Then
            txtTip.Text = msg
        End If
        ' Runs after msg is applied, so a loaded RTF file replaces that text. Nothing here catches
        ' an exception from LoadFile, so it reaches the caller before the form is shown.
        If Trim(sRTFFilename) <> "" Then
            txtTip.LoadFile(sRTFFilename)
        End If
        ' The popup opens at the mouse pointer whenever either coordinate is 0. A fixed position
        ' needs both xpos and ypos nonzero. A manual start position keeps the location set here.
        Me.StartPosition = FormStartPosition.Manual
        If xpos = 0 Or ypos = 0 Or (xpos = 0 And ypos = 0) Then
            Me.SetDesktopLocation(MousePosition.X, MousePosition.Y)
        Else
            Me.SetDesktopLocation(xpos, ypos)
        End If
        ' The image indexes do not follow the enum order: Warning uses image 1 and Exclaimation
        ' uses image 2. ImageList1 needs at least four images. Any other icon value leaves
        ' picIcon's current image.
        Select Case icon
            Case IconStyles.Information
                picIcon.Image = ImageList1.Images(0)
            Case IconStyles.Exclaimation
                picIcon.Image = ImageList1.Images(2)
            Case IconStyles.Warning
                picIcon.Image = ImageList1.Images(1)
            Case IconStyles.Note
                picIcon.Image = ImageList1.Images(3)
        End Select
        If showXbutton = True Then
            btnClose.Visible = True
        ElseIf showXbutton = False Then
            btnClose.Visible = False
        End If
        ' Timer.Interval is in milliseconds, so 3000 closes the balloon after three seconds. Zero
        ' turns the timer off. A negative value is rejected by the Timer's Interval setter.
        If autoCloseAfter = 0 Then
            tmrAutoClose.Enabled = False
        Else
            tmrAutoClose.Interval = autoCloseAfter
            tmrAutoClose.Enabled = True
        End If
        ' The size is set before the rounding calls and the button layout, because both read Width
        ' and Height.
        Me.Width = pwidth
        Me.Height = pheight
        RoundFormCorners()
        RoundXButtonCorners()
        ' Theme values that no Case matches keep the designer colours. Only Futurisco,
        ' EyeShoothingBlue and EverGreen also clip txtTip to rounded corners.
        Select Case themes
            Case Themes.Normal
                Me.BackColor = Color.PowderBlue
                txtTip.BackColor = Color.PowderBlue
                txtTip.ForeColor = Color.Black
                picIcon.BackColor = Color.MediumOrchid
                lblTitle.BackColor = Color.MediumOrchid
                lblTitle.ForeColor = Color.White
                btnClose.BackColor = Color.PowderBlue
            Case Themes.Goldy
                Me.BackColor = Color.Gold
                txtTip.BackColor = Color.Gold
                txtTip.ForeColor = Color.Black
                picIcon.BackColor = Color.SaddleBrown
                lblTitle.BackColor = Color.SaddleBrown
                lblTitle.ForeColor = Color.Yellow
                btnClose.BackColor = Color.Gold
            Case Themes.SteelFever
                Me.BackColor = Color.Silver
                txtTip.BackColor = Color.Silver
                txtTip.ForeColor = Color.Black
                picIcon.BackColor = Color.SteelBlue
                lblTitle.BackColor = Color.SteelBlue
                lblTitle.ForeColor = Color.White
                btnClose.BackColor = Color.Silver
            Case Themes.Win98Style
                Me.BackColor = Color.FromArgb(236, 233, 216)
                txtTip.BackColor = Color.FromArgb(236, 233, 216)
                txtTip.ForeColor = Color.Black
                picIcon.BackColor = Color.FromArgb(1, 100, 249)
                lblTitle.BackColor = Color.FromArgb(1, 100, 249)
                lblTitle.ForeColor = Color.White
                btnClose.BackColor = Color.FromArgb(236, 233, 216)
            Case Themes.WinXpStyle
                Me.BackColor = Color.FromArgb(214, 223, 247)
                txtTip.BackColor = Color.FromArgb(214, 223, 247)
                txtTip.ForeColor = Color.Black
                picIcon.BackColor = Color.FromArgb(33, 89, 201)
                lblTitle.BackColor = Color.FromArgb(33, 89, 201)
                lblTitle.ForeColor = Color.White
                btnClose.BackColor = Color.FromArgb(214, 223, 247)
            Case Themes.Futurisco
                Me.BackColor = Color.FromArgb(56, 117, 168)
                txtTip.BackColor = Color.LightYellow
                RoundMessageLabelCorners()
                txtTip.ForeColor = Color.Black
                picIcon.BackColor = Color.FromArgb(177, 230, 254)
                lblTitle.BackColor = Color.FromArgb(177, 230, 254)
                lblTitle.ForeColor = Color.Black
                btnClose.BackColor = Color.FromArgb(56, 117, 168)
            Case Themes.EyeShoothingBlue
                Me.BackColor = Color.FromArgb(216, 228, 248)
                txtTip.BackColor = Color.FromArgb(122, 150, 223)
                RoundMessageLabelCorners()
                txtTip.ForeColor = Color.White
                picIcon.BackColor = Color.SteelBlue
                lblTitle.BackColor = Color.SteelBlue
                lblTitle.ForeColor = Color.White
                btnClose.BackColor = Color.FromArgb(216, 228, 248)
            Case Themes.EverGreen
                Me.BackColor = Color.FromArgb(192, 255, 192)
                txtTip.BackColor = Color.FromArgb(255, 255, 192)
                RoundMessageLabelCorners()
                txtTip.ForeColor = Color.Black
                picIcon.BackColor = Color.Green
                lblTitle.BackColor = Color.Green
                lblTitle.ForeColor = Color.White
                btnClose.BackColor = Color.FromArgb(192, 255, 192)
            Case Themes.VioletMania
                Me.BackColor = Color.Thistle
                txtTip.BackColor = Color.Thistle
                txtTip.ForeColor = Color.Black
                picIcon.BackColor = Color.Crimson
                lblTitle.BackColor = Color.Crimson
                lblTitle.ForeColor = Color.White
                btnClose.BackColor = Color.Thistle
            Case Themes.Sandy
                Me.BackColor = Color.FromArgb(250, 234, 181)
                txtTip.BackColor = Color.FromArgb(250, 234, 181)
                txtTip.ForeColor = Color.Black
                picIcon.BackColor = Color.FromArgb(179, 150, 111)
                lblTitle.BackColor = Color.FromArgb(179, 150, 111)
                lblTitle.ForeColor = Color.White
                btnClose.BackColor = Color.FromArgb(250, 234, 181)
        End Select
        ' Clears every button first, so only the set picked by buttonStyle is visible.
        HideAllButtons()
        Select Case buttonStyle
            Case MessageBoxButtons.OK
                ' Each visible button is fixed at 55 by 20, so the layouts below can use the same
                ' half-width of 27.5.
                btnOK.Size = New Point(55, 20)
                btnOK.Visible = True
                ' Division with / gives a Double, which is rounded to the nearest even integer on
                ' conversion. At width 400 the button lands at 200 - 27.5 = 172.5, so x is 172. At
                ' height 200, y is 170, which is 30 pixels from the bottom.
                btnOK.Location = New Point((Me.Width / 2) - (btnOK.Width / 2), Me.Height - 30)
            Case MessageBoxButtons.OKCancel
                btnCancel.Size = New Point(55, 20)
                btnCancel.Visible = True
                btnOK.Size = New Point(55, 20)
                btnOK.Visible = True
                ' Two-button sets are centred on the thirds of the width. At width 400 the x
                ' values are 133.3 - 27.5, giving 106, and 266.7 - 27.5, giving 239.
                btnOK.Location = New Point((Me.Width * 1 / 3) - (btnCancel.Width / 2), Me.Height - 30)
                btnCancel.Location = New Point((Me.Width * 2 / 3) - (btnCancel.Width / 2), Me.Height - 30)
            Case MessageBoxButtons.AbortRetryIgnore
                btnAbort.Size = New Point(55, 20)
                btnAbort.Visible = True
                btnRetry.Size = New Point(55, 20)
                btnRetry.Visible = True
                btnIgnore.Size = New Point(55, 20)
                btnIgnore.Visible = True
                ' Three-button sets are centred on the quarter, half and three-quarter points. At
                ' width 400 that gives 72.5, 172.5 and 272.5, which round to 72, 172 and 272.
                btnAbort.Location = New Point((Me.Width * 1 / 4) - (btnAbort.Width / 2), Me.Height - 30)
                btnRetry.Location = New Point((Me.Width / 2) - (btnRetry.Width / 2), Me.Height - 30)
                btnIgnore.Location = New Point((Me.Width * 3 / 4) - (btnIgnore.Width / 2), Me.Height - 30)
            Case MessageBoxButtons.YesNo
                btnYes.Size = New Point(55, 20)
                btnYes.Visible = True
                btnNo.Size = New Point(55, 20)
                btnNo.Visible = True
                btnYes.Location = New Point((Me.Width * 1 / 3) - (btnYes.Width / 2), Me.Height - 30)
                btnNo.Location = New Point((Me.Width * 2 / 3) - (btnNo.Width / 2), Me.Height - 30)
            Case MessageBoxButtons.RetryCancel
                btnCancel.Size = New Point(55, 20)
                btnCancel.Visible = True
                btnRetry.Size = New Point(55, 20)
                btnRetry.Visible = True
                btnRetry.Location = New Point((Me.Width * 1 / 3) - (btnRetry.Width / 2), Me.Height - 30)
                btnCancel.Location = New Point((Me.Width * 2 / 3) - (btnCancel.Width / 2), Me.Height - 30)
            Case MessageBoxButtons.YesNoCancel
                btnYes.Size = New Point(55, 20)
                btnYes.Visible = True
                btnNo.Size = New Point(55, 20)
                btnNo.Visible = True
                btnCancel.Size = New Point(55, 20)
                btnCancel.Visible = True
                btnYes.Location = New Point((Me.Width * 1 / 4) - (btnYes.Width / 2), Me.Height - 30)
                btnNo.Location = New Point((Me.Width / 2) - (btnNo.Width / 2), Me.Height - 30)
                btnCancel.Location = New Point((Me.Width * 3 / 4) - (btnCancel.Width / 2), Me.Height - 30)
        End Select
        ' Blocks the caller until the form closes, then returns the form's DialogResult.
        Return ShowDialog()
    End Function

    Private Sub HideAllButtons()
        btnAbort.Visible = False
        btnCancel.Visible = False
        btnIgnore.Visible = False
        btnNo.Visible = False
        btnOK.Visible = False
        btnRetry.Visible = False
        btnYes.Visible = False
    End Sub
    Public Sub RoundFormCorners()
        ' The 25-by-25 ellipse rounds each corner. Because the region is built from the current
        ' Width and Height, a later resize needs this call again.
        SetWindowRgn(Me.Handle.ToInt32, CreateRoundRectRgn(0, 0, Me.Width, Me.Height, 25, 25), True)
    End Sub

    Public Sub RoundMessageLabelCorners()
        ' Uses txtTip's current size, so it must run after the text box has its final dimensions.
        SetWindowRgn(txtTip.Handle.ToInt32, CreateRoundRectRgn(0, 0, txtTip.Width, txtTip.Height, 25, 25), True)
    End Sub
    Public Sub RoundXButtonCorners()
        ' The close button is forced to 16 by 16 before its region is built, because the region
        ' reads that size.
        Dim sz As New Size
        sz.Height = 16
        sz.Width = 16
        btnClose.Size = sz
        ' At form width 400 the button sits at x = 373, ending 11 pixels from the right edge, just
        ' below the top.
        btnClose.Location = New Point(Me.Width - 27, 1)
        ' The 30-by-30 corner ellipse is larger than the 16-pixel button, which makes the button
        ' fully rounded.
        SetWindowRgn(btnClose.Handle.ToInt32, CreateRoundRectRgn(0, 0, btnClose.Width, btnClose.Height, 30, 30), True)
    End Sub
#Region " Close Functions"
    ''' <summary>
    ''' Disposes instead of hiding, so the instance cannot be shown again. A new balloon needs a new
    ''' frmTip.
    ''' </summary>
    Public Sub HideBalloon()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Fires once after the interval set in ShowMessage and closes the balloon.
    ''' </summary>
    Private Sub tmrAutoClose_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAutoClose.Tick
        HideBalloon()
    End Sub

    ''' <summary>
    ''' Gives the message text box focus each time the form becomes active.
    ''' </summary>
    Private Sub frmTip_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtTip.Focus()
    End Sub

    ''' <summary>
    ''' The X button closes the balloon and turns off any pending auto-close timer.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        HideBalloon()
        If tmrAutoClose.Enabled = True Then
            tmrAutoClose.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Stops the timer before disposing, so no Tick arrives for a form that is already closing.
    ''' </summary>
    Private Sub frmTip_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If tmrAutoClose.Enabled = True Then
            tmrAutoClose.Enabled = False
        End If
        HideBalloon()
    End Sub
#End Region

End Class
