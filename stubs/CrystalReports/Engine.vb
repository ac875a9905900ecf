' Stand-in for Crystal Reports (CrystalDecisions.*), a report renderer that can't be had here. It is
' not rebuilt: a report is the file it was loaded from, a copy of its data and the parameter values
' set on it, and printing and the viewer show these as a plain text page. Only the members that the
' server calls are here.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared

Namespace CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private _file As String
        Private ReadOnly _tables As New List(Of DataTable)
        Private ReadOnly _printOptions As New PrintOptions
        Private ReadOnly _definition As New ReportDefinition
        Private _data As New DataDefinition

        ''' <summary>Takes the report file; like the engine, it fails when the file is missing.</summary>
        Public Sub Load(ByVal filename As String)
            If Not IO.File.Exists(filename) Then Throw New IO.FileNotFoundException("Load report failed.", filename)
            _file = filename
            _data = New DataDefinition
        End Sub

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            _tables.Clear()
            For Each table As DataTable In dataSet.Tables
                _tables.Add(table.Copy())
            Next
        End Sub

        Public Sub SetDataSource(ByVal table As DataTable)
            _tables.Clear()
            _tables.Add(table.Copy())
        End Sub

        Public Sub Refresh()
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal value As Object)
            Dim values As New ParameterValues
            values.Add(New ParameterDiscreteValue With {.Value = value})
            _data.ParameterFields(name).ApplyCurrentValues(values)
        End Sub

        Public ReadOnly Property PrintOptions As PrintOptions
            Get
                Return _printOptions
            End Get
        End Property

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Return _definition
            End Get
        End Property

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return _data
            End Get
        End Property

        ''' <summary>Lets go of the report: its file, data and parameter values.</summary>
        Public Sub Close()
            _file = Nothing
            _tables.Clear()
            _data = New DataDefinition
        End Sub

        ''' <summary>
        ''' Prints the report's text to PrintOptions.PrinterName, or to the default printer when that
        ''' is empty; as many pages as the text needs.
        ''' </summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim lines As String() = ToText().Split(ControlChars.Lf)
            Dim nextLine As Integer
            Using document As New PrintDocument, font As New Font(FontFamily.GenericMonospace, 9)
                document.DocumentName = IO.Path.GetFileName(_file)
                If Not String.IsNullOrEmpty(_printOptions.PrinterName) Then document.PrinterSettings.PrinterName = _printOptions.PrinterName
                document.PrinterSettings.Copies = CShort(nCopies)
                document.PrinterSettings.Collate = collated
                AddHandler document.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim y As Single = e.MarginBounds.Top
                        Dim height As Single = font.GetHeight(e.Graphics)
                        While nextLine < lines.Length AndAlso y + height <= e.MarginBounds.Bottom
                            e.Graphics.DrawString(lines(nextLine), font, Brushes.Black, e.MarginBounds.Left, y)
                            y += height
                            nextLine += 1
                        End While
                        e.HasMorePages = nextLine < lines.Length
                    End Sub
                document.Print()
            End Using
        End Sub

        ''' <summary>
        ''' The report as text: its file name, each parameter with its values, then each table with
        ''' its column names and rows; picture (byte) columns are left out.
        ''' </summary>
        Friend Function ToText() As String
            Dim text As New Text.StringBuilder
            text.Append(IO.Path.GetFileName(_file)).Append(ControlChars.Lf)
            For Each field As ParameterFieldDefinition In _data.ParameterFields
                text.Append(field.Name).Append(": ").Append(String.Join(", ", field.CurrentValues.Select(Function(v) Convert.ToString(v.Value)))).Append(ControlChars.Lf)
            Next
            For Each table As DataTable In _tables
                Dim columns As DataColumn() = table.Columns.Cast(Of DataColumn)().Where(Function(c) c.DataType IsNot GetType(Byte())).ToArray()
                text.Append(ControlChars.Lf).Append(table.TableName).Append(ControlChars.Lf)
                text.Append(String.Join(" | ", columns.Select(Function(c) c.ColumnName))).Append(ControlChars.Lf)
                For Each row As DataRow In table.Rows
                    If row.RowState <> DataRowState.Deleted Then text.Append(String.Join(" | ", columns.Select(Function(c) Convert.ToString(row(c))))).Append(ControlChars.Lf)
                Next
            Next
            Return text.ToString()
        End Function

    End Class

    ''' <summary>Where the report prints; an empty name means the default printer.</summary>
    Public Class PrintOptions
        Implements IDisposable

        Public Property PrinterName As String = ""

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A report class built into the program: the engine finds it by its resource name.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections
    End Class

    Public Class Sections
        Inherits Collection(Of Section)
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Section
        Implements IDisposable

        Public ReadOnly Property ReportObjects As New ReportObjects

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ReportObjects
        Inherits Collection(Of ReportObject)
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ReportObject
        Public Property Kind As ReportObjectKind
    End Class

    Public Class SubreportObject
        Inherits ReportObject

        Public Property SubreportName As String

        Public Function OpenSubreport(ByVal name As String) As ReportDocument
            Return New ReportDocument
        End Function
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions
    End Class

    ''' <summary>The report's parameters, in the order they were first named.</summary>
    Public Class ParameterFieldDefinitions
        Inherits Collection(Of ParameterFieldDefinition)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ParameterFieldDefinition
            Get
                Dim field As ParameterFieldDefinition = Me.FirstOrDefault(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
                If field Is Nothing Then
                    field = New ParameterFieldDefinition(name)
                    Add(field)
                End If
                Return field
            End Get
        End Property
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField

        Private _values As New ParameterValues

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String Implements IParameterField.Name

        ''' <summary>A copy of the values; ApplyCurrentValues puts changed values in force.</summary>
        Public ReadOnly Property CurrentValues As ParameterValues
            Get
                Dim copy As New ParameterValues
                For Each value As ParameterDiscreteValue In _values
                    copy.Add(value)
                Next
                Return copy
            End Get
        End Property

        Public Sub ApplyCurrentValues(ByVal values As ParameterValues)
            _values = values
        End Sub
    End Class

End Namespace
