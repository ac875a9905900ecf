Imports System.Net.Sockets
Imports System.Threading
Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports System.Xml
Imports System.ComponentModel

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ' Holds the DigiOrder that the Server is currently processing from an order sent in by a client.
    ' The object necessairly holds a reference to the connected UserConnection.

    Private Function CreateXMLTableString(ByVal MyTable As String) As String      'NEW wo/ BACKGROUNDWORKER. signature returns STRING
        'creates XMLFile from the Orders dbase from within a certain table (tafelnummer) - Sometimes no XMLstring will be returned if there is a NULL value in the database. This was not noticed before the addition of the Trigger=Connected function
        Dim Reader As OleDbDataReader
        Dim myConnection As OleDbConnection = New OleDbConnection(myConn.ConnectionString)
        Dim myCommand As OleDbCommand = New OleDbCommand("Select * from Orders where tafel = ? AND gesloten = 0", myConnection)
        myCommand.Parameters.AddWithValue("@tafel", If(MyTable, String.Empty))
        Dim MyStringWriter As StringWriter = New StringWriter()
        Dim MyIOTool As IOTool = New IOTool
        Dim MyXMLTextWriter As XmlTextWriter = New XmlTextWriter(MyStringWriter)

        myCommand.Connection.Open()

        Try
            Reader = myCommand.ExecuteReader(CommandBehavior.CloseConnection)
        Catch ex As Exception
            Log(ex.ToString, LogWriter)
            MsgBox(ex.Message)
            myConnection.Close()
            Return String.Empty
        End Try

        Try
            If Not Reader.HasRows Then
                Reader.Close()
                MyXMLTextWriter.Close()
                Return String.Empty
            End If

            With MyXMLTextWriter                            'schrijft xml file met de orders per tafel
                .Formatting = Formatting.Indented
                .Indentation = 4
                .WriteRaw("<?xml version=""1.0""?>")
                .WriteComment("ValroLio 2006 - Write TableOrders to XML")
                .WriteComment("AUTHOR - Michael van den Elvivel")
                .WriteStartElement("table")
                Do While Reader.Read
                    MyXMLTextWriter.WriteStartElement("Orderregel")

                    MyXMLTextWriter.WriteStartElement("klant")
                    MyXMLTextWriter.WriteString(Reader.GetValue(1).ToString())
                    MyXMLTextWriter.WriteEndElement()

                    MyXMLTextWriter.WriteStartElement("datum")
                    MyXMLTextWriter.WriteString(Format(Reader.GetDateTime(6), "dd/MM/yyyy hh:mm"))
                    MyXMLTextWriter.WriteEndElement()

                    MyXMLTextWriter.WriteStartElement("type")
                    MyXMLTextWriter.WriteString(Reader.GetValue(2).ToString())
                    MyXMLTextWriter.WriteEndElement()

                    MyXMLTextWriter.WriteStartElement("prodname")
                    MyXMLTextWriter.WriteString(Reader.GetValue(3).ToString())
                    MyXMLTextWriter.WriteEndElement()

                    MyXMLTextWriter.WriteStartElement("qty")
                    MyXMLTextWriter.WriteString(Reader.GetValue(4).ToString())
                    MyXMLTextWriter.WriteEndElement()

                    MyXMLTextWriter.WriteStartElement("unitprice")
                    MyXMLTextWriter.WriteString(Replace(Reader.GetValue(5).ToString, ",", "."))
                    MyXMLTextWriter.WriteEndElement()

                    MyXMLTextWriter.WriteStartElement("gereed")
                    MyXMLTextWriter.WriteString(Reader.GetBoolean(7).ToString)
                    MyXMLTextWriter.WriteEndElement()

                    MyXMLTextWriter.WriteStartElement("waiter")
                    MyXMLTextWriter.WriteString(Reader.GetValue(11).ToString)
                    MyXMLTextWriter.WriteEndElement()

                    MyXMLTextWriter.WriteStartElement("notitie")
                    MyXMLTextWriter.WriteString(Reader.GetValue(8).ToString())
                    MyXMLTextWriter.WriteEndElement()

                    MyXMLTextWriter.WriteStartElement("tafelnummer")
                    MyXMLTextWriter.WriteString(Reader.GetValue(0).ToString())
                    MyXMLTextWriter.WriteEndElement()

                    MyXMLTextWriter.WriteEndElement()
                Loop

                .WriteEndElement()
            End With

            Return MyStringWriter.ToString
        Catch ex As Exception
            Log(ex.ToString & "-" & MyStringWriter.ToString, LogWriter)
            MsgBox(ex.ToString)
            Reader.Close()
            MyXMLTextWriter.Close()
            Return String.Empty
        Finally
            Reader.Close()
            MyXMLTextWriter.Close()
            MyStringWriter.Close()

            myCommand.Connection.Close()
            myConnection.Close()
            myConnection = Nothing
            myCommand = Nothing

        End Try
    End Function


