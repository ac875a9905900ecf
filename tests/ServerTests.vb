Imports Xunit

Namespace Program

    <Collection("Server")>
    Public Class ServerTests
        ''' <summary>
        ''' This is the shared server fixture, which holds the state left by the start and by any
        ''' earlier tests in the collection.
        ''' </summary>
        Private ReadOnly S As Server

        Public Sub New(ByVal server As Server)
            S = server
        End Sub

        <Fact>
        Public Sub StartShowsCompanyLogoOrdersAndCategoriesAndAsksForThePrintMonitor()
            ' Messages holds the texts of the windows answered so far, so the splash and the print
            ' monitor question must both have been shown.
            Assert.Contains("DigiWaiter Server", S.Messages())
            Assert.Contains(Server.Texts.GetString("QstLoadPrintMon"), S.Messages())
            S.Run(Sub()
                      Assert.Equal("My Restaurant", S.Item(Of Label)("lblCompanyName").Text)
                      Assert.NotNull(S.Item(Of PictureBox)("picCompany").Image)
                      Assert.Equal({"Drinks", "Kitchen"}, S.Item(Of ListBox)("lstCategorie").Items.Cast(Of String)())
                      Assert.Equal("orders", DirectCast(S.Item(Of DataGrid)("dgOrder").DataSource, DataTable).TableName)
                      ' The fixture's default answer is No for every window except the splash, so
                      ' the print monitor question was declined and the printer timer stays off.
                      Assert.False(S.Item(Of Timer)("tmrPrinter").Enabled)
                      Assert.EndsWith("10200", S.Item(Of Label)("lblIP").Text)
                  End Sub)
        End Sub

    End Class

End Namespace
