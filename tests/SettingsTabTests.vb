Imports System.IO
Imports Xunit

Namespace Program

    ''' <summary>The settings tab: products, categories, VAT rates, employees and memos.</summary>
    <Collection("Server")>
    Public Class SettingsTabTests
        ''' <summary>
        ''' The fixture shared by every test in the "Server" collection, handed in through the
        ''' constructor; rows saved by one test stay in the database for the others, so product 1
        ''' and category 1 are assumed to already exist.
        ''' </summary>
        Private ReadOnly S As Server

        Public Sub New(ByVal server As Server)
            S = server
        End Sub

        ''' <summary>
        ''' Casts the grid's DataSource to a DataTable, so rows added to the returned table appear
        ''' in the grid and are picked up by its save button; a grid bound to anything else throws
        ''' InvalidCastException.
        ''' </summary>
        Private Function Table(ByVal grid As String) As DataTable
            Return DirectCast(S.Item(Of DataGrid)(grid).DataSource, DataTable)
        End Function

        <Fact>
        Public Sub ProductsVatEmployeesAndMemosAreSaved()
            ' The first VAT rates of an empty list.
            Server.Execute("DELETE FROM vatpct")
            S.ShowTab(3)
            ' The second argument handles each form that opens during the run; here every one is
            ' answered with OK, so the confirmation after each save does not stop the test.
            S.Run(Sub()
                      ' Values follow the column order of the products table: product number 20
                      ' first, its name second, then price 1.8; the last value is the same kind of
                      ' text that is left empty in the refusal test.
                      Table("dgProducts").Rows.Add(20, "Tea", 1.8D, True, 1, DBNull.Value, 0, False, "TEA")
                      S.Item(Of Button)("btnSaveProd").PerformClick()
                      ' DBNull in the first column leaves the id for the database to assign.
                      Table("dgVAT").Rows.Add(DBNull.Value, 21)
                      Table("dgVAT").Rows.Add(DBNull.Value, 0)
                      S.Item(Of Button)("btnSaveTax").PerformClick()
                      Table("dgEmployee").Rows.Add(DBNull.Value, "Carl")
                      S.Item(Of Button)("btnSaveEmployee").PerformClick()
                      Table("dgMemo").Rows.Add(DBNull.Value, "Extra hot")
                      S.Item(Of Button)("btnSaveMemo").PerformClick()
                  End Sub, Dialogs.Reply(DialogResult.OK))
            Assert.Equal("Tea", Server.Scalar("SELECT ProdName FROM products WHERE Artikelnummer = 20"))
            ' The ids 1 and 2 are expected only because vatpct was emptied first and the rates 21
            ' and 0 were added in that order.
            Assert.Equal(1L, Server.Scalar("SELECT vatid FROM vatpct WHERE vatpct = 21"))
            Assert.Equal(2L, Server.Scalar("SELECT vatid FROM vatpct WHERE vatpct = 0"))
            Assert.Equal(1L, Server.Scalar("SELECT count(*) FROM employee WHERE Name = 'Carl'"))
            ' After the save, the grid row must carry the Id the database assigned, not the DBNull
            ' it was added with, or a later save could not match the row.
            Assert.Equal(CLng(Server.Scalar("SELECT Id FROM employee WHERE Name = 'Carl'")), S.Run(Function() CLng(Table("dgEmployee").Select("Name = 'Carl'")(0)("Id"))))
            Assert.Equal(1L, Server.Scalar("SELECT count(*) FROM memotext WHERE memotext = 'Extra hot'"))
            Dim saved As List(Of String) = S.Messages()
            ' The messages are looked up by resource key, so the check does not depend on the
            ' language of the texts.
            For Each text As String In {"InfItemSetSaved", "InfTaxSaved", "InfEmpSaved", "InfMemoSetSaved"}
                Assert.Contains(Server.Texts.GetString(text), saved)
            Next
            ' The VAT list of the products grid offers the new rate, and a rate chosen there is saved.
            S.Run(Sub()
                      Dim grid As DataGrid = S.Item(Of DataGrid)("dgProducts")
                      ' cmbVAT is a non-public instance field of MainForm, so it is read through
                      ' reflection; if the field is renamed, GetField returns Nothing and this
                      ' line throws NullReferenceException.
                      Dim rates As ComboBox = DirectCast(GetType(DigiWaiterServer.MainForm).GetField("cmbVAT", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(S.Form), ComboBox)
                      ' The row index comes from the table's order, which matches the grid only
                      ' while the grid is unsorted; column 8 is the cell the VAT box edits.
                      grid.CurrentCell = New DataGridCell(Table("dgProducts").Rows.IndexOf(Table("dgProducts").Select("Artikelnummer = 20")(0)), 8)
                      rates.SelectedIndex = rates.FindStringExact("21")
                      ' Setting SelectedIndex in code does not raise SelectionChangeCommitted in
                      ' WinForms, so the protected handler is invoked directly to act like a
                      ' user's pick.
                      Server.Raise(rates, "OnSelectionChangeCommitted", EventArgs.Empty)
                      S.Item(Of Button)("btnSaveProd").PerformClick()
                  End Sub, Dialogs.Reply(DialogResult.OK))
            ' The product keeps the rate itself (21), not the vatid of that rate.
            Assert.Equal(21.0, Convert.ToDouble(Server.Scalar("SELECT vatpct FROM products WHERE Artikelnummer = 20")))
            ' Saving a VAT rate leaves the products as they were.
            Assert.Equal("Cola", Server.Scalar("SELECT ProdName FROM products WHERE Artikelnummer = 1"))
        End Sub

        <Fact>
        Public Sub SavingRefusesDuplicateNumbersTooLongTextsAndCategoryZero()
            S.ShowTab(3)
            ' Each refused row is removed with RejectChanges before the next case, so each save
            ' sees only one bad row and its message is the last one shown.
            S.Run(Sub()
                      Dim products As DataTable = Table("dgProducts")
                      ' Product number 1 is already taken, so this row must be refused as a
                      ' duplicate.
                      products.Rows.Add(1, "Second cola", 2D, True, 1, DBNull.Value, 0, False, "")
                      S.Item(Of Button)("btnSaveProd").PerformClick()
                      Assert.Equal(Server.Texts.GetString("InfCatMandItemUnique"), S.Dialogs.Messages.Last())
                      products.RejectChanges()
                      ' A 60-character name has to exceed the length the save allows.
                      products.Rows.Add(21, New String("x"c, 60), 2D, True, 1, DBNull.Value, 0, False, "")
                      S.Item(Of Button)("btnSaveProd").PerformClick()
                      Assert.Equal(Server.Texts.GetString("ErrTextTooLong"), S.Dialogs.Messages.Last())
                      products.RejectChanges()
                      Table("dgCategories").Rows.Add(0, "Nothing", True, 1, "")
                      S.Item(Of Button)("btnSaveCategory").PerformClick()
                      Assert.Contains(Server.Texts.GetString("InfCatCannotbeNill"), S.Dialogs.Messages)
                      Table("dgCategories").RejectChanges()
                  End Sub, Dialogs.Reply(DialogResult.OK))
            ' None of the refused rows may reach the database.
            Assert.Equal(0L, Server.Scalar("SELECT count(*) FROM products WHERE Artikelnummer = 21 OR ProdName = 'Second cola'"))
            Assert.Equal(0L, Server.Scalar("SELECT count(*) FROM categories WHERE CategoryID = 0"))
        End Sub

        <Fact>
        Public Sub CategoryPrinterAndImageArePickedAndSaved()
            S.ShowTab(3)
            S.Run(Sub()
                      Dim grid As DataGrid = S.Item(Of DataGrid)("dgCategories")
                      grid.Focus()
                      ' Row 0, column 4 of the categories grid; the mouse-up on it opens the
                      ' printer form, where the handler picks PDF, while any other form is just
                      ' closed with OK.
                      grid.CurrentCell = New DataGridCell(0, 4)
                      Server.Raise(grid, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                      S.Item(Of Button)("btnSaveCategory").PerformClick()
                  End Sub, Sub(f, text)
                               If f.Name = "frmPrinter" Then
                                   Dialogs.Find(Of ComboBox)(f, "cbPrinters").SelectedItem = "PDF"
                                   Dialogs.Find(Of Button)(f, "btnOK").PerformClick()
                               Else
                                   f.DialogResult = DialogResult.OK
                               End If
                           End Sub)
            ' Row 0 is expected to be CategoryID 1.
            Assert.Equal("PDF", Server.Scalar("SELECT printer FROM categories WHERE CategoryID = 1"))

            S.Run(Sub()
                      ' A category with no image yet, so the image can be chosen for it.
                      Table("dgCategories").Rows.Add(3, "Desserts", False, DBNull.Value, "")
                      Dim grid As DataGrid = S.Item(Of DataGrid)("dgCategories")
                      grid.Focus()
                      ' Row 2 is the row just added, which assumes exactly two categories were in
                      ' the grid before it.
                      grid.CurrentCell = New DataGridCell(2, 3)
                      Server.Raise(grid, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                      Dim images As AdvancedComboBox.AdvancedComboBox = S.Item(Of AdvancedComboBox.AdvancedComboBox)("cbo")
                      Assert.True(images.Visible)
                      ' The image box offers one entry for each image in imgList16.
                      Assert.Equal(S.Item(Of ImageList)("imgList16").Images.Count, images.Items.Count)
                      images.Focus()
                      images.SelectedIndex = 3
                      Server.Raise(images, "OnSelectionChangeCommitted", EventArgs.Empty)
                      ' A click on the button takes the focus from the box.
                      S.Item(Of Button)("btnSaveCategory").Focus()
                      S.Item(Of Button)("btnSaveCategory").PerformClick()
                  End Sub, Dialogs.Reply(DialogResult.OK))
            ' The saved ImageIndex equals the position picked in the box, 3.
            Assert.Equal(3L, Convert.ToInt64(Server.Scalar("SELECT ImageIndex FROM categories WHERE CategoryID = 3")))
        End Sub

        <Fact>
        Public Sub RefreshShowsTheDatabaseAndALaterSaveChangesOnlyWhatWasEdited()
            S.ShowTab(3)
            ' Inserted straight into the database, so only the refresh can bring it into the grid.
            Server.Execute("INSERT INTO memotext (memotext) VALUES ('Well done')")
            S.Run(Sub()
                      ' A memo typed over and left unsaved.
                      Dim grid As DataGrid = S.Item(Of DataGrid)("dgMemo")
                      Server.ClickCell(grid, 0, 1)
                      Dim typing As TextBox = DirectCast(grid.TableStyles(0).GridColumnStyles(1), DataGridTextBoxColumn).TextBox
                      ' The key press starts an edit in the cell's text box; the typed text is
                      ' then left uncommitted.
                      Server.Raise(typing, "OnKeyPress", New KeyPressEventArgs("R"c))
                      typing.Text = "Rare"
                      S.Item(Of Button)("btnRefreshSettings").Focus()
                      S.Item(Of Button)("btnRefreshSettings").PerformClick()
                      ' After the refresh the first cell shows the database's first memo by myid
                      ' again, so the unsaved "Rare" is gone.
                      Assert.Equal(Server.Scalar("SELECT memotext FROM memotext ORDER BY myid LIMIT 1"), grid.Item(0, 1))
                      Assert.Contains("Well done", Table("dgMemo").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("memotext"))))
                      ' A new memo after the refresh is the only change saved.
                      Table("dgMemo").Rows.Add(DBNull.Value, "Medium")
                      Server.ClickCell(grid, 1, 1)
                      S.Item(Of Button)("btnSaveMemo").PerformClick()
                  End Sub, Dialogs.Reply(DialogResult.OK))
            Assert.Equal(0L, Server.Scalar("SELECT count(*) FROM memotext WHERE memotext = 'Rare'"))
            ' A count of 2 requires the 'No ice' memo already in the data plus exactly one new
            ' 'Medium'.
            Assert.Equal(2L, Server.Scalar("SELECT count(*) FROM memotext WHERE memotext IN ('No ice', 'Medium')"))
        End Sub

        <Fact>
        Public Sub ProductsAreImportedFromAnExcelSheet()
            S.ShowTab(3)
            S.Run(Sub()
                      ' ChoosingFile answers the file dialog with data/products.xls under the test
                      ' program's folder; the import only fills the grid, and the save writes it.
                      S.Item(Of Button)("btnImportExcelRows").PerformClick()
                      S.Item(Of Button)("btnSaveProd").PerformClick()
                  End Sub, Server.ChoosingFile(Path.Combine(Application.StartupPath, "data", "products.xls")))
            Assert.Equal("Tomato soup", Server.Scalar("SELECT ProdName FROM products WHERE Artikelnummer = 30"))
            Assert.Equal(2.75, Convert.ToDouble(Server.Scalar("SELECT UnitPrice FROM products WHERE Artikelnummer = 31")))
            ' The category of product 31 comes from the sheet, as do the name of product 30 and
            ' the price 2.75.
            Assert.Equal(1L, Convert.ToInt64(Server.Scalar("SELECT CatId FROM products WHERE Artikelnummer = 31")))
        End Sub

    End Class

End Namespace