#Region "  Sending Messages"

    Private Sub ReplyToSender(ByVal strMessage As String, ByVal sender As UserConnection)
        'Sends data back to the Client which made the order. Note that this contains the Updated value of the Order complete with the renewed ordernumber, this completes the Link between Order (Server) and Orderline (Client)
        'It is important to use the SAME UserConnection for that.
        Try
            sender.SendData(strMessage)
        Catch ex As Exception
            Log("REPLYTOSENDER:" & ex.ToString, LogWriter)
        End Try
    End Sub
    Private Sub SendChat(ByVal message As String, ByVal sender As UserConnection)
        UpdateStatusBar(sender.Name & ": " & message)
        SendToClients("CHAT|" & sender.Name & ": " & message, sender)
    End Sub
    Private Sub SendToClients(ByVal strMessage As String, ByVal sender As UserConnection)
        Dim item As DictionaryEntry
        For Each item In clients

            Dim UC As UserConnection = CType(item.Value, UserConnection)
            If UC.Name = sender.Name Then
                ' Do nothing, don't resend to this user
            Else
                UC.SendData(strMessage)
            End If
        Next
    End Sub
#End Region

#Region "  ListenerForm Parameters & Command Handling"

    Private Sub mnuOpties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpties.Click

        Dim myOptions As New OptionsForm
        myOptions.Owner = Me

        myOptions.ShowDialog()

    End Sub

#End Region

