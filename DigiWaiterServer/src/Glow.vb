#Region " Imports "

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Threading

#End Region

Public Class Glow

    Public Sub DoGlow(ByVal ctrl As Control, ByVal Hovering As Boolean)
        ' Color variables
        Dim Red1, Green1, Blue1 As Short
        Dim Red2, Green2, Blue2 As Short
        Dim RedDiff, GreenDiff, BlueDiff As Short
        Dim TextRedDiff As Short, TextGreenDiff As Short, TextBlueDiff As Short
        Dim Red, Green, Blue As Short
        Dim RedText As Short, GreenText As Short, BlueText As Short
        Dim ColIndex As Short

        ' True for mouse enter, False for mouse leave.
        Select Case Hovering

            ' Mouse leaves the control
            Case False
                ' From ActiveCaption to Control
                Red1 = SystemColors.ActiveCaption.R
                Green1 = SystemColors.ActiveCaption.G
                Blue1 = SystemColors.ActiveCaption.B
                RedText = SystemColors.ActiveCaptionText.R
                GreenText = SystemColors.ActiveCaptionText.G
                BlueText = SystemColors.ActiveCaptionText.B

                Red2 = SystemColors.Control.R
                Green2 = SystemColors.Control.G
                Blue2 = SystemColors.Control.B
                TextRedDiff = SystemColors.ControlText.R
                TextGreenDiff = SystemColors.ControlText.G
                TextBlueDiff = SystemColors.ControlText.B

                ' True: Mouse enters/hovers the control
                ' From control to activecaption
            Case True
                ' From Control to ActiveCaption
                Red1 = SystemColors.Control.R
                Green1 = SystemColors.Control.G
                Blue1 = SystemColors.Control.B
                RedText = SystemColors.ControlText.R
                GreenText = SystemColors.ControlText.G
                BlueText = SystemColors.ControlText.B

                ' To ActiveCaption
                Red2 = SystemColors.ActiveCaption.R
                Green2 = SystemColors.ActiveCaption.G
                Blue2 = SystemColors.ActiveCaption.B
                TextRedDiff = SystemColors.ActiveCaptionText.R
                TextGreenDiff = SystemColors.ActiveCaptionText.G
                TextBlueDiff = SystemColors.ActiveCaptionText.B

        End Select

        ' Original formula:
        ' r1 (+ or -)= (r2 - r1) / 16
        ' g1 (+ or -)= (g2 - g1) / 16
        ' b1 (+ or -)= (b2 - b1) / 16
        ' Find the difference between them 
        RedDiff = CInt((Red2 - Red1) / 16)
        GreenDiff = CInt((Green2 - Green1) / 16)
        BlueDiff = CInt((Blue2 - Blue1) / 16)

        TextRedDiff = CInt((TextRedDiff - RedText) / 16)
        TextGreenDiff = CInt((TextGreenDiff - GreenText) / 16)
        TextBlueDiff = CInt((TextBlueDiff - BlueText) / 16)


        ' Current Color Values
        Red = Red1
        Green = Green1
        Blue = Blue1

        ' Fade the colors over the set time - 200 ms
        For ColIndex = 0 To 14 ' Loop counter


            ' Fade color values
            Red += RedDiff
            Green += GreenDiff
            Blue += BlueDiff

            RedText += TextRedDiff
            GreenText += TextGreenDiff
            BlueText += TextBlueDiff

            ' Too low values (beneath 0) exceptions
            If Red < 0 Then Red = 0
            If RedText < 0 Then RedText = 0

            ' Set the new color
            ctrl.BackColor = Color.FromArgb(Red, Green, Blue)
            ctrl.ForeColor = Color.FromArgb(RedText, GreenText, BlueText)
            ctrl.Refresh()

            ' Sleep
            System.Threading.Thread.Sleep(30 - (ColIndex * 2))
        Next

        ' Failsafe, to make sure the end values are set right.
        If Hovering = False Then
            ' If mouse leaves control
            ctrl.BackColor = SystemColors.Control
            ctrl.ForeColor = SystemColors.ControlText
        ElseIf Hovering = True Then
            ' Else if mouse enters the control
            ctrl.BackColor = SystemColors.ActiveCaption
            ctrl.ForeColor = SystemColors.ActiveCaptionText
        End If
    End Sub

End Class
