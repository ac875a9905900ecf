Imports System.DateTime
Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.OleDb
imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Shows order statistics for the date range picked in MonthCalendar1.
''' </summary>
Public Class frmReports

    Dim MyReportDS As New DataSet
    Dim crReportDocument As New ReportDocument()

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The table is copied because a DataTable can belong to only one DataSet, and the original
    ''' stays in General.MyPrintDS.
    ''' </summary>
    Private Sub frmReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim MyDataTableOBJ As New DataTable
        'Fill Dataset with Settings
        MyDataTableOBJ = General.MyPrintDS.Tables("GeneralSettings").Copy
        MyReportDS.Tables.Add(MyDataTableOBJ)
    End Sub

#End Region

    ''' <summary>
    ''' Loads the orders in the calendar selection into the PRINT table of MyReportDS.
    ''' </summary>
    Private Sub CreatePrintDataSet()
        'Connection with Access Database
        Dim myIO As New IOTool
        Dim adoCon As New OleDbConnection(General.myConn.ConnectionString)
        Dim adoCmd As New OleDbCommand
        Dim adoDataAdapter As New OleDbDataAdapter
        ' OleDb binds parameters by position, not by name, so d1 and d2 take the two parameters in
        ' the order they are added below.
        adoCmd = New OleDbCommand("SELECT * FROM ORDERS WHERE Format(DATUM, 'YYYY-MM-DD') >= d1 AND Format(DATUM, 'YYYY-MM-DD') <= d2", General.myConn)
        adoCmd.CommandType = CommandType.Text
        ' Both dates use the same year-month-day text shape that Format produces on the database
        ' side, so plain string comparison follows date order.
        adoCmd.Parameters.Add(New OleDb.OleDbParameter("@d1", Format(MonthCalendar1.SelectionStart, "yyyy-MM-dd")))
        adoCmd.Parameters.Add(New OleDb.OleDbParameter("@d2", Format(MonthCalendar1.SelectionEnd, "yyyy-MM-dd")))
        adoCmd.Parameters(0).OleDbType = OleDb.OleDbType.Char
        adoCmd.Parameters(1).OleDbType = OleDb.OleDbType.Char
        adoCmd.Parameters(0).Size = 1024
        adoCmd.Parameters(1).Size = 1024
        adoDataAdapter.SelectCommand = adoCmd
        Try
            ' Fill appends, so old rows are cleared first or a second print would mix in the
            ' previous range.
            If Not IsNothing(MyReportDS.Tables("PRINT")) Then MyReportDS.Tables("PRINT").Clear()
            adoDataAdapter.Fill(MyReportDS, "PRINT")
        Catch ex As Exception
            ' The message is shown, but btnPrint_Click still goes on to build the report.
            MsgBox(ex.Message)
        End Try
        adoCmd.Connection.Close()
        adoCon.Close()
        adoCon = Nothing
        adoCmd = Nothing
        myIO = Nothing
    End Sub


    ''' <summary>
    ''' Order matters: data first, then the report is loaded and bound to it, then parameters, then
    ''' the viewer.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        CreatePrintDataSet()
        'get the name of a report  
        If Not Logon2DBase("Stats.rpt") Then Exit Sub
        PassParam()
        crvwReports.ReportSource = crReportDocument
        crvwReports.DisplayToolbar = True
        crvwReports.Refresh()
        StatusBar1.Text = "Report ready!"
    End Sub

    ''' <summary>
    ''' Loads the named report from the reports folder and binds it to MyReportDS. It returns False
    ''' only when loading or binding fails.
    ''' </summary>
    Private Function Logon2DBase(ByVal MyReportName As String) As Boolean
        Dim rptObject As ReportObject
        Dim rptObjects As ReportObjects
        Dim rptSection As Section
        Dim rptSections As Sections
        Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim subreportObject As SubreportObject
        Dim oLogon As New TableLogOnInfo

        Dim crReportName As String = MyReportName
        Try
            ' Prefix is the working directory at start, not necessarily the program folder.
            crReportDocument.Load(General.Prefix & "reports\" & crReportName)
            crReportDocument.SetDataSource(MyReportDS)
            crReportDocument.Refresh()
        Catch ex As Exception
            StatusBar1.Text = "Failure loading report: " & crReportName
            Return False
        End Try

        rptSections = crReportDocument.ReportDefinition.Sections

        ' Loop through each section and find all the report objects

        For Each rptSection In rptSections
            rptObjects = rptSection.ReportObjects
            ' Loop through all the report objects to find all of the subreports.
            For Each rptObject In rptObjects

                If rptObject.Kind = ReportObjectKind.SubreportObject Then
                    ' When a subreport is found, get a reference
                    ' to the report object and cast/convert it 
                    ' to a SubreportObject 
                    subreportObject = CType(rptObject, SubreportObject)
                    ' Because we have a reference to the subreport object,
                    ' we can now gain access to its methods (including 
                    ' OpenSubreport) to get a ReportDocument object 
                    ' that we can set the database logon information for.
                    rptDoc = subreportObject.OpenSubreport(subreportObject.SubreportName)
                End If

            Next

        Next
        Return True
    End Function

    ''' <summary>
    ''' The report must define FromDate and ToDate parameters, or Item throws. They get the same
    ''' range that the query used.
    ''' </summary>
    Private Sub PassParam()
        Dim myParamValues As New ParameterValues
        Dim myParamDiscrValue As New ParameterDiscreteValue
        Dim myparamFields As ParameterFieldDefinitions
        Dim myParamField As ParameterFieldDefinition

        myparamFields = crReportDocument.DataDefinition.ParameterFields
        myParamField = myparamFields.Item("FromDate")
        myParamValues = myParamField.CurrentValues

        myParamDiscrValue = New ParameterDiscreteValue
        ' When a single day is picked, SelectionStart equals SelectionEnd.
        myParamDiscrValue.Value = MonthCalendar1.SelectionStart
        myParamValues.Add(myParamDiscrValue)
        myParamField.ApplyCurrentValues(myParamValues)

        myParamField = myparamFields.Item("ToDate")
        myParamValues = myParamField.CurrentValues

        myParamDiscrValue = New ParameterDiscreteValue
        myParamDiscrValue.Value = MonthCalendar1.SelectionEnd
        myParamValues.Add(myParamDiscrValue)
        myParamField.ApplyCurrentValues(myParamValues)

    End Sub

    Private Sub frmReports_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'Me is the form being closed
        Dispose(True) ' no more references to your Form exist, so make sure it disposes of and releases all resources it consumes!!
    End Sub
End Class
