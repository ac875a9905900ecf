Imports System.Xml.Linq
Imports Xunit

Namespace Program

    ''' <summary>The waiter protocol, over TCP against the running server.</summary>
    <Collection("Server")>
    Public Class ProtocolTests
        ''' <summary>
        ''' xUnit gives every class in the "Server" collection the same Server instance. Server
        ''' state therefore carries over between tests, so each test joins under its own name and
        ''' leaves before it ends.
        ''' </summary>
        Private ReadOnly S As Server

        Public Sub New(ByVal server As Server)
            S = server
        End Sub

        Private Function Status() As String()
            ' Controls may only be read on the window's thread, so the status list is copied there
            ' through S.Run.
            Return S.Run(Function() S.Item(Of ListBox)("lstStatus").Items.Cast(Of String)().ToArray())
        End Function

        ''' <summary>An order for a table as a handheld sends it: one line a product, with its quantity and discount.</summary>
        Public Shared Function Order(ByVal table As String, ByVal ParamArray lines As Object()()) As String
            ' Each line array holds, in order, the article number, type, product name, quantity
            ' and discount. The product name is written to both prodname and item. unitprice,
            ' datum and vatpct stay empty, so the server has to fill them in. For example,
            ' Order("5", {1, "Drinks", "Cola", 2, 10}) gives
            ' ORDER|<NewDataSet><orders><tafel>5</tafel>…<qty>2</qty>…<discount>10</discount>…</orders></NewDataSet>
            ' on a single line, because formatting is disabled.
            Return "ORDER|" & New XElement("NewDataSet", lines.Select(Function(l) New XElement("orders",
                New XElement("tafel", table), New XElement("klant", ""), New XElement("type", l(1)), New XElement("prodname", l(2)),
                New XElement("qty", l(3)), New XElement("unitprice", ""), New XElement("datum", ""), New XElement("notitie", ""),
                New XElement("waiter", "Anna"), New XElement("artikelnummer", l(0)), New XElement("vatpct", ""),
                New XElement("discount", l(4)), New XElement("item", l(2))))).ToString(SaveOptions.DisableFormatting)
        End Function

        <Fact>
        Public Sub WaitersJoinTalkAndLeave()
            ' A handheld that has connected and says nothing yet keeps no other one waiting.
            Using silent As New Waiter, anna As New Waiter, bob As New Waiter, eve As New Waiter
                Assert.Equal("JOIN", anna.Ask("CONNECT|Anna"))
                ' A name that is already connected is refused. The same connection can still join
                ' afterwards under a free name.
                Assert.Equal("REFUSE", bob.Ask("CONNECT|Anna"))
                Assert.Equal("JOIN", bob.Ask("CONNECT|Bob"))
                ' A waiter already connected is told of each new join by a CHAT made of the
                ' joiner's name and the InfConnected text.
                Assert.Equal("CHAT|Bob" & Server.Texts.GetString("InfConnected"), anna.Receive())
                ' A name containing <data_end> is rejected with ILLEGALSTRING, and the connection
                ' is not joined.
                Assert.Equal("ILLEGALSTRING", eve.Ask("CONNECT|Eve<data_end>x"))
                Dim users As String() = bob.Ask("REQUESTUSERS|").Split("|"c)
                ' The reply lists the names and the LISTUSERS word in no fixed order, so both
                ' sides are sorted. A trailing separator would add an empty element and make the
                ' sequence unequal.
                Assert.Equal({"Anna", "Bob", "LISTUSERS"}, users.OrderBy(Function(u) u))

                bob.Send("CHAT|Table 3 wants the bill")
                ' Send does not wait for a reply, so the status list is polled every 100 ms for up
                ' to 30 seconds.
                Assert.True(Server.WaitFor(Function() Status().Contains("Bob: Table 3 wants the bill")))
                bob.Send("DANCE|now")
                ' An unknown command is logged as the InfUnknownMess text followed by the raw
                ' message.
                Assert.True(Server.WaitFor(Function() Status().Contains(Server.Texts.GetString("InfUnknownMess") & "DANCE|now")))

                bob.Send("DISCONNECT|")
                Assert.Equal("CHAT|Bob" & Server.Texts.GetString("InfDisconnected"), anna.Receive())
                Assert.Equal({"Anna"}, S.Connected())
                anna.Send("DISCONNECT|")
                ' Nobody is left to receive a disconnect notice, so the test polls the connected
                ' list until it is empty.
                Assert.True(Server.WaitFor(Function() S.Connected().Length = 0))
            End Using
        End Sub

        <Fact>
        Public Sub MenuAndCategoriesAreSent()
            Using anna As New Waiter
                Assert.Equal("JOIN", anna.Ask("CONNECT|Menu"))
                ' The split stops after the first separator, so any "|" inside the XML stays in
                ' the payload.
                Dim menu As String() = anna.Ask("REQMENU|").Split({"|"c}, 2)
                Assert.Equal("REQMENU", menu(0))
                Dim products As XElement() = XElement.Parse(menu(1)).Elements("products").ToArray()
                Assert.Contains("Cola", products.Select(Function(p) p.Element("ProdName").Value))
                Assert.Equal("REQCATEGORY|Drinks|Kitchen|", anna.Ask("REQCATEGORY|"))
                ' Leave waits until the name is gone from the list, so later tests do not see this
                ' connection.
                S.Leave(anna, "Menu")
            End Using
        End Sub

        <Fact>
        Public Sub OrderIsPricedFromProductsLowersStockAndIsClosed()
            Using anna As New Waiter
                Assert.Equal("JOIN", anna.Ask("CONNECT|Orders"))
                Assert.Equal("ORDERACCEPTED", anna.Ask(Order("5", {1, "Drinks", "Cola", 2, 10}, {2, "Kitchen", "Soup", 1, 0}, {3, "Drinks", "Beer", 3, 0})))
                Dim table As String() = anna.Ask("REQTABLE|5").Split({"|"c}, 2)
                Assert.Equal("REQTABLE", table(0))
                ' Prices are keyed by product name. Each product appears only once in table 5, so
                ' the dictionary gets no duplicate keys.
                Dim prices As Dictionary(Of String, String) = XElement.Parse(table(1)).Elements("Orderregel").ToDictionary(Function(l) l.Element("prodname").Value, Function(l) l.Element("unitprice").Value)
                ' The order leaves unitprice empty, so the price comes from products. The
                ' fixture's Cola costs 2.5, and with discount 10 that is 2.5 × 0.9 = 2.25.
                Assert.Equal("2.25", prices("Cola"))
                Assert.Equal("4", prices("Soup"))
                ' The fixture starts Cola at a stock of 10, and 10 − 2 ordered = 8.
                Assert.Equal(8.0, Server.Scalar("SELECT stock FROM products WHERE Artikelnummer = 1"))
                ' Beer starts at 2 and 3 are ordered. The stock stops at 0 instead of going
                ' negative, and the product is made unavailable.
                Assert.Equal(0.0, Server.Scalar("SELECT stock FROM products WHERE Artikelnummer = 3"))
                Assert.Equal(False, Server.Scalar("SELECT available FROM products WHERE Artikelnummer = 3"))
                ' Soup was seeded with a NULL stock, and ordering it leaves that NULL in place.
                Assert.Equal(DBNull.Value, Server.Scalar("SELECT stock FROM products WHERE Artikelnummer = 2"))
                ' A later order with two cola lines lowers the stock twice.
                Assert.Equal("ORDERACCEPTED", anna.Ask(Order("5", {1, "Drinks", "Cola", 1, 0}, {1, "Drinks", "Cola", 1, 0})))
                ' Each line lowers the stock separately: 8 − 1 − 1 = 6.
                Assert.Equal(6.0, Server.Scalar("SELECT stock FROM products WHERE Artikelnummer = 1"))
                ' An order for a product the server does not have is refused, and not accepted after all.
                Assert.Equal(Server.Texts.GetString("ErrRecOrder"), anna.Ask(Order("5", {99, "Drinks", "Water", 1, 0})))
                ' The connection still answers requests after the refused order.
                Assert.StartsWith("REQCATEGORY|", anna.Ask("REQCATEGORY|"))

                Dim pick As String = anna.Ask("IWANT2PICK|")
                Assert.StartsWith("IWANT2PICK|", pick)
                ' The reply carries order lines as XML, including the Soup line ordered for table
                ' 5 above.
                Assert.Contains("<prodname>Soup</prodname>", pick)

                Assert.Equal("TABLECLOSED|5", anna.Ask("CLOSE|5"))
                ' Once the table is closed, it has no open lines to send.
                Assert.Equal("EMPTYTABLE|5", anna.Ask("REQTABLE|5"))
                S.Leave(anna, "Orders")
            End Using
        End Sub

        <Fact>
        Public Sub PrintAndProceedGoToThePrinter()
            Using anna As New Waiter
                Assert.Equal("JOIN", anna.Ask("CONNECT|Printing"))
                Assert.Equal("ORDERACCEPTED", anna.Ask(Order("6", {2, "Kitchen", "Soup", 1, 0})))
                ' The time is taken before the request, so PrintedSince ignores PDFs from earlier
                ' tests.
                Dim since As Date = Now
                Assert.Equal("ORDERPRINTED|6", anna.Ask("PRINT|6"))
                Dim bill As String = Server.PrintedSince(since)
                Assert.Contains(Server.Texts.GetString("InfPleaseRegister"), bill)
                Assert.Contains("Soup", bill)
                ' A table without orders is answered with NOTHINGTOPRINT and the table number.
                Assert.Equal("NOTHINGTOPRINT|99", anna.Ask("PRINT|99"))
                since = Now
                ' PROCEED gets no reply, so the only evidence is the page that comes out of the
                ' printer.
                anna.Send("PROCEED|6")
                Assert.Contains("Table: 6 proceed to next course", Server.PrintedSince(since))
                S.Leave(anna, "Printing")
            End Using
        End Sub

        <Fact>
        Public Sub MutateRunsTheWaitersSqlOrReportsItsError()
            Using anna As New Waiter
                Assert.Equal("JOIN", anna.Ask("CONNECT|Mutating"))
                Assert.Equal("ORDERACCEPTED", anna.Ask(Order("7", {1, "Drinks", "Cola", 1, 0})))
                ' The SQL text is run as given, which is checked by reading the changed column
                ' straight from the database.
                Assert.Equal("YOUHAVEMUTATED|", anna.Ask("IWANT2MUTATE|UPDATE orders SET notitie = 'no ice' WHERE tafel = '7'"))
                Assert.Equal("no ice", Server.Scalar("SELECT notitie FROM orders WHERE tafel = '7'"))
                ' SQL that fails is reported as ERRORUPDATE|, and the connection stays usable.
                Assert.Equal("ERRORUPDATE|", anna.Ask("IWANT2MUTATE|UPDATE nowhere SET nothing = 1"))
                S.Leave(anna, "Mutating")
            End Using
        End Sub

        <Fact>
        Public Sub BroadcastReachesAllWaitersAndDeleteRemovesOne()
            Using anna As New Waiter, bob As New Waiter
                Assert.Equal("JOIN", anna.Ask("CONNECT|Anne"))
                Assert.Equal("JOIN", bob.Ask("CONNECT|Bert"))
                Assert.Equal("CHAT|Bert" & Server.Texts.GetString("InfConnected"), anna.Receive())
                ' The broadcast is sent through the main window's own controls on its thread, with
                ' the tab selected first, as a user would do it.
                S.Run(Sub()
                          S.Item(Of TabControl)("tabControl").SelectedIndex = 4
                          S.Item(Of TextBox)("txtBroadcast").Text = "Kitchen closes at ten"
                          S.Item(Of Button)("btnBroadcast").PerformClick()
                      End Sub)
                Assert.Equal("BROAD|" & Server.Texts.GetString("InfServer") & "Kitchen closes at ten", anna.Receive())
                Assert.Equal("BROAD|" & Server.Texts.GetString("InfServer") & "Kitchen closes at ten", bob.Receive())

                S.Run(Sub()
                          S.Item(Of TabControl)("tabControl").SelectedIndex = 0
                          Dim list As ListBox = S.Item(Of ListBox)("lstConnected")
                          list.SelectedItem = "Bert"
                          ' OnKeyDown is protected, so it is invoked through reflection to press
                          ' Delete on the selected entry. Dialogs.Reply(DialogResult.OK) answers
                          ' the window this raises.
                          GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New KeyEventArgs(Keys.Delete)})
                      End Sub, Dialogs.Reply(DialogResult.OK))
                ' The removed waiter is told TRYAGAIN, and the others get the usual disconnect
                ' notice.
                Assert.Equal("TRYAGAIN", bob.Receive())
                Assert.Equal("CHAT|Bert" & Server.Texts.GetString("InfDisconnected"), anna.Receive())
                Assert.Equal({"Anne"}, S.Connected())
                anna.Send("DISCONNECT|")
                Assert.True(Server.WaitFor(Function() S.Connected().Length = 0))
            End Using
        End Sub

    End Class

End Namespace
