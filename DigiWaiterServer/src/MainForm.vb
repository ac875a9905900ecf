' Builds the main server window: it opens a Jet database under the program data folder, hooks
' row-update events on the data adapters for products, employees, orders, categories and VAT, sets
' localized panel captions and sizes, and fills an image combo box with one entry per 16-pixel
' image. The field initializers create the adapters, datasets and log writer after MyBase.New and
' before the constructor body, so the AddHandler calls always find the adapters already created.
' The remaining fields hold the TCP listener, its client table and thread, report documents, and
' flags for printing and editing.
Imports System.Net.Sockets
Imports System.IO
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports EncLoginForm.Security
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports DigiWaiterServer.General

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

	Public WithEvents cbo As AdvancedComboBox.AdvancedComboBox = New AdvancedComboBox.AdvancedComboBox

	Public Sub New()
		MyBase.New()

		InitializeComponent()

		' The file name is appended to General.programdata with no separator, so that path must
		' already end with one.
		OleDbConnection1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & General.programdata & "digiwaiter.mdb"

		' Products, employees and orders are handled after each row is written (RowUpdated), while
		' categories and VAT are handled before their command runs (RowUpdating).
		AddHandler myProductAdapter.RowUpdated, AddressOf RowproductsUpdatedEventHandler
		AddHandler myEmployeeAdapter.RowUpdated, AddressOf RowEmployeeUpdatedEventHandler
		AddHandler myDataAdapter.RowUpdated, AddressOf RowOrdersUpdatedEventHandler
		AddHandler myCategoryAdapter.RowUpdating, AddressOf RowCategoryUpdatingEventHandler
		AddHandler myVatAdapter.RowUpdating, AddressOf RowVatpctUpdatingEventHandler

		NPCategory.HeaderText = My.Resources.InfOutstandingorders
		NPCategory.FooterText = My.Resources.InfOutstandingorders
		NPMain.HeaderText = My.Resources.InfNPMain
		NPMain.FooterText = My.Resources.InfNPMain
		' The order grid takes 70% of the main panel's height; a 400-pixel panel gives 280. CInt
		' rounds to the nearest integer, with halves going to the even value.
		dgOrder.Height = CInt(NPMain.Height * 0.7)
		NPPrint.HeaderText = My.Resources.InfNPPrint
		' Scales the print panel from its own current height, so each run of this line shrinks it
		' by another 20%.
		NPPrint.Height = CInt(NPPrint.Height * 0.8)
		ToolTip1.SetToolTip(btnPrint, My.Resources.InfPrintIsBasedOnCal)

		cbo.ImageList = imgList16
		' The counter starts at 0, so each item's text and ImageIndex equal the image's position:
		' the first image becomes item "0" showing image 0. An empty image list leaves the combo
		' box empty.
		Dim index As Integer
		Dim img As Image
		For Each img In imgList16.Images
			cbo.Items.Add(index.ToString())
			cbo.Items(index).ImageIndex = index
			index += 1
		Next

		AddHandler cbo.SelectionChangeCommitted, AddressOf cbo_SelectionChangeCommitted
		AddHandler cbo.Leave, AddressOf cbo_Leave
		AddHandler cbo.GotFocus, AddressOf cbo_GotFocus
		AddHandler cbo.LostFocus, AddressOf cbo_LostFocus
		AddHandler dgCategories.Scroll, AddressOf HandleScroll
		AddHandler dgCategories.LostFocus, AddressOf dgCategories_LostFocus
	End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Contained components are released only on an explicit Dispose, not from finalization;
		' the base class is disposed in both cases.
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "

	Friend WithEvents statusBar As System.Windows.Forms.StatusBar
	Friend WithEvents panelMain As System.Windows.Forms.StatusBarPanel
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
	Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
	Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
	Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
	Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
	Friend WithEvents OleDbConnection1 As System.Data.OleDb.OleDbConnection
	Friend WithEvents imgList32 As System.Windows.Forms.ImageList
	Friend WithEvents mnuXtra As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFV As System.Windows.Forms.MenuItem
	Friend WithEvents mnuOpties As System.Windows.Forms.MenuItem
	Friend WithEvents tmrEierwekker As System.Windows.Forms.Timer
	Friend WithEvents mnuDBMan As System.Windows.Forms.MenuItem
	Friend WithEvents mnuWebUpdate As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
	Friend WithEvents tmrPrinter As System.Windows.Forms.Timer
	Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuReports As System.Windows.Forms.MenuItem
	Friend WithEvents mnuStats As System.Windows.Forms.MenuItem
	Friend WithEvents mnuStartPrintMon As System.Windows.Forms.MenuItem
	Private cmbVAT As ComboBox
#End Region

	Private _encryptData() As Byte
	Private PORT_NUM As Integer
	''' <summary>
	''' Untyped table; keys and values are not constrained by this declaration.
	''' </summary>
	Private clients As New Hashtable()
	Private listener As TcpListener
	Private listenerThread As System.Threading.Thread
	Private myDataAdapter As OleDbDataAdapter = New OleDbDataAdapter()
	Private myProductAdapter As OleDbDataAdapter = New OleDbDataAdapter()
	Private myCategoryAdapter As OleDbDataAdapter = New OleDbDataAdapter()
	Private myVatAdapter As OleDbDataAdapter = New OleDbDataAdapter()
	Private myEmployeeAdapter As OleDbDataAdapter = New OleDbDataAdapter()
	Private MyMemoAdapter As OleDbDataAdapter = New OleDbDataAdapter()
	Private crReportDocument As ReportDocument
	Private crPickReportDocument As ReportDocument
	Private TablesAlreadyAdded As Boolean
	Private OrderDS As DataSet
	Private MyTable As DataTable
	Private MyCurTable As String
	''' <summary>
	''' Delegate to BGAddOrderlines, created once when the form is built so the same instance can be
	''' reused on each call.
	''' </summary>
	Private CallAddOrderLines As New System.Windows.Forms.MethodInvoker(AddressOf BGAddOrderlines)
	Private MyCatAdapter As New OleDb.OleDbDataAdapter
	Private MyPickDs As New DataSet
	Private MyTotalAdapter As New OleDb.OleDbDataAdapter
	Private MyTotalPickDs As New DataSet
	Private AlreadyPrinting As Boolean
	''' <summary>
	''' Starts True, unlike the other Boolean flags, which default to False.
	''' </summary>
	Private afterCurrentCellChanged As Boolean = True
	''' <summary>
	''' Opened during construction; AppendText creates the file if absent and adds to the end of an
	''' existing one.
	''' </summary>
	Private LogWriter As StreamWriter = File.AppendText(General.programdata & "log.txt")
	Private _isEditing As Boolean
	Public Kooktijd As Double

	Private IsPrinting As Boolean

	Private CustInfo As String = ""
	Private ReadOrderThread As System.Threading.Thread
	Private gridMouseDownTime As DateTime
	Private MyGridX As Integer
	Private MyGridY As Integer
	Private CurDigiOrder As New DigiOrder

End Class
