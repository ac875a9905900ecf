' Lets the user view and edit the server's options and writes them back on Save. On load,
' LoadSettings fills the controls from My.Settings and from the first "generalsettings" row of
' MyPrintDS, and records the loaded port, company name and invoice text. On Save, SaveSettings
' writes the controls back to My.Settings and to the shared My* variables, then pushes the print
' timer interval, company picture and company name into the owning MainForm. Chosen pictures and
' changed texts are written to the GeneralSettings row with MyID = 1 through the shared OleDb
' connection myConn, and FillGeneralSettings runs last. The form's Owner must be a MainForm,
' because SaveSettings casts it directly.
Imports SQLTools
Imports System.Reflection


Partial Public Class OptionsForm
    Private Databasename As String = "digiwaiter.mdb"
    Private Prefix As String = Application.StartupPath & "\"
    ''' <summary>
    ''' OldCompName and OldInvText hold the texts as loaded, so SaveSettings issues the text UPDATE
    ''' only when one of them was edited.
    ''' </summary>
    Private OldCompName As String
    Private OldInvText As String
    ''' <summary>
    ''' The port number as loaded, which the port's Validating handler compares against.
    ''' </summary>
    Private OrgPortNum As Int32

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub OptionsForm_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Alt+P or Alt+L opens frmPartner as a modal dialog.
        If e.Alt AndAlso (e.KeyCode = Keys.P Or e.KeyCode = Keys.L) Then
            frmPartner.ShowDialog()
        End If
    End Sub

    Private Sub OptionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim MyAssemblyName As AssemblyName
        MyAssemblyName = [Assembly].GetExecutingAssembly().GetName()
        lblversion.Text = String.Format("Version {0}.{1}.{2}", MyAssemblyName.Version.Major, MyAssemblyName.Version.Minor, MyAssemblyName.Version.Build)
        LoadSettings()


        ToolTip1.SetToolTip(picAfbPrint, My.Resources.Inf160X120Image)
        ToolTip1.SetToolTip(picAfbProg, My.Resources.Inf160X120Image)
        ToolTip1.SetToolTip(txtPortNum, My.Resources.InfPortHave2Match)
        ToolTip1.SetToolTip(txtInvoicetext, My.Resources.InfThisIsPrintedOnInvoice)
        ToolTip1.SetToolTip(numtxtVAT, My.Resources.ErrNumbersOnly)

    End Sub

    ''' <summary>
    ''' Saving continues after a failed image or text UPDATE, because those methods report database
    ''' errors in a message box instead of throwing.
    ''' </summary>
    Private Sub SaveSettings()
        My.Settings.Portnumber = txtPortNum.Text
        My.Settings.TaxPercentage = numtxtVAT.Text
        My.Settings.TaxDescription = txtVatDesc.Text
        My.Settings.TaxIncluded = chkVatIncluded.Checked
        My.Settings.CompletePick = chkComplMandatory.Checked
        My.Settings.InvoiceTemplate = CStr(cmbInvTemplate.SelectedItem)
        My.Settings.Picktemplate = CStr(cmbPickTemplate.SelectedItem)
        My.Settings.NoPicklists = numTxtPicklist.Text
        '#73 Print Interval
        My.Settings.PrintInterval = CInt(CDbl(numPrintInterval.Text) * 1000)
        MyVat = numtxtVAT.Text
        MyCompPick = chkComplMandatory.Checked
        MyTaxDesc = txtVatDesc.Text
        MyNoPicklists = CInt(numTxtPicklist.Text)
        MyTaxIncluded = chkVatIncluded.Checked
        MyInvoiceTemplate = CStr(cmbInvTemplate.SelectedItem)
        '#73 Print interval
        CType(Owner, MainForm).tmrPrinter.Interval = CInt(My.Settings.PrintInterval)
        ' Picture paths are filled only by the browse buttons, so a picture is written to the
        ' database only if one was chosen while this form was open.
        If Len(txtAfbPrint.Text) > 0 Then
            UpdateGeneralAfbeeldingPrint()
        End If
        If Len(txtAfbProg.Text) > 0 Then
            UpdateGeneralAfbeeldingProg()
            My.Settings.PicChanged = True
            CType(Owner, MainForm).picCompany.Image = picAfbProg.Image
        End If
        My.Settings.Save()
        ' Or evaluates both comparisons. A change to either text rewrites both columns in a single
        ' UPDATE.
        If OldCompName <> txtBedrijfsnaam.Text Or OldInvText <> txtInvoicetext.Text Then
            UpdateTexts(txtInvoicetext.Text, txtBedrijfsnaam.Text)
            CType(Owner, MainForm).lblCompanyName.Text = txtBedrijfsnaam.Text
        End If

        FillGeneralSettings()

    End Sub

    Private Sub LoadSettings()
        ' Any exception stops the remaining assignments and shows the full exception text. For
        ' example, a non-numeric Portnumber makes CInt throw, so the fields after it stay empty
        ' and OldCompName stays Nothing.
        Try
            txtPortNum.Text = My.Settings.Portnumber
            OrgPortNum = CInt(txtPortNum.Text)
            numtxtVAT.Text = My.Settings.TaxPercentage
            numTxtPicklist.Text = My.Settings.NoPicklists
            txtVatDesc.Text = My.Settings.TaxDescription
            chkVatIncluded.Checked = My.Settings.TaxIncluded
            cmbInvTemplate.SelectedItem = My.Settings.InvoiceTemplate
            cmbPickTemplate.SelectedItem = My.Settings.Picktemplate

            GetPhoto("afbeeldingprint", picAfbPrint)
            GetPhoto("afbeeldingprog", picAfbProg)

            ' This assumes generalsettings already holds at least one row. Rows(0) throws on an
            ' empty table, and the Catch below handles that.
            With MyPrintDS.Tables("generalsettings").Rows(0)
                txtBedrijfsnaam.Text = CStr(.Item("naam"))
                OldCompName = txtBedrijfsnaam.Text
                txtInvoicetext.Text = CStr(.Item("factuurtekst"))
                OldInvText = txtInvoicetext.Text
            End With
            chkComplMandatory.Checked = My.Settings.CompletePick
            '#73
            numPrintInterval.Text = CStr(My.Settings.PrintInterval / 1000)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub UpdateGeneralAfbeeldingPrint()
        Dim myString As String
        Dim myComm As OleDb.OleDbCommand
        ' OleDb binds ? parameters by position. The name "MyPicture1" is only used to look the
        ' parameter up again below.
        myString = "UPDATE GeneralSettings SET AfbeeldingPrint  = ? WHERE MyID = 1"
        myComm = New OleDb.OleDbCommand(myString)
        myComm.Connection = myConn
        myComm.Parameters.Add("MyPicture1", OleDb.OleDbType.Binary)
        ' When SavePhoto returns False, the column is set to NULL rather than keeping its old
        ' picture.
        If SavePhoto(txtAfbPrint.Text) Then
            myComm.Parameters("MyPicture1").Value = FotoResult
        Else
            myComm.Parameters("MyPicture1").Value = DBNull.Value
        End If
        ' The connection is opened only if it is closed, and it is closed again after the command
        ' whether or not the command succeeded. Only OleDbException is caught here, so other
        ' errors propagate to the caller.
        If myConn.State = ConnectionState.Closed Then
            myConn.Open()
        End If
        Try
            myComm.ExecuteNonQuery()
        Catch ex As OleDb.OleDbException
            MsgBox(ex.Message)
        End Try
        myComm.Connection.Close()
    End Sub

    Private Sub UpdateGeneralAfbeeldingProg()
        Dim myString As String
        Dim myComm As OleDb.OleDbCommand
        ' This mirrors the print-image update but writes AfbeeldingProg, and it catches every
        ' exception type.
        myString = "UPDATE GeneralSettings SET AfbeeldingProg  = ? WHERE MyID = 1"
        myComm = New OleDb.OleDbCommand(myString)
        myComm.Connection = myConn
        myComm.Parameters.Add("MyPicture1", OleDb.OleDbType.Binary)
        If SavePhoto(txtAfbProg.Text) Then
            myComm.Parameters("MyPicture1").Value = FotoResult
        Else
            myComm.Parameters("MyPicture1").Value = DBNull.Value
        End If
        If myConn.State = ConnectionState.Closed Then
            myConn.Open()
        End If
        Try
            myComm.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        myComm.Connection.Close()
    End Sub

    Private Sub UpdateTexts(ByVal NewInvText As String, ByVal NewCompName As String)
        Dim myComm As OleDb.OleDbCommand
        ' The parameters must be added in the same order as the ? placeholders: invoice text
        ' first, then name.
        Dim myString As String = "UPDATE GeneralSettings SET Factuurtekst = ?, Naam = ? WHERE MyID = 1"
        myComm = New OleDb.OleDbCommand(myString)
        myComm.Connection = myConn
        myComm.Parameters.AddWithValue("Factuurtekst", NewInvText)
        myComm.Parameters.AddWithValue("Naam", NewCompName)
        If myConn.State = ConnectionState.Closed Then
            myConn.Open()
        End If
        Try
            myComm.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        myComm.Connection.Close()
    End Sub

    ''' <summary>
    ''' Both browse buttons glow while the mouse is over them. A new Glow instance is created for
    ''' each event.
    ''' </summary>
    Private Sub MouseEnterEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnZoekAfbProg.MouseEnter, btnZoekAfbPrint.MouseEnter
        Dim ctlControl As Control = CType(sender, Control)
        Dim myGlow As New Glow
        myGlow.DoGlow(ctlControl, True)
    End Sub

    Private Sub MouseLeaveEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnZoekAfbProg.MouseLeave, btnZoekAfbPrint.MouseLeave
        Dim ctlControl As Control = CType(sender, Control)
        Dim myGlow As New Glow
        myGlow.DoGlow(ctlControl, False)
    End Sub

    Private Sub btnZoekAfbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoekAfbPrint.Click
        Dim dlg As New OpenFileDialog
        Dim filter As String
        ' Only .jpg and .bmp files are offered in the dialog.
        dlg.Filter = "jpg, bmp files|*.jpg;*.bmp"
        filter = dlg.Filter
        dlg.Title = My.Resources.InfJpgOrBmp

        Try
            If dlg.ShowDialog() = DialogResult.OK Then
                txtAfbPrint.Text = dlg.FileName
                ' Image.FromFile keeps the file open for as long as the image is in use, so the
                ' picture it replaces is disposed.
                If picAfbPrint.Image IsNot Nothing Then picAfbPrint.Image.Dispose()
                picAfbPrint.Image = System.Drawing.Image.FromFile(dlg.FileName)
                ' The picture is stretched to fill the box, so its aspect ratio is not kept.
                picAfbPrint.SizeMode = PictureBoxSizeMode.StretchImage
                picAfbPrint.Invalidate()
            End If

        Catch ex As Exception
            MsgBox(My.Resources.ErrLoadImage)
        End Try

    End Sub

    Private Sub btnZoekAfbProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoekAfbProg.Click
        Dim dlg As New OpenFileDialog
        Dim filter As String
        dlg.Filter = "jpg, bmp files|*.jpg;*.bmp"
        filter = dlg.Filter
        dlg.Title = My.Resources.InfJpgOrBmp

        Try
            If dlg.ShowDialog() = DialogResult.OK Then
                txtAfbProg.Text = dlg.FileName
                ' The old image is disposed for the same reason as in the print-picture handler,
                ' which releases the file it was loaded from.
                If picAfbProg.Image IsNot Nothing Then picAfbProg.Image.Dispose()
                picAfbProg.Image = System.Drawing.Image.FromFile(dlg.FileName)
                picAfbProg.SizeMode = PictureBoxSizeMode.StretchImage
                picAfbProg.Invalidate()
            End If

        Catch ex As Exception
            MsgBox(My.Resources.ErrLoadImage)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the file is under 100000 bytes. For example, 99999 bytes gives True and
    ''' 100000 gives False. OpenOrCreate creates an empty file for a missing path, whose length 0
    ''' yields True.
    ''' </summary>
    Public Function CheckPhotoLength(ByVal TargetFile As String) As Boolean
        Using tmpSourceFile As New IO.FileStream(TargetFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            If tmpSourceFile.Length < 100000 Then
                Return True
            End If
        End Using
        Return False

    End Function


    ''' <summary>
    ''' Nothing is written to settings or the database, because only SaveSettings persists values.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The settings are saved before the form closes, since the owner and the database are
        ' updated from the control values.
        SaveSettings()
        Me.Close()
    End Sub

    Private Sub OptionsForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The form is disposed as it closes, so this instance cannot be shown again.
        Me.Dispose(True)
    End Sub

    Private Sub txtPortNum_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPortNum.Validating
        ' Prompts only when the port differs from the value loaded. Val reads empty or
        ' non-numeric text as 0.
        If Val(txtPortNum.Text) <> OrgPortNum Then
            MsgBox(My.Resources.InfPleaseRestart)
        End If
    End Sub

    Private Sub numPrintInterval_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPrintInterval.TextChanged

    End Sub

    Private Sub lblPrintInterval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrintInterval.Click

    End Sub
End Class
