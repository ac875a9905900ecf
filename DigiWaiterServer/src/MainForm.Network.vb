Option Explicit Off

Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports EncLoginForm
Imports CrystalDecisions.CrystalReports.engine
Imports CrystalDecisions.Shared
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "network code"

    ''' <summary>
    ''' Sends the same text to every connected user, the sender included: each value in clients is
    ''' cast to UserConnection and written to. SendToClients, by contrast, skips the user who caused
    ''' the message.
    ''' </summary>
    Private Sub Broadcast(ByVal strMessage As String)
        Dim aClient As DictionaryEntry
        For Each aClient In clients
            Dim aUser As UserConnection = CType(aClient.Value, UserConnection)
            aUser.SendData(strMessage)
        Next
    End Sub

    ''' <summary>
    ''' Empty input sends nothing. Clients get the text prefixed with "BROAD|" and the server label,
    ''' while the local status list shows the same text without the protocol prefix. The box is
    ''' cleared only after a send.
    ''' </summary>
    Private Sub btnBroadcast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBroadcast.Click
        If txtBroadcast.Text <> "" Then
            Broadcast("BROAD|" & My.Resources.InfServer & txtBroadcast.Text)
            UpdateStatusBar(My.Resources.InfServer & txtBroadcast.Text)
            txtBroadcast.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Removes the user only from the lstConnected list. The entry in clients is removed afterwards
    ''' by the DISCONNECT case of OnLineReceived. Any exception is logged, not raised, so the caller
    ''' goes on either way.
    ''' </summary>
    Private Sub DisconnectUser(ByVal sender As UserConnection)

        Try
            UpdateStatusBar(sender.Name & My.Resources.InfDisconnected)

            ' With one entry left, the only client is the one leaving, so there is nobody to tell.
            If clients.Count > 1 Then
                SendToClients("CHAT|" & sender.Name & My.Resources.InfDisconnected, sender)
            End If
            RemoveClient(sender.Name)

        Catch ex As Exception
            Log(ex.ToString, LogWriter)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the background thread started in MainForm_Load. It binds to every local interface on
    ''' PORT_NUM and blocks in AcceptTcpClient for each new caller. A socket that is only accepted
    ''' is not yet in clients: that happens when it sends CONNECT and ConnectUser accepts the name.
    ''' </summary>
    Private Sub DoListen()

        Try
            listener = New TcpListener(System.Net.IPAddress.Any, PORT_NUM)
            ' The loop only ends through a SocketException, for example when MainForm_Closing
            ' calls listener.Stop() while AcceptTcpClient is waiting. That exception is logged and
            ' the thread returns.
            listener.Start()
            While True
                Dim r As New UserConnection(listener.AcceptTcpClient())
                ' From here on, every line this connection sends reaches OnLineReceived with the
                ' connection as sender.
                AddHandler r.LineReceived, AddressOf OnLineReceived
            End While
        Catch e As System.Net.Sockets.SocketException
            Log(e.ToString, LogWriter)
        End Try

    End Sub

    Private Sub MainForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        crPickReportDocument = New ReportDocument

        crReportDocument = New ReportDocument

        VatpctTableAdapter.Connection = OleDbConnection1
        VatpctTableAdapter.Fill(DigiwaiterDataSet.vatpct)

        Me.Text = Me.Text + " V" + Application.ProductVersion

        ' For example, a chat panel 200 pixels high gives a list 170 pixels high.
        lstStatus.Height = NPChat.Height * 0.85            'Listbox height is 85% of panel
        ' The port must be read before the listener thread starts below. If the setting is not a
        ' number, TryParse leaves PORT_NUM at 0, and the listener then binds to a port the
        ' operating system picks.
        Integer.TryParse(My.Settings.Portnumber, PORT_NUM)
        MyVat = My.Settings.TaxPercentage
        MyLanguage = My.Settings.Language
        MyCompPick = My.Settings.CompletePick
        MyTaxDesc = My.Settings.TaxDescription
        MyTaxIncluded = My.Settings.TaxIncluded
        MyInvoiceTemplate = My.Settings.InvoiceTemplate
        MyNoPicklists = CInt(My.Settings.NoPicklists)
        ' Timer intervals are in milliseconds, so the setting is taken as milliseconds.
        tmrPrinter.Interval = CInt(My.Settings.PrintInterval)

        'Start listener thread
        listenerThread = New Thread(AddressOf DoListen)
        ' A background thread does not keep the process alive once the form has closed, even while
        ' it is still blocked in AcceptTcpClient.
        listenerThread.IsBackground = True
        listenerThread.Start()
        lblIP.Text = My.Resources.InfHost & System.Net.Dns.GetHostName & "-" & My.Resources.InfPort & PORT_NUM.ToString
        UpdateStatusBar(My.Resources.InfListenerStarted)


        Connect2Database()
        FillDbase()
        FillDataGrid1()
        FillGeneralSettings()
        ' FillGeneralSettings must run first, because it fills the table read here. Row 0 is read
        ' directly, so an empty GeneralSettings table throws at this point, outside any Try.
        Dim myrow As DataRow = MyPrintDS.Tables("GeneralSettings").Rows(0)
        lblCompanyName.Text = myrow("naam")
        'PICTURE STUFF


        Try

            ' When the picture has changed, it is reloaded through GetPhoto and the flag is reset.
            ' Otherwise the copy saved under programdata is shown.
            If My.Settings.PicChanged = True Then
                GetPhoto("afbeeldingprog", picCompany)
                My.Settings.PicChanged = False
            Else
                Dim myTool As New IOTool
                ' The copy keeps no hold on the file, which is closed here even when it holds no picture.
                Using myStream As New System.IO.FileStream(programdata & "\afbeeldingprog.jpg", IO.FileMode.Open), myBitmap As New Bitmap(myStream)
                    picCompany.Image = New Bitmap(myBitmap)
                End Using
            End If

        Catch ex As Exception
            ' A failure on either path only shows a message. Loading of the form goes on without
            ' the picture.
            MsgBox(My.Resources.ErrLoadImage, MsgBoxStyle.Critical, Reflection.Assembly.GetExecutingAssembly.GetName.Name)
        End Try


        FillListView()
        SetupPickGrids("categorie", dgPick, 1)
        SetUpNoGrid()
        ' The question is asked at every start, and only a Yes starts tmrPrinter.
        If MsgBox(My.Resources.QstLoadPrintMon, MsgBoxStyle.YesNo, "Print Monitor") = MsgBoxResult.Yes Then
            tmrPrinter.Enabled = True
            mnuStartPrintMon.Checked = True

        End If

        ' SetUpNoGrid, called just above, has already assigned Val1, so by this point the labels
        ' are filled and shown.
        If Not IsNothing(Val1) Then
            lblVal1.Text = Val1
            lblReg.Visible = True
            lblVal1.Visible = True
        End If

        FillConfigDataSet()

        If IsPartner = True Then
            mnuHomepage.Visible = False


            Try
                ' The same copy-then-close pattern as the company picture, here for the file named
                ' in PartnerLogo in the startup folder.
                Using myStream As New System.IO.FileStream(Application.StartupPath & "\" & My.Settings.PartnerLogo, IO.FileMode.Open), myBitmap As New Bitmap(myStream)
                    picPartner.Image = New Bitmap(myBitmap)
                End Using

                ' An image wider than 120 or higher than 90 pixels is stretched into the box, and
                ' anything smaller is centered. For example, 200×80 is stretched because of its
                ' width.
                If picPartner.Image.Height > 90 Or picPartner.Image.Width > 120 Then
                    picPartner.SizeMode = PictureBoxSizeMode.StretchImage
                Else
                    picPartner.SizeMode = PictureBoxSizeMode.CenterImage
                End If
                picPartner.Invalidate()
            Catch ex As Exception
                MsgBox(My.Resources.ExPartnerLogoLoadError)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Joins every address the local host name resolves to, one per line. For two addresses A and B
    ''' the result is A, a newline, then B. With an empty address list the loop never runs and the
    ''' function returns Nothing.
    ''' </summary>
    Private Function GetLocalIP() As String

        Dim strHostName As String = System.Net.Dns.GetHostName()
        Dim iphe As System.Net.IPHostEntry = System.Net.Dns.GetHostByName(strHostName)
        Dim strLocalIP As String
        ' Check for the returned address
        Dim i As Integer
        For i = 0 To iphe.AddressList.Length - 1
            If i >= 1 Then
                strLocalIP = strLocalIP & vbNewLine
            End If

            strLocalIP = strLocalIP & iphe.AddressList(i).ToString


        Next
        Return strLocalIP

    End Function

    ''' <summary>
    ''' Answers only the asking client, with "LISTUSERS" followed by "|name" for each entry in
    ''' clients, in the order clients enumerates them. For example, users Ann and Bob give
    ''' "LISTUSERS|Ann|Bob".
    ''' </summary>
    Private Sub ListUsers(ByVal sender As UserConnection)
        UpdateStatusBar(My.Resources.InfSendListUser1 & sender.Name & My.Resources.InfSendListUser2)
        Dim aClient As DictionaryEntry
        Dim aUser As UserConnection
        Dim result As String = "LISTUSERS"
        For Each aClient In clients
            aUser = CType(aClient.Value, UserConnection)
            result = result & "|" & aUser.Name
        Next
        ReplyToSender(result, sender)
    End Sub

    ''' <summary>
    ''' Assigns Val1 to Val3, and MainForm_Load then shows Val1 in lblVal1.
    ''' </summary>
    Private Sub SetUpNoGrid()
        Try
            Val1 = "Free4All"
            Val2 = "Registered"
            Val3 = "Registered"

        Catch ex As Exception
            Log(ex.ToString, LogWriter)
            tmrEierwekker.Enabled = True
            lblFV.Text = My.Resources.InfUnregisteredVersion
            MsgBox(My.Resources.InfUnregisteredVersion2, MsgBoxStyle.Information, Reflection.Assembly.GetExecutingAssembly.GetName.Name)

        End Try

    End Sub

    ''' <summary>
    ''' thingsToFind is inserted as a regular expression, so any metacharacters in it keep their
    ''' regex meaning. Each "(?=,?)" is a lookahead on an optional comma and so always succeeds. The
    ''' middle alternative therefore matches expr anywhere: for "x" in "axb" the result is True.
    ''' </summary>
    Private Function CheckIllegalString(ByVal thingsToFind As String, ByVal StringToSearch As String) As Boolean

        Dim expr As String = thingsToFind
        Dim myRegex As String = _
           "(^" & _
           expr & _
           "(?=,?))|((?=,?)" & _
           expr & _
           "(?=,?))|((?=,?)" & _
           expr & _
           "$)"
        Dim rgx As New Regex(myRegex)
        ' Returns True at the first match. With no match the loop ends and the function falls
        ' through, returning its default of False.
        For Each match As Match In rgx.Matches(StringToSearch)
            Return True
        Next
    End Function

#End Region

#Region "Threadsafe status updating"

    ''' <summary>
    ''' This and the helpers below share one pattern. From a worker thread they call themselves
    ''' again through Invoke, and Invoke waits until the UI thread has run the call. On the UI
    ''' thread they touch the control directly.
    ''' </summary>
    Private Sub RefreshControl(ByVal MyControl As Control)

        If Me.InvokeRequired Then
            Me.Invoke(New DelegateRefreshHelper(AddressOf RefreshControl), New Object() {MyControl})
        Else
            MyControl.Refresh()
        End If

    End Sub

    Private Sub DisplayText(ByVal MyText As String)

        If Me.InvokeRequired Then
            Me.Invoke(New DelegateTextHelper(AddressOf DisplayText), New Object() {MyText})
        Else
            ' Refresh repaints at once, so the text shows even while the UI thread is busy with
            ' other work.
            StatusBar1.Text = MyText
            StatusBar1.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' The ORDER case calls this from the receiving thread. The XML is parsed into OrderDS on the
    ''' UI thread. BeginInvoke then queues CallAddOrderLines and returns without waiting for it.
    ''' </summary>
    Private Sub UpdateViews(ByVal MyInput As String)

        If Me.InvokeRequired Then
            Try
                Me.Invoke(New DelegateTextHelper(AddressOf UpdateViews), New Object() {MyInput})
            Catch ex As Exception
                ' On failure the waiter gets ErrRecOrder and Busy is cleared. Without that, every
                ' later ORDER would wait forever in the loop in OnLineReceived.
                ReplyToSender(My.Resources.ErrRecOrder, CurDigiOrder.Owner)
                CurDigiOrder.Busy = False
                MsgBox(ex.ToString)
            End Try
        Else
            If MyInput Is Nothing Then
                Exit Sub
            End If
            Try
                Dim Stream As New StringReader(MyInput)
                OrderDS = New DataSet
                OrderDS.ReadXml(Stream)
                Me.BeginInvoke(CallAddOrderLines)
                Exit Sub
            Catch ex As Exception
                ReplyToSender(My.Resources.ErrRecOrder, CurDigiOrder.Owner)
                CurDigiOrder.Busy = False
                Log(ex.ToString, LogWriter)
                MsgBox(ex.ToString)
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Appends a line to lstStatus. The status bar itself is set by DisplayText.
    ''' </summary>
    Private Sub UpdateStatusBar(ByVal statusMessage As String)

        If Me.InvokeRequired Then
            Me.Invoke(New DelegateTextHelper(AddressOf UpdateStatusBar), New Object() {statusMessage})
        Else
            lstStatus.Items.Add(statusMessage)
        End If

    End Sub

    ''' <summary>
    ''' Touches only the lstConnected list. The entry in clients is removed separately, in the
    ''' DISCONNECT case.
    ''' </summary>
    Private Sub RemoveClient(ByVal MyClient As String)

        If Me.InvokeRequired Then
            Me.Invoke(New DelegateTextHelper(AddressOf RemoveClient), New Object() {MyClient})
        Else
            lstConnected.Items.Remove(MyClient)
        End If

    End Sub

    Private Sub UpdateListBox(ByVal MyText As String)

        If Me.InvokeRequired Then
            Me.Invoke(New DelegateTextHelper(AddressOf UpdateListBox), New Object() {MyText})
        Else
            lstConnected.Items.Add(MyText)
        End If

    End Sub

    ''' <summary>
    ''' Because the work is done on the UI thread, one duplicate-name check and insert into clients
    ''' finishes before the next call starts. The name is added to clients before JOIN is sent.
    ''' SendToClients then skips the newcomer by that name, so only the others are told it joined.
    ''' </summary>
    Private Sub ConnectUser(ByVal userName As String, ByVal sender As UserConnection)

        If Me.InvokeRequired Then
            Try
                Me.Invoke(New DelegateConnectUserHelper(AddressOf ConnectUser), New Object() {userName, sender})
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            If clients.Contains(userName) Then
                ReplyToSender("REFUSE", sender)
                ' This runs on the UI thread, so the form does not respond during the 2000 ms wait
                ' before the connection is closed.
                Thread.Sleep(2000)
                sender.Close()
            Else
                sender.Name = userName
                DisplayText(sender.Name & My.Resources.InfConnected)
                UpdateStatusBar(userName & My.Resources.InfConnected)
                UpdateListBox(userName)
                clients.Add(userName, sender)
                ReplyToSender("JOIN", sender)
                SendToClients("CHAT|" & sender.Name & My.Resources.InfConnected, sender)
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Each entry is the long time, the long date, then the message. Flush is called after every
    ''' line, so the file is up to date even if the process ends straight after.
    ''' </summary>
    Public Shared Sub Log(ByVal logMessage As String, ByVal w As TextWriter)
        ' Write a line to the text writer. '
        w.WriteLine("{0} {1} {2}", DateTime.Now.ToLongTimeString, DateTime.Now.ToLongDateString(), logMessage)
        ' Update the underlying file. '
        w.Flush()

    End Sub

    ''' <summary>
    ''' A line is "COMMAND|argument". It is split on "|", tokens(0) picks the case and tokens(1) is
    ''' the argument. A line with no "|" therefore throws in any case that reads tokens(1).
    ''' </summary>
    Private Sub OnLineReceived(ByVal sender As UserConnection, ByVal data As String)

        Dim tokens As String() = data.Split(New Char() {"|"c})
        Dim MenString As String
        Select Case tokens(0)

            Case "CONNECT"
                Log("Connect:" & tokens(1), LogWriter)
                ' A False result sends REFUSE and stops before the illegal-string check and
                ' ConnectUser.
                If Not CheckClientConnections(tokens(1)) Then
                    Log("GOING TO SEND REFUSE: " & tokens(1), LogWriter)
                    ReplyToSender("REFUSE", sender)
                    Exit Sub
                End If

                ' The whole received line is searched with Terminator, not just the user name. Any
                ' match sends ILLEGALSTRING instead of connecting.
                If CheckIllegalString(Terminator, data) = False Then
                    ConnectUser(tokens(1), sender)
                    PlaySound("DigiWaiterServer.ready.wav")
                Else
                    Log("ILLEGAL STRING", LogWriter)
                    ReplyToSender("ILLEGALSTRING", sender)
                End If


            Case "CHAT"
                ' Chat is shown only in the local status list and not passed on to other clients.
                ' Only tokens(1) is used, so "CHAT|hi|there" shows just "hi".
                UpdateStatusBar(sender.Name & ": " & tokens(1)) 'sent description to status
                DisplayText(My.Resources.InfChatReceived)
                PlaySound("DigiWaiterServer.pop.wav")

            Case "CLOSE"
                ' Only a True result sends TABLECLOSED. Otherwise the client gets no reply.
                If CloseTableSQL(tokens(1)) Then
                    ReplyToSender("TABLECLOSED|" & tokens(1), sender)
                    RefreshControl(dgOrder)
                End If

            Case "DISCONNECT"
                DisplayText(sender.Name & My.Resources.InfHasLeft)
                DisconnectUser(sender)
                Try
                    ' DisconnectUser has already removed the name from the visible list.
                    ' ContainsKey guards against a user that never got past CONNECT.
                    If clients.ContainsKey(sender.Name) Then
                        clients.Remove(sender.Name)
                    End If

                Catch ex As Exception
                End Try


            Case "PRINT"
                ' Resetting to 0 lets the completeness test below pass when MyCompPick is off.
                OpenOrders = 0

                ' Waits for any print already running to finish. DoEvents keeps messages flowing
                ' while this thread spins.
                While AlreadyPrinting = True
                    Application.DoEvents()
                End While
                If MyCompPick = True Then
                    OpenOrders = CheckTableCompleted(tokens(1))
                End If
                ' 0 compares equal to False, so any non-zero count from CheckTableCompleted counts
                ' as incomplete. For example, a result of 2 for table 5 sends "TABLEINCOMPLETE|5".
                If OpenOrders <> False Then
                    ReplyToSender("TABLEINCOMPLETE|" & tokens(1), sender)
                    DisplayText(StatusBar1.Text)
                    AlreadyPrinting = False
                    Exit Select
                End If
                DisplayText(sender.Name & My.Resources.InfIsPrinting)
                CreatePrintDataSet(tokens(1))
                ' CreatePrintDataSet has just refilled PRINT. No rows means NOTHINGTOPRINT. A
                ' failed Logon2DBase leaves the Select with no reply to the client.
                If MyPrintDS.Tables("PRINT").Rows.Count > 0 Then
                    If Not Logon2DBase(MyInvoiceTemplate) Then
                        Exit Select
                    End If
                    ' The text put in MyFv depends on the result of RabarberPrint: the
                    ' InfPleaseRegister resource when it is True, empty otherwise.
                    If RabarberPrint() Then
                        MyFv = My.Resources.InfPleaseRegister
                    Else
                        MyFv = ""
                    End If

                    Print2Printer()
                    DisplayText("")
                    ReplyToSender("ORDERPRINTED|" & tokens(1), sender)
                Else
                    ReplyToSender("NOTHINGTOPRINT|" & tokens(1), sender)
                    DisplayText("")
                End If

            Case "PROCEED"
                Try
                    IsPrinting = True
                    Dim myProceedTable As New PrintProceedTable("", tokens(1))
                Catch ex As Exception
                    MsgBox(ex.ToString)
                Finally
                    ' Finally clears IsPrinting even when the constructor throws.
                    IsPrinting = False
                End Try
                Exit Select
            Case "ORDER"

                ' One waiter's order at a time: the next one waits here until the flag is free.
                SyncLock CurDigiOrder
                    ' The lock is held while polling every 100 ms, so other ORDER lines wait on
                    ' the SyncLock itself. CurDigiOrder must not be Nothing, because SyncLock on
                    ' Nothing throws.
                    While CurDigiOrder.Busy = True
                        Thread.Sleep(100)
                    End While
                    CurDigiOrder.Busy = True
                End SyncLock
                ' Owner is set after the lock is released. The replies in UpdateViews and in the
                ' BackgroundWorker handlers are sent to this connection.
                CurDigiOrder.Owner = sender
                UpdateViews(tokens(1))

            Case "REQMENU"
                MenString = CreateStringFromDataset("menu")
                Console.WriteLine(MenString)
                ReplyToSender("REQMENU" & "|" & MenString, sender)

            Case "REQTABLE"
                Dim TabString As String = CreateXMLTableString(tokens(1))
                ' CreateXMLTableString returns an empty string both when the table has no open
                ' rows and when the read fails. The client sees either case as EMPTYTABLE.
                If TabString <> String.Empty Then
                    ReplyToSender("REQTABLE" & "|" & TabString, sender)
                Else
                    ReplyToSender("EMPTYTABLE" & "|" & tokens(1), sender)
                End If

            Case "REQUESTUSERS"
                ListUsers(sender)


            Case "IWANT2PICK"
                Dim PickTable As String = FillTotalPickDS()
                ReplyToSender("IWANT2PICK" & "|" & PickTable, sender)

            Case "IWANT2MUTATE"
                If UpdateOrderFromClientSQL(tokens(1)) Then
                    ReplyToSender("YOUHAVEMUTATED" & "|" & MenString, sender)
                    DisplayText(My.Resources.InfClient & sender.Name & My.Resources.InfChangedOrder)
                    ' Connect2Database sets dgOrder.DataSource, so it is run on the UI thread
                    ' through Invoke.
                    Me.Invoke(New DelegateHelper(AddressOf Connect2Database))
                Else
                    ReplyToSender("ERRORUPDATE" & "|", sender)
                End If

            Case "REQCATEGORY"
                Dim x As Integer
                ' Each category is followed by "|". For example, Drinks and Food give
                ' "REQCATEGORY|Drinks|Food|". MenString starts as Nothing, which concatenates as
                ' an empty string.
                For x = 0 To lstCategorie.Items.Count - 1
                    MenString = MenString & CStr(lstCategorie.Items(x)) & "|"
                Next
                ReplyToSender("REQCATEGORY" & "|" & MenString, sender)

            Case Else
                ' The whole received line is shown, not just the command token.
                UpdateStatusBar(My.Resources.InfUnknownMess & data)

        End Select

    End Sub

    ''' <summary>
    ''' RunWorkerCompleted calls this once the order lines have been saved.
    ''' </summary>
    Private Sub OrderAccepted(ByVal sender As UserConnection)
        ReplyToSender("ORDERACCEPTED", sender)
        DisplayText(My.Resources.InfNewOrderRec)
        PlaySound("DigiWaiterServer.notify.wav")

    End Sub

    ''' <summary>
    ''' Only "menu" is handled, and any other type returns Nothing. An empty Products table is
    ''' reloaded through FillConfigDataSet before the whole of MyDs is turned into XML.
    ''' </summary>
    Private Function CreateStringFromDataset(ByVal MyType As String) As String

        Dim Iotool As New IOTool

        Select Case MyType
            Case "menu"
                If MyDs.Tables("Products").Rows.Count = 0 Then
                    FillConfigDataSet()
                End If
                Return Iotool.CreateXMLString(MyDs)
        End Select

    End Function

    Private Sub CreatePrintDataSet(ByVal MyTable As String)

        Dim myconnect As New OleDb.OleDbConnection(myConn.ConnectionString)

        ' OleDb binds parameters by position, not by name. The unknown names d1 and d2 become
        ' parameters too, so the three values must be added in the order tafel, d1, d2. The dates
        ' are compared as zero-padded year-first text, so day 09 sorts before day 10.
        Dim sqlText As String = "SELECT * FROM ORDERS WHERE tafel = ? AND gesloten = 0 AND Format(DATUM, 'YYYY-MM-DD') >= d1 AND Format(DATUM, 'YYYY-MM-DD') <= d2"
        Dim myCmd As New OleDb.OleDbCommand(sqlText, myconnect)

        myCmd.CommandType = CommandType.Text
        ' A Nothing table is passed as an empty string.
        myCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@tafel", If(MyTable, String.Empty)))
        myCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@d1", Format(MonthCalendar1.SelectionStart, "yyyy-MM-dd")))
        myCmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@d2", Format(MonthCalendar1.SelectionEnd, "yyyy-MM-dd")))

        Dim da As New System.Data.OleDb.OleDbDataAdapter
        Dim tool As New IOTool

        da.SelectCommand = myCmd
        Try
            ' Clearing first keeps rows from an earlier print out of this one, since Fill adds to
            ' an existing table.
            If Not IsNothing(MyPrintDS.Tables("PRINT")) Then
                MyPrintDS.Tables("PRINT").Clear()
            End If
            da.Fill(MyPrintDS, "PRINT")

            For Each myrow As DataRow In MyPrintDS.Tables("PRINT").Rows
                ' Each row costs two more queries, through FindShortDesc and FindVAT, and each of
                ' those opens and closes myConn.
                myrow.Item("shortdesc") = FindShortDesc(myrow.Item("artikelnummer"))
                myrow.Item("vatpct") = FindVAT(myrow.Item("artikelnummer"))
            Next

        Catch ex As Exception
            Log(ex.ToString, LogWriter)
        End Try
        ' The connection is never opened here: Fill opens a closed connection itself and closes it
        ' again afterwards.
        myCmd.Connection.Close()
        myconnect.Close()
        myconnect = Nothing
        myCmd = Nothing
        tool = Nothing
    End Sub

    ''' <summary>
    ''' Returns False only when both files exist and Rabarber returns True. A missing file, a False
    ''' from Rabarber, or any exception all give True. The file names are relative, so they are
    ''' looked up in the current working directory.
    ''' </summary>
    Private Function RabarberPrint() As Boolean
        Try
            If IO.File.Exists("space.dat") = True And IO.File.Exists("shuttle.bin") = True Then
                Dim x As New SQLTools.frmScheduler("space.dat", "shuttle.bin")
                If x.Rabarber("space.dat", "shuttle.bin") = False Then
                    RabarberPrint = True
                End If
            Else
                RabarberPrint = True
            End If
        Catch ex As Exception
            Log(ex.ToString, LogWriter)
            RabarberPrint = True
        End Try

    End Function

End Class
