Imports System.IO
Imports Xunit

Namespace Program

    ''' <summary>The jobs of the main window's menus.</summary>
    <Collection("Server")>
    Public Class MenuTests
        ''' <summary>
        ''' The test framework hands in the fixture of the "Server" collection. All tests of that
        ''' collection share it, so they share its database and main window and run one at a time.
        ''' </summary>
        Private ReadOnly S As Server
        ''' <summary>
        ''' This picture beside the program is the file that the options dialog's file chooser is
        ''' answered with.
        ''' </summary>
        Private Shared ReadOnly Logo As String = Path.Combine(Application.StartupPath, "afbeeldingprog.jpg")

        Public Sub New(ByVal server As Server)
            S = server
        End Sub

        <Fact>
        Public Sub PrintMonitorPrintsPickListsAndMarksTheLinesPrinted()
            ' Every existing line is marked printed first, so the monitor has only the lines this
            ' test adds to print.
            Server.Execute("UPDATE orders SET printed = 1")
            ' Kitchen lines are sent to the printer named PDF, whose output PrintedSince reads
            ' back.
            Server.Execute("UPDATE categories SET printer = 'PDF' WHERE categoryname = 'Kitchen'")
            Server.AddOrderLine("24", "Kitchen", "Goulash")
            S.ShowTab(0)
            ' since and seen limit the checks below to the printing and the messages that come
            ' after this point.
            Dim since As Date = Now, seen As Integer = S.Messages().Count
            S.Run(Sub()
                      ' A 500 ms interval lets the monitor print soon after it is started.
                      S.Item(Of Timer)("tmrPrinter").Interval = 500
                      ' The same menu item starts the monitor here and stops it at the end of the
                      ' test. Each click shows a message box, which is answered with OK.
                      S.Item(Of MenuItem)("mnuStartPrintMon").PerformClick()
                  End Sub, Dialogs.Reply(DialogResult.OK))
            Assert.Equal(Server.Texts.GetString("InfPrintmonEnabled"), S.Messages().Last())
            Assert.Contains("Goulash", Server.PrintedSince(since))
            ' WaitFor polls until the monitor has set the printed flag on the line.
            Assert.True(Server.WaitFor(Function() Convert.ToBoolean(Server.Scalar("SELECT printed FROM orders WHERE prodname = 'Goulash'"))))
            ' A line of a category that is not in the list goes to the default printer.
            Server.AddOrderLine("24", "Bar", "Mojito")
            S.ShowTab(0)
            Assert.True(Server.WaitFor(Function() Convert.ToBoolean(Server.Scalar("SELECT printed FROM orders WHERE prodname = 'Mojito'"))))
            ' Only messages after seen are searched: none may mention an exception from printing
            ' the Bar line.
            Assert.DoesNotContain(S.Messages().Skip(seen), Function(m) m.Contains("Exception"))
            S.Run(Sub() S.Item(Of MenuItem)("mnuStartPrintMon").PerformClick(), Dialogs.Reply(DialogResult.OK))
            Assert.Equal(Server.Texts.GetString("InfPrintmonDisabled"), S.Messages().Last())
            ' The monitor's timer is read on the window's thread through Run.
            Assert.False(S.Run(Function() S.Item(Of Timer)("tmrPrinter").Enabled))
        End Sub

        ''' <summary>Opens the options dialog and hands it to the work, which saves or cancels it.</summary>
        Private Sub WithOptions(ByVal work As Action(Of Form))
            ' Every window other than the options form goes to this answer, which chooses Logo,
            ' such as the file chooser that btnZoekAfbProg opens.
            Dim choose As Action(Of Form, String) = Server.ChoosingFile(Logo)
            S.Run(Sub() S.Item(Of MenuItem)("mnuOpties").PerformClick(), Sub(f, text) If f.Name = "OptionsForm" Then work(f) Else choose(f, text))
        End Sub

        <Fact>
        Public Sub OptionsLoadAndSaveCompanyInvoiceTextPictureAndCompletePick()
            ' The original name and invoice text are kept so that the Finally block can put them
            ' back.
            Dim loaded As String = Nothing, name As String = Nothing, invoice As String = Nothing
            WithOptions(Sub(f)
                            name = Dialogs.Find(Of TextBox)(f, "txtBedrijfsnaam").Text
                            invoice = Dialogs.Find(Of TextBox)(f, "txtInvoicetext").Text
                            ' Name, port and invoice template are joined with "|" so that one
                            ' assertion checks all three loaded values.
                            loaded = name & "|" & Dialogs.Find(Of TextBox)(f, "txtPortNum").Text & "|" & Dialogs.Find(Of ComboBox)(f, "cmbInvTemplate").Text
                            Dialogs.Find(Of TextBox)(f, "txtBedrijfsnaam").Text = "Chez Test"
                            Dialogs.Find(Of TextBox)(f, "txtInvoicetext").Text = "Merci"
                            Dialogs.Find(Of Button)(f, "btnZoekAfbProg").PerformClick()
                            Dialogs.Find(Of CheckBox)(f, "chkComplMandatory").Checked = True
                            ' The interval box is set through Text. The value 40 comes back as a
                            ' timer interval of 40000.
                            Dialogs.Find(Of Control)(f, "numPrintInterval").Text = "40"
                            ' An emptied port box only asks for a restart.
                            Dim port As TextBox = Dialogs.Find(Of TextBox)(f, "txtPortNum")
                            port.Text = ""
                            ' Setting Text raises no validation, so OnValidating is raised by
                            ' hand. The empty port gives InfPleaseRestart. The port is then set
                            ' back to 10200 so the saved port does not change.
                            Server.Raise(port, "OnValidating", New ComponentModel.CancelEventArgs())
                            port.Text = "10200"
                            Dialogs.Find(Of Button)(f, "btnSave").PerformClick()
                        End Sub)
            Try
                Assert.Equal("My Restaurant|10200|invoiceA4.rpt", loaded)
                Assert.Equal("Chez Test", S.Run(Function() S.Item(Of Label)("lblCompanyName").Text))
                Assert.Contains(Server.Texts.GetString("InfPleaseRestart"), S.Messages())
                Assert.Equal(40000, S.Run(Function() S.Item(Of Timer)("tmrPrinter").Interval))
                Assert.NotNull(S.Run(Function() S.Item(Of PictureBox)("picCompany").Image))
                Assert.Equal("Merci", Server.Scalar("SELECT factuurtekst FROM generalsettings"))
                ' The stored picture is checked by length: one byte more than the file.
                Assert.Equal(New FileInfo(Logo).Length + 1, DirectCast(Server.Scalar("SELECT afbeeldingprog FROM generalsettings"), Byte()).Length)
                ' The stored settings tell the next start to load the new picture.
                Assert.True(New DigiWaiterServer.My.MySettings().PicChanged)
                ' With the pick list to be complete, a table whose lines are not ready is not billed.
                Server.AddOrderLine("25", "Kitchen", "Stew")
                ' A waiter client joins under the name Complete. Printing table 25, whose Stew
                ' line is not ready, is refused with TABLEINCOMPLETE because a complete pick is
                ' now required.
                Using waiter As New Waiter
                    Assert.Equal("JOIN", waiter.Ask("CONNECT|Complete"))
                    Assert.Equal("TABLEINCOMPLETE|25", waiter.Ask("PRINT|25"))
                    S.Leave(waiter, "Complete")
                End Using
            Finally
                ' The options are opened a second time to restore the name and invoice text and to
                ' clear the complete-pick box, so later tests of the shared server see them as
                ' before.
                WithOptions(Sub(f)
                                Dialogs.Find(Of TextBox)(f, "txtBedrijfsnaam").Text = name
                                Dialogs.Find(Of TextBox)(f, "txtInvoicetext").Text = invoice
                                Dialogs.Find(Of CheckBox)(f, "chkComplMandatory").Checked = False
                                Dialogs.Find(Of Button)(f, "btnSave").PerformClick()
                            End Sub)
            End Try
        End Sub

        <Fact>
        Public Sub PartnerBrandingNeedsItsPasswordAndShowsThePartnerLogo()
            Dim partnerLogo As String = Path.Combine(Application.StartupPath, "partner.jpg")
            ' One password is taken on each pass: the wrong one first, then the one the partner
            ' window accepts.
            Dim tries As New Queue(Of String)({"wrong", "turnover"})
            Try
                For Each attempt As Integer In {1, 2}
                    WithOptions(Sub(f)
                                    ' The answer in use is kept, so every window other than the
                                    ' partner window is still answered as before.
                                    Dim partner As Action(Of Form, String) = S.Answer
                                    S.Answer = Sub(p, text)
                                                   If p.Name <> "frmPartner" Then
                                                       partner(p, text)
                                                   ElseIf Not Dialogs.Find(Of Button)(p, "btnSave").Visible Then
                                                       Dialogs.Enter(p, "txtPassword", tries.Dequeue(), "btnLogin")
                                                   Else
                                                       Dialogs.Find(Of TextBox)(p, "txtWebAddress").Text = "www.partner.example"
                                                       Dialogs.Find(Of Button)(p, "btnOpenPartnerLogo").PerformClick()
                                                       Dialogs.Find(Of Button)(p, "btnSave").PerformClick()
                                                       p.DialogResult = DialogResult.OK
                                                   End If
                                               End Sub
                                    ' The partner window is reached by raising the key-ups Alt+X
                                    ' and then Alt+P on the options form.
                                    Server.Raise(f, "OnKeyUp", New KeyEventArgs(Keys.Alt Or Keys.X))
                                    Server.Raise(f, "OnKeyUp", New KeyEventArgs(Keys.Alt Or Keys.P))
                                    ' The options dialog itself is cancelled, so only the partner
                                    ' settings are saved.
                                    f.DialogResult = DialogResult.Cancel
                                End Sub)
                    Assert.Equal(attempt = 2, File.Exists(partnerLogo))
                Next
                Assert.NotNull(S.Run(Function() S.Item(Of PictureBox)("picPartner").Image))
            Finally
                ' The partner logo is deleted even when an assertion fails, so the next run starts
                ' without it.
                File.Delete(partnerLogo)
            End Try
        End Sub

        <Fact>
        Public Sub MaintenanceCompactsTheDatabaseAndDeletesTheOrdersOfTheChosenDates()
            ' A line ten days old is the one chosen for deletion. The fresh line must survive.
            Dim day As Date = Today.AddDays(-10)
            Server.AddOrderLine("26", "Drinks", "Ancient ale", day)
            Server.AddOrderLine("26", "Drinks", "Fresh ale")
            S.Run(Sub() S.Item(Of MenuItem)("mnuDBMan").PerformClick(),
                  Sub(f, text)
                      If f.Name <> "dbMaintenance" Then
                          f.DialogResult = DialogResult.OK
                          Return
                      End If
                      ' The database is compacted first. Then only the old day is selected and
                      ' deleted, and Cancel closes the window.
                      Dialogs.Find(Of Button)(f, "btnCompAndRepair").PerformClick()
                      Dialogs.Find(Of MonthCalendar)(f, "MonthCalendar1").SetSelectionRange(day, day)
                      Dialogs.Find(Of Button)(f, "btnDelete").PerformClick()
                      f.DialogResult = DialogResult.Cancel
                  End Sub)
            Assert.Contains("Database rebuild!", S.Messages())
            Assert.Contains("Records deleted!", S.Messages())
            ' No digiwaiter2.mdb file is left in the folder after the compaction.
            Assert.False(File.Exists(Path.Combine(Server.Folder, "digiwaiter2.mdb")))
            Assert.Equal(0L, Server.Scalar("SELECT count(*) FROM orders WHERE prodname = 'Ancient ale'"))
            Assert.Equal(1L, Server.Scalar("SELECT count(*) FROM orders WHERE prodname = 'Fresh ale'"))
        End Sub

        <Fact>
        Public Sub StatisticsNeedThePasswordAndReportTheChosenDates()
            Server.AddOrderLine("27", "Kitchen", "Counted soup")
            ' The dates go back over the year's end.
            Dim first As Date = New Date(Today.Year, 1, 1).AddDays(-2)
            Server.AddOrderLine("27", "Kitchen", "Old year soup", first.AddDays(1))
            ' The login window is given the shipped password. Every other window is closed with
            ' OK.
            S.Run(Sub() S.Item(Of MenuItem)("mnuStats").PerformClick(), Sub(f, text) If f.Name = "frmLogin" Then Dialogs.Enter(f, "txtKey", "digiwaiter", "btnLogin") Else f.DialogResult = DialogResult.OK)
            Dim report As String = S.Run(Function()
                                             ' The reports window is still open when the click
                                             ' returns, so it is found among the open forms and is
                                             ' printed, read and closed in the same Run.
                                             Dim reports As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.Name = "frmReports")
                                             Dialogs.Find(Of MonthCalendar)(reports, "MonthCalendar1").SetSelectionRange(first, Today)
                                             Dialogs.Find(Of Button)(reports, "btnPrint").PerformClick()
                                             ' The text of the viewer's first child holds the
                                             ' report's name, its parameters and its lines.
                                             Dim text As String = Dialogs.Find(Of Control)(reports, "crvwReports").Controls(0).Text
                                             reports.Close()
                                             Return text
                                         End Function)
            Assert.Contains("Stats.rpt", report)
            Assert.Contains("FromDate: " & first.ToString(), report)
            Assert.Contains("Counted soup", report)
            Assert.Contains("Old year soup", report)

            ' Every login window gets the wrong password, so the last message is the refusal.
            S.Run(Sub() S.Item(Of MenuItem)("mnuStats").PerformClick(), Sub(f, text) If f.Name = "frmLogin" Then Dialogs.Enter(f, "txtKey", "wrong", "btnLogin") Else f.DialogResult = DialogResult.OK)
            Assert.Equal(Server.Texts.GetString("InfNoAccess2Module"), S.Messages().Last())
        End Sub

        <Fact>
        Public Sub AboutAndDisclaimerShowTheDisclaimerAndFullVersionSaysNotRegistered()
            ' Both menu items show a window whose Label1 holds the disclaimer. Each one is read
            ' and then closed with OK.
            For Each menu As String In {"mnuAbout", "mnuDisclaimer"}
                Dim text As String = Nothing
                S.Run(Sub() S.Item(Of MenuItem)(menu).PerformClick(),
                      Sub(f, title)
                          text = Dialogs.Find(Of Label)(f, "Label1").Text
                          f.DialogResult = DialogResult.OK
                      End Sub)
                Assert.Contains("No other warranties", text)
            Next
            Dim registration As String = S.Run(Function()
                                                   S.Item(Of MenuItem)("mnuFV").PerformClick()
                                                   ' PerformClick has returned with the registration
                                                   ' window still open, so it is found among the open
                                                   ' forms. Single also checks that exactly one is
                                                   ' open.
                                                   Dim form As Form = Application.OpenForms.OfType(Of SQLTools.frmScheduler)().Single()
                                                   ' The window's first control is the label that holds
                                                   ' its message.
                                                   Dim text As String = form.Controls(0).Text
                                                   form.Close()
                                                   Return text
                                               End Function)
            Assert.Contains("not registered", registration)
        End Sub

        <Fact>
        Public Sub HelpOpensTheHelpFileInTheHelpViewer()
            ' The help viewer here only notes the file that it is given.
            Dim viewer As String = Path.Combine(Server.Folder, "viewer.sh"), shown As String = viewer & ".txt"
            ' The script writes its arguments into the shown file.
            File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & shown & """" & vbLf)
            ' The script must be executable to be started as the viewer.
            Process.Start("chmod", "+x """ & viewer & """").WaitForExit()
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
            S.Click("mnuHelp")
            Assert.True(Server.WaitFor(Function() File.Exists(shown)))
            ' The echoed argument may be quoted or relative, so it is trimmed and made full before
            ' it is compared.
            Dim helpFile As String = Path.GetFullPath(File.ReadAllText(shown).Trim().Trim(""""c))
            ' The help file is looked for in the current directory, and it must exist there.
            Assert.Equal(Path.Combine(Environment.CurrentDirectory, "DWS_help.chm"), helpFile)
            Assert.True(File.Exists(helpFile))
        End Sub

    End Class

End Namespace