#Region "  Database functions (accessed from the Client Handler code)"

    Private Sub BGAddOrderlines()
        'activates worker thread... works out better than to invoke something in the GUI thread, which you can't do from within the worker thread. I don't understand the inner workings just yet, but i do what the example says. I also heard some new stuff in Framework 3.0, but thats for a future release.
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        'performs ADO.Net stuff and checks for cancellation
        Dim worker As BackgroundWorker = DirectCast(sender, BackgroundWorker)


        Try
            e.Result = AddLines2Database(worker)

        Catch ex As Exception
            ReplyToSender(My.Resources.ErrRecOrder, CurDigiOrder.Owner)
            CurDigiOrder.Busy = False
        End Try


        If worker.CancellationPending Then
            e.Cancel = True
        End If
    End Sub

    Private Sub backgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        'always executed when dowork finishes. can execute code based on resultstatus (canned, error, done).
        '^ IMPORTANT: Only GUI thread can execute this code.
        If (e.Cancelled = True) Then
            ReplyToSender(My.Resources.ErrRecOrder, CurDigiOrder.Owner)
            CurDigiOrder.Busy = False
            MessageBox.Show("Operation was canceled")
        ElseIf Not (e.Error Is Nothing) Then
            ReplyToSender(My.Resources.ErrRecOrder, CurDigiOrder.Owner)
            CurDigiOrder.Busy = False
            Dim msg As String = String.Format("An error occurred: {0}", e.Error.Message)
            MessageBox.Show(msg)
        ElseIf CBool(e.Result) Then                 'DoWork has already told the waiter when the lines could not be added
            OrderAccepted(CurDigiOrder.Owner)
            CurDigiOrder.Owner = Nothing
            CurDigiOrder.Busy = False
            Connect2Database()
        End If
    End Sub


    Public Function AddLines2Database(ByVal bw As BackgroundWorker) As Boolean

        Dim MyCommandBuilder As OleDbCommandBuilder
        Dim TmpArray() As DataRow
        Dim MyProductTableAdapter As digiwaiterDataSetTableAdapters.ProductsTableAdapter
        Dim TmpArraySelectString As String
        Dim TmpRow As DataRow
        Dim TmpStock As Decimal
        Dim TmpDiscount As Double

        Try
            ' NEW style
            ' Create the database commands automatically at run-time for updating / inserting


            myDataAdapter.SelectCommand.CommandText = "SELECT * FROM ORDERS"                      'Select Column property WILL NOT WORK for UPDATE (unlike I thought) and may be used for inserting. CommandText is for UPDATE.

            MyCommandBuilder = New OleDbCommandBuilder(myDataAdapter)

            ' The following productTableadapter and code in the for each loop we use to update the stock in the Products table with each item we put in the database.
            MyProductTableAdapter = New digiwaiterDataSetTableAdapters.ProductsTableAdapter
            MyProductTableAdapter.Connection = myConn

            For Each TmpRow In OrderDS.Tables(0).Rows                                           'WELL TO BE VERY CAREFUL: I get all products at once, then match each Orderline to see the price and VAT of the Product, add it to the Order tableRow and insert that into the dataset. THEN get the price AGAIN to see what the stock is. change that in the local tableRow Item and finally import the tablerow into my final dataset HAHAHA ^

                TmpArraySelectString = "artikelnummer" & " = " & TmpRow("artikelnummer").ToString          'Order Rows selected from the Products table dataset based on the ArtikelNummer Item in the  row I am currently sorting. 

                TmpArray = MyDs.Tables("Products").Select(TmpArraySelectString)                        'Creates TmpArray from Order Rows based on TmpArraySelectString. Be sure !

                Try                                                 'Get the Discount from the TmpRow in MyDS
                    TmpDiscount = Val(TmpRow("discount"))
                    TmpDiscount = Math.Max(0, Math.Min(100, TmpDiscount))
                Catch exception As Exception
                    TmpDiscount = 0
                End Try

                TmpRow("unitprice") = (Val(TmpArray(0)("unitprice")) * (1 - (TmpDiscount / 100)))               'getting the price
                TmpRow("datum") = Now()                                                                         'putting date & time
                TmpRow("vatpct") = TmpArray(0)("vatpct")                                                        'get specific VAT for this item

                If TmpArray(0)("obeystock").ToString() = "True" Then    'Check the Product on Obeystock (or not). If True and Product stock = Null, nothing will happen. This matches behavior in the ClientOrderCode.
                    If Not IsDBNull(TmpArray(0)("stock")) Then          'Check for a 0-value or more.
                        TmpStock = MyProductTableAdapter.GetStock(TmpRow("artikelnummer")) - TmpRow("QTY")   'the database's stock: earlier lines and orders have lowered it since the products were read

                        If TmpStock < 0 Then TmpStock = 0                   'This is needed to prevent negative stocks (SQL BETWEEN Function includes the BOUNDARIES 0 AND 1000000000000 ^. Catch all OleDb Exceptions in the chain so the client knows of my plight <sniff>.
                        MyProductTableAdapter.UpdateStock(TmpStock, TmpRow("artikelnummer"))                ' this script updates the stock on the Products DB (server code only).
                        If TmpStock = 0 Then                                ' If Stock is 0 After the Update, then deactivate the Product in the Client screens (old code design to inactivate Product on Catalog Screen when out of Stock). however the catalog Screen now shows a notice as well, so we have a conflict.
                            MyProductTableAdapter.Disable0Stock()           ' the DisableZStock Query is a stored Procedure that scans all products with stock = 0 and changes the Field "Visible" into False.
                        End If
                    End If
                End If

                Me.Invoke(New MethodInvoker(Sub() MyDs.Tables(0).ImportRow(TmpRow)))     'the orders grid shows this table: it moves on the GUI thread
            Next

            myDataAdapter.Update(MyDs, "orders")                                    'de 'orders' naam bepaald het doeltabel in de invoegstatements

            OrderDS = Nothing

            Return True


        Catch OleDbEx As OleDbException
            Log(OleDbEx.ToString, LogWriter)
            Throw New Exception(OleDbEx.ToString)
        Catch ArgEx As ArgumentException
            Throw New Exception(My.Resources.ErrRegionalSettings & "-" & ArgEx.ToString)
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function
    Public Function CheckModifiedRows() As Boolean
        Dim row As DataRow
        For Each row In MyDs.Tables("orders").Rows
            If row.RowState = DataRowState.Unchanged Then
            Else
                CheckModifiedRows = True
            End If
        Next
    End Function
    Public Sub WriteXMLFile(ByVal MyTransferString As String)
        ' creates a file based on the string generated in CreateXMLTableString()
        Dim TxtWriter As TextWriter = New StreamWriter(New FileStream("order.xml", FileMode.Create), Encoding.Unicode)
        TxtWriter.WriteLine(MyTransferString)
        TxtWriter.Close()
    End Sub
