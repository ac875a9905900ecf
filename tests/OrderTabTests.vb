Imports Xunit

Namespace Program

    ''' <summary>The orders, print and pick tabs of the main window.</summary>
    <Collection("Server")>
    Public Class OrderTabTests
        Private ReadOnly S As Server

        Public Sub New(ByVal server As Server)
            S = server
        End Sub

        Private Function Orders() As DataTable
            ' The grid's DataSource is read on the window's thread through Run.
            Return S.Run(Function() DirectCast(S.Item(Of DataGrid)("dgOrder").DataSource, DataTable))
        End Function

        Private Function Tables() As String()
            Return S.Run(Function() Orders().Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("tafel")) & "/" & CStr(r("prodname"))).ToArray())
        End Function

        ''' <summary>Picks the dates on the calendar of the orders tab.</summary>
        Private Sub SelectDates(ByVal first As Date, ByVal last As Date)
            S.Run(Sub()
                      Dim calendar As MonthCalendar = S.Item(Of MonthCalendar)("MonthCalendar1")
                      calendar.SetSelectionRange(first, last)
                      ' After the range is set, OnDateSelected is raised so that the tab's date
                      ' handler reloads the orders.
                      Server.Raise(calendar, "OnDateSelected", New DateRangeEventArgs(first, last))
                  End Sub)
        End Sub

        <Fact>
        Public Sub OrdersTabFiltersByDateAndClosedTicksUpdatesAndDeletes()
            Server.AddOrderLine("20", "Drinks", "Lemonade")
            ' Three days away.
            Dim other As Date = If(Today.DayOfYear > 3, Today.AddDays(-3), Today.AddDays(3))
            Server.AddOrderLine("20", "Drinks", "Old wine", other)
            Server.AddOrderLine("20", "Drinks", "Closed tea", closed:=1)
            ' By default the tab shows only today's open lines, so the other-day line and the
            ' closed line are left out.
            S.ShowTab(0)
            Assert.Contains("20/Lemonade", Tables())
            Assert.DoesNotContain("20/Old wine", Tables())
            Assert.DoesNotContain("20/Closed tea", Tables())

            ' The range always runs from the earlier date to the later one, whichever side of
            ' today other lies.
            SelectDates(If(other < Today, other, Today), If(other < Today, Today, other))
            Assert.Contains("20/Old wine", Tables())
            S.Run(Sub() S.Item(Of CheckBox)("chkShowClosed").Checked = True)
            Assert.Contains("20/Closed tea", Tables())
            S.Run(Sub() S.Item(Of CheckBox)("chkShowClosed").Checked = False)

            ' Tick ready on the lemonade line, then save.
            S.Run(Sub()
                      ' Column 7 is the ready box. The row is found by its place in Tables.
                      Server.ClickCell(S.Item(Of DataGrid)("dgOrder"), Array.IndexOf(Tables(), "20/Lemonade"), 7)
                      S.Item(Of Button)("btnUpdateOrder").PerformClick()
                  End Sub, Dialogs.Reply(DialogResult.OK))
            Assert.Equal(True, Server.Scalar("SELECT gereed FROM orders WHERE prodname = 'Lemonade'"))

            ' Delete the old line, the newest shown, first in the grid sorted newest first as a click on its header does.
            S.Run(Sub()
                      Orders().DefaultView.Sort = "ordernummer DESC"
                      S.Item(Of DataGrid)("dgOrder").CurrentRowIndex = 0
                      S.Item(Of Button)("btnDelete").PerformClick()
                      ' The sort is cleared so the grid goes back to the table's order for later
                      ' tests.
                      Orders().DefaultView.Sort = ""
                  End Sub, Dialogs.Reply(DialogResult.OK))
            Assert.Equal(0L, Server.Scalar("SELECT count(*) FROM orders WHERE prodname = 'Old wine'"))
            Assert.Equal(1L, Server.Scalar("SELECT count(*) FROM orders WHERE prodname = 'Lemonade'"))

            ' Dates over the year's end hold the orders of both years, on the orders tab and on the bill.
            Dim newYear As New Date(Today.Year, 1, 1)
            ' This line is dated on the last day of the previous year. The range runs from two
            ' days before the first of January to one day after it.
            Server.AddOrderLine("20", "Drinks", "Midnight punch", newYear.AddDays(-1))
            SelectDates(newYear.AddDays(-2), newYear.AddDays(1))
            Assert.Contains("20/Midnight punch", Tables())
            S.ShowTab(1)
            Assert.Contains("Midnight punch", S.Run(Function()
                                                       S.Item(Of NumericUpDown)("NumTable").Value = 20
                                                       ' With printing to the printer off, the bill is
                                                       ' shown in the viewer, whose first child's text is
                                                       ' searched.
                                                       S.Item(Of CheckBox)("chkPrint2Printer").Checked = False
                                                       S.Item(Of Button)("btnPrint").PerformClick()
                                                       Return S.Item(Of Control)("CrystalReportViewer1").Controls(0).Text
                                                   End Function))
            ' The calendar is set back to today for later tests on the shared window.
            SelectDates(Today, Today)
        End Sub

        <Fact>
        Public Sub PrintTabShowsOrPrintsTheBillAndClosesTheTable()
            Server.AddOrderLine("21", "Kitchen", "Pasta")
            S.ShowTab(1)
            Dim viewer As String = S.Run(Function()
                                             S.Item(Of NumericUpDown)("NumTable").Value = 21
                                             ' An invoice with customer information puts the
                                             ' customer's name into the report, as the CUSTNAME
                                             ' line shows.
                                             S.Item(Of CheckBox)("chkInvoice").Checked = True
                                             S.Item(Of TextBox)("txtCustInfo").Text = "Mr. Smith"
                                             S.Item(Of Button)("btnPrint").PerformClick()
                                             Return S.Item(Of Control)("CrystalReportViewer1").Controls(0).Text
                                         End Function)
            Assert.Contains("CUSTNAME: Mr. Smith", viewer)
            Assert.Contains("FV: " & Server.Texts.GetString("InfPleaseRegister"), viewer)
            Assert.Contains("Pasta", viewer)

            Dim since As Date = Now
            S.Run(Sub()
                      ' This time the bill goes to the printer, and PrintedSince reads what was
                      ' printed.
                      S.Item(Of CheckBox)("chkPrint2Printer").Checked = True
                      S.Item(Of Button)("btnPrint").PerformClick()
                  End Sub)

            Assert.Contains("Mr. Smith", Server.PrintedSince(since))

            since = Now
            S.Run(Sub()
                      S.Item(Of CheckBox)("chkPrint2Printer").Checked = False
                      S.Item(Of Button)("btnPrintSpecial").PerformClick()
                  End Sub, AddressOf PrintingThePreview)
            Dim special As String = Server.PrintedSince(since)
            Assert.Contains("Table :21", special)
            Assert.Contains("Pasta", special)

            ' Closing asks for the table, and the answer is 21. The table's lines are then marked
            ' gesloten.
            S.Run(Sub() S.Item(Of Button)("btnClose").PerformClick(), Server.Answering("21"))
            Assert.Contains(Server.Texts.GetString("InfTable") & "21" & Server.Texts.GetString("InfIsClosed"), S.Messages())
            Assert.Equal(True, Server.Scalar("SELECT gesloten FROM orders WHERE prodname = 'Pasta'"))
        End Sub

        ''' <summary>
        ''' Answers the table's input box with 21, and prints the special invoice's preview as its
        ''' Print button does on Windows before the user closes it (Mono's preview cannot print it).
        ''' </summary>
        Private Shared Sub PrintingThePreview(ByVal f As Form, ByVal text As String)
            Dim preview As PrintPreviewDialog = TryCast(f, PrintPreviewDialog)
            If preview Is Nothing Then
                ' Any window other than the preview is the table's input box.
                Server.Answering("21")(f, text)
                Return
            End If
            ' StandardPrintController prints without showing a progress window, which would
            ' otherwise be left open for the answerer.
            preview.Document.PrintController = New Drawing.Printing.StandardPrintController
            preview.Document.Print()
            ' Cancel closes the preview once its document is printed.
            preview.DialogResult = DialogResult.Cancel
        End Sub

        <Fact>
        Public Sub PrintTabRefusesUnsavedChangesAndTablesWithoutOrders()
            S.ShowTab(0)
            ' A new, unsaved row in the orders table makes the print tab refuse to print and
            ' switch back to the orders tab.
            S.Run(Sub() Orders().Rows.Add().Item("tafel") = "22")
            S.ShowTab(1)
            S.Run(Sub() S.Item(Of Button)("btnPrint").PerformClick())
            Assert.Equal(Server.Texts.GetString("InfChangesMadeSaveFirst"), S.Messages().Last())
            Assert.Equal(0, S.Run(Function() S.Item(Of TabControl)("tabControl").SelectedIndex))
            ' The unsaved row is discarded so that later tests see no pending changes.
            S.Run(Sub() Orders().RejectChanges())

            S.ShowTab(1)
            S.Run(Sub()
                      ' Table 98 is expected to have no orders, so the message ends with the
                      ' number 98.
                      S.Item(Of NumericUpDown)("NumTable").Value = 98
                      S.Item(Of Button)("btnPrint").PerformClick()
                  End Sub)
            Assert.Equal(Server.Texts.GetString("InfNoRecFound4Table") & "98", S.Messages().Last())
        End Sub

        <Fact>
        Public Sub PickTabShowsOpenLinesByCategoryAndSavesTheTicks()
            Server.AddOrderLine("23", "Kitchen", "Risotto")
            S.ShowTab(2)
            ' Mono's DataGrid shows the lines once a category is chosen on the open tab.
            For Each category As String In {"Kitchen", "Drinks", "Kitchen"}
                S.Run(Sub() S.Item(Of ListBox)("lstCategorie").SelectedItem = category)
            Next
            S.Run(Sub()
                      Dim grid As DataGrid = S.Item(Of DataGrid)("dgPick")
                      Dim lines As DataTable = DirectCast(grid.DataSource, DataTable)
                      ' Only lines of the chosen category are listed.
                      Assert.True(lines.Rows.Cast(Of DataRow)().All(Function(r) CStr(r("type")) = "Kitchen"))
                      ' The line is chosen first, then its box is ticked.
                      Dim risotto As Integer = lines.Rows.Cast(Of DataRow)().ToList().FindIndex(Function(r) CStr(r("prodname")) = "Risotto")
                      grid.CurrentCell = New DataGridCell(risotto, 1)
                      ' Once its line is current, the ready box in column 0 is ticked.
                      Server.ClickCell(grid, risotto, 0)
                      ' Refresh saves the tick and reloads the open lines, so the risotto, now
                      ' ready, is no longer listed.
                      S.Item(Of Button)("btnRefresh").PerformClick()
                      Assert.DoesNotContain("Risotto", lines.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("prodname"))))
                  End Sub)
            Assert.Equal(True, Server.Scalar("SELECT gereed FROM orders WHERE prodname = 'Risotto'"))
        End Sub

    End Class

End Namespace
