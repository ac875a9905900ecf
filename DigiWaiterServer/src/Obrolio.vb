' Prints three kinds of restaurant paperwork with System.Drawing.Printing: a table invoice, a pick
' list of ordered items and a one-line notice that a table should proceed to its next course. Each
' of the three print classes wraps its own PrintDocument and starts the job from its constructor.
' The document then raises BeginPrint (fonts are built and counters reset), PrintPage once per
' page (layout, drawing and HasMorePages), and EndPrint (fonts disposed and Printed set). Page
' numbers and the next-row index are fields, so each PrintPage call resumes where the previous
' page stopped. The pick list also copies each printed order number into General.PrintOrdernummer.
Imports DigiWaiterServer.General
''' <summary>
''' Prints an invoice from a DataTable. It shows a preview first and prints only if the user
''' confirms. The preview runs the full BeginPrint/PrintPage/EndPrint cycle once, and printing runs
''' it again.
''' </summary>
Public Class PrintInvoiceSpecial
    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach the BeginPrint, PrintPage and
    ''' EndPrint handlers to this document.
    ''' </summary>
    Private WithEvents _PDoc As System.Drawing.Printing.PrintDocument
    Private _Data As System.IO.StreamReader
    Private _currentPage As Integer = 0
    Private _headerFont As Font
    Private _bodyFont As Font
    Private _bodyBoldFont As Font
    Private _defaultBrush As Brush = Brushes.Black
    Private _defaultPen As Pen = New Pen(Brushes.Black, 0.25F)
    ''' <summary>
    ''' Rows are read in order by PrintPage using the columns "tafel", "qty", "unitprice" and
    ''' "item". Row 0 also supplies the table number on every page, so the table needs at least one
    ''' row whenever a page is drawn.
    ''' </summary>
    Private _SourcePrintTable As DataTable = New DataTable
    Private m_Height As Integer
    Private m_Width As Integer
    Private m_Leftmargin As Integer
    Private m_Topmargin As Integer
    Private m_Itemlength As Integer
    Private m_Showcategory As Boolean
    Private PrintOK As Boolean
    ''' <summary>
    ''' Index of the next row to print. It is carried from one PrintPage call to the next and set
    ''' back to 0 in BeginPrint.
    ''' </summary>
    Private CurRec As Integer = 0
    Public Sub New(ByVal MyPrintTable As System.Data.DataTable, ByVal MyPrinterName As String, ByVal MyPageHeight As Integer, ByVal MyPageWidth As Integer, ByVal MyLeftmargin As Integer, ByVal MyTopmargin As Integer, ByVal MyItemLength As Integer, ByVal MyShowCat As Boolean)
        Dim _previewDlg As PrintPreviewDialog
        Dim _printDlgResult As DialogResult

        ' This is set True only in EndPrint of a print, so it stays False if only the preview runs.
        Me.Printed = False

        ' Initialize the PrintDocument. 
        Me._PDoc = New System.Drawing.Printing.PrintDocument

        Me._SourcePrintTable = MyPrintTable
        Me._PDoc.DocumentName = "DigiWaiter Invoice"
        ' An empty name selects the default printer.
        Me._PDoc.PrinterSettings.PrinterName = If(MyPrinterName = "", Me._PDoc.PrinterSettings.PrinterName, MyPrinterName)

        ' Set the size of the page for this report.
        Me._PDoc.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("Custom", MyPageWidth, MyPageHeight)
        ' The same width and height given to the PaperSize, which uses hundredths of an inch,
        ' become the layout sizes used by PrintPage. The printer Graphics draws in that unit by
        ' default here, so the two agree.
        Me.m_Height = MyPageHeight
        Me.m_Width = MyPageWidth
        Me.m_Leftmargin = MyLeftmargin
        Me.m_Topmargin = MyTopmargin
        Me.m_Itemlength = MyItemLength
        Me.m_Showcategory = MyShowCat
        ' To preview the printout the PrintDocument is assigned to a 
        ' PrintPreviewDialog 
        _previewDlg = New PrintPreviewDialog()
        _previewDlg.Document = _PDoc

        ' ShowDialog blocks while the preview renders the pages. In that run EndPrint sees
        ' PrintAction.PrintToPreview.
        _printDlgResult = _previewDlg.ShowDialog()

        ' ...and printed when the preview is confirmed
        If (_printDlgResult = System.Windows.Forms.DialogResult.OK) Then
            ' A second print job. BeginPrint resets the page counter and CurRec, so the paper copy
            ' starts again from row 0 and page 1.
            _PDoc.Print()
        End If
        _previewDlg.Dispose()

    End Sub

    ''' <summary>
    ''' Draws one invoice page: a centred header at the top margin, the date, the table number and
    ''' the column headings, then as many item rows as fit, and a page-number footer. Each later
    ''' page repeats the header, date, table and headings before continuing from CurRec.
    ''' </summary>
    Private Sub _PDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles _PDoc.PrintPage
        Dim _headerText As String = "DigiWaiter Invoice "
        Dim _lineHeight As Single
        Dim _bodyRect As RectangleF
        Dim _linesPerBody, _currentLine As Integer
        Dim _topBody, _fontHeight, _footerTop As Single
        Dim _marginInfo As MarginInfo
        Dim _hdc As IntPtr
        Dim _headerHeight As Single
        Dim myrow As DataRow
        Dim _item As Decimal
        Dim _amount As Decimal
        Dim _unitprice As Decimal
        Dim _marginPen As Pen
        Dim _headerRect As System.Drawing.RectangleF
        Dim _footerRect As System.Drawing.RectangleF

        ' keep track of every page
        _currentPage += 1

        ' always use Win32 APIs to determine page margins, page dimensions 
        ' and printable area dimensions -- don't rely on the 
        ' PrintDocument.DefaultPageSettings property -- it is always wrong 
        ' for one or more of these properties 
        _hdc = e.Graphics.GetHdc()
        ' GetHdc locks the Graphics until ReleaseHdc is called. The Finally releases it even if
        ' MarginInfo throws, so the drawing below still works.
        Try
            _marginInfo = New MarginInfo(_hdc)
        Finally
            e.Graphics.ReleaseHdc(_hdc)
        End Try

        ' calc.  font heights 
        _headerHeight = _headerFont.GetHeight(e.Graphics)

        _fontHeight = _bodyFont.GetHeight(e.Graphics)


        ' the header rect encompasses the text from the top margin of the page to 
        ' (top margin + header height 
        _headerRect = New RectangleF(LeftMargin, TopMargin, Pagewidth, _headerHeight)
        ' The body starts under the header. Its height is Pageheight minus the header height and
        ' one body line, so header plus body end one line height above TopMargin + Pageheight.
        _bodyRect = New RectangleF(LeftMargin, _headerRect.Bottom, Pagewidth, Pageheight - _headerRect.Height - _fontHeight)

        ' the footer rect encompasses the last bit of bodyRect area 
        ' and a little more 
        _footerRect = New RectangleF(LeftMargin, _bodyRect.Bottom, Pagewidth, _fontHeight * 2)

        _marginPen = New Pen(Color.Black)
        _marginPen.DashStyle = Drawing2D.DashStyle.Solid
        centerText(e.Graphics, _headerText, _headerFont, _defaultBrush, _headerRect)

        _topBody = 0
        _currentLine = 1
       
        _currentLine = _currentLine + 1
        ' calculate the number of lines current page will hold 
        ' this calc is somewhat simple because of the simple header/body/footer 
        ' structure  
        _lineHeight = _fontHeight
        _linesPerBody = Convert.ToInt32(_bodyRect.Height / _lineHeight) - 1
        _topBody = getCurrentY(_currentLine, _bodyRect.Top, _lineHeight)
        e.Graphics.DrawString("Date :" & Now.ToShortDateString, _bodyFont, _defaultBrush, _bodyRect.Left, _topBody)

        '
        ' Print the body 
        ' 
        _currentLine = _currentLine + 1
        _topBody = getCurrentY(_currentLine, _bodyRect.Top, _lineHeight)
        ' The table number is always taken from the first row of the source table, whatever page
        ' is printing.
        e.Graphics.DrawString("Table :" & _SourcePrintTable.Rows(0)("tafel").ToString, _bodyFont, _defaultBrush, _bodyRect.Left, _topBody)

        _currentLine = _currentLine + 2
        _topBody = getCurrentY(_currentLine, _bodyRect.Top, _lineHeight)
        ' The headings use the same widths as the item lines (35, 5, 8, 8). Price and Amount are
        ' padded on the left so they right-align over the numbers. Courier New is monospaced, so
        ' equal character counts give equal widths.
        e.Graphics.DrawString(stretch("Description", " ", 35, "right") + " " + stretch("Qty", " ", 5, "right") + stretch("Price", " ", 8, "left") + stretch("Amount", " ", 8, "left"), _bodyFont, _defaultBrush, _bodyRect.Left, _topBody)

        _currentLine = _currentLine + 1
        '
        ' Make sure not to overrun physical page boundaries 
        '
        While _currentLine + 1 < _linesPerBody And CurRec < _SourcePrintTable.Rows.Count
            myrow = _SourcePrintTable.Rows(CurRec)
            CurRec = CurRec + 1
            _currentLine += 1
            _topBody = getCurrentY(_currentLine, _bodyRect.Top, _lineHeight)
            ' The row values convert implicitly to Decimal. A DBNull in qty or unitprice raises an
            ' exception here, because this handler has no Try.
            _item = myrow("qty")
            _unitprice = myrow("unitprice")
            ' Worked example: qty 3 and unitprice 2.50 give an amount of 7.50.
            _amount = _item * _unitprice
            ' stretch pads but never cuts, so an item name longer than 35 characters pushes the
            ' Qty, Price and Amount columns to the right on that line.
            e.Graphics.DrawString(stretch(myrow("item").ToString, " ", 35, "right") + " " + stretch(_item.ToString, " ", 5, "left") + stretch(_unitprice.ToString, " ", 8, "left") + stretch(_amount.ToString, " ", 8, "left"), _bodyFont, _defaultBrush, _bodyRect.Left, _topBody)

        End While

        '
        ' print the footer -- only a page number in this example 
        '
        centerText(e.Graphics, "Page " & _currentPage.ToString, _bodyFont, _defaultBrush, _footerRect)
        _marginPen.Dispose()

        '
        ' now test to see if we need to reprint again...
        '
        If CurRec < _SourcePrintTable.Rows.Count Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

    End Sub

    Private Function getCurrentY(ByVal currentLine As Integer, ByVal topMargin As Single, ByVal fontHeight As Single) As Single
        Return topMargin + (currentLine * fontHeight)
    End Function

    ''' <summary>
    ''' Runs at the start of every job, preview or print. It rebuilds the fonts that EndPrint
    ''' disposed and rewinds paging. GraphicsUnit.World makes the header and body font sizes follow
    ''' the Graphics units, not points.
    ''' </summary>
    Private Sub _PDoc_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _PDoc.BeginPrint
        _currentPage = 0
        CurRec = 0
        _headerFont = New Font("Arial", 10, FontStyle.Underline, GraphicsUnit.World)
        _bodyFont = New Font("Courier New", 8, GraphicsUnit.World)
        _bodyBoldFont = New Font("Courier New", 8, FontStyle.Bold)

    End Sub

    ''' <summary>
    ''' Disposes the fonts built in BeginPrint. Printed becomes True only after a real print job,
    ''' not after the preview run.
    ''' </summary>
    Private Sub _PDoc_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _PDoc.EndPrint
        _headerFont.Dispose()
        _bodyFont.Dispose()
        _bodyBoldFont.Dispose()
        If e.PrintAction <> Printing.PrintAction.PrintToPreview Then Printed = True

    End Sub

    Private Sub dumpRectF(ByVal rect As RectangleF)
    End Sub

    ''' <summary>
    ''' Draws the box with the shared 0.25-wide _defaultPen. CInt rounds each coordinate to the
    ''' nearest whole unit.
    ''' </summary>
    Private Sub drawRect(ByVal g As Graphics, ByVal p As Pen, ByVal left As Single, _
                         ByVal top As Single, ByVal width As Single, ByVal height As Single)

        ' just a convenience method when we need to draw a few similar boxes 
        g.DrawRectangle(_defaultPen, _
                        CInt(left), _
                        CInt(top), _
                        CInt(width), _
                        CInt(height))
    End Sub

    ''' <summary>
    ''' Centres the text both horizontally and vertically inside the rectangle. The header and the
    ''' footer page number use this.
    ''' </summary>
    Private Sub centerText(ByVal g As Graphics, ByVal t As String, ByVal f As Font, _
                        ByVal b As Brush, ByVal rect As RectangleF)

        Dim _format As StringFormat

        ' just a convenience method when we need to center text
        ' in a given rect. 
        _format = New StringFormat()
        _format.Alignment = StringAlignment.Center
        _format.LineAlignment = StringAlignment.Center

        g.DrawString(t, f, b, rect, _format)

    End Sub
    ''' <summary>
    ''' Trims spaces from both ends, then pads up to MyLength. "left" pads on the left, which
    ''' right-aligns the text; "right" pads on the right. Any other MyDir, or text already MyLength
    ''' or longer, returns the trimmed text unchanged. Example: ("12.5", " ", 8, "left") gives four
    ''' spaces then 12.5. On an exception a message box is shown and the function returns Nothing.
    ''' </summary>
    Public Function stretch(ByVal MyItem As String, ByVal pad As Char, ByVal MyLength As Integer, ByVal MyDir As String) As String
        Dim MyText As String = RTrim(LTrim(MyItem))
        Try
            If IsDBNull(MyText) Then
                stretch = ""
                Exit Function
            End If
            If Len(MyText) < MyLength Then
                If MyDir = "left" Then
                    MyText = MyText.PadLeft(MyLength, pad)
                Else
                    If MyDir = "right" Then
                        MyText = MyText.PadRight(MyLength, pad)
                    End If
                End If
            End If
            stretch = MyText
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' False from construction until EndPrint of a real print job sets it.
    ''' </summary>
    Public Property Printed() As Boolean
        Get
            Return PrintOK
        End Get
        Set(ByVal Value As Boolean)
            PrintOK = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by PrintPage for the body height. The constructor has already printed, so setting it
    ''' later changes nothing already printed.
    ''' </summary>
    Public Property Pageheight() As Integer
        Get
            Return m_Height
        End Get
        Set(ByVal MyHeight As Integer)
            m_Height = MyHeight
        End Set
    End Property

    Public Property Pagewidth() As Integer
        Get
            Return m_Width
        End Get
        Set(ByVal MyWidth As Integer)
            m_Width = MyWidth
        End Set
    End Property

    Public Property TopMargin() As Integer
        Get
            Return m_Topmargin
        End Get
        Set(ByVal MyTopM As Integer)
            m_Topmargin = MyTopM
        End Set
    End Property

    Public Property LeftMargin() As Integer
        Get
            Return m_Leftmargin
        End Get
        Set(ByVal MyLeftM As Integer)
            m_Leftmargin = MyLeftM
        End Set
    End Property
    Public Property ItemLength() As Integer
        Get
            Return m_Itemlength
        End Get
        Set(ByVal MyItemLength As Integer)
            m_Itemlength = MyItemLength
        End Set
    End Property
    Public Property ShowCategory() As Boolean
        Get
            Return m_Showcategory
        End Get
        Set(ByVal MyShowCat As Boolean)
            m_Showcategory = MyShowCat
        End Set
    End Property


End Class
''' <summary>
''' Prints a pick list straight to the printer with no preview. Each DataRow takes five body lines.
''' Row 0's "type" gives both the document name and the header, so the array must be non-empty.
''' </summary>
Public Class PrintItem
    Private WithEvents _PDoc As System.Drawing.Printing.PrintDocument
    Private _Data As System.IO.StreamReader
    Private _currentPage As Integer = 0
    Private _headerFont As Font
    Private _bodyFont As Font
    Private _bodyBoldFont As Font
    Private _defaultBrush As Brush = Brushes.Black
    Private _defaultPen As Pen = New Pen(Brushes.Black, 0.25F)
    Private _SourcePrintRows As DataRow()
    Private _SourcePrintTable As DataTable = New DataTable
    Private PrintOK As Boolean
    ''' <summary>
    ''' Index of the next row to print. It is saved at the end of each page so the next PrintPage
    ''' call resumes there, and reset in BeginPrint.
    ''' </summary>
    Private _currentItem As Integer
    Public Sub New(ByVal MySourcePrintRows As DataRow(), ByVal MyPrinter As String)

        Me.Printed = False

        ' Initialize the PrintDocument.

        Me._PDoc = New System.Drawing.Printing.PrintDocument

        Me._SourcePrintRows = MySourcePrintRows

        Me._PDoc.DocumentName = _SourcePrintRows(0)("type").ToString

        ' An empty name keeps the printer that the new PrintDocument chose by default.
        If MyPrinter.Length = 0 Then
            MyPrinter = Me._PDoc.PrinterSettings.PrinterName
        End If
        Me._PDoc.PrinterSettings.PrinterName = MyPrinter

        ' Printing starts inside the constructor. When it returns, Printed is True after the job's
        ' EndPrint, and General.PrintOrdernummer holds the order numbers.
        Me._PDoc.Print()

    End Sub

    ''' <summary>
    ''' Lays out a page measured from MarginBounds, not from fixed sizes. It draws the header, then
    ''' as many five-line row blocks as fit, records each row's order number, and prints a
    ''' page-number footer.
    ''' </summary>
    Private Sub _PDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles _PDoc.PrintPage
        Dim _headerText As String = "DigiWaiter PickList - " & _SourcePrintRows(0)("type").ToString
        Dim _xTable As Integer
        Dim _xRef As Integer = 0
        Dim _xDrinkCostprice As Integer = 0
        Dim _xDrinkDescription As Integer = 0
        Dim _xDrinkAmount As Integer = 0
        Dim _xLiqCostprice As Integer = 0
        Dim _xLiqDescription As Integer = 0
        Dim _xLiqAmount As Integer = 0
        Dim _xServCostprice As Integer = 0
        Dim _xServDescription As Integer = 0
        Dim _xServAmount As Integer = 0
        Dim _lineHeight As Single
        Dim _bodyRect As RectangleF
        Dim _linesPerBody, _currentLine As Integer
        Dim _topBody, _fontHeight, _footerTop As Single
        Dim _marginInfo As MarginInfo
        Dim _hdc As IntPtr
        Dim _headerHeight As Single
        Dim myrow As DataRow
        Dim _item As Decimal
        Dim _amount As Decimal
        Dim _unitprice As Decimal
        Dim _marginPen As Pen
        Dim _headerRect As System.Drawing.RectangleF
        Dim _footerRect As System.Drawing.RectangleF

        ' keep track of every page
        _currentPage += 1

        Dim _currentLeft As Single = 0
        Dim _CurrentRight As Single = 0
        Dim _CurrentTop As Single = 0
        Dim _currentBottom As Single = 0
        Dim _currentHeight As Single = 0
        Dim _currentWidth As Single = 0

        ' always use Win32 APIs to determine page margins, page dimensions 
        ' and printable area dimensions -- don't rely on the 
        ' PrintDocument.DefaultPageSettings property -- it is always wrong 
        ' for one or more of these properties 
        _hdc = e.Graphics.GetHdc()
        Try
            _marginInfo = New MarginInfo(_hdc)
        Finally
            e.Graphics.ReleaseHdc(_hdc)
        End Try

        ' define the header, body and footer dimensions 

        e.Graphics.PageUnit = Drawing.GraphicsUnit.Inch
        ' With Inch units and a 0.01 scale, one drawing unit is a hundredth of an inch, the same
        ' unit as MarginBounds. The fonts' World sizes also follow this scale.
        e.Graphics.PageScale = 0.01F

        ' Shifts all later drawing up and left by the margins MarginInfo reports. The layout left
        ' and top below also subtract these values.
        e.Graphics.TranslateTransform(-_marginInfo.Left, -_marginInfo.Top)

        _CurrentLeft = e.MarginBounds.Left - _marginInfo.Left
        _CurrentRight = e.MarginBounds.Right
        _CurrentTop = e.MarginBounds.Top - _marginInfo.Top
        _currentBottom = e.MarginBounds.Bottom


        ' Height runs from the adjusted top to MarginBounds.Bottom. Only the top and left are
        ' adjusted, so the height grows by the top value MarginInfo reports.
        _currentHeight = _currentBottom - _CurrentTop
        _currentWidth = _CurrentRight - _CurrentLeft

        ' calc.  font heights 
        _headerHeight = _headerFont.GetHeight(e.Graphics)

        _fontHeight = _bodyFont.GetHeight(e.Graphics)

        ' the header rect encompasses the text from the top margin of the page to 
        ' (top margin + header height 
        _headerRect = New RectangleF(_CurrentLeft, _CurrentTop, _currentWidth, _headerHeight)

        ' Same header/body/footer split as the invoice: the body is the remaining height minus one
        ' body line.
        _bodyRect = New RectangleF(_CurrentLeft, _headerRect.Bottom, _currentWidth, _currentHeight - _headerRect.Height - _fontHeight)

        ' the footer rect encompasses the last bit of bodyRect area 
        ' and a little more 
        _footerRect = New RectangleF(_CurrentLeft, _bodyRect.Bottom, _currentWidth, _fontHeight * 2)

        _marginPen = New Pen(Color.Black)

        _marginPen.DashStyle = Drawing2D.DashStyle.Solid
        centerText(e.Graphics, _headerText, _headerFont, _defaultBrush, _headerRect)

        ' calculate the number of lines current page will hold 
        ' this calc is somewhat simple because of the simple header/body/footer 
        ' structure  
        _lineHeight = _fontHeight
        _linesPerBody = Convert.ToInt32(_bodyRect.Height / _lineHeight) - 1

        ' Now, print the body 
        '
        _currentLine = 2
        _topBody = 0.0F

        ' make printer details global for usage in form
        If _currentItem = 0 Then
            General.PrintOrdernummer = New Integer(1000) {}
        End If
        ' A local copy of the row index. It is written back to _currentItem after the loop.
        Dim citem As Integer = _currentItem

        ' 
        ' Make sure not to overrun physical page boundaries 
        '
        ' Each row draws five lines, and all five must fit in the body.
        While _currentLine + 5 < _linesPerBody And citem < _SourcePrintRows.Length
            myrow = _SourcePrintRows(citem)
            citem = citem + 1
            ' A failure in one row shows a message box and the loop moves on to the next row. The
            ' lines already advanced for that row stay used.
            Try
                _currentLine += 1
                _topBody = getCurrentY(_currentLine, _bodyRect.Top, _lineHeight)
                ' Format "g" gives the general short date-and-time pattern. The date is padded
                ' with dots to 40 characters.
                e.Graphics.DrawString(stretch("Table: " & myrow("tafel").ToString, " ", 15, "right") + " " + stretch(Format(myrow("datum"), "g"), ".", 40, "right"), _bodyFont, _defaultBrush, _bodyRect.Left, _topBody)


                ' print waiter to call

                _currentLine += 1
                _topBody = getCurrentY(_currentLine, _bodyRect.Top, _lineHeight)
                ' The 25-unit indent is a quarter inch under the scale set above.
                e.Graphics.DrawString("Waiter:" & myrow("Waiter").ToString & " - " & stretch(myrow("notitie").ToString, " ", 40, "right"), _bodyFont, _defaultBrush, _bodyRect.Left + 25, _topBody)


                _currentLine += 1
                _topBody = getCurrentY(_currentLine, _bodyRect.Top, _lineHeight)
                e.Graphics.DrawString(stretch("Item no: " & myrow("Artikelnummer").ToString, " ", 15, "right") + " " + stretch(myrow("prodname").ToString, ".", 40, "right") + " - " + myrow("qty").ToString, _bodyFont, _defaultBrush, _bodyRect.Left + 25, _topBody)
                '
                ' instruct called item next part
                '
                _currentLine += 1
                _topBody = getCurrentY(_currentLine, _bodyRect.Top, _lineHeight)
                ' The note is printed again in the bold font, padded on the left to 50 characters.
                e.Graphics.DrawString(stretch(myrow("notitie").ToString, " ", 50, "left"), _bodyBoldFont, _defaultBrush, _bodyRect.Left + 25, _topBody)

                _currentLine += 1
                _topBody = getCurrentY(_currentLine, _bodyRect.Top, _lineHeight)
                ' The fifth line of the block is a separator rule from the indent to the body's
                ' right edge.
                e.Graphics.DrawLine(_marginPen, _bodyRect.Left + 25, _topBody, _bodyRect.Right, _topBody)


                ' The slot index equals the row's index in _SourcePrintRows. It is written only
                ' after the row's drawing has succeeded, so a row that failed leaves its slot at
                ' 0.
                General.PrintOrdernummer(citem - 1) = myrow("Ordernummer")
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

        End While
        _currentItem = citem
        If citem >= _SourcePrintRows.Length Then
            ' After the last row the array is cut to exactly one slot per row, with Preserve
            ' keeping the values. Example: 12 rows leave indexes 0 to 11.
            ReDim Preserve General.PrintOrdernummer(citem - 1)
        End If

        '
        ' print the footer -- only a page number in this example 
        '
        centerText(e.Graphics, "Page " & _currentPage.ToString, _bodyFont, _defaultBrush, _footerRect)
        _marginPen.Dispose()

        '
        ' now test to see if we need to reprint again...
        '
        If citem < _SourcePrintRows.Length Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False

        End If

    End Sub


    Private Function getCurrentY(ByVal currentLine As Integer, ByVal topMargin As Single, ByVal fontHeight As Single) As Single
        Return topMargin + (currentLine * fontHeight)
    End Function

    ''' <summary>
    ''' Larger fonts than the invoice's. Under the hundredth-of-an-inch scale, 32 and 16 World units
    ''' are 0.32 and 0.16 inch.
    ''' </summary>
    Private Sub _PDoc_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _PDoc.BeginPrint
        _currentPage = 0
        _currentItem = 0
        _headerFont = New Font("Arial", 32, FontStyle.Underline, GraphicsUnit.World)
        _bodyFont = New Font("Courier New", 16, GraphicsUnit.World)
        _bodyBoldFont = New Font("Courier New", 14, FontStyle.Bold)

    End Sub

    Private Sub _PDoc_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _PDoc.EndPrint
        _headerFont.Dispose()
        _bodyFont.Dispose()
        _bodyBoldFont.Dispose()
        ' This class never previews, so EndPrint marks the job printed unconditionally.
        Printed = True

    End Sub

    Private Sub dumpRectF(ByVal rect As RectangleF)
    End Sub

    Private Sub drawRect(ByVal g As Graphics, ByVal p As Pen, ByVal left As Single, _
                         ByVal top As Single, ByVal width As Single, ByVal height As Single)

        ' just a convenience method when we need to draw a few similar boxes 
        g.DrawRectangle(_defaultPen, _
                        CInt(left), _
                        CInt(top), _
                        CInt(width), _
                        CInt(height))
    End Sub

    Private Sub centerText(ByVal g As Graphics, ByVal t As String, ByVal f As Font, _
                        ByVal b As Brush, ByVal rect As RectangleF)

        Dim _format As StringFormat

        ' just a convenience method when we need to center text
        ' in a given rect. 
        _format = New StringFormat()
        _format.Alignment = StringAlignment.Center
        _format.LineAlignment = StringAlignment.Center

        g.DrawString(t, f, b, rect, _format)

    End Sub
    ''' <summary>
    ''' Same padding rule as the invoice's stretch: trim, then pad on the side named by MyDir, never
    ''' truncating.
    ''' </summary>
    Public Function stretch(ByVal MyItem As String, ByVal pad As Char, ByVal MyLength As Integer, ByVal MyDir As String) As String
        Dim MyText As String = RTrim(LTrim(MyItem))
        Try
            If IsDBNull(MyText) Then
                stretch = ""
                Exit Function
            End If
            If Len(MyText) < MyLength Then
                If MyDir = "left" Then
                    MyText = MyText.PadLeft(MyLength, pad)
                Else
                    If MyDir = "right" Then
                        MyText = MyText.PadRight(MyLength, pad)
                    End If
                End If
            End If
            stretch = MyText
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    Public Property Printed() As Boolean
        Get
            Return PrintOK
        End Get
        Set(ByVal Value As Boolean)
            PrintOK = Value
        End Set
    End Property