#End Region

#Region "  Database Connection functions & Command Handling"

    Private Sub MainForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Broadcast("QUIT|")
        listener.Stop()
        Application.ExitThread()
    End Sub
    Private Sub Connect2Database()
        'Connects to the Orders database based on the Query
        Dim MyCommandBuilder As OleDbCommandBuilder
        Dim strQuery As String

        If chkShowClosed.Checked Then
            strQuery = "SELECT * FROM ORDERS WHERE Format(DATUM, 'YYYY-MM-DD') >= d1 AND Format(DATUM, 'YYYY-MM-DD') <= d2"
        Else
            strQuery = "SELECT * FROM ORDERS WHERE Format(DATUM, 'YYYY-MM-DD') >= d1 AND Format(DATUM, 'YYYY-MM-DD') <= d2 AND gesloten = 0"
        End If

        myDataAdapter.SelectCommand = New OleDbCommand(strQuery, myConn)                                    'choose which commandstring to use and add connection based on checkbox value

        MyCommandBuilder = New OleDbCommandBuilder(myDataAdapter)

        myDataAdapter.SelectCommand.CommandType = CommandType.Text
        myDataAdapter.SelectCommand.Parameters.Add(New OleDbParameter("@d1", Format(MonthCalendar1.SelectionStart, "yyyy-MM-dd")))
        myDataAdapter.SelectCommand.Parameters.Add(New OleDbParameter("@d2", Format(MonthCalendar1.SelectionEnd, "yyyy-MM-dd")))
        myDataAdapter.SelectCommand.Parameters(0).OleDbType = OleDbType.Char
        myDataAdapter.SelectCommand.Parameters(1).OleDbType = OleDbType.Char
        myDataAdapter.SelectCommand.Parameters(0).Size = 1024
        myDataAdapter.SelectCommand.Parameters(1).Size = 1024


        If Not IsNothing(MyDs.Tables("orders")) Then MyDs.Tables("orders").Clear()
        myDataAdapter.Fill(MyDs, "orders")                          'fill my dataset with the dataadapter. The name of the table is the IMPORTANT thing in there
        dgOrder.DataSource = MyDs.Tables(0)                         'present the dataset into the datagrid
    End Sub
    Private Sub monthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        Try
            Connect2Database()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub FillDbase()
        If myConn.State = ConnectionState.Closed Then myConn.Open()
        MyDs.Clear()
        myDataAdapter.Fill(MyDs, "orders")
        dgOrder.DataSource = MyDs.Tables(0)
        myConn.Close()
    End Sub

