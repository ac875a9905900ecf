Partial Class OptionsForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents numPrintInterval As BelraLio.NumericTextBox
    Friend WithEvents lblPrintInterval As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbPickTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents numTxtPicklist As BelraLio.NumericTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents mainMenu As System.Windows.Forms.MainMenu

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblversion As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPortNum As System.Windows.Forms.TextBox
    Friend WithEvents picAfbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents picAfbProg As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAfbPrint As System.Windows.Forms.TextBox
    Friend WithEvents txtAfbProg As System.Windows.Forms.TextBox
    Friend WithEvents btnZoekAfbPrint As System.Windows.Forms.Button
    Friend WithEvents btnZoekAfbProg As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBedrijfsnaam As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtInvoicetext As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsForm))
        Me.pictureBox1 = New System.Windows.Forms.PictureBox
        Me.mainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.txtPortNum = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblversion = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.picAfbPrint = New System.Windows.Forms.PictureBox
        Me.picAfbProg = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAfbPrint = New System.Windows.Forms.TextBox
        Me.txtAfbProg = New System.Windows.Forms.TextBox
        Me.btnZoekAfbPrint = New System.Windows.Forms.Button
        Me.btnZoekAfbProg = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtBedrijfsnaam = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtInvoicetext = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkComplMandatory = New System.Windows.Forms.CheckBox
        Me.lblCompPick = New System.Windows.Forms.Label
        Me.numPrintInterval = New BelraLio.NumericTextBox
        Me.lblPrintInterval = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkVatIncluded = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtVatDesc = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.numtxtVAT = New BelraLio.NumericTextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbPickTemplate = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbInvTemplate = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.numTxtPicklist = New BelraLio.NumericTextBox
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAfbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAfbProg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pictureBox1
        '
        resources.ApplyResources(Me.pictureBox1, "pictureBox1")
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.TabStop = False
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'txtPortNum
        '
        resources.ApplyResources(Me.txtPortNum, "txtPortNum")
        Me.txtPortNum.Name = "txtPortNum"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblversion
        '
        resources.ApplyResources(Me.lblversion, "lblversion")
        Me.lblversion.Name = "lblversion"
        '
        'PictureBox4
        '
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'picAfbPrint
        '
        Me.picAfbPrint.BackColor = System.Drawing.SystemColors.Control
        Me.picAfbPrint.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.picAfbPrint, "picAfbPrint")
        Me.picAfbPrint.Name = "picAfbPrint"
        Me.picAfbPrint.TabStop = False
        '
        'picAfbProg
        '
        Me.picAfbProg.BackColor = System.Drawing.SystemColors.Control
        Me.picAfbProg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.picAfbProg, "picAfbProg")
        Me.picAfbProg.Name = "picAfbProg"
        Me.picAfbProg.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtAfbPrint
        '
        resources.ApplyResources(Me.txtAfbPrint, "txtAfbPrint")
        Me.txtAfbPrint.Name = "txtAfbPrint"
        '
        'txtAfbProg
        '
        resources.ApplyResources(Me.txtAfbProg, "txtAfbProg")
        Me.txtAfbProg.Name = "txtAfbProg"
        '
        'btnZoekAfbPrint
        '
        Me.btnZoekAfbPrint.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnZoekAfbPrint, "btnZoekAfbPrint")
        Me.btnZoekAfbPrint.Name = "btnZoekAfbPrint"
        Me.btnZoekAfbPrint.UseVisualStyleBackColor = False
        '
        'btnZoekAfbProg
        '
        Me.btnZoekAfbProg.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnZoekAfbProg, "btnZoekAfbProg")
        Me.btnZoekAfbProg.Name = "btnZoekAfbProg"
        Me.btnZoekAfbProg.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtBedrijfsnaam
        '
        resources.ApplyResources(Me.txtBedrijfsnaam, "txtBedrijfsnaam")
        Me.txtBedrijfsnaam.Name = "txtBedrijfsnaam"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtInvoicetext
        '
        resources.ApplyResources(Me.txtInvoicetext, "txtInvoicetext")
        Me.txtInvoicetext.Name = "txtInvoicetext"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'chkComplMandatory
        '
        resources.ApplyResources(Me.chkComplMandatory, "chkComplMandatory")
        Me.chkComplMandatory.Name = "chkComplMandatory"
        Me.ToolTip1.SetToolTip(Me.chkComplMandatory, resources.GetString("chkComplMandatory.ToolTip"))
        '
        'lblCompPick
        '
        resources.ApplyResources(Me.lblCompPick, "lblCompPick")
        Me.lblCompPick.Name = "lblCompPick"
        Me.ToolTip1.SetToolTip(Me.lblCompPick, resources.GetString("lblCompPick.ToolTip"))
        '
        'numPrintInterval
        '
        Me.numPrintInterval.IntegerOnly = False
        resources.ApplyResources(Me.numPrintInterval, "numPrintInterval")
        Me.numPrintInterval.Name = "numPrintInterval"
        Me.numPrintInterval.PositiveOnly = False
        Me.ToolTip1.SetToolTip(Me.numPrintInterval, resources.GetString("numPrintInterval.ToolTip"))
        '
        'lblPrintInterval
        '
        resources.ApplyResources(Me.lblPrintInterval, "lblPrintInterval")
        Me.lblPrintInterval.Name = "lblPrintInterval"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.chkVatIncluded)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtVatDesc)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.numtxtVAT)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'chkVatIncluded
        '
        resources.ApplyResources(Me.chkVatIncluded, "chkVatIncluded")
        Me.chkVatIncluded.Name = "chkVatIncluded"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtVatDesc
        '
        resources.ApplyResources(Me.txtVatDesc, "txtVatDesc")
        Me.txtVatDesc.Name = "txtVatDesc"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'numtxtVAT
        '
        Me.numtxtVAT.IntegerOnly = False
        resources.ApplyResources(Me.numtxtVAT, "numtxtVAT")
        Me.numtxtVAT.Name = "numtxtVAT"
        Me.numtxtVAT.PositiveOnly = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.numTxtPicklist)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.cmbPickTemplate)
        Me.Panel2.Controls.Add(Me.lblPrintInterval)
        Me.Panel2.Controls.Add(Me.numPrintInterval)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.cmbInvTemplate)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbPickTemplate
        '
        Me.cmbPickTemplate.Items.AddRange(New Object() {resources.GetString("cmbPickTemplate.Items"), resources.GetString("cmbPickTemplate.Items1")})
        resources.ApplyResources(Me.cmbPickTemplate, "cmbPickTemplate")
        Me.cmbPickTemplate.Name = "cmbPickTemplate"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'cmbInvTemplate
        '
        Me.cmbInvTemplate.Items.AddRange(New Object() {resources.GetString("cmbInvTemplate.Items"), resources.GetString("cmbInvTemplate.Items1"), resources.GetString("cmbInvTemplate.Items2")})
        resources.ApplyResources(Me.cmbInvTemplate, "cmbInvTemplate")
        Me.cmbInvTemplate.Name = "cmbInvTemplate"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'numTxtPicklist
        '
        Me.numTxtPicklist.IntegerOnly = False
        resources.ApplyResources(Me.numTxtPicklist, "numTxtPicklist")
        Me.numTxtPicklist.Name = "numTxtPicklist"
        Me.numTxtPicklist.PositiveOnly = False
        '
        'OptionsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblCompPick)
        Me.Controls.Add(Me.chkComplMandatory)
        Me.Controls.Add(Me.txtInvoicetext)
        Me.Controls.Add(Me.txtBedrijfsnaam)
        Me.Controls.Add(Me.txtAfbProg)
        Me.Controls.Add(Me.txtAfbPrint)
        Me.Controls.Add(Me.txtPortNum)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnZoekAfbProg)
        Me.Controls.Add(Me.btnZoekAfbPrint)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picAfbProg)
        Me.Controls.Add(Me.picAfbPrint)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.lblversion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.pictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.mainMenu
        Me.MinimizeBox = False
        Me.Name = "OptionsForm"
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAfbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAfbProg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkComplMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents lblCompPick As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents numtxtVAT As BelraLio.NumericTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtVatDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkVatIncluded As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbInvTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