End Class

''' <summary>
''' Prints a single page telling staff that the named table should proceed to its next course.
''' </summary>
Public Class PrintProceedTable
    Private WithEvents _PDoc As System.Drawing.Printing.PrintDocument
    Private _Data As System.IO.StreamReader
    Private _currentPage As Integer = 0
    Private _headerFont As Font
    Private _bodyFont As Font
    Private _bodyBoldFont As Font
    Private _defaultBrush As Brush = Brushes.Black
    Private _defaultPen As Pen = New Pen(Brushes.Black, 0.25F)
    Private PrintOK As Boolean
    Private nTable As String
    Public Sub New(ByVal MyPrinter As String, ByVal MyTable As String)

        ' Initialize the PrintDocument.
        Me.Printed = False
        ' The table name is stored before Print because PrintPage reads Table while Print is
        ' running.
        Me.Table = MyTable

        Me._PDoc = New System.Drawing.Printing.PrintDocument

        Me._PDoc.DocumentName = "Proceed table:" & MyTable

        If MyPrinter.Length = 0 Then
            MyPrinter = Me._PDoc.PrinterSettings.PrinterName
        End If
        Me._PDoc.PrinterSettings.PrinterName = MyPrinter

        Me._PDoc.Print()


    End Sub

    ''' <summary>
    ''' Uses the same margin-based layout as the pick list but draws only the header, one message
    ''' line and the footer.
    ''' </summary>
    Private Sub _PDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles _PDoc.PrintPage
        Dim _headerText As String = "DigiWaiter TableInfo"
        Dim _xTable As Integer
        Dim _xRef As Integer = 0
        Dim _xDrinkCostprice As Integer = 0
        Dim _xDrinkDescription As Integer = 0
        Dim _xDrinkAmount As Integer = 0
        Dim _xLiqCostprice As Integer = 0
        Dim _xLiqDescription As Integer = 0
        Dim _xLiqAmount As Integer = 0
        Dim _xServCostprice As Integer = 0
        Dim _xServDescription As Integer = 0
        Dim _xServAmount As Integer = 0
        Dim _lineHeight As Single
        Dim _bodyRect As RectangleF
        Dim _linesPerBody, _currentLine As Integer
        Dim _topBody, _fontHeight, _footerTop As Single
        Dim _marginInfo As MarginInfo
        Dim _hdc As IntPtr
        Dim _headerHeight As Single
        Dim myrow As DataRow
        Dim _price As Decimal
        Dim _amount As Decimal
        Dim _unitprice As Decimal
        Dim _marginPen As Pen
        Dim _headerRect As System.Drawing.RectangleF
        Dim _footerRect As System.Drawing.RectangleF

        ' keep track of every page
        _currentPage += 1

        Dim _currentLeft As Single = 0
        Dim _CurrentRight As Single = 0
        Dim _CurrentTop As Single = 0
        Dim _currentBottom As Single = 0
        Dim _currentHeight As Single = 0
        Dim _currentWidth As Single = 0

        ' always use Win32 APIs to determine page margins, page dimensions 
        ' and printable area dimensions -- don't rely on the 
        ' PrintDocument.DefaultPageSettings property -- it is always wrong 
        ' for one or more of these properties 
        _hdc = e.Graphics.GetHdc()
        Try
            _marginInfo = New MarginInfo(_hdc)
        Finally
            e.Graphics.ReleaseHdc(_hdc)
        End Try

        ' define the header, body and footer dimensions 

        e.Graphics.PageUnit = Drawing.GraphicsUnit.Inch
        e.Graphics.PageScale = 0.01F

        ' Same origin shift as the pick list, using the margins MarginInfo reports.
        e.Graphics.TranslateTransform(-_marginInfo.Left, -_marginInfo.Top)

        _CurrentLeft = e.MarginBounds.Left - _marginInfo.Left
        _CurrentRight = e.MarginBounds.Right
        _CurrentTop = e.MarginBounds.Top - _marginInfo.Top
        _currentBottom = e.MarginBounds.Bottom


        _currentHeight = _currentBottom - _CurrentTop
        _currentWidth = _CurrentRight - _CurrentLeft

        ' calc.  font heights 
        _headerHeight = _headerFont.GetHeight(e.Graphics)

        _fontHeight = _bodyFont.GetHeight(e.Graphics)

        ' the header rect encompasses the text from the top margin of the page to 
        ' (top margin + header height 
        _headerRect = New RectangleF(_CurrentLeft, _CurrentTop, _currentWidth, _headerHeight)

        _bodyRect = New RectangleF(_CurrentLeft, _headerRect.Bottom, _currentWidth, _currentHeight - _headerRect.Height - _fontHeight)

        ' the footer rect encompasses the last bit of bodyRect area 
        ' and a little more 
        _footerRect = New RectangleF(_CurrentLeft, _bodyRect.Bottom, _currentWidth, _fontHeight * 2)

        _marginPen = New Pen(Color.Black)

        _marginPen.DashStyle = Drawing2D.DashStyle.Solid
        centerText(e.Graphics, _headerText, _headerFont, _defaultBrush, _headerRect)

        ' calculate the number of lines current page will hold 
        ' this calc is somewhat simple because of the simple header/body/footer 
        ' structure  
        _lineHeight = _fontHeight
        ' The line count is computed but unused, because only one body line is drawn.
        _linesPerBody = Convert.ToInt32(_bodyRect.Height / _lineHeight) - 1

        ' Now, print the body 
        '
        _topBody = 0.0F
        '

        _currentLine = 2
        ' The message sits two line heights below the header, like the first line of the other
        ' documents.
        _topBody = getCurrentY(_currentLine, _bodyRect.Top, _lineHeight)
        e.Graphics.DrawString("Table: " & Table & " proceed to next course", _bodyFont, _defaultBrush, _bodyRect.Left, _topBody)


        ' Always a single page, so PrintPage runs once per job.
        e.HasMorePages = False
        _marginPen.Dispose()


    End Sub


    Private Function getCurrentY(ByVal currentLine As Integer, ByVal topMargin As Single, ByVal fontHeight As Single) As Single
        Return topMargin + (currentLine * fontHeight)
    End Function

    ''' <summary>
    ''' _bodyBoldFont is created here and disposed in EndPrint.
    ''' </summary>
    Private Sub _PDoc_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _PDoc.BeginPrint
        _currentPage = 0
        _headerFont = New Font("Arial", 10, FontStyle.Underline, GraphicsUnit.World)
        _bodyFont = New Font("Courier New", 8, GraphicsUnit.World)
        _bodyBoldFont = New Font("Courier New", 8, FontStyle.Bold)

    End Sub

    ''' <summary>
    ''' Printed becomes True once the single page has been sent.
    ''' </summary>
    Private Sub _PDoc_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _PDoc.EndPrint
        _headerFont.Dispose()
        _bodyFont.Dispose()
        _bodyBoldFont.Dispose()
        Printed = True

    End Sub

    Private Sub dumpRectF(ByVal rect As RectangleF)
    End Sub

    Private Sub drawRect(ByVal g As Graphics, ByVal p As Pen, ByVal left As Single, _
                         ByVal top As Single, ByVal width As Single, ByVal height As Single)

        ' just a convenience method when we need to draw a few similar boxes 
        g.DrawRectangle(_defaultPen, _
                        CInt(left), _
                        CInt(top), _
                        CInt(width), _
                        CInt(height))
    End Sub

    Private Sub centerText(ByVal g As Graphics, ByVal t As String, ByVal f As Font, _
                        ByVal b As Brush, ByVal rect As RectangleF)

        Dim _format As StringFormat

        ' just a convenience method when we need to center text
        ' in a given rect. 
        _format = New StringFormat()
        _format.Alignment = StringAlignment.Center
        _format.LineAlignment = StringAlignment.Center

        g.DrawString(t, f, b, rect, _format)

    End Sub
    ''' <summary>
    ''' Same trim-and-pad rule as the other classes' stretch.
    ''' </summary>
    Public Function stretch(ByVal MyItem As String, ByVal pad As Char, ByVal MyLength As Integer, ByVal MyDir As String) As String
        Dim MyText As String = RTrim(LTrim(MyItem))
        Try
            If IsDBNull(MyText) Then
                stretch = ""
                Exit Function
            End If
            If Len(MyText) < MyLength Then
                If MyDir = "left" Then
                    MyText = MyText.PadLeft(MyLength, pad)
                Else
                    If MyDir = "right" Then
                        MyText = MyText.PadRight(MyLength, pad)
                    End If
                End If
            End If
            stretch = MyText
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    Public Property Printed() As Boolean
        Get
            Return PrintOK
        End Get
        Set(ByVal Value As Boolean)
            PrintOK = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by PrintPage during the constructor's Print call.
    ''' </summary>
    Public Property Table() As String
        Get
            Return nTable
        End Get
        Set(ByVal data As String)
            nTable = data
        End Set
    End Property

End Class

''' <summary>
''' A PrintDocument subclass that overrides the event methods instead of handling events. Each
''' override calls the base method, so outside subscribers are still raised. It prints one page with
''' fixed text.
''' </summary>
Public Class CustomPrintDocument

    Inherits System.Drawing.Printing.PrintDocument
    Dim dataToPrint As System.IO.StreamReader

    Public Sub New()
        MyBase.new()

    End Sub
    ''' <summary>
    ''' Stores the reader in dataToPrint for this document.
    ''' </summary>
    Public Sub SetDataToPrint(ByVal data As System.IO.StreamReader)
        dataToPrint = data
    End Sub
    Protected Overrides Sub OnBeginPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
        MyBase.OnBeginPrint(e)
    End Sub

    Protected Overrides Sub OnEndPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
        MyBase.OnEndPrint(e)

    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The base call raises PrintPage for any subscribers first. The fixed text is then drawn,
        ' and HasMorePages is forced to False afterwards, overriding whatever a subscriber set.
        MyBase.OnPrintPage(e)

        ' Using disposes the font after each page is drawn.
        Using testFont As New Font("Arial", 24)
            e.Graphics.DrawString("this is a test", testFont, Brushes.Black, 100, 100)
        End Using
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Passes through to the base so QueryPageSettings subscribers can still change each page's
    ''' settings.
    ''' </summary>
    Protected Overrides Sub OnQueryPageSettings(ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
        MyBase.OnQueryPageSettings(e)

    End Sub

End Class
