' Splash screen shown modally at startup. On load it carries settings over from an earlier install
' once, and it picks the link text and target by whether a partner logo file sits next to the
' executable. A timer then waits, fades the form out in steps of 0.1 opacity and closes it, so
' Main can go on to the main form.
Imports System.Windows.Forms
Public Class Splash

    Private MyTimer As Integer
    Delegate Sub SetOpacityEventHandler()
    Delegate Sub FormCloseEventHandler()

    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lUpgraded flag limits the settings upgrade to the first start.
        If Not My.Settings.lUpgraded Then
            My.Settings.Upgrade()
            My.Settings.lUpgraded = True
        End If
        Label1.Text = My.Resources.InfPleaseUseClient
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\" & My.Settings.PartnerLogo) Then
            ' IsPartner lives in General so that other code can read it.
            IsPartner = True
            LinkLabel1.LinkBehavior = LinkBehavior.NeverUnderline
            LinkLabel1.Text = My.Settings.PartnerText
            LinkLabel1.Links.Add(0, LinkLabel1.Text.Length, My.Settings.PartnerSite)
        Else
            LinkLabel1.Links(0).LinkData = My.Resources.InfValrolio
            LinkLabel1.Links.Add(0, LinkLabel1.Text.Length, My.Resources.infWebSite)
        End If
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            LinkLabel1.Links(LinkLabel1.Links.IndexOf(e.Link)).Visited = True
            Dim MyLink As String = CStr(e.Link.LinkData)
            ' Only link data starting with "www" is opened, and any error here is ignored.
            If Nothing <> MyLink And MyLink.StartsWith("www") Then
                System.Diagnostics.Process.Start(MyLink)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowOpacity() 'Show the current opacity
        Dim pct As Integer = CInt(Math.Round(100 * Me.Opacity))
        Text = String.Format("Opacity {0}%", pct)
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        MyTimer += 100
        ' Each tick adds 100, so fading starts on the sixth tick (600 > 500). From full opacity,
        ' about ten steps of 0.1 reach zero, and the tick after that stops the timer and closes
        ' the form.
        If MyTimer > 500 Then
            If Me.Opacity > 0 Then
                If Me.InvokeRequired Then
                    Me.Invoke(New SetOpacityEventHandler(AddressOf SetOpacity))
                Else
                    Me.Opacity -= 0.1
                End If
            Else
                Timer1.Enabled = False 'Stop the Timer
                If Me.InvokeRequired Then
                    Me.Invoke(New FormCloseEventHandler(AddressOf Me.Close))
                Else
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub SetOpacity()
        Me.Opacity -= 0.1F
    End Sub

    Private Sub Splash_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dispose(True)  ' no more references to your Form exist, so make sure it disposes of and releases all resources it consumes!!
    End Sub

End Class
