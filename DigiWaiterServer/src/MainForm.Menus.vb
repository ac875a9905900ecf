' Event handlers and helpers behind the main form's menus, buttons and grids: printing one table's
' items, saving memo texts, deleting an order, importing product rows from an Excel sheet,
' toggling the printer-monitor timer and opening the reports, disclaimer, partner and web pages.
' Most handlers work on the shared dataset MyDs (tables "memo", "products" and "Orders") through
' its adapters, then reload through Connect2Database. The print handler holds the AlreadyPrinting
' flag while it runs so a second click cannot start another print. DG2Products_MouseDown stores
' the time and position of a grid click, which TextBoxMouseDownHandler later reads, so the grid
' handler must fire first.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports SQLTools.IOTool
Imports BelraLio.EncLogin
Imports System.Threading
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Runtime generated Vars"
#End Region

    ''' <summary>
    ''' Prints the items of one table in a fixed sequence: refuse re-entry or unsaved edits, ask for
    ''' a numeric table number, optionally refuse tables with open orders, then build, sort and hand
    ''' the print table to PrintInvoiceSpecial.
    ''' </summary>
    Private Sub btnPrintSpecial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim MyMemoTable As New DataTable
        Dim myPrinter As PrintInvoiceSpecial
        Try
            OpenOrders = 0 'reset num closed orders 
            ' The flag stays set across the whole Try; the Finally block clears it on every exit,
            ' including the early Exit Sub lines.
            If AlreadyPrinting Then Exit Sub 'cant enter twice
            AlreadyPrinting = True
            ' Printing from a dataset with pending edits would print stale data, so the user is
            ' sent back to the order tab.
            If CheckModifiedRows() = True Then
                MsgBox(My.Resources.InfChangesMadeSaveFirst, MsgBoxStyle.Critical, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
                tabControl.SelectedIndex = 0 'return to order tab
                Exit Sub 'quit, save first
            End If

            MyCurTable = InputBox(My.Resources.QstWhatTable2Print, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "")
            ' IsNumeric("") is False, so a cancelled InputBox (empty string) lands here too; only
            ' a non-empty, non-numeric entry gets the error box, while an empty one exits quietly.
            If IsNumeric(MyCurTable) = False Then 'check not numbers, and check abort 
                If Not MyCurTable = "" Then 'if i hit abort from msgbox 
                    MessageBox.Show(My.Resources.ErrNumbersOnly, My.Resources.ErrNumbersOnly, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : AlreadyPrinting = False : Exit Sub
                Else
                    Exit Sub
                End If
            End If

            ' The open-order check runs only when MyCompPick is set; otherwise OpenOrders keeps
            ' the 0 from the reset above and printing goes ahead.
            If MyCompPick = True Then
                OpenOrders = CheckTableCompleted(MyCurTable) 'check table - if completed set orders as closed.
            End If

            ' Any non-zero count, e.g. 2 open items, stops printing and reports that count
            ' together with the table number.
            If Not OpenOrders = 0 Then
                MsgBox(OpenOrders & My.Resources.InfItems4Table & MyCurTable & My.Resources.InfItems4Table2 + vbCrLf + " " + My.Resources.InfTable & MyCurTable & My.Resources.InfItems4Table3)
                AlreadyPrinting = False : Exit Sub
            End If

            ' CreatePrintDataSet fills MyPrintDS with a "PRINT" table for the chosen table; an
            ' empty result gives the "no records" message instead.
            CreatePrintDataSet(MyCurTable)
            If MyPrintDS.Tables("PRINT").Rows.Count > 0 Then
                Dim myFormatter As IOTool = New IOTool

                ' Sorted first by type, then by Item within each type.
                MyMemoTable = myFormatter.SortDataTable(MyPrintDS.Tables("PRINT"), "type,Item") 'sort print table
                ' The boolean from RabarberPrint decides whether MyFv carries the registration
                ' notice or stays empty.
                If RabarberPrint() Then 'will try to pop-vav, and show if printing or not printing
                    MyFv = My.Resources.InfPleaseRegister
                Else
                    MyFv = "" 'do not show message - (prob. because not registered, and printing resturant stickers)
                End If


                ' PrintInvoiceSpecial is constructed only when the checkbox is unchecked; the
                ' checked branch does nothing.
                If chkPrint2Printer.Checked = True Then

                Else
                    myPrinter = New PrintInvoiceSpecial(MyMemoTable, "", 300, 300, 0, 0, 50, True)
                End If
            Else
                'no records found for cur table
                MsgBox(My.Resources.InfNoRecFound4Table & MyCurTable, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            AlreadyPrinting = False
        End Try
    End Sub

#Region "Event Handlers"
    Private Sub mnuStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStats.Click
        Dim MyLogin As New BelraLio.EncLogin
        ' The reports form opens only when the login reports a valid user.
        If MyLogin.ValidUser = True Then
            Dim MyReportForm As New frmReports
            MyReportForm.Show()
        Else
            MsgBox(My.Resources.InfNoAccess2Module, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
        End If

    End Sub

    Private Sub mnuStartPrintMon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStartPrintMon.Click
        ' The timer and the menu check are each flipped, so they stay matched only if they start
        ' matched.
        tmrPrinter.Enabled = Not (tmrPrinter.Enabled)
        mnuStartPrintMon.Checked = Not (mnuStartPrintMon.Checked)
        If tmrPrinter.Enabled Then
            MsgBox(My.Resources.InfPrintmonEnabled, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
        Else
            MsgBox(My.Resources.InfPrintmonDisabled, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
        End If


    End Sub

    Private Sub mnuHomepage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHomepage.Click
        System.Diagnostics.Process.Start(My.Resources.InfWebsite2)
    End Sub

    Private Sub chkShowClosed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowClosed.CheckedChanged
        Connect2Database()
    End Sub

    Private Sub btnSaveMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveMemo.Click
        Try
            ' The command builder generates the insert, update and delete commands for
            ' MyMemoAdapter from its select command, which Update needs.
            Dim builder As OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(MyMemoAdapter)
            MyMemoAdapter.Update(MyDs, "memo")
            MsgBox(My.Resources.InfMemoSetSaved, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)

        Catch exception As DBConcurrencyException
            ' On a concurrency conflict the memo table is reloaded from Memotext, discarding local
            ' edits; the message asks the user to make them again.
            MsgBox(My.Resources.InfReapplyChanges, MsgBoxStyle.Critical)

            MyMemoAdapter.SelectCommand = New OleDbCommand("SELECT * FROM Memotext", myConn)
            If Not IsNothing(MyDs.Tables("memo")) Then
                MyDs.Tables("memo").Clear()
            End If

            MyMemoAdapter.Fill(MyDs, "memo")

        Catch ex As OleDbException
            ' One specific OLE DB error code gets a short resource message; any other error is
            ' shown in full.
            If ex.ErrorCode = -2147467259 Then
                MsgBox(My.Resources.InfCatMandItemUnique, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
            Else
                MsgBox(ex.ToString)
            End If
        End Try



    End Sub

    Private Sub mnuBugReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBugReport.Click
        Dim myprocess As New Process
        myprocess.StartInfo.FileName = My.Resources.InfMailTo
        myprocess.StartInfo.Arguments = ""
        myprocess.EnableRaisingEvents = True
        myprocess.Start()

    End Sub

    Private Sub reportException(ByVal e As Exception)
        ' Shows the thread name, exception type name and message on separate lines.
        MsgBox(Thread.CurrentThread.Name + Environment.NewLine & e.GetType.Name + Environment.NewLine + e.Message)
    End Sub


    Private Sub mnuDisclaimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisclaimer.Click
        Dim mydialog As New frmDisclaim

        ' With Owner set, the dialog belongs to the main form; ShowDialog blocks until it closes.
        mydialog.Owner = Me

        mydialog.ShowDialog()
    End Sub

#End Region


    Private Sub MainForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Alt+P and Alt+L both open the partner dialog.
        If e.Alt AndAlso (e.KeyCode = Keys.P Or e.KeyCode = Keys.L) Then
            frmPartner.ShowDialog()
        End If

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CheckClientConnections("")
    End Sub

    Private Sub btnImportExcelRows_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportExcelRows.Click

        Dim MyOpenFileDialog As New OpenFileDialog
        Dim MyExcel As New ExcelTool
        With MyOpenFileDialog
            .Filter = "Excel Files (*.xls)|*.xls"
            .FilterIndex = 1
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            .Title = "Select a file"
        End With
        Dim result As DialogResult = MyOpenFileDialog.ShowDialog()
        If result = DialogResult.OK Then
            Try
                'create excel table
                Dim mytable As DataTable = MyExcel.CreateDataSetFromExcel(MyOpenFileDialog.FileName)


                ' The array holds eight values (indexes 0 to 7) in the products table's column
                ' order; indexes 5 and 7 are never assigned. Excel columns 0 to 3 supply category,
                ' item, description and price, index 3 is always True, and index 6 takes the
                ' configured tax percentage.
                Dim mymitem(7) As Object
                Dim toCol As DataRowCollection = MyDs.Tables("products").Rows
                Dim row As DataRow
                Dim i As DataRow
                For Each row In mytable.Rows
                    mymitem(0) = row.Item(1) 'item 
                    mymitem(1) = row.Item(2) 'desc
                    mymitem(2) = row.Item(3) 'price
                    mymitem(3) = True
                    mymitem(4) = row.Item(0) 'category
                    mymitem(6) = My.Settings.TaxPercentage ' Taxpercentage
                    i = toCol.Add(mymitem)

                Next
            Catch ex As Exception
                ' One failing row ends the loop, but rows already added stay in the products
                ' table.
                MsgBox(My.Resources.ErrImportRows)
            End Try

        End If

    End Sub

    Private Sub DG2Products_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim hti As DataGrid.HitTestInfo
        ' Time and position are stored for TextBoxMouseDownHandler, which treats a following
        ' text-box press as part of a double click.
        gridMouseDownTime = DateTime.Now
        MyGridX = e.X
        MyGridY = e.Y
        hti = dgProducts.HitTest(e.X, e.Y)
        Select Case hti.Type
            Case DataGrid.HitTestType.Cell
                If hti.Column = 4 Then

                End If
                If hti.Column = 7 Then

                End If
        End Select

        If e.Button = MouseButtons.Right Then

            ' Tests the stored coordinates again, which equal e.X and e.Y from this same event.
            hti = dgProducts.HitTest(MyGridX, MyGridY)

            Select Case hti.Type
                Case DataGrid.HitTestType.Cell
                    If hti.Column = 4 Then

                    End If
            End Select

        End If


    End Sub

    Private Sub TextBoxMouseDownHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim myTime As DateTime = DateTime.Now


        ' A text-box press counts as the second click only within the system double-click time of
        ' the grid press; e.g. with a 500 ms setting, a press 300 ms after the grid press selects
        ' the row, one 600 ms after does not.
        If (myTime < (gridMouseDownTime.AddMilliseconds(SystemInformation.DoubleClickTime))) Then


            Dim hti As DataGrid.HitTestInfo
            hti = dgProducts.HitTest(MyGridX, MyGridY)
            Select Case hti.Type
                Case DataGrid.HitTestType.Cell
                    ' Only a double click in column 4 selects the whole row.
                    If hti.Column = 4 Then
                        dgProducts.Select(hti.Row)
                    End If
            End Select

        End If

    End Sub

    Private Sub btnRefreshSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshSettings.Click
        SetupSettingsTab()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim R As DataRow
        Dim MyRowToDelete As Integer
        ' CurrentRowIndex is a position in the grid, which shows the table's default view in the
        ' order the user sorted it; -1 when no row is selected.
        MyRowToDelete = dgOrder.CurrentRowIndex
        If MyRowToDelete < 0 Then Exit Sub

        'edit both - jet database and dataset
        R = MyDs.Tables("Orders").DefaultView(MyRowToDelete).Row
        ' Delete only marks the row; the adapter's Update sends the deletion to the database.
        R.Delete()
        Try
            myDataAdapter.Update(MyDs, "orders")
            ' OrderDS is cleared, and the user told, only when the update succeeds.
            OrderDS = Nothing 'make sure that rows left are refreshed next time
            MsgBox(My.Resources.InfRecUpdated, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
        Catch ex As OleDbException
            MsgBox(ex.ToString)

        End Try

        ' Runs whether or not the update succeeded, so the grid is reloaded from the database
        ' either way.
        Connect2Database()

    End Sub

    Private Sub btnDonate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDonate.Click
        System.Diagnostics.Process.Start("https://www.paypal.com/xclick/business=donations@vendor.example&item_name=Support+DigiWaiter+Freeware")

    End Sub


#Region "Custom Delegates"
    ''' <summary>
    ''' Private delegate types fixing the parameter lists for passing a color, a user connection, a
    ''' control, text, or nothing.
    ''' </summary>
    Private Delegate Sub DelegateColorHelper(ByVal MyColor As Color)
    Private Delegate Sub DelegateConnectUserHelper(ByVal userName As String, ByVal sender As UserConnection)
    Private Delegate Sub DelegateHelper()
    Private Delegate Sub DelegateRefreshHelper(ByVal MyControl As Control)
    Private Delegate Sub DelegateTextHelper(ByVal MyText As String)
#End Region

End Class