#End Region

#Region "  Tab Events & Functions (Orders Tab)"

    Private Sub FillDataGrid1()

        If dgOrder.TableStyles.Count = 0 Then
            SetupOrderGrid1()

            'setup datagrid tooltip. Globally? tooltipping works better if you set other windowstyles to off, but it's activated on the other grid already so it multiplies to Taal however i keep it deactivated here to save some memory. 
            Dim MyIOTool As New ToolTip
            MyIOTool.SetToolTip(dgOrder, My.Resources.InfTTOrderGrid)
            dgOrder.Refresh()
        End If
    End Sub

    Private Sub SetupOrderGrid1()
        'setup datagrid that shows orders & orderlines
        Dim i As Integer                                                                        'counter
        Dim tablestyle1 As New DataGridTableStyle                                               'tablestyle used for all (main) gridtables
        Dim coltable, coldesc, colquant, colprice, colorder As DataGridTextBoxColumn            'column of the tablestyle
        Dim colreadybox As NoNullBoolColumn                                                     'column of alternative type (drawing of a checkbox instead of an editable textbox)
        Dim colopm As DataGridTextBoxColumn
        Dim coltype As DataGridTextBoxColumn
        Dim btncolopm As NoNullBoolColumn
        Dim btncolclose As NoNullBoolColumn
        Dim coldate As DataGridTextBoxColumn
        Dim colwaiter As DataGridTextBoxColumn
        Dim colprinted As NoNullBoolColumn
        Dim colitemnr As DataGridTextBoxColumn

        ' Format the TableStyles.
        With tablestyle1
            .AlternatingBackColor = Color.LightSteelBlue
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .GridLineColor = Color.Gainsboro
            .GridLineStyle = DataGridLineStyle.None
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .MappingName = MyDs.Tables(0).TableName
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
        End With


        coltable = New DataGridTextBoxColumn
        With coltable
            .HeaderText = My.Resources.InfTable
            .MappingName = "tafel"
            .Width = dgOrder.Width * 0.05
        End With

        i += 1

        colorder = New DataGridTextBoxColumn
        With colorder
            .HeaderText = My.Resources.InfOrder
            .MappingName = "order"
            .Width = dgOrder.Width * 0.05
            .NullText = ""
        End With

        i += 1

        coltype = New DataGridTextBoxColumn
        With coltype
            .HeaderText = My.Resources.InfCategory
            .MappingName = "type"
            .Width = dgOrder.Width * 0.12
            .NullText = ""
        End With

        i += 1

        coldesc = New DataGridTextBoxColumn
        With coldesc
            .HeaderText = My.Resources.InfDescription
            .MappingName = "prodname"
            .Width = dgOrder.Width * 0.17
            .NullText = ""
        End With

        i += 1

        colquant = New DataGridTextBoxColumn
        With colquant
            .HeaderText = My.Resources.InfQty
            .MappingName = "qty"
            .Width = dgOrder.Width * 0.04
            .NullText = ""
        End With

        i += 1

        colprice = New DataGridTextBoxColumn
        With colprice
            .HeaderText = My.Resources.InfPrice
            .MappingName = "unitprice"
            .Width = dgOrder.Width * 0.06
            .Format = "c"
            .NullText = ""
        End With

        i += 1

        coldate = New DataGridTextBoxColumn
        With coldate
            .HeaderText = My.Resources.InfDate
            .MappingName = "datum"
            .Width = dgOrder.Width * 0.12
        End With

        i += 1

        colreadybox = New NoNullBoolColumn
        With colreadybox
            .HeaderText = My.Resources.InfReady
            .MappingName = "gereed"
            .Width = dgOrder.Width * 0.05
        End With

        i += 1

        btncolclose = New NoNullBoolColumn
        With btncolclose
            .HeaderText = My.Resources.InfClosed
            .MappingName = "gesloten"
            .Width = dgOrder.Width * 0.05
            .AllowNull = False
        End With

        i += 1

        colopm = New DataGridTextBoxColumn
        With colopm
            .HeaderText = My.Resources.InfMemo
            .MappingName = "notitie"
            .Width = dgOrder.Width * 0.15
            .NullText = ""
        End With

        i += 1

        colwaiter = New DataGridTextBoxColumn
        With colwaiter
            .HeaderText = My.Resources.InfEmployee
            .MappingName = "waiter"
            .Width = dgOrder.Width * 0.1
            .NullText = ""
        End With

        i += 1

        colprinted = New NoNullBoolColumn
        With colprinted
            .HeaderText = My.Resources.InfPrinted
            .MappingName = "printed"
            .Width = dgOrder.Width * 0.05
            .NullText = ""
        End With


        i += 1

        colitemnr = New DataGridTextBoxColumn
        With colitemnr
            .HeaderText = My.Resources.InfItem
            .MappingName = "artikelnummer"
            .Width = dgOrder.Width * 0.05
            .NullText = ""
        End With

        ' Add the tables and columns to the Collection to finish the design
        tablestyle1.GridColumnStyles.AddRange(New DataGridColumnStyle() {coltable, colorder, coltype, coldesc, colquant, colprice, coldate, colreadybox, btncolclose, colopm, colwaiter, colprinted, colitemnr})
        dgOrder.TableStyles.Add(tablestyle1)
    End Sub

    Private Sub tabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabControl.SelectedIndexChanged
        '==================================================================================='
        '                   <MANAGE ITEMS>                                                  '
        '==================================================================================='

        Select Case tabControl.SelectedIndex

            Case 0

                Connect2Database()

                '==================================================================================='
                '                   <ORDERS>                                                        '
                '==================================================================================='

            Case 1
                Dim MyIOTool As New ToolTip
                MyIOTool.SetToolTip(chkInvoice, My.Resources.InfPrintCustOnInvoice)
                MyIOTool.SetToolTip(txtCustInfo, My.Resources.InfEnterCustInfoHere)

                CustInfo = ""
                chkInvoice.Checked = False
                txtCustInfo.Text = ""

                '==================================================================================='
                '                   <ORDERS END>                                                    '
                '==================================================================================='

            Case 2
                FillCatDS()

            Case 3
                SetupSettingsTab()

            Case Else
        End Select

        '==================================================================================='
        '                   </ORDERS>                                                       '
        '==================================================================================='

    End Sub

