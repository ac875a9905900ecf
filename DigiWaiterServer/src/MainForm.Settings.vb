' Loads the office settings tables (categories, products, VAT rates, employees and predefined
' memos) from the OleDb connection myConn into the shared DataSet MyDs. It binds them to five
' DataGrids, lays the grids out as fractions of the tab control, and gives each grid a table style
' once. Handlers for the adapters' RowUpdating and RowUpdated events check required cells and copy
' keys into the DataSet rows. After an employee or order insert they copy the highest Id, and
' before a VAT rate insert they set the highest vatid plus one. FindPrinter looks up the printer
' linked to a category by its name. SetupSettingsTab refills the tables through the adapters
' before binding, so it must run before any grid shows data.
Imports PureComponents.NicePanel
Imports System.Data.OleDb
Imports System.Text
Imports System.IO.Ports
Imports System.Data
Imports System.Security.Cryptography
Imports DigiWaiterServer.General
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region


#Region "Settings"

    'Tries to find a linked printer in the DB, returns an empty string if no printer defined
    Function FindPrinter(ByVal MyCategory As String) As String
        Dim myCommand As OleDbCommand
        Dim SqlString As String
        Dim ReturnPrinter As String

        Try
            ' The category name goes in as a positional OleDb parameter, and a Nothing name is
            ' sent as an empty string so the parameter always has a value.
            SqlString = "Select printer from categories where categoryname = ?"
            myCommand = New OleDbCommand(SqlString, myConn)
            myCommand.Parameters.AddWithValue("?", If(MyCategory, ""))
            ' The connection is opened only when closed, but the Finally block always closes it,
            ' so myConn is left closed after every call, even if the caller had it open.
            If myConn.State = ConnectionState.Closed Then myConn.Open()

            Dim MyVar As Object

            ' ExecuteScalar gives the first column of the first matching row. If several
            ' categories share a name, only the first row's printer is returned, and a missing
            ' category gives Nothing.
            MyVar = myCommand.ExecuteScalar

            ' A printer column holding DBNull, or no such category, gives back an empty string.
            If Not IsDBNull(MyVar) And Not IsNothing(MyVar) Then
                ReturnPrinter = MyVar.ToString
            Else
                ReturnPrinter = ""
            End If

        Catch Exc As System.NullReferenceException
            ' Only a NullReferenceException is shown and swallowed here; any other exception
            ' reaches the caller after Finally has closed the connection.
            MsgBox(Exc.ToString)
        Finally
            myConn.Close()
        End Try

        Return ReturnPrinter

    End Function

    ''' <summary>
    ''' Runs after a product row's insert or update command has been sent, so the row is already
    ''' written and the message only informs the user. The test compares the text of Artikelnummer,
    ''' so a numeric 0 and a string "0" both trigger it.
    ''' </summary>
    Sub RowproductsUpdatedEventHandler(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs)
        Try
            'Raises an exception if the column is string
            If (e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update) _
            AndAlso (e.Row("Artikelnummer").ToString = "0") Then
                MsgBox(My.Resources.InfItemCannotbeNill)
            End If
        Catch Exc As System.NullReferenceException
            MsgBox(Exc.ToString)
        End Try
    End Sub

    'Sets the ID of the  newly Created record after it is added to the DB
    Sub RowEmployeeUpdatedEventHandler(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs)
        ' Runs on RowUpdated, after the insert has been sent, so the highest Id is the new row's, and
        ' the Id set here is the key held in the DataSet row.
        Dim myCmd As OleDbCommand
        myCmd = New OleDbCommand("Select max(Id) from Employee", myConn)
        Dim MaxId As Integer
        MaxId = 0
        Try
            ' Updates and deletes leave the row as it is; only an insert needs its key copied
            ' back.
            If e.StatementType = StatementType.Insert Then
                ' The Object from ExecuteScalar is converted on assignment: if the highest Id in
                ' Employee is 12, MaxId becomes 12 and the new row's Id is set to 12.
                MaxId = myCmd.ExecuteScalar
                e.Row("Id") = MaxId
            End If
        Catch Exc As System.NullReferenceException
            MsgBox(Exc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs before a category row is sent. Setting Status to SkipCurrentRow keeps the adapter from
    ''' writing that row, and RowError marks it in the bound grid. The row's change stays pending,
    ''' so it can be corrected and saved again.
    ''' </summary>
    Sub RowCategoryUpdatingEventHandler(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs)
        Try
            If (e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update) Then
                If IsDBNull(e.Row("ImageIndex")) Then
                    MsgBox(My.Resources.InfPleaseChooseImg)
                    e.Status = UpdateStatus.SkipCurrentRow
                    e.Row.RowError = My.Resources.InfNoImg
                End If

                ' Both checks run one after the other, so a row that fails both shows two message
                ' boxes, and the second RowError replaces the first.
                If (e.Row("CategoryId").ToString = "0") Then
                    MsgBox(My.Resources.InfCatCannotbeNill)
                    e.Status = UpdateStatus.SkipCurrentRow
                    e.Row.RowError = My.Resources.InfCatCannotbeNill
                End If
            End If

        Catch Exc As System.NullReferenceException
            MsgBox(Exc.ToString)
        End Try
    End Sub

    'Sets an Id on new Tax Records.


    Sub RowVatpctUpdatingEventHandler(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs)
        Try
            Dim myCmd As OleDbCommand
            myCmd = New OleDbCommand("Select max(vatid) from vatpct", myConn)
            Dim MaxId As Integer
            MaxId = 0
            ' This runs on RowUpdating, before the insert is sent, so the new key is computed
            ' rather than read back. For example, with vatids 1, 2 and 5 stored, the highest is 5
            ' and the new row gets 6.
            If e.StatementType = StatementType.Insert Then
                ' The connection is opened only if closed and is not closed here.
                If myConn.State = ConnectionState.Closed Then myConn.Open()
                ' An empty table has no max, and its first rate gets 1.
                Dim MaxVat As Object = myCmd.ExecuteScalar
                If Not IsDBNull(MaxVat) Then MaxId = MaxVat
                MaxId = MaxId + 1
                e.Row("vatid") = MaxId
            End If

        Catch Exc As System.NullReferenceException
            MsgBox(Exc.ToString)
        End Try


    End Sub

    'Puts the Primary key value of a new order, given by the database on insert, in its DataSet row.

    Sub RowOrdersUpdatedEventHandler(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs)
        Dim myCmd As OleDbCommand
        myCmd = New OleDbCommand("Select max(OrderNummer) from Orders", myConn)
        Dim MaxId As Integer
        MaxId = 0
        Try
            ' Runs after the insert has been stored, so the highest OrderNummer is taken as the
            ' new order's key. If the database gave the new order 42, the DataSet row gets 42 and
            ' then matches its record.
            If e.StatementType = StatementType.Insert Then
                MaxId = myCmd.ExecuteScalar
                e.Row("OrderNummer") = MaxId
            End If
        Catch Exc As System.NullReferenceException
            MsgBox(Exc.ToString)
        End Try
    End Sub

    'Clears all tables for the DataGrids and then Fills them 
    Private Sub FillConfigDataSet()

        ' Each table is emptied before Fill. Without a primary key, Fill appends rows, so
        ' refilling would otherwise show every row twice. On the first call the table doesn't
        ' exist yet, which is why each Clear is guarded.
        myCategoryAdapter.SelectCommand = New OleDbCommand("SELECT * FROM categories", myConn)
        If Not IsNothing(MyDs.Tables("categories")) Then
            MyDs.Tables("categories").Clear()
        End If
        myCategoryAdapter.Fill(MyDs, "categories")

        ' Products are loaded in Artikelnummer order, which is the order the grid first shows them
        ' in.
        myProductAdapter.SelectCommand = New OleDbCommand("SELECT * FROM products ORDER BY Artikelnummer", myConn)
        If Not IsNothing(MyDs.Tables("products")) Then
            MyDs.Tables("products").Clear()
        End If
        myProductAdapter.Fill(MyDs, "products")

        myVatAdapter.SelectCommand = New OleDbCommand("SELECT * FROM vatpct", myConn)
        If Not IsNothing(MyDs.Tables("vatpct")) Then
            MyDs.Tables("vatpct").Clear()
        End If
        myVatAdapter.Fill(MyDs, "vatpct")

        myEmployeeAdapter.SelectCommand = New OleDbCommand("SELECT * FROM employee", myConn)
        If Not IsNothing(MyDs.Tables("employee")) Then
            MyDs.Tables("employee").Clear()
        End If
        myEmployeeAdapter.Fill(MyDs, "employee")

        ' The Memotext table is stored in the DataSet as "memo". SetupDataGrid5 reaches it as
        ' "Memo", which works because the DataSet's table lookup ignores case when no exact match
        ' exists.
        MyMemoAdapter.SelectCommand = New OleDbCommand("SELECT * FROM Memotext", myConn)
        If Not IsNothing(MyDs.Tables("memo")) Then
            MyDs.Tables("memo").Clear()
        End If
        MyMemoAdapter.Fill(MyDs, "memo")

    End Sub
    'Setup Tab For the setting office data.

    Private Sub SetupSettingsTab()
        ' Under Mono a grid still bound while its table is refilled puts the text last typed into
        ' its first row: the grids are bound again below.
        dgCategories.DataSource = Nothing
        dgProducts.DataSource = Nothing
        dgVAT.DataSource = Nothing
        dgEmployee.DataSource = Nothing
        dgMemo.DataSource = Nothing
        FillConfigDataSet()

        'Actual positioning of the controls and datagrids
        lblMenu.Location = New Point(tabControl.Width * 0.01, tabControl.Height * 0.02)
        ' Each save button is placed 10 pixels right of its label, so the label's width decides
        ' where its button ends up. The Double results of the fractions are narrowed to whole
        ' pixels.
        btnSaveProd.Location = New Point(lblMenu.Left + lblMenu.Width + 10, tabControl.Height * 0.01)

        lblCategorie.Location = New Point(tabControl.Width * 0.67, tabControl.Height * 0.02)
        btnSaveCategory.Location = New Point(lblCategorie.Left + lblCategorie.Width + 10, tabControl.Height * 0.01)

        dgCategories.DataSource = MyDs.Tables("categories")
        ' Sizes are fractions of the tab control. With a 1000 by 800 tab, products sit at (10, 40)
        ' and are about 645 by 560, and categories start at (670, 40) and are about 312 by 200.
        ' The two columns therefore don't overlap.
        dgCategories.Location = New Point(tabControl.Width * 0.67, tabControl.Height * 0.05)
        dgCategories.Width = (tabControl.Width) / 3.2
        dgCategories.Height = tabControl.Height * 0.25

        dgProducts.Location = New Point(tabControl.Width * 0.01, tabControl.Height * 0.05)
        dgProducts.DataSource = MyDs.Tables("products")
        ' The grid sizes are set before the SetupDataGrid calls below, because those compute
        ' column widths from the grid widths.
        dgProducts.Width = tabControl.Width / 1.55
        dgProducts.Height = tabControl.Height * 0.7


        lblAantal.Location = New Point(tabControl.Width * 0.67, tabControl.Height * 0.33)
        btnSaveTax.Location = New Point(lblAantal.Left + lblAantal.Width + 10, tabControl.Height * 0.32)

        ' The right column stacks categories, VAT and employees. With an 800-pixel-high tab the
        ' grids run from 40 to 240, 288 to 488 and 536 to 736, with each label and button in the
        ' gap above its grid.
        dgVAT.Location = New Point(tabControl.Width * 0.67, tabControl.Height * 0.36)
        dgVAT.DataSource = MyDs.Tables("vatpct")
        dgVAT.Width = (tabControl.Width) / 3.2
        dgVAT.Height = tabControl.Height * 0.25

        lblMedewerkers.Location = New Point(tabControl.Width * 0.67, tabControl.Height * 0.64)
        btnSaveEmployee.Location = New Point(lblMedewerkers.Left + lblMedewerkers.Width + 10, tabControl.Height * 0.63)

        dgEmployee.Location = New Point(tabControl.Width * 0.67, tabControl.Height * 0.67)
        dgEmployee.DataSource = MyDs.Tables("employee")
        dgEmployee.Width = (tabControl.Width) / 3.2
        dgEmployee.Height = tabControl.Height * 0.25

        lblMemo.Location = New Point(tabControl.Width * 0.01, tabControl.Height * 0.77)
        btnSaveMemo.Location = New Point(lblMemo.Left + lblMemo.Width + 10, tabControl.Height * 0.76)

        ' The memo grid sits under the products grid. With an 800-pixel-high tab, products end at
        ' 600, the memo label is at 616 and this grid spans 640 to 760.
        dgMemo.Location = New Point(tabControl.Width * 0.01, tabControl.Height * 0.8)
        dgMemo.DataSource = MyDs.Tables("memo")
        dgMemo.Width = tabControl.Width / 1.55
        dgMemo.Height = tabControl.Height * 0.15

        'Data Grid has to be filled only once.
        If (TablesAlreadyAdded = False) Then
            ' Table styles are added only the first time. When the tab is set up again, adding a
            ' second style with the same MappingName would be refused by the grid's style
            ' collection.
            SetupDataGrid1()
            SetupDataGrid2()
            SetupDataGrid3()
            SetupDataGrid4()
            SetupDataGrid5()
        End If
        TablesAlreadyAdded = True

        'Tool tips used to warn Barman with Diacritics not able to use extended ascii
        'to build the menu.
        Dim toolTip1 As New ToolTip()
        ' The tooltip texts come from the resources, so they follow the resource language.
        toolTip1.SetToolTip(Me.dgCategories, My.Resources.InfCatDataGrid)
        toolTip1.SetToolTip(Me.dgProducts, My.Resources.InfExtAsciiWarning)
        toolTip1.SetToolTip(Me.dgMemo, My.Resources.InfPreDefMemo)

    End Sub

    'Sets up products grid.

    Private Sub SetupDataGrid1()

        ' The style applies to the grid only because its MappingName equals the bound table's
        ' name. Its columns must likewise match the products column names.
        Dim TableStyle As New DataGridTableStyle()
        Dim myColtype As Integer
        myColtype = 0

        With TableStyle
            .AlternatingBackColor = Color.LightSteelBlue
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .GridLineColor = Color.Gainsboro
            .GridLineStyle = DataGridLineStyle.None
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .MappingName = MyDs.Tables("products").TableName
            .SelectionBackColor() = Color.SandyBrown()
            .SelectionForeColor() = Color.RoyalBlue()
        End With


        'ID 
        Dim MyNo As New DataGridTextBoxColumn()

        With MyNo
            .HeaderText = My.Resources.InfItem
            .MappingName = "Artikelnummer"
            ' Widths are fractions of the grid width set in SetupSettingsTab. With a 645-pixel
            ' products grid, this column is 64 pixels wide, after 64.5 is rounded.
            .Width = dgProducts.Width * 0.1
        End With
        myColtype = myColtype + 1

        'Category ID
        Dim MyCatID As New DataGridTextBoxColumn()

        With MyCatID
            .HeaderText = My.Resources.InfCategory2
            .MappingName = "CatId"
            .Width = dgProducts.Width * 0.07
        End With
        myColtype = myColtype + 1

        'Product name
        Dim myProdName As New DataGridTextBoxColumn()
        With myProdName
            .HeaderText = My.Resources.InfDescription
            .MappingName = "ProdName"
            .Width = dgProducts.Width * 0.32
            .NullText = ""
        End With
        myColtype = myColtype + 1

        'Price
        Dim myPrice As New DataGridTextBoxColumn
        With myPrice
            .HeaderText = My.Resources.InfPrice
            .MappingName = "UnitPrice"
            .Width = dgProducts.Width * 0.06
            .NullText = ""
            ' The "c" format shows UnitPrice as currency in the current culture.
            .Format = "c"
        End With
        myColtype = myColtype + 1

        'Available
        Dim myStatus As New NoNullBoolColumn
        With myStatus
            .HeaderText = My.Resources.InfAvailable
            .MappingName = "available"
            .Width = dgProducts.Width * 0.1
            .AllowNull = False
        End With
        myColtype = myColtype + 1

        Dim myStock As New DataGridCurrencyColumn
        With myStock
            .HeaderText = My.Resources.InfStockPostion
            .MappingName = "stock"
            .Width = dgProducts.Width * 0.1
            .NullText = ""
            .Alignment = HorizontalAlignment.Center


        End With
        ' StockValidated is called when this column raises DGValidated.
        AddHandler myStock.DGValidated, AddressOf Me.StockValidated
        myColtype = myColtype + 1

        Dim ObeyStock As New NoNullBoolColumn
        With ObeyStock
            .HeaderText = My.Resources.InfObeyStock
            .MappingName = "obeystock"
            .Width = dgProducts.Width * 0.1
            .AllowNull = False
            .Tag = "stock"

        End With
        myColtype = myColtype + 1

        Dim myShortdesc As New DataGridTextBoxColumn
        With myShortdesc
            .HeaderText = My.Resources.InfShortDesc
            .MappingName = "ShortDesc"
            .Width = dgProducts.Width * 0.18
            .NullText = ""
        End With

        ' The combo box must exist before the VAT column is built, because that column adds cmbVAT
        ' to the controls of its edit TextBox.
        CreateDataGridComboBox()

        Dim myVATPct As New DataGridTextBoxColumn
        With myVATPct
            .TextBox.Controls.Add(cmbVAT)
            .HeaderText = My.Resources.InfVatPct
            .MappingName = "vatpct"
            .Width = dgProducts.Width * 0.1
            .Alignment = HorizontalAlignment.Left


        End With
        ' Only the user's choice writes the cell: a refill of the VAT rates changes the selection too.
        AddHandler cmbVAT.SelectionChangeCommitted, AddressOf Me.ClickCBO

        ' The order of this array is the left-to-right column order. Once a style has column
        ' styles, only the listed columns are shown.
        TableStyle.GridColumnStyles.AddRange(New DataGridColumnStyle() {MyNo, MyCatID, myprodname, myprice, myStatus, myStock, ObeyStock, myShortdesc, myVATPct})
        dgProducts.TableStyles.Add(TableStyle)

    End Sub

    'Setup Grid to insert categories

    Private Sub SetupDataGrid2()

        Dim TableStyle As New DataGridTableStyle()
        Dim myColtype As Integer
        myColtype = 0

        With TableStyle
            .AlternatingBackColor = Color.LightSteelBlue
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .GridLineColor = Color.Gainsboro
            .GridLineStyle = DataGridLineStyle.None
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .MappingName = MyDs.Tables("categories").TableName()
            .SelectionBackColor() = Color.Firebrick()
            .SelectionForeColor() = Color.WhiteSmoke()
        End With

        '# Column
        Dim MyNo As New DataGridTextBoxColumn()
        With MyNo
            .HeaderText = My.Resources.InfNo
            .MappingName = "categoryid"
            .Width = dgCategories.Width * 0.1
            ' NullText only changes what an empty cell shows: a new category row displays 1 but
            ' holds DBNull until a number is typed.
            .NullText = "1"
        End With
        myColtype = myColtype + 1
        'Category Name
        Dim myCat As New DataGridTextBoxColumn()
        With myCat
            .HeaderText = My.Resources.InfCategory
            .MappingName = "categoryname"
            .Width = dgCategories.Width * 0.2
            .NullText = ""
        End With
        myColtype = myColtype + 1

        'Available ?

        Dim Available As New NoNullBoolColumn
        With Available
            .HeaderText = My.Resources.InfAvailable
            .MappingName = "Available"
            .Width = dgCategories.Width * 0.2
            .NullText = ""
            .AllowNull = False
            .Alignment = HorizontalAlignment.Center
        End With
        myColtype = myColtype + 1

        'ID of IMage in the Imagelist
        Dim MyImgID As New DataGridTextBoxColumn()
        With MyImgID
            .HeaderText = My.Resources.InfImageID
            .MappingName = "ImageIndex"
            .Width = dgCategories.Width * 0.2
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            ' ImageIndex and printer are read-only in this grid, so only code can set them. The
            ' updating handler skips any category whose ImageIndex is still empty.
            .ReadOnly = True

        End With
        myColtype = myColtype + 1

        Dim Myprinter As New DataGridTextBoxColumn()
        With Myprinter
            .HeaderText = My.Resources.InfPrinter
            .MappingName = "printer"
            .Width = dgCategories.Width * 0.3
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
            .ReadOnly = True
        End With

        TableStyle.GridColumnStyles.AddRange(New DataGridColumnStyle() {myno, myCat, Available, MyImgID, Myprinter})
        dgCategories.TableStyles.Add(TableStyle)

    End Sub

    Private Sub SetupDataGrid3()

        'Vat Percentage Grid

        Dim TableStyle As New DataGridTableStyle()

        With TableStyle
            .AlternatingBackColor = Color.LightSteelBlue
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .GridLineColor = Color.Gainsboro
            .GridLineStyle = DataGridLineStyle.None
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .MappingName = MyDs.Tables("vatpct").TableName()
            .SelectionBackColor() = Color.SandyBrown()
            .SelectionForeColor() = Color.WhiteSmoke()
        End With

        '# Column
        Dim myTax As New DataGridTextBoxColumn()
        ' Only the percentage is shown and edited. The vatid key has no column here;
        ' RowVatpctUpdatingEventHandler sets it on insert.
        With myTax
            .HeaderText = My.Resources.InfTaxPerc
            .MappingName = "vatpct"
            .Width = dgVAT.Width * 0.9
        End With

        TableStyle.GridColumnStyles.AddRange(New DataGridColumnStyle() {myTax})
        dgVAT.TableStyles.Add(TableStyle)


    End Sub

    Private Sub SetupDataGrid4()

        'Employee Grid

        Dim TableStyle As New DataGridTableStyle()

        With TableStyle
            .AlternatingBackColor = Color.LightSteelBlue
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .GridLineColor = Color.Gainsboro
            .GridLineStyle = DataGridLineStyle.None
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .MappingName = MyDs.Tables("employee").TableName()
            .SelectionBackColor() = Color.SandyBrown()
            .SelectionForeColor() = Color.WhiteSmoke()
        End With

        '# Column
        Dim myEmployeeID As New DataGridTextBoxColumn()
        With myEmployeeID
            .HeaderText = My.Resources.InfNo
            .MappingName = "ID"
            ' A width of 0 keeps the Id column in the style but hides it.
            ' RowEmployeeUpdatedEventHandler fills the Id in after an insert.
            .Width = 0
        End With

        Dim myEmployeeName As New DataGridTextBoxColumn()
        With myEmployeeName
            .HeaderText = My.Resources.InfName
            .MappingName = "Name"
            .Width = dgEmployee.Width * 0.9
            .NullText = ""
        End With

        TableStyle.GridColumnStyles.AddRange(New DataGridColumnStyle() {myEmployeeID, myEmployeeName})
        dgEmployee.TableStyles.Add(TableStyle)


    End Sub


    Private Sub SetupDataGrid5()

        'Memo Grid

        Dim TableStyle As New DataGridTableStyle()

        With TableStyle
            .AlternatingBackColor = Color.LightSteelBlue
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .GridLineColor = Color.Gainsboro
            .GridLineStyle = DataGridLineStyle.None
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            ' Tables("Memo") finds the table filled as "memo", and TableName returns "memo", which
            ' is the name the style has to match.
            .MappingName = MyDs.Tables("Memo").TableName()
            .SelectionBackColor() = Color.SandyBrown()
            .SelectionForeColor() = Color.WhiteSmoke()
        End With

        '# Column
        Dim myMemoID As New DataGridTextBoxColumn()
        With myMemoID
            .HeaderText = My.Resources.InfNo
            .MappingName = "myid"
            ' A width of 0 hides the myid key column, leaving only the memo text visible and
            ' editable.
            .Width = 0
        End With

        Dim myMemoText As New DataGridTextBoxColumn()
        With myMemoText
            .HeaderText = My.Resources.InfMemoText
            .MappingName = "memotext"
            .Width = dgMemo.Width * 0.9
            .NullText = ""
        End With

        TableStyle.GridColumnStyles.AddRange(New DataGridColumnStyle() {myMemoID, myMemoText})
        dgMemo.TableStyles.Add(TableStyle)

    End Sub


#End Region

End Class
