Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite
Imports Xunit

Namespace Program

    <CollectionDefinition("Server")>
    Public Class ServerCollection
        Implements ICollectionFixture(Of Server)
    End Class

    ''' <summary>
    ''' The server as a user starts it: a fresh database in its data folder, then its Sub main (splash,
    ''' then the main window) on a thread of its own. Its modal windows go to Answer; by default the
    ''' splash is left to close by itself and every other window is answered No.
    ''' </summary>
    Public NotInheritable Class Server
        Implements IDisposable

        Public Shared ReadOnly Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "DigiWaiterServer")
        Public Shared ReadOnly Database As String = Path.Combine(Folder, "digiwaiter.mdb")
        Public Shared ReadOnly Texts As New Resources.ResourceManager("DigiWaiterServer.Resources", GetType(DigiWaiterServer.MainForm).Assembly)
        Public Shared ReadOnly DefaultAnswer As Action(Of Form, String) = Sub(f, text) If f.Name <> "Splash" Then f.DialogResult = DialogResult.No

        Public Property Answer As Action(Of Form, String) = DefaultAnswer
        Public Dialogs As Dialogs
        Public Form As Form
        Private ReadOnly _ui As New Thread(AddressOf RunProgram) With {.IsBackground = True}

        Public Sub New()
            If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
            Directory.CreateDirectory(Folder)
            For Each installed As String In {"afbeeldingprog.jpg", "LiveUpdater.exe"}
                File.Copy(Path.Combine(Application.StartupPath, installed), Path.Combine(Folder, installed))
            Next
            Execute(File.ReadAllText(Path.Combine(Application.StartupPath, "digiwaiter.sql")))
            Execute("INSERT INTO products VALUES (1, 'Cola', 2.5, 1, 1, 10, 0, 1, 'COLA'), (2, 'Soup', 4, 1, 2, NULL, 6, 0, 'SOUP'), (3, 'Beer', 3, 1, 1, 2, 0, 1, 'BEER');" &
                    "INSERT INTO employee (Name) VALUES ('Anna'); INSERT INTO memotext (memotext) VALUES ('No ice');")
            _ui.Start()
            Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of DigiWaiterServer.MainForm)().Any(Function(f) f.Visible), 60), "The main window did not open.")
            Form = Application.OpenForms.OfType(Of DigiWaiterServer.MainForm)().First()
            ' The window has loaded when the question about the print monitor has been answered.
            Assert.True(WaitFor(Function() Run(Function() Item(Of Label)("lblVal1").Visible)), "The main window did not load.")
        End Sub

        Private Sub RunProgram()
            Dialogs = New Dialogs(Sub(f, text) Answer.Invoke(f, text))
            GetType(DigiWaiterServer.MainForm).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        End Sub

        ''' <summary>Runs the work on the window's thread, answering with the given answer meanwhile.</summary>
        Public Sub Run(ByVal work As Action, Optional ByVal answer As Action(Of Form, String) = Nothing)
            Me.Answer = If(answer, DefaultAnswer)
            Try
                Form.Invoke(work)
            Finally
                Me.Answer = DefaultAnswer
            End Try
        End Sub

        Public Function Run(Of T)(ByVal work As Func(Of T)) As T
            Return DirectCast(Form.Invoke(work), T)
        End Function

        ''' <summary>The texts of the windows answered so far.</summary>
        Public Function Messages() As List(Of String)
            Return Run(Function() Dialogs.Messages.ToList())
        End Function

        Public Function Connected() As String()
            Return Run(Function() Item(Of ListBox)("lstConnected").Items.Cast(Of String)().ToArray())
        End Function

        ''' <summary>Disconnects the waiter and waits until the server has let it go.</summary>
        Public Sub Leave(ByVal waiter As Waiter, ByVal name As String)
            waiter.Send("DISCONNECT|")
            Assert.True(Server.WaitFor(Function() Not Connected().Contains(name)))
        End Sub

        ''' <summary>A control of the main window, or one of its components, by name.</summary>
        Public Function Item(Of T)(ByVal name As String) As T
            Return DirectCast(GetType(DigiWaiterServer.MainForm).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Form), T)
        End Function

        Public Sub Click(ByVal name As String, Optional ByVal answer As Action(Of Form, String) = Nothing)
            Run(Sub()
                    Dim target As Object = Item(Of Object)(name)
                    If TypeOf target Is MenuItem Then DirectCast(target, MenuItem).PerformClick() Else DirectCast(target, Button).PerformClick()
                End Sub, answer)
        End Sub

        ''' <summary>Opens the tab as a user does, so that the tab's own code runs even when it is open already.</summary>
        Public Sub ShowTab(ByVal index As Integer)
            Run(Sub()
                    Dim tabs As TabControl = Item(Of TabControl)("tabControl")
                    tabs.SelectedIndex = If(index = 4, 0, 4)
                    tabs.SelectedIndex = index
                End Sub)
        End Sub

        ''' <summary>Puts an order line in the database, as an earlier order would have.</summary>
        Public Shared Sub AddOrderLine(ByVal table As String, ByVal type As String, ByVal product As String, Optional ByVal day As Date = Nothing, Optional ByVal closed As Integer = 0)
            Execute(String.Format("INSERT INTO orders (tafel, type, prodname, qty, unitprice, datum, gesloten, waiter, artikelnummer, item) " &
                                  "VALUES ('{0}', '{1}', '{2}', 2, 2.5, '{3:yyyy-MM-dd HH:mm:ss}', {4}, 'Anna', 1, '{2}')", table, type, product, If(day = Nothing, Now, day), closed))
        End Sub

        ''' <summary>Clicks a cell of a grid, as the user's mouse does.</summary>
        Public Shared Sub ClickCell(ByVal grid As DataGrid, ByVal row As Integer, ByVal column As Integer)
            grid.Focus()
            Dim cell As Rectangle = grid.GetCellBounds(row, column)
            Raise(grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0))
        End Sub

        ''' <summary>Answers an input box with the text and every window with the result.</summary>
        Public Shared Function Answering(ByVal input As String, Optional ByVal result As DialogResult = DialogResult.OK) As Action(Of Form, String)
            Return Sub(f, text)
                       If f.GetType() Is GetType(Form) Then f.Controls.OfType(Of TextBox)().First().Text = input
                       f.DialogResult = result
                   End Sub
        End Function

        ''' <summary>Answers a file dialog with the file, and every other window with OK.</summary>
        Public Shared Function ChoosingFile(ByVal file As String) As Action(Of Form, String)
            Dim opened As Date = Date.MaxValue
            Return Sub(f, text)
                       Dim open As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Open")
                       If open Is Nothing Then
                           f.DialogResult = DialogResult.OK
                       ElseIf opened = Date.MaxValue Then
                           ' A user looks at the files first: Mono's dialog is still drawing their pictures.
                           opened = Now.AddSeconds(1)
                       ElseIf Now >= opened Then
                           opened = Date.MaxValue
                           ' The file name box is the one beside the "File name:" label.
                           Dim label As Label = f.Controls.OfType(Of Label)().First(Function(l) l.Text = "File name:")
                           f.Controls.OfType(Of ComboBox)().OrderBy(Function(c) Math.Abs(c.Top - label.Top)).First().Text = file
                           open.PerformClick()
                       End If
                   End Sub
        End Function

        ''' <summary>Raises an event of a control as the user's mouse or keyboard would.</summary>
        Public Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
            target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
        End Sub

        Public Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30) As Boolean
            Dim deadline As Date = Now.AddSeconds(seconds)
            Do Until condition()
                If Now > deadline Then Return False
                Thread.Sleep(100)
            Loop
            Return True
        End Function

        Public Shared Sub Execute(ByVal sql As String)
            Using connection As New SqliteConnection("Data Source=" & Database)
                connection.Open()
                Using command As New SqliteCommand(sql, connection)
                    command.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Public Shared Function Scalar(ByVal sql As String) As Object
            Using connection As New SqliteConnection("Data Source=" & Database)
                connection.Open()
                Using command As New SqliteCommand(sql, connection)
                    Return command.ExecuteScalar()
                End Using
            End Using
        End Function

        ''' <summary>The text of the next page that lands on the PDF printer, after the given time.</summary>
        Public Shared Function PrintedSince(ByVal since As Date) As String
            Dim folder As String = Environment.GetEnvironmentVariable("PDF_DIR")
            Dim page As FileInfo = Nothing
            WaitFor(Function()
                        page = New DirectoryInfo(folder).GetFiles("*.pdf").Where(Function(f) f.LastWriteTime >= since).OrderBy(Function(f) f.LastWriteTime).FirstOrDefault()
                        Return page IsNot Nothing
                    End Function, 120)
            Assert.NotNull(page)
            Thread.Sleep(500)
            Dim text As New Process With {.StartInfo = New ProcessStartInfo("pdftotext", """" & page.FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}}
            text.Start()
            Return text.StandardOutput.ReadToEnd()
        End Function

        ''' <summary>
        ''' Ends the server with its web update: the program closes, every waiter still connected is
        ''' told to quit, and the update program starts.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' The dialogs that the program leaves undisposed go while the window system still runs.
            Run(Sub() Array.ForEach(Form.OwnedForms, Sub(owned) owned.Dispose()))
            Using last As New Waiter
                Assert.Equal("JOIN", last.Ask("CONNECT|Last"))
                Click("mnuWebUpdate", Dialogs.Reply(DialogResult.OK))
                Assert.Equal("QUIT|", last.Receive())
            End Using
            Assert.True(_ui.Join(30000))
            Dim updater As String = Nothing
            Assert.True(WaitFor(Function()
                                    updater = Directory.GetDirectories("/proc").FirstOrDefault(Function(d) File.Exists(d & "/cmdline") AndAlso File.ReadAllText(d & "/cmdline").Contains("LiveUpdater.exe"))
                                    Return updater IsNot Nothing
                                End Function), "The update program did not start.")
            Process.GetProcessById(CInt(Path.GetFileName(updater))).Kill()
        End Sub

    End Class

End Namespace
