''' <summary>
''' Fills a disclaimer form when it loads. Label1 gets fixed liability and warranty text, and
''' LinkLabel1 gets a credit string from the resources. When IsPartner is False, link targets are
''' attached from the resources; otherwise the link label is hidden. Clicking a link marks it
''' visited and starts a process with its LinkData, but only when that data begins with "www". The
''' Disposed handler suppresses finalization for the form.
''' </summary>
Public Class frmDisclaim

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "To the maximum extent permitted by applicable law, in no even shall Example Software or John Doe be liable for any, " & _
                            "incidental, indirect, or consequential damages whatsoever (including, without limitation, damages for loss of business profits, " & _
                            "business interruption, loss of business information, or any other pecuniary loss) arising out of the use or inability to use " & _
                            "the software or the provision of or failure to provide maintenance services, even if Example Software has been advised of the possibility " & _
                            "of such damages." & vbCrLf & vbCrLf & "No other warranties to the maximum extent permitted by applicable law, Example Software or John Doe disclaim " & _
                            "all other warranties and conditions of quality, either express or implied, including, but not limited to, implied warranties and " & _
                            "conditions of quality, either express or implied, including but not limited to, implied warranties of merchantability and fitness " & _
                            "for a particular purpose with regard to the software, and the provision of or failure to provide maintenance or license services." & vbCrLf & vbCrLf & _
                            "Example Software / John Doe does not warrant that the operation of the software will be uninterrupted or error-free." & vbCrLf & vbCrLf

        LinkLabel1.Text = My.Resources.InfCreatedBy
        If IsPartner = False Then
            ' The link that covers the whole text by default has its LinkData set to the
            ' InfLinklabel1 resource.
            LinkLabel1.Links(0).LinkData = My.Resources.InfLinklabel1
            ' A second link is added, starting at character 0 and spanning the length of
            ' InfLinklabel1, with InfLinkLabel2 as its data.
            LinkLabel1.Links.Add(0, My.Resources.InfLinklabel1.Length, My.Resources.InfLinkLabel2)
        Else
            ' In partner mode no link is shown, so the click handler cannot be reached.
            LinkLabel1.Visible = False
        End If
        ' lblInfo starts empty; nothing in this form fills it later.
        lblInfo.Text = ""
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim target As String
        ' Determine which link was clicked.
        LinkLabel1.Links(LinkLabel1.Links.IndexOf(e.Link)).Visited = True

        ' Display the appropriate link based on the value of the 
        ' LinkData property of the Link object.
        target = CType(e.Link.LinkData, String)
        ' If the value looks like a URL, navigate to it.
        If (Not (target = Nothing) And target.StartsWith("www")) Then
            ' Process.Start receives a web address rather than an executable path, so the shell
            ' opens it with the registered default handler.
            System.Diagnostics.Process.Start(target)
        End If


    End Sub


    Private Sub frmAbout_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Tells the runtime not to run a finalizer for this form once it has been disposed.
        GC.SuppressFinalize(Me)
    End Sub


End Class
