Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Xml



Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports AdvancedComboBox
Imports CrystalDecisions.Windows.Forms

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " declaration full "

#End Region


    ''' <summary>
    ''' Saves edited category rows from the "categories" table of MyDs back to the database.
    ''' Creating the OleDbCommandBuilder over myCategoryAdapter lets Update generate the INSERT,
    ''' UPDATE and DELETE commands from the adapter's select command. The builder needs no further
    ''' use after it is constructed.
    ''' </summary>
    Private Sub btnSaveCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveCategory.Click
        Try
            Dim scb As OleDbCommandBuilder
            scb = New OleDbCommandBuilder(myCategoryAdapter)

            myCategoryAdapter.Update(MyDs, "categories")

            MsgBox(My.Resources.InfCatSettingsSaved, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        Catch myoledbException As OleDbException
            ' Only this one OleDb error code gets the category-must-be-unique message. Any other
            ' OleDb error shows the full exception text instead.
            If myoledbException.ErrorCode = -2147467259 Then
                MsgBox(My.Resources.InfCatMustBeUnique, MsgBoxStyle.Critical)
            Else
                MsgBox(myoledbException.ToString)
            End If
        Finally
            ' This runs whether the save worked or failed. It logs whether cbo had focus and then
            ' always hides it.
            Console.WriteLine(cbo.Focused)
            cbo.Hide()
        End Try

    End Sub

  

    ''' <summary>
    ''' Uses the same command-builder pattern as the category save, but for the "vatpct" table.
    ''' After a successful update, VatpctTableAdapter refills the typed DigiwaiterDataSet so
    ''' controls bound to it show the saved tax rates. If Update throws, that refill is skipped.
    ''' </summary>
    Private Sub btnSaveTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveTax.Click
        Try
            Dim scb As OleDbCommandBuilder
            scb = New OleDbCommandBuilder(myVatAdapter)

            myVatAdapter.Update(MyDs, "vatpct")

            VatpctTableAdapter.Fill(DigiwaiterDataSet.vatpct)

            MsgBox(My.Resources.InfTaxSaved, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        Catch myoledbException As OleDbException
            MsgBox(myoledbException.ToString)
        End Try
    End Sub

  
    

    ''' <summary>
    ''' Uses the same command-builder save for the "employee" table of MyDs. Rows whose RowState is
    ''' unchanged are left alone by Update.
    ''' </summary>
    Private Sub btnSaveEmployee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveEmployee.Click
        Try
            Dim scb As OleDbCommandBuilder
            scb = New OleDbCommandBuilder(myEmployeeAdapter)

            myEmployeeAdapter.Update(MyDs, "employee")

            MsgBox(My.Resources.InfEmpSaved, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        Catch myoledbException As OleDbException
            MsgBox(myoledbException.ToString)
        End Try
    End Sub

   
    ''' <summary>
    ''' Loads Image.gif from the current user's Documents folder into PictureBox1. There is no
    ''' handler here, so a missing or unreadable file makes Image.FromFile throw to the caller.
    ''' </summary>
    Private Sub LoadNewPict()
        PictureBox1.Image = Image.FromFile(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\Image.gif")
    End Sub

    ''' <summary>
    ''' Tints a palette-based bitmap by rewriting only its colour table, never its pixels. Each
    ''' entry's gray level (0 to 1) scales the three channels of oHue, and alpha is forced to 255.
    ''' For example, entry (90,120,150) has gray 120, which gives 120/255 ≈ 0.47. With hue (255,0,0)
    ''' the new entry becomes (120,0,0). A bitmap without a palette has no entries, so nothing
    ''' changes. The input bitmap's palette is modified too, and a new Bitmap built from it is
    ''' returned.
    ''' </summary>
    Private Function BitmapToHue(ByVal oBitmap As Bitmap, _
    ByVal oHue As Color) As Bitmap
        Dim iRed As Byte
        Dim iGreen As Byte
        Dim iBlue As Byte
        Dim oColor As Color
        Dim oPalette As ColorPalette
        Dim iColor As Integer
        Dim dValue As Double
        Dim dColor As Double
        ' Access the palette
        oPalette = oBitmap.Palette
        ' Loop through all palette entries
        For iColor = 0 To oBitmap.Palette.Entries.Length - 1
            ' Obtain entry
            oColor = oPalette.Entries(iColor)
            ' Calculate gray color
            dValue = CDbl(CInt(oColor.R) + oColor.G + oColor.B) / 3
            ' Get gray value in range of 0 to 1
            dColor = CDbl(dValue / 255)
            ' Calculate colors
            iRed = CByte(oHue.R * dColor)
            ' Each product is at most 255 because dColor never exceeds 1, so CByte cannot
            ' overflow. CByte rounds, it does not truncate.
            iGreen = CByte(oHue.G * dColor)
            iBlue = CByte(oHue.B * dColor)
            ' Assign new entry back to palette
            oPalette.Entries(iColor) = _
            Color.FromArgb(255, iRed, iGreen, iBlue)
        Next
        ' Reassign palette
        oBitmap.Palette = oPalette
        ' Return the new bitmap
        Return New Bitmap(oBitmap)
    End Function

    ''' <summary>
    ''' Presets the VAT column of a row being typed into dgProducts. The current row is found
    ''' through the form's CurrencyManager and its DataView. When the cursor is in column 0 of a row
    ''' that is still Detached (not yet added to its table), column 8 gets the configured default
    ''' tax percentage, rounded by CInt. Any failure, such as a list that is not a DataView, is
    ''' silently swallowed.
    ''' </summary>
    Private Sub Handle_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgProducts.CurrentCellChanged
        ' This is the grid column index where the VAT percentage is written.
        Const COL_VAT As Int32 = 8

        Try
            Dim cm As CurrencyManager = Me.BindingContext(dgProducts.DataSource, dgProducts.DataMember)
            Dim dv As DataView = CType(cm.List, DataView)
            Dim dr As DataRow = dv.Item(dgProducts.CurrentCell.RowNumber).Row

            ' VB's And evaluates both sides. Both the column test and the RowState read always
            ' run.
            If dgProducts.CurrentCell.ColumnNumber = 0 And dr.RowState = DataRowState.Detached Then
                dgProducts.Item(dgProducts.CurrentCell.RowNumber, COL_VAT) = CInt(My.Settings.TaxPercentage)
            End If
        Catch ex As Exception
            'Trap error here
        End Try

    End Sub

   
    ''' <summary>
    ''' After a mouse press on a cell in any column except 0, the value in column 1 of that row is
    ''' checked with CheckCatExistence. When that check returns False, a warning is shown. Rows with
    ''' DBNull in column 1, such as a fresh blank row, are skipped. Conversion errors are swallowed.
    ''' </summary>
    Private Sub dgProducts_MouseDown(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgProducts.MouseDown


        Const COL_ITEMNO As Int32 = 1

        ' Get the DataGrid's HitTestInfo object.
        Dim hti As DataGrid.HitTestInfo
        hti = dgProducts.HitTest(e.X, e.Y)

        ' Test the HitTestInfo object to determine what
        ' the user clicked on.
        Select Case hti.Type
            ' Clicks on headers, captions or empty grid area fall outside this case and do
            ' nothing.
            Case DataGrid.HitTestType.Cell
                ' Cell clicked.
                If hti.Column > 0 Then
                    Try
                        If Not IsDBNull(dgProducts.Item(hti.Row, COL_ITEMNO)) Then
                            If CheckCatExistence(CInt(dgProducts.Item(hti.Row, COL_ITEMNO))) = False Then
                                MsgBox(My.Resources.ErrCatNotExist, MsgBoxStyle.Question, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
                            End If
                        End If
                    Catch ex As Exception
                        'Trap error here
                    End Try
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Writes pending changes of the "orders" table through myDataAdapter. That adapter must
    ''' already carry its update commands, because no command builder is created here.
    ''' </summary>
    Private Sub btnUpdateOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdateOrder.Click
        Try
            myDataAdapter.Update(MyDs, "orders")

            OrderDS = Nothing
            MsgBox(My.Resources.InfRecUpdated, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        Catch myoledbException As OleDbException
            MsgBox(myoledbException.ToString)
        End Try

        ' This sits after the Try block, so the database reconnect runs both after a successful
        ' update and after an OleDb error.
        Connect2Database()
    End Sub

    ''' <summary>
    ''' The Delete key removes the selected client from the server. The first connection whose Name
    ''' equals the selected text exactly is sent "TRYAGAIN". Then, after a two-second pause that
    ''' blocks the UI thread, it is disconnected. The key is remembered and removed only after the
    ''' loop, because changing a dictionary while For Each enumerates it invalidates the enumerator.
    ''' The log, status bar and list entry are updated even when no connection matched.
    ''' </summary>
    Private Sub lstConnected_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstConnected.KeyDown
        If (e.KeyCode = Keys.Delete) Then
            Dim MyClient As String = CType(lstConnected.SelectedItem, String)
            ' MsgBox returns a MsgBoxResult. Only Ok continues, and Cancel leaves everything
            ' untouched.
            Dim MyAns As Int64 = MsgBox(My.Resources.QstWant2Remove & MyClient & My.Resources.InfQuestionMark, MsgBoxStyle.OkCancel)
            Dim Dict1 As DictionaryEntry
            Dim myremoveid
            Dim c As UserConnection
            If MyAns = MsgBoxResult.Ok Then
                For Each Dict1 In clients
                    c = CType(Dict1.Value, UserConnection)
                    If c.Name = MyClient Then
                        'Remove User from list
                        c.SendData("TRYAGAIN")
                        Thread.Sleep(2000)
                        DisconnectUser(c)
                        myremoveid = Dict1.Key
                        Exit For
                    End If
                Next
                ' myremoveid stays Nothing when no connection name matched, so nothing is removed
                ' from clients.
                If Not IsNothing(myremoveid) Then
                    clients.Remove(myremoveid)
                End If
                DisplayText(MyClient & My.Resources.InfIsRemoved)
                UpdateStatusBar(MyClient & My.Resources.InfIsRemoved)
                lstConnected.Items.Remove(lstConnected.SelectedItem)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the named report file from the "reports" folder under General.Prefix into
    ''' crReportDocument and binds it to MyPrintDS. Returns False after logging if loading, binding
    ''' or refreshing fails. Otherwise it walks every object of every section and opens each
    ''' subreport, then returns True. Report parameters are not set here, so PassParam must run
    ''' after this load.
    ''' </summary>
    Private Function Logon2DBase(ByVal MyReportName As String) As Boolean
        Dim myTableLogonInfo As New CrystalDecisions.Shared.TableLogOnInfo
        Dim MyReportName1 As String
        MyReportName1 = MyReportName

        ' Open Report1 
        Try
            crReportDocument.Load(General.Prefix & "reports\" & MyReportName1)
            crReportDocument.SetDataSource(MyPrintDS)

            crReportDocument.Refresh()

        Catch ex As Exception
            DisplayText(My.Resources.InfFailLoadReport & MyReportName1)
            Return False
        End Try

       
        Dim mySections As CrystalDecisions.CrystalReports.Engine.Sections
        Dim mySection As CrystalDecisions.CrystalReports.Engine.Section
        Dim myReportObjects As CrystalDecisions.CrystalReports.Engine.ReportObjects
        Dim myReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
        mySections = crReportDocument.ReportDefinition.Sections

        For Each mySection In mySections
            myReportObjects = mySection.ReportObjects

            For Each myReportObject In myReportObjects
                If myReportObject.Kind = CrystalDecisions.[Shared].ReportObjectKind.SubreportObject Then
                    Dim mySubreportObject As CrystalDecisions.CrystalReports.Engine.SubreportObject

                    mySubreportObject = CType(myReportObject, CrystalDecisions.CrystalReports.Engine.SubreportObject)
                    Dim subReport1 As ReportDocument = mySubreportObject.OpenSubreport(mySubreportObject.SubreportName)

                End If
            Next
        Next
        Return True

    End Function

    ''' <summary>
    ''' Does the same load-and-bind for crPickReportDocument, but with the supplied DataTable as the
    ''' data source. A load failure is logged and returns False. After the subreport walk, the
    ''' section objects are disposed inside a guarded block. Any error there, including mySection
    ''' being Nothing when the report has no sections, is ignored, and True is still returned.
    ''' </summary>
    Private Function Logon2PickDBase(ByVal MyReportName As String, ByVal MyTable As DataTable) As Boolean
        Dim myTableLogonInfo As New CrystalDecisions.Shared.TableLogOnInfo
        Dim myConnectionInfo As CrystalDecisions.Shared.ConnectionInfo
        Dim MyReportName1 As String

        MyReportName1 = MyReportName
        ' Open Report1 
        Try
            crPickReportDocument.Load(General.Prefix & "reports\" & MyReportName1)
            crPickReportDocument.SetDataSource(MyTable)

            crPickReportDocument.Refresh()

        Catch ex As Exception
            DisplayText(My.Resources.InfFailLoadReport & MyReportName1)
            Return False
        End Try

        Dim mySections As CrystalDecisions.CrystalReports.Engine.Sections
        Dim mySection As CrystalDecisions.CrystalReports.Engine.Section
        Dim myReportObjects As CrystalDecisions.CrystalReports.Engine.ReportObjects
        Dim myReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
        mySections = crPickReportDocument.ReportDefinition.Sections

        For Each mySection In mySections
            myReportObjects = mySection.ReportObjects

            For Each myReportObject In myReportObjects
                If myReportObject.Kind = CrystalDecisions.[Shared].ReportObjectKind.SubreportObject Then
                    Dim mySubreportObject As CrystalDecisions.CrystalReports.Engine.SubreportObject

                    mySubreportObject = CType(myReportObject, CrystalDecisions.CrystalReports.Engine.SubreportObject)
                    Dim subReport1 As ReportDocument = mySubreportObject.OpenSubreport(mySubreportObject.SubreportName)

                End If
            Next
        Next
        ' mySection and myReportObjects hold the last section and collection visited by the loops,
        ' so only those are disposed here.
        Try
            mySections.Dispose()
            mySection.Dispose()
            myReportObjects.Dispose()
            myTableLogonInfo = Nothing
            myConnectionInfo = Nothing
            MyReportName1 = Nothing
        Catch ex As Exception
            'trap error here
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Pushes runtime values and localized caption texts into the loaded main report's parameters.
    ''' The general tax settings, the customer info and the resource strings feed them. With On
    ''' Error Resume Next, a parameter name the current report does not define is skipped, and the
    ''' remaining ones are still set. It must be called after Logon2DBase, because loading a report
    ''' replaces its parameters.
    ''' </summary>
    Private Sub PassParam()
        On Error Resume Next

        crReportDocument.SetParameterValue("TAX", General.MyVat)
        crReportDocument.SetParameterValue("FV", General.MyFv)
        crReportDocument.SetParameterValue("CUSTNAME", CustInfo)
        crReportDocument.SetParameterValue("TAXDESC", General.MyTaxDesc)
        crReportDocument.SetParameterValue("TAXINCLUDED", General.MyTaxIncluded)
        crReportDocument.SetParameterValue("ParNumber", My.Resources.ParNumber)
        crReportDocument.SetParameterValue("ParDescription", My.Resources.ParDescription)
        crReportDocument.SetParameterValue("ParShortDesc", My.Resources.ParShortDesc)
        crReportDocument.SetParameterValue("ParQuantity", My.Resources.ParQuantity)
        crReportDocument.SetParameterValue("ParPrice", My.Resources.ParPrice)
        crReportDocument.SetParameterValue("ParSubTotal", My.Resources.ParSubTotal)
        crReportDocument.SetParameterValue("ParTotal", My.Resources.ParTotal)
        crReportDocument.SetParameterValue("ParInvTotal", My.Resources.ParInvTotal)
        crReportDocument.SetParameterValue("ParVatTxt", My.Resources.ParVatTxt)
        crReportDocument.SetParameterValue("ParEmployee", My.Resources.ParEmployee)
        ' ParWaiter receives the same resource text as ParEmployee.
        crReportDocument.SetParameterValue("ParWaiter", My.Resources.ParEmployee)
        crReportDocument.SetParameterValue("ParDate", My.Resources.ParDate)
        crReportDocument.SetParameterValue("ParTable", My.Resources.ParTable)
        crReportDocument.SetParameterValue("ParName", My.Resources.ParName)
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Shows whatever report is currently loaded in crReportDocument in the embedded viewer, with
    ''' its toolbar visible.
    ''' </summary>
    Private Sub Print2Preview()
        CrystalReportViewer1.ReportSource = crReportDocument
        CrystalReportViewer1.DisplayToolbar = True
        CrystalReportViewer1.Refresh()
    End Sub

    ''' <summary>
    ''' Prints one uncollated copy. A start and end page of 0 tells Crystal Reports to print all
    ''' pages. The parameters are filled first so the printed run uses the current values.
    ''' </summary>
    Private Sub Print2Printer()
        PassParam()
        crReportDocument.PrintToPrinter(1, False, 0, 0)
    End Sub

    ''' <summary>
    ''' Sets only the caption parameters used by the pick-list report. Parameters that the report
    ''' lacks are skipped by On Error Resume Next.
    ''' </summary>
    Private Sub PassPickParam()
        On Error Resume Next
        
        crPickReportDocument.SetParameterValue("ParNumber", My.Resources.ParNumber)
        crPickReportDocument.SetParameterValue("ParDescription", My.Resources.ParDescription)
        crPickReportDocument.SetParameterValue("ParQuantity", My.Resources.ParQuantity)
        crPickReportDocument.SetParameterValue("ParEmployee", My.Resources.ParEmployee)
        crPickReportDocument.SetParameterValue("ParTable", My.Resources.ParTable)
        On Error GoTo 0
    End Sub

    Private Sub PrintPicklist2Printer()
        PassPickParam()
        ' Prints General.MyNoPicklists collated copies of every page of the pick-list report.
        crPickReportDocument.PrintToPrinter(General.MyNoPicklists, True, 0, 0)
    End Sub



    ''' <summary>
    ''' Hands the file path to SimpleSound.Play, with False as the second argument.
    ''' </summary>
    Private Sub PlaySound(ByVal MySoundFile As String)
        Dim snd As New SimpleSound

        snd.Play(MySoundFile, False)
    End Sub

    ''' <summary>
    ''' On form disposal, every client first gets "QUIT|" while the connections are still open. Then
    ''' the listener stops accepting, and the report document is released if one exists.
    ''' </summary>
    Private Sub MainForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Broadcast("QUIT|")

        listener.Stop()

        If Not IsNothing(crReportDocument) Then
            crReportDocument.Dispose()
        End If
    End Sub


    ''' <summary>
    ''' Closes a table that the user names. If the InputBox is cancelled, it returns an empty
    ''' string, which is then used as the table name. When MyCompPick is set, incomplete orders are
    ''' counted first, and the table is closed only if that count is 0. For example, 3 unfinished
    ''' orders produce a message quoting 3, and the table stays open. Without MyCompPick, OpenOrders
    ''' stays 0 and the table closes straight away.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        MyCurTable = InputBox(My.Resources.QstCloseWhatTable, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        General.OpenOrders = 0
        Dim myAns As Long = MsgBox(My.Resources.QstWant2CloseTable & MyCurTable & "?", MsgBoxStyle.OkCancel, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        If myAns = MsgBoxResult.Ok Then
            If MyCompPick Then
                General.OpenOrders = CheckTableCompleted(MyCurTable)
            End If
            If General.OpenOrders = 0 Then
                If CloseTableSQL(MyCurTable) Then
                    MsgBox(My.Resources.InfTable & MyCurTable & My.Resources.InfIsClosed)
                End If
            Else
                MsgBox(CStr(General.OpenOrders) & My.Resources.InfItems4Table & MyCurTable & " " & My.Resources.InfItems4Table2 & vbCrLf & My.Resources.InfTable & MyCurTable & My.Resources.InfItems4Table3)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Counts orders for the table whose Gereed is 0. OleDb binds the "?" by position, so the
    ''' parameter name does not matter, and a Nothing table becomes "". The scalar is converted
    ''' implicitly to Integer. The connection is closed in every case. After a
    ''' NullReferenceException the function falls through and returns 0, which the caller treats as
    ''' "no open orders". Other exceptions propagate.
    ''' </summary>
    Private Function CheckTableCompleted(ByVal MyTable As String) As Integer
        ' count open orders in db
        Try
            Dim olecmGereed As OleDbCommand = New OleDbCommand("Select count(ordernummer) from orders where tafel = ?  and Gereed = 0", General.myConn)
            olecmGereed.Parameters.AddWithValue("@tafel", If(MyTable, ""))
            If General.myConn.State = ConnectionState.Closed Then
                General.myConn.Open()
            End If
            Dim openOrders As Integer = 0
            openOrders = olecmGereed.ExecuteScalar
            Return openOrders
        Catch myNullReferenceException As NullReferenceException
            MsgBox(myNullReferenceException.ToString)
        Finally
            General.myConn.Close()
        End Try

    End Function
    ''' <summary>
    ''' Marks every order row of the given table as closed (gesloten = 1). Returns True even when no
    ''' row matched. Opening the connection happens before the Try, so a failure to open propagates
    ''' instead of returning False.
    ''' </summary>
    Private Function CloseTableSQL(ByVal MyTable As String) As Boolean
        ' change closed status in db
        Dim mySQL As String = "UPDATE Orders SET gesloten  = 1 WHERE tafel = ?"

        Dim oleCmd As OleDbCommand = New OleDbCommand(mySQL)
        oleCmd.Parameters.AddWithValue("@tafel", If(MyTable, ""))
        oleCmd.Connection = General.myConn
        If General.myConn.State = ConnectionState.Closed Then
            General.myConn.Open()
        End If
        Try
            oleCmd.ExecuteNonQuery()
            Return True
        Catch myoledbException As OleDbException
            MsgBox(myoledbException.Message)
            Return False
        Finally
            oleCmd.Connection.Close()
        End Try
    End Function


    ''' <summary>
    ''' Sets printed = 1 for one order. The number is concatenated as an Integer, so the statement
    ''' can only contain digits. For example, 42 gives "... WHERE Ordernummer = 42". The command and
    ''' its connection are released in every outcome.
    ''' </summary>
    Private Function ChangePrintStatusSQL(ByVal MyOrdernummer As Integer) As Boolean
        ' change print status in db

        Dim mySQL As String = "UPDATE Orders SET printed  = 1 WHERE Ordernummer = " & MyOrdernummer
        Dim oleCmd As OleDbCommand = New OleDbCommand(mySQL)
        oleCmd.Connection = General.myConn
        If General.myConn.State = ConnectionState.Closed Then
            General.myConn.Open()
        End If
        Try
            oleCmd.ExecuteNonQuery()
            Return True
        Catch myoledbException As OleDbException
            MsgBox(myoledbException.Message)
            Return False
        Finally
            oleCmd.Connection.Close()
            oleCmd.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Executes the SQL text exactly as it is passed in. On an OleDb error it shows the message,
    ''' writes the failing statement through Log to LogWriter, and returns False. The connection is
    ''' always closed afterwards.
    ''' </summary>
    Private Function UpdateOrderFromClientSQL(ByVal MYSQL As String) As Boolean
        Dim oleCmd As OleDbCommand = New OleDbCommand(MYSQL)
        oleCmd.Connection = General.myConn

        If General.myConn.State = ConnectionState.Closed Then
            General.myConn.Open()
        End If

        Try
            oleCmd.ExecuteNonQuery()
            Return True
        Catch myoledbException As OleDbException
            MsgBox(myoledbException.Message)
            Log(MYSQL & "  has caused this error!", LogWriter)
            Return False
        Finally
            oleCmd.Connection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Loads every order that is neither ready (Gereed) nor closed (Gesloten) into the "MyTotal"
    ''' table. It saves the whole MyTotalPickDs with its schema as MyPick.xml in programdata,
    ''' overwriting any earlier file. Then it reads the file back and returns the XML text.
    ''' </summary>
    Private Function FillTotalPickDS() As String
        Dim myIOTool As IOTool = New IOTool

        MyTotalAdapter.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM ORDERS WHERE Gereed = 0 AND Gesloten = 0", myConn)
        If Not IsNothing(MyTotalPickDs.Tables("MyTotal")) Then
            ' Fill appends or merges into an existing table, so the old rows are cleared first.
            ' This makes the result hold only the current open orders.
            MyTotalPickDs.Tables("MyTotal").Clear()
        End If
        MyTotalAdapter.Fill(MyTotalPickDs, "MyTotal")

        If MyTotalPickDs Is Nothing Then
            Return ""
        Else
            Dim txFile As System.IO.FileStream = Nothing
            Dim MyPath As String
            MyPath = programdata & "MyPick.xml"
            txFile = New System.IO.FileStream(MyPath, IO.FileMode.Create) 'open file
            MyTotalPickDs.WriteXml(txFile, System.Data.XmlWriteMode.WriteSchema)
            txFile.Close() 'close file
            txFile = Nothing 'release file object
            'read xml

            Dim file As IO.TextReader = New StreamReader(New FileStream(MyPath, FileMode.Open))
            ' MyPath is reused here to hold the file's contents, and that XML text is what the
            ' function returns.
            MyPath = file.ReadToEnd()

            file.Close()
            Return MyPath
        End If
    End Function

    ''' <summary>
    ''' Shows in dgPick the open orders whose Type equals the category currently shown in
    ''' lstCategorie. The table is cleared before filling so a previous category's rows do not
    ''' remain. The grid's default view is made read-only for adding and deleting rows, but editing
    ''' is still allowed.
    ''' </summary>
    Private Sub FillCatDS()
        MyCatAdapter.SelectCommand = New OleDb.OleDbCommand( _
            "SELECT * FROM ORDERS WHERE Gereed = 0 AND Gesloten = 0" & _
            " AND Type = ?", General.myConn)
        MyCatAdapter.SelectCommand.Parameters.AddWithValue("@type", lstCategorie.Text)

        If Not IsNothing(MyPickDs.Tables("categorie")) Then
            MyPickDs.Tables("categorie").Clear()
        End If

     
        MyCatAdapter.Fill(MyPickDs, "categorie")

        MyPickDs.Tables("categorie").DefaultView.AllowDelete = False
        MyPickDs.Tables("categorie").DefaultView.AllowNew = False

        dgPick.DataSource = MyPickDs.Tables("categorie")
        dgPick.Refresh()
    End Sub

    ''' <summary>
    ''' Appends every categoryname from the categories table to lstCategorie, adding to whatever
    ''' entries are already listed. A NULL name would make GetString throw. When at least one entry
    ''' exists, the first one is selected.
    ''' </summary>
    Private Sub FillListView()
        Dim cmdGetTypes As New OleDbCommand("Select categoryname from categories", General.myConn)
        If General.myConn.State = ConnectionState.Closed Then
            General.myConn.Open()
        End If

        Dim drTypes As OleDbDataReader = cmdGetTypes.ExecuteReader()

        While drTypes.Read
            lstCategorie.Items.Add(drTypes.GetString(0))
        End While
        drTypes.Close()
        General.myConn.Close()
        If lstCategorie.Items.Count > 0 Then lstCategorie.SelectedIndex = 0
    End Sub

End Class
