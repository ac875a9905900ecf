' Handles the pick-list tab and related events of the main server form: it builds the pick grid's
' column layout, saves and reloads the categorie table, prints an invoice for one table number,
' and on a timer prints unprinted orders grouped by type. Checkboxes on dgPick and dgOrder are
' toggled by hand on mouse down, gated by the afterCurrentCellChanged flag that both grids share.
' On dgCategories a combo box is laid over column 3 and a printer dialog serves column 4, with
' _isEditing deciding whether the combo's choice is written back. The AlreadyPrinting and
' IsPrinting flags stop the print button and the print timer from running twice at once, and a
' countdown timer broadcasts QUIT to clients before closing the form.
Imports System.IO
Imports System.Data.OleDb
Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports SQLTools

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one DataGridTableStyle and adds it to MYDg. The style only takes effect when
    ''' MyTableName matches the name of the bound DataTable, and each column's MappingName must
    ''' match a column of that table. Column widths are fractions of MYDg's width scaled by
    ''' MyFactor; they add up to 0.97. For example, a 1000-pixel grid with factor 1 gives 50, 400,
    ''' 50, 200, 100, 50 and 120 pixels, which is 970 in total.
    ''' </summary>
    Private Sub SetupPickGrids(ByVal MyTableName As String, ByVal MYDg As DataGrid, ByVal MyFactor As Short)
        Dim dgTsPick As New DataGridTableStyle
        Dim gbcolPick As DataGridBoolColumn
        Dim gstxtNameCol As DataGridTextBoxColumn
        Dim gstxtQty As DataGridTextBoxColumn
        Dim gstxtNotes As DataGridTextBoxColumn
        Dim gstxtDate As DataGridTextBoxColumn
        Dim gstxtTable As DataGridTextBoxColumn
        Dim gstxtWaiter As DataGridTextBoxColumn
        ' The size of dgPick comes from the split panel, not from MYDg, so when MYDg is dgPick the
        ' column widths below use the width set here.
        Me.dgPick.Width = Me.splitPickSub.Panel1.ClientSize.Width * 0.98
        Me.dgPick.Height = Me.splitPickSub.Panel1.ClientSize.Height * 0.9
        Me.lstCategorie.Height = NPCategory.Height
        With dgTsPick
            .AlternatingBackColor = Color.LightSteelBlue
            .BackColor = Color.WhiteSmoke
            .ForeColor = Color.MidnightBlue
            .GridLineColor = Color.Gainsboro
            .GridLineStyle = DataGridLineStyle.None
            .HeaderBackColor = Color.MidnightBlue
            .HeaderFont = New Font("Tahoma", 8, FontStyle.Bold)
            .HeaderForeColor = Color.WhiteSmoke
            .LinkColor = Color.Teal
            .MappingName = MyTableName
            .SelectionBackColor = Color.CadetBlue
            .SelectionForeColor = Color.WhiteSmoke
        End With
        '-----------Bool column (gereed)
        gbcolPick = New DataGridBoolColumn
        ' The gereed column is the only editable one. AllowNull False keeps it from cycling
        ' through a third null state, and its clicks are handled in dgCategory_MouseDown.
        With gbcolPick
            .HeaderText = My.Resources.InfReady
            .MappingName = "gereed"
            .Width = MYDg.Width * 0.05 * MyFactor
            .NullText = ""
            .AllowNull = False
        End With
        '---------------------------------
        '-----------String column (Description)
        gstxtNameCol = New DataGridTextBoxColumn
        With gstxtNameCol
            .HeaderText = My.Resources.InfDescription
            .MappingName = "prodname"
            .Width = MYDg.Width * 0.4 * MyFactor
            .ReadOnly = True
        End With
        '---------------------------------
        '-----------String column (Quantity)
        gstxtQty = New DataGridTextBoxColumn
        With gstxtQty
            .HeaderText = My.Resources.InfQty
            .MappingName = "Qty"
            .Width = MYDg.Width * 0.05 * MyFactor
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        gstxtNotes = New DataGridTextBoxColumn
        With gstxtNotes
            .HeaderText = My.Resources.InfMemo
            .MappingName = "notitie"
            .Width = MYDg.Width * 0.2 * MyFactor
            .NullText = ""
            .ReadOnly = True
        End With
        gstxtDate = New DataGridTextBoxColumn
        With gstxtDate
            .HeaderText = My.Resources.InfDate
            .MappingName = "datum"
            .Width = MYDg.Width * 0.1 * MyFactor
            .NullText = ""
            .ReadOnly = True
        End With
        gstxtTable = New DataGridTextBoxColumn
        With gstxtTable
            .HeaderText = My.Resources.InfTable
            .MappingName = "tafel"
            .Width = MYDg.Width * 0.05 * MyFactor
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        gstxtWaiter = New DataGridTextBoxColumn
        With gstxtWaiter
            .HeaderText = My.Resources.InfEmployee
            .MappingName = "waiter"
            .Width = MYDg.Width * 0.12 * MyFactor
            .NullText = ""
            .ReadOnly = True
        End With
        '---------------------------------
        With dgTsPick.GridColumnStyles
            ' The order of this array is the on-screen column order, so gereed is column 0. The
            ' mouse-down handler relies on that index.
            .AddRange(New DataGridColumnStyle() {gbcolPick, gstxtNameCol, gstxtQty, gstxtNotes, gstxtDate, _
                                        gstxtTable, gstxtWaiter})
        End With
        MYDg.TableStyles.Add(dgTsPick)
    End Sub

    Private Sub lstCategorie_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCategorie.SelectedIndexChanged
        FillCatDS()
    End Sub

    ''' <summary>
    ''' Saves the pending edits to categorie and then reloads it from the database.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        Try
            ' Building an OleDbCommandBuilder on MyCatAdapter gives the adapter generated insert,
            ' update and delete commands for Update, so b is never used directly.
            Dim b As OleDbCommandBuilder = New OleDbCommandBuilder(MyCatAdapter)
            'set the command builder on the data adapter.
            MyCatAdapter.Update(MyPickDs, "categorie")
            If Not IsNothing(MyPickDs.Tables("categorie")) Then MyPickDs.Tables("categorie").Clear()

            MyCatAdapter.Fill(MyPickDs, "categorie")

            dgPick.Refresh()
        Catch ex As Exception
            MsgBox(ex.ToString)
            ex.HelpLink = My.Resources.infWebSite
        End Try

    End Sub

    ''' <summary>
    ''' Shared glow effect for the listed buttons: Enter passes True to DoGlow and Leave passes
    ''' False, each on a new Glow instance.
    ''' </summary>
    Private Sub MouseEnterEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter, btnClose.MouseEnter, btnSaveMemo.MouseEnter, btnSaveEmployee.MouseEnter, btnSaveTax.MouseEnter, btnSaveCategory.MouseEnter, btnSaveProd.MouseEnter, btnBroadcast.MouseEnter
        Dim NewCtrl As Control = CType(sender, Control)
        Dim oGlow As New Glow
        oGlow.DoGlow(NewCtrl, True)
    End Sub

    Private Sub MouseLeaveEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave, btnClose.MouseLeave, btnSaveMemo.MouseLeave, btnSaveEmployee.MouseLeave, btnSaveTax.MouseLeave, btnSaveCategory.MouseLeave, btnSaveProd.MouseLeave, btnBroadcast.MouseLeave
        Dim NewCtrl As Control = CType(sender, Control)
        Dim oGlow As New Glow
        oGlow.DoGlow(NewCtrl, False)
    End Sub

    Private Sub dgCategory_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgPick.CurrentCellChanged
        ' Setting this flag lets the next mouse-down toggle a checkbox. It is shared with dgOrder.
        afterCurrentCellChanged = True
    End Sub

    ''' <summary>
    ''' Flips the gereed checkbox in column 0 by hand. It does so only when the current cell has
    ''' changed since the last toggle. Afterwards the current cell moves to (0, 0) and the flag is
    ''' cleared, so one click gives one flip.
    ''' </summary>
    Private Sub dgCategory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgPick.MouseDown
        Dim dg As DataGrid = CType(sender, DataGrid)
        Dim myHitTest As DataGrid.HitTestInfo = dg.HitTest(e.X, e.Y)
        Select Case myHitTest.Type
            Case DataGrid.HitTestType.None
            Case DataGrid.HitTestType.Cell
                If myHitTest.Column = 0 And afterCurrentCellChanged = True Then
                    dgPick.Item(myHitTest.Row, 0) = Not CBool(dgPick.Item(myHitTest.Row, 0))
                    dgPick.CurrentCell = New DataGridCell(0, 0)
                    afterCurrentCellChanged = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Prints or previews the invoice for the table in NumTable. The steps are: refuse while
    ''' unsaved changes exist, optionally refuse while items for the table are still open, build the
    ''' print data set, log on with the invoice template, then send the report to the printer or to
    ''' the preview.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            General.OpenOrders = 0

            ' Re-entry guard. The Finally block resets it on every exit, including the early Exit
            ' Sub paths.
            If AlreadyPrinting = False Then

                AlreadyPrinting = True

                ' A True result means unsaved changes exist; the user is told to save first and
                ' sent to tab 0.
                If CheckModifiedRows() = False Then
                    MyCurTable = NumTable.Value.ToString
                    ' Open items are counted only when MyCompPick is set. Any nonzero count
                    ' aborts, for example 3 unready items for table 5.
                    If General.MyCompPick = True Then
                        General.OpenOrders = CheckTableCompleted(MyCurTable)
                    End If
                    If General.OpenOrders <> 0 Then
                        MsgBox(General.OpenOrders & My.Resources.InfItems4Table & MyCurTable & My.Resources.InfItems4Table2 & ControlChars.CrLf & " " & My.Resources.InfTable & MyCurTable & My.Resources.InfItems4Table3)
                        AlreadyPrinting = False
                        Exit Sub

                    End If
                    CreatePrintDataSet(MyCurTable)

                    ' CreatePrintDataSet fills the PRINT table. With no rows, a message is shown
                    ' and the viewer is emptied so it does not keep an older report.
                    If General.MyPrintDS.Tables("PRINT").Rows.Count > 0 Then
                        'START PRINTING
                        If Logon2DBase(General.MyInvoiceTemplate) = False Then
                            Exit Sub
                        End If

                        If chkInvoice.Checked = True Then
                            ' CustInfo is set only when the invoice box is ticked;
                            ' chkInvoice_CheckedChanged empties it when the box is cleared.
                            CustInfo = txtCustInfo.Text
                        End If
                        ' MyFv receives the InfPleaseRegister text when RabarberPrint returns True
                        ' and is emptied otherwise.
                        If RabarberPrint() = True Then
                            General.MyFv = My.Resources.InfPleaseRegister
                        Else
                            General.MyFv = ""
                        End If

                        If chkPrint2Printer.Checked = True Then
                            Print2Printer()
                        Else
                            ' The preview path passes report parameters first; the direct printer
                            ' path does not call PassParam here.
                            PassParam()
                            Print2Preview()
                        End If

                    Else
                        MsgBox(My.Resources.InfNoRecFound4Table & MyCurTable, MsgBoxStyle.Information, Assembly.GetExecutingAssembly().GetName().Name)
                        CrystalReportViewer1.ReportSource = Nothing
                        CrystalReportViewer1.Refresh()
                    End If
                Else
                    MsgBox(My.Resources.InfChangesMadeSaveFirst, MsgBoxStyle.Critical, Assembly.GetExecutingAssembly().GetName().Name)
                    Me.tabControl.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString())
        Finally
            AlreadyPrinting = False
        End Try

    End Sub

    ''' <summary>
    ''' Sends a RUOK? check to each connection in clients. Each one that fails is logged and
    ''' disconnected, and its key is queued for removal. The function returns False as soon as an
    ''' entry's key equals MyClientName, and also on any exception. Otherwise it returns True,
    ''' including when there are no clients.
    ''' </summary>
    Private Function CheckClientConnections(Optional ByVal MyClientName As String = "") As Boolean
        Dim oldDic As New ArrayList
        Try
            Dim aClient As DictionaryEntry
            If clients.Count = 0 Then Return True
            For Each aClient In clients
                Dim recipient As UserConnection = CType(aClient.Value, UserConnection)
                If recipient.SendConChecker("RUOK?") = False Then
                    Log(CStr(aClient.Key) & " has left unexpected!", LogWriter)
                    DisconnectUser(recipient)
                    oldDic.Add(aClient.Key)
                    ' aClient is a DictionaryEntry structure, a copy, so this changes only the
                    ' loop variable and not the Hashtable key. The comparison on the next line
                    ' uses the blanked value for that entry.
                    aClient.Key = ""
                End If
                If CStr(aClient.Key) = MyClientName Then Return False

            Next
            Return True

        Catch ex As Exception
            Log("CHECKCLIENTCONNECTIONS" & ex.ToString, Me.LogWriter)
            Return False
        Finally
            ' Removal waits until after the loop because a Hashtable cannot be changed while
            ' it is being enumerated. Every dead client goes, also after an early return.
            For Each oldKey As Object In oldDic
                clients.Remove(oldKey)
            Next
        End Try

    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Runs the check with the default empty name and ignores the result; only the removal of
        ' dead clients matters here.
        CheckClientConnections()
    End Sub

    Private Sub dgOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgOrder.CurrentCellChanged
        afterCurrentCellChanged = True
    End Sub

    ''' <summary>
    ''' Same toggle scheme as dgPick, applied to checkbox columns 7, 8 and 11. The column 7 toggle
    ''' also requires column 8 of that row to be non-Nothing. Each toggle clears the shared flag, so
    ''' a later block in the same call cannot fire.
    ''' </summary>
    Private Sub dgOrder_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgOrder.MouseDown
        Dim dg As DataGrid = CType(sender, DataGrid)
        Dim myHitTest As DataGrid.HitTestInfo = dg.HitTest(e.X, e.Y)
        Select Case myHitTest.Type
            Case DataGrid.HitTestType.None
            Case DataGrid.HitTestType.Cell
                'PICKCHECKBOX
                If myHitTest.Column = 7 And afterCurrentCellChanged = True And Not IsNothing(dgOrder.Item(myHitTest.Row, 8)) Then
                    dgOrder.Item(myHitTest.Row, 7) = Not CBool(dgOrder.Item(myHitTest.Row, 7))
                    dgOrder.CurrentCell = New DataGridCell(0, 0)
                    afterCurrentCellChanged = False
                End If
                'SAVECHECKBOX
                If myHitTest.Column = 8 And afterCurrentCellChanged = True And Not IsNothing(dgOrder.Item(myHitTest.Row, 8)) Then
                    dgOrder.Item(myHitTest.Row, 8) = Not CBool(dgOrder.Item(myHitTest.Row, 8))
                    dgOrder.CurrentCell = New DataGridCell(0, 0)
                    afterCurrentCellChanged = False
                End If
                'PRINTEDCHECKBOX
                If myHitTest.Column = 11 And afterCurrentCellChanged = True And Not IsNothing(dgOrder.Item(myHitTest.Row, 11)) Then
                    dgOrder.Item(myHitTest.Row, 11) = Not CBool(dgOrder.Item(myHitTest.Row, 11))
                    dgOrder.CurrentCell = New DataGridCell(0, 0)
                    afterCurrentCellChanged = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Creates the VAT drop-down for the product grid. Both the displayed text and the value come
    ''' from the vatpct column, and DropDownList restricts input to listed values.
    ''' </summary>
    Private Sub CreateDataGridComboBox()
        cmbVAT = New ComboBox
        cmbVAT.Cursor = Cursors.Arrow
        cmbVAT.DropDownStyle = ComboBoxStyle.DropDownList
        cmbVAT.Dock = DockStyle.Fill
        ' Under Mono a combo box bound after the form is shown gets no items without the form's context.
        cmbVAT.BindingContext = Me.BindingContext
        cmbVAT.DataSource = VatpctBindingSource
        cmbVAT.DisplayMember = "vatpct"
        cmbVAT.ValueMember = "vatpct"

    End Sub

    ''' <summary>
    ''' Writes the chosen VAT value into dgProducts' current cell as an Integer and then moves the
    ''' current cell to column 0 of the next row, which also ends the edit of this cell.
    ''' </summary>
    Private Sub ClickCBO(ByVal SENDER As Object, ByVal e As System.EventArgs)
        Dim rowNum As Integer = dgProducts.CurrentRowIndex
        Dim colNum As Integer = dgProducts.CurrentCell.ColumnNumber
        Dim newValue As Integer = CType(cmbVAT.SelectedValue, Integer)
        dgProducts.Item(rowNum, colNum) = newValue
        Dim myCell As New DataGridCell(rowNum + 1, 0)
        dgProducts.CurrentCell = myCell
    End Sub

    ''' <summary>
    ''' Column 3 gets the cbo overlay and column 4 opens a printer picker. Any other column is
    ''' ignored.
    ''' </summary>
    Private Sub dgCategories_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgCategories.MouseUp

        Dim Rec As Rectangle = New Rectangle()

        If dgCategories.CurrentCell.ColumnNumber = 3 Then
            ' A Tag of Nothing marks the first use. The combo is then added to the grid's controls
            ' and its text set from the cell; later uses only move and resize it to the current
            ' cell. The empty Catch covers cells whose value cannot be assigned to Text, such as
            ' DBNull.
            If IsNothing(cbo.Tag) Then
                Rec = dgCategories.GetCellBounds(dgCategories.CurrentRowIndex, 3)
                cbo.Location = New Point(Rec.X, Rec.Y)
                cbo.Size = New Size(Rec.Width, Rec.Height)

                dgCategories.Controls.Add(cbo)
                Try
                    cbo.Text = dgCategories.Item(dgCategories.CurrentRowIndex, 3)
                Catch

                End Try
                cbo.Tag = "Open"
                ' Clearing _isEditing before the focus call means the combo shows the stored
                ' value, and nothing is written back unless the user commits a new selection.
                _isEditing = False
                Call cbo_GotFocus(sender, e)
            Else

                _isEditing = False
                Rec = dgCategories.GetCellBounds(dgCategories.CurrentRowIndex, 3)
                cbo.Location = New Point(Rec.X, Rec.Y)
                cbo.Size = New Size(Rec.Width, Rec.Height)
                cbo.Tag = "Open"

                Call cbo_GotFocus(sender, e)
            End If

            cbo.Show()

        ElseIf dgCategories.CurrentCell.ColumnNumber = 4 Then
            Dim PrinterDialog As frmPrinter = New frmPrinter

            If PrinterDialog.ShowDialog() = DialogResult.OK Then
                ' Stores the printer chosen in the dialog in column 4. Moving focus to the save
                ' button ends editing of the cell.
                dgCategories.Item(dgCategories.CurrentRowIndex, 4) = PrinterDialog.cbPrinters.SelectedItem
                btnSaveCategory.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Loads the cell's value as the combo's SelectedIndex. The cell holds an item index, for
    ''' example 2 selects the third item. A DBNull cell leaves the selection alone.
    ''' </summary>
    Private Sub cbo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        If _isEditing = False And Not IsDBNull(dgCategories.Item(dgCategories.CurrentRowIndex, 3)) Then
            cbo.SelectedIndex = CType(dgCategories.Item(dgCategories.CurrentRowIndex, 3), Integer)
            cbo.Select()
        End If

    End Sub

    Private Sub cbo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only a user-committed selection sets this flag. Programmatic SelectedIndex changes in
        ' cbo_GotFocus do not, so they are never written back.
        _isEditing = True
    End Sub

    Private Sub cbo_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Mono raises Leave before LostFocus: the chosen image is written here too.
        Call cbo_LostFocus(sender, e)

    End Sub

    ''' <summary>
    ''' Writes the selected index back to column 3 only after a committed selection, then hides the
    ''' combo. When both Leave and LostFocus run, the second call finds _isEditing False and only
    ''' hides.
    ''' </summary>
    Private Sub cbo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        If _isEditing = True Then
            dgCategories.Item(dgCategories.CurrentRowIndex, 3) = cbo.SelectedIndex
        End If
        _isEditing = False
        cbo.Hide()
    End Sub

    ''' <summary>
    ''' Scrolling, grid focus loss and key presses in the grid hide the combo without writing its
    ''' value, because it would otherwise sit over the wrong cell.
    ''' </summary>
    Private Sub HandleScroll(ByVal sender As Object, ByVal e As EventArgs)
        If cbo.Visible Then
            cbo.Hide()
        End If
    End Sub

    Private Sub dgCategories_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If cbo.Visible Then
            cbo.Hide()
        End If
    End Sub

    ''' <summary>
    ''' When the edited cell is column 5 and column 6 of the row is True, column 4 is set from the
    ''' entered number. Text "0" sets False and "3" sets True. Text that CInt cannot convert raises,
    ''' and the empty Catch leaves the row as it was.
    ''' </summary>
    Private Sub StockValidated(ByVal sender As Object)
        Dim cbTest As TextBox = CType(sender, TextBox)
        Try
            If dgProducts.CurrentCell.ColumnNumber = 5 Then
                If CBool(dgProducts.Item(dgProducts.CurrentCell.RowNumber, 6)) Then
                    If CInt(cbTest.Text) = 0 Then
                        dgProducts.Item(dgProducts.CurrentCell.RowNumber, 4) = False
                    Else
                        dgProducts.Item(dgProducts.CurrentCell.RowNumber, 4) = True

                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgCategories_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgCategories.KeyUp
        If cbo.Visible Then
            cbo.Hide()
        End If
    End Sub

    Private Sub mnuFV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFV.Click

        ' Opens the scheduler form without blocking, passing the two file names as given.
        Dim FVDialog As New frmScheduler("space.dat", "shuttle.bin")
        FVDialog.Show()
    End Sub

    ''' <summary>
    ''' Adds 100 to Kooktijd on every tick. On exactly 1,800,000, after 18,000 ticks, it stops the
    ''' timer, shows the InfUnregisteredVersion3 tip, broadcasts QUIT| to clients, writes today's
    ''' date and closes the form. Above 2,800,000, after 28,000 ticks, it stops, broadcasts and
    ''' closes without writing the date.
    ''' </summary>
    Private Sub tmrEierwekker_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEierwekker.Tick
        Me.Kooktijd += 100.0
        If Me.Kooktijd = 1800000.0 Then
            Me.tmrEierwekker.Enabled = False
            Dim ToolTipDialog As New BallonStylePopups.frmTip
            ToolTipDialog.ShowMessage(My.Resources.InfUnregisteredVersion3, My.Resources.InfAutoCloseSupport, BallonStylePopups.modAPI.IconStyles.nIcon_None, ContentAlignment.MiddleCenter, 0, 0, _
                                       True, 5000, 200, 120, "", _
                                       BallonStylePopups.modAPI.Themes.XPThemes, MessageBoxButtons.OKCancel)
            Broadcast("QUIT|")
            Me.WriteDate2File()
            ' DoEvents lets pending messages run, including the queued broadcast work, before the
            ' form closes.
            Application.DoEvents()
            Me.Close()
        End If
        If Me.Kooktijd > 2800000.0 Then
            Me.tmrEierwekker.Enabled = False
            Broadcast("QUIT|")
            Application.DoEvents()

            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Overwrites include.txt with today's date in dd/MM/yy form, the same form ReadDateFromFile
    ''' compares against. General.programdata is concatenated without a separator, so it must end
    ''' with one.
    ''' </summary>
    Private Sub WriteDate2File()
        Dim MyTool As IOTool = New IOTool()
        Dim myFile As System.IO.StreamWriter
        myFile = New StreamWriter(General.programdata & "include.txt")
        myFile.Write(Format(Date.Now, "dd/MM/yy"))
        myFile.Close()

    End Sub

    ''' <summary>
    ''' Returns True only when the file's first line equals today's date formatted the same way
    ''' WriteDate2File writes it. A missing file or any read error returns False.
    ''' </summary>
    Private Function ReadDateFromFile() As Boolean
        Dim MyTools As IOTool = New IOTool()
        Dim MyReader As System.IO.StreamReader
        Try
            MyReader = New System.IO.StreamReader(General.programdata & "include.txt")

            Dim stringline As String

            stringline = MyReader.ReadLine()

            If stringline = Format(Date.Now, "dd/MM/yy") Then
                MyReader.Close()
                Return True
            Else
                MyReader.Close()
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' Owner is set so the modal dialog stays above this form.
        Dim aboutDialog As New frmDisclaim()
        aboutDialog.Owner = Me
        aboutDialog.ShowDialog()
    End Sub

    Private Sub mnuDBMan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDBMan.Click
        Dim maintenanceDialog As New dbMaintenance
        maintenanceDialog.Owner = Me
        maintenanceDialog.ShowDialog()
    End Sub

    Private Sub mnuWebUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWebUpdate.Click
        Dim MyDlgResult As Long
        Dim MyIOTool As New IOTool
        MyDlgResult = MsgBox(My.Resources.QstWant2Check4Updates, MsgBoxStyle.OkCancel, Assembly.GetExecutingAssembly().GetName().Name)
        ' MsgBox returns a MsgBoxResult, which is widened into the Long MyDlgResult for this
        ' comparison.
        If MyDlgResult = MsgBoxResult.Ok Then
            Try
                ' The program ends only once the updater has started. Application.Exit returns to
                ' this handler, and the message loop ends after the handler returns.
                Process.Start(General.programdata & "LiveUpdater.exe")
                Application.Exit()
            Catch ex As Exception
                MsgBox(My.Resources.InfLUEngineNotFound, MsgBoxStyle.Critical, Assembly.GetExecutingAssembly().GetName().Name)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs while no earlier tick is still printing. For each distinct order type, it collects that
    ''' type's rows with printed = 0, sorted by type and datum. It prints them as one pick list on
    ''' the printer that FindPrinter returns for the type, marks each order printed in the database,
    ''' and reloads orders.
    ''' </summary>
    Private Sub tmrPrinter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPrinter.Tick
        If IsPrinting = False Then
            IsPrinting = True

            Dim row As DataRow
            Dim oElements() As DataRow
            Dim rowTemplate As DataRow
            Dim MyTools As IOTool
            Dim printerName As String
            Dim MyPrinterTable As New DataTable
            Dim OrderCopyTable As DataTable = IOTool.SelectDistinct(General.MyDs.Tables("orders"), New String() {"type"})
            MyPrinterTable = General.MyDs.Tables("orders")
            Dim MyDatatable As DataTable = MyPrinterTable.Clone

            Try
                For Each row In OrderCopyTable.Rows
                    ' Single quotes in the type are doubled so the value stays one string literal
                    ' inside the DataTable.Select filter expression.
                    oElements = MyPrinterTable.Select("type ='" & row.Item("type").ToString.Replace("'", "''") & "' and printed = 0", "type, datum")
                    ' MyDatatable is a schema-only Clone of orders and is reused for each type, so
                    ' it is cleared before the next batch is imported.
                    MyDatatable.Clear()
                    If oElements.Length > 0 Then

                        printerName = FindPrinter(row.Item("type").ToString)
                        For Each rowTemplate In oElements
                            MyDatatable.ImportRow(rowTemplate)
                        Next
                        Logon2PickDBase(My.Settings.Picktemplate, MyDatatable)
                        Dim Repopties2 As PrintOptions = Me.crPickReportDocument.PrintOptions
                        Repopties2.PrinterName = printerName
                        PrintPicklist2Printer()
                        Repopties2.Dispose()

                        '==============================================================================
                        'MARK THE ORDERS TO PRINTED IN THE DATABASE, NOT IN THE MEMDS!
                        '==============================================================================
                        For Each rowTemplate In oElements
                            ' The printed flag is changed in the database, not in the in-memory
                            ' table. The refill below is what makes the next Select see these
                            ' orders as printed.
                            ChangePrintStatusSQL(CInt(rowTemplate("Ordernummer")))
                        Next
                        '==============================================================================
                        'Clear the existing records before inserting the new batch.
                        '==============================================================================
                        If Not IsNothing(General.MyDs.Tables("orders")) Then General.MyDs.Tables("orders").Clear()
                        ' Reloading after each printed type keeps MyPrinterTable current for the
                        ' remaining types of OrderCopyTable, which was built once before the loop.
                        Me.myDataAdapter.Fill(General.MyDs, "orders")
                        MyPrinterTable = General.MyDs.Tables("orders")
                    End If
                Next

            Catch ex As Exception
                MsgBox(ex.ToString())
            Finally
                ' Resetting the flag in Finally lets the next tick run even after a print error.
                IsPrinting = False
                OrderCopyTable.Dispose()
                MyPrinterTable.Dispose()
                MyTools = Nothing
                MyPickDs.Dispose()
                MyPickDs.Dispose()
                row = Nothing
                oElements = Nothing
                MyDatatable.Dispose()
                crPickReportDocument.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clearing the box also empties CustInfo, so a later print does not reuse customer text from
    ''' an earlier invoice.
    ''' </summary>
    Private Sub chkInvoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvoice.CheckedChanged
        If chkInvoice.Checked = True Then
            txtCustInfo.Enabled = True
        Else
            txtCustInfo.Enabled = False
            txtCustInfo.Text = ""
            CustInfo = ""
        End If
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' The help file name has no folder, so it is looked up relative to the process's current
        ' location.
        Help.ShowHelp(Me, "DWS_help.chm")
    End Sub

End Class