#End Region

#Region "  Tab Events & Functions (Products Tab)"

    Private Sub btnSaveProd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveProd.Click

        Try                                                                                     'this code writes the Dataset contents back to the database through the DataAdapter (heck, read error)
            Dim objCommandBuilder As New OleDb.OleDbCommandBuilder(myProductAdapter)
            myProductAdapter.Update(MyDs, "products")
            MsgBox(My.Resources.InfItemSetSaved, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
        Catch DBConcurrencyEx As DBConcurrencyException
            MsgBox(My.Resources.InfReapplyChanges, MsgBoxStyle.Critical)
            myProductAdapter.SelectCommand = New OleDbCommand("SELECT * FROM products ORDER BY Artikelnummer", myConn)
            If Not IsNothing(MyDs.Tables("products")) Then MyDs.Tables("products").Clear()
            myProductAdapter.Fill(MyDs, "products")                          'fill my dataset with the dataadapter. The name of the table is the IMPORTANT thing in there
        Catch OleDbEx As OleDbException
            If OleDbEx.ErrorCode = -2147467259 Then
                MsgBox(My.Resources.InfCatMandItemUnique, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
            ElseIf OleDbEx.ErrorCode = -2147217833 Then
                MsgBox(My.Resources.ErrTextTooLong, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
            Else
                MsgBox(OleDbEx.ToString)
            End If

        End Try

    End Sub
#End Region

#Region "  Utility Functions (Catalog Tab)"


    Public Function CheckCatExistence(ByVal MyId As Integer) As Boolean
        Try
            Dim myCommand As New OleDbCommand("Select categoryID from Categories where categoryID = " & MyId, myConn)
            Dim MyReturnValue As Integer = 0
            ' Check Category ID.....
            MyReturnValue = CType(myCommand.ExecuteScalar(), Integer)                      'Check if Category with specific ID already exists.
            If MyReturnValue = 0 Then
                Return False                                                               'no recordset was returned. category does not exist.
            Else
                Return True                                                                'a recordset was returned. category exists.
            End If
        Catch NullRefEx As NullReferenceException
            MsgBox(NullRefEx.ToString)
        End Try
    End Function

    Public Function FindUnitPriceAndStock(ByVal MyItem As String) As Decimal

        Try
            Dim myCommand As New OleDbCommand("Select unitprice from products where Artikelnummer = ?", myConn)
            myCommand.Parameters.AddWithValue("@artikelnummer", CInt(MyItem))
            If myConn.State = ConnectionState.Closed Then myConn.Open()
            Dim PriceAndStock As Decimal = CType(myCommand.ExecuteScalar(), Decimal)
            Return PriceAndStock
        Catch NullRefEx As NullReferenceException
            MsgBox(NullRefEx.ToString)
        Finally
            myConn.Close()
        End Try
    End Function

    Public Function FindVAT(ByVal MyItem As String) As Double

        Try
            Dim myCommand As New OleDbCommand("Select vatpct from products where Artikelnummer = ?", myConn)
            myCommand.Parameters.AddWithValue("@artikelnummer", CInt(MyItem))
            If myConn.State = ConnectionState.Closed Then myConn.Open()
            Dim VATPercent As Double = CType(myCommand.ExecuteScalar(), Double)
            Return VATPercent
        Catch NullRefEx As NullReferenceException
            MsgBox(NullRefEx.ToString)
        Finally
            myConn.Close()
        End Try
    End Function

    Public Function GetUnitPriceAndStock(ByVal MyItem As String) As String           'function returns 2 values now instead of one. datareader now necessary. may contain Null value for Items with obeystock = false.
        Dim MyDataReader As OleDbDataReader
        Dim myCommand As New OleDbCommand("Select unitprice, stock from products where Artikelnummer = ?", myConn)
        myCommand.Parameters.AddWithValue("@artikelnummer", CInt(MyItem))
        If myConn.State = ConnectionState.Closed Then myConn.Open()

        Try
            MyDataReader = myCommand.ExecuteReader(CommandBehavior.CloseConnection)
            MyDataReader.Read()

            Return MyDataReader.GetValue(0).ToString & "|" & MyDataReader.GetValue(1).ToString

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If MyDataReader IsNot Nothing Then MyDataReader.Close()
            myCommand.Connection.Close()
            myConn.Close()
            myCommand = Nothing
        End Try

    End Function

    Public Function FindShortDesc(ByVal MyItem As String) As String                                        'function returns empty string so we can form-check on the return value. Normally you need data confirmation i would think.
        Try
            Dim myCommand As New OleDbCommand("Select ShortDesc from products where Artikelnummer = ?", myConn)
            myCommand.Parameters.AddWithValue("@artikelnummer", CInt(MyItem))
            If myConn.State = ConnectionState.Closed Then myConn.Open()
            Dim MyShortDesc As String = CType(myCommand.ExecuteScalar(), String)
            Return MyShortDesc
        Catch NullRefEx As NullReferenceException
            MsgBox(NullRefEx.ToString)
        Finally
            myConn.Close()
        End Try
    End Function


#End Region

End Class
