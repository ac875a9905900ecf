Imports System.IO
Imports System.Text
Imports System.Xml
Imports JRO

Public Class IOTool

    Private Shared pXTWWriter As XmlTextWriter


    ''' <summary>
    ''' Return application path for AppliPath Directory
    ''' </summary>
    Public Function AppliPath(ByVal MyFilename As String) As String
        ' application path
        Dim ApplicationPath As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        ' actual directory path
        Dim ApplicationDirectory As String = Path.GetDirectoryName(ApplicationPath)
        ' path to a file in the directory
        Dim MyAppliPath As String = Path.Combine(ApplicationDirectory, MyFilename)
        Return MyAppliPath
    End Function

    Public Function CreateXMLString(ByVal SourceDs As DataSet) As String

        ' Using dataset as source

        ' Write the menu data in the Dataset into an XML file
        ' Create a new xml textwriter object. xml writer is fast and efficient

        Try
            Dim MyStream As New StringWriter()
            pXTWWriter = New XmlTextWriter(MyStream)

            ' Set the Formatting property to Indented to produce a more readable output
            With pXTWWriter
                .Formatting = Formatting.Indented

                'Set the Indentation property to 4 when Formatting.Indented.
                .Indentation = 4

                ' Manually add the XML header 
                .WriteRaw("<?xml version=""1.0""?>")

                ' now add comments
                .WriteComment("ValroLio 2012 - Write Menu to XML")
                .WriteComment("AUTHOR - Jan de Vries")

                ' Add nodes for top level menu post
                .WriteStartElement("Table")    ' This is the root node

                ' Now loop throught menu's. For each row create a node and add
                Dim dt As DataTable
                Dim r As DataRow
                Dim i As Integer
                Dim fld As Object

                For Each dt In SourceDs.Tables

                    If dt.TableName <> "orders" Then

                        If dt.TableName = "categories" Then

                            ' only keep the available categories
                            dt = FilterDatatableCategories(dt, "available=true", "")

                        End If

                        If dt.TableName = "products" Then

                            ' only keep the available products of available categories
                            dt = FilterDatatableProducts(dt, "available=true", "", SourceDs.Tables("categories"))

                        End If


                        For Each r In dt.Rows
                            pXTWWriter.WriteStartElement(dt.TableName)     ' Add another child element

                            For Each fld In r.ItemArray
                                pXTWWriter.WriteStartElement(dt.Columns(i).ColumnName)

                                pXTWWriter.WriteString(fld.ToString)
                                pXTWWriter.WriteEndElement()
                                i += 1
                            Next

                            ' End the current child element
                            .WriteEndElement()

                            ' Reset for next row
                            i = 0

                        Next


                    End If


                Next


                ' Close the root node  
                .WriteEndElement()

            End With

            'here we return the xml string
            Return MyStream.ToString()

        Catch E As Exception
            MsgBox(E.ToString)
            Return String.Empty
        Finally
            pXTWWriter.Close()
        End Try

    End Function

    Private Function StreamToString(ByVal st As Stream) As String
        st.Position = 0
        If st.CanRead And st.CanSeek Then
            Dim da() As Byte
            ReDim da(Convert.ToInt32(st.Length - 1))
            st.Read(da, 0, da.Length)
            st.Position = 0
            Return Encoding.Unicode.GetString(da)
        End If
        Return String.Empty
    End Function

    
    ''' <summary>
    ''' This function filters a datatable based on the filter in the select
    ''' See msdn for the syntax on filters
    ''' </summary>
    '''<remarks>this function only works with the category table. because of the language vars </remarks>
    Public Function FilterDatatableCategories(ByVal MySourceTable As DataTable, ByVal strExpr As String, ByVal strSort As String) As DataTable
        '    ' firstly we clone the original datatable
        Dim dtFilteredTable As DataTable = MySourceTable.Clone
        '    ' here we use the default expression somehow
        '    ' select default view aka the datamenu.xml datatable
        '    ' the filter will be applied to the datamenu table
        Dim drFilteredDataRows As DataRow() = MySourceTable.Select(strExpr, strSort)
        Dim dtCounter As Integer

        ' loop the rows and import into the filter datatable
        For dtCounter = 0 To drFilteredDataRows.GetUpperBound(0)
            dtFilteredTable.ImportRow(drFilteredDataRows(dtCounter))
        Next
        '    'Loop Through the Filtered Rows
        Return dtFilteredTable

    End Function

    ''' <summary>
    ''' This function filters a datatable based on the filter in the select
    ''' See msdn for the syntax on filters
    ''' </summary>
    '''<remarks>this function only works with the menu table</remarks>
    Public Function FilterDatatableProducts(ByVal MySourceTable As DataTable, ByVal strExpr As String, ByVal strSort As String, ByVal MyCatTable As DataTable) As DataTable
        '    ' firstly we clone the original datatable
        Dim dtFilteredTable As DataTable = MySourceTable.Clone
        '    ' here we use the default expression somehow
        '    ' select default view aka the datamenu.xml datatable
        '    ' the filter will be applied to the datamenu table
        Dim drFilteredDataRows, drCatRows As DataRow()

        drFilteredDataRows = MySourceTable.Select(strExpr, strSort)

        ' loop the rows and import into the filter datatable
        For i As Integer = 0 To drFilteredDataRows.GetUpperBound(0)
            drCatRows = MyCatTable.Select("CategoryID=" & CStr(drFilteredDataRows(i).Item("CatId")))
            ' A product whose category is not in the table is left out with the unavailable ones.
            If drCatRows.Length > 0 AndAlso CStr(drCatRows(0).Item("Available")) = "True" Then
                dtFilteredTable.ImportRow(drFilteredDataRows(i))
            End If

        Next
        Return dtFilteredTable

    End Function


    ''' <summary>
    ''' Returns thsi dir with trailing backslash
    ''' </summary>
    Public Function GetThisDir() As String
        Dim MyPath As String
        MyPath = Windows.Forms.Application.StartupPath & "\"
        Return MyPath
    End Function

    Public Function CompactAndRepair() As Boolean
        Dim jEngine As New JetEngine

        ' First save filenames
        Dim DatabaseFile, CompactedFile As String
        DatabaseFile = General.programdata & "digiwaiter.mdb"
        CompactedFile = General.programdata & "digiwaiter2.mdb"

        ' Compact and repair to digiwaiter2
        Try
            jEngine.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DatabaseFile, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & CompactedFile & ";Jet OLEDB:Engine Type=5")

            ' here we overwrite existing file
            File.Copy(CompactedFile, DatabaseFile, True)
            File.Delete(CompactedFile)

            Return True

        Catch ex As Exception
            MessageBox.Show("Error:" & ex.Message)
            Return False
        End Try

    End Function


    Public Function SortDataTable(ByVal DataTableToSort As DataTable, ByVal ColumnNameToSort As String) As DataTable
        ' this function sorts the datatable
        ' tablename
        ' dataview object
        Dim mySortView As New DataView(DataTableToSort)

        ' ander comment, should be sort property instead of sort method.
        mySortView.Sort = ColumnNameToSort

        ' done sorting the datatable, now we should output the datatable
        Dim TableCounter As Integer

        ' new table with view applied
        Dim MyOutputTable As DataTable = DataTableToSort.Clone

        ' now we loop the sorted datatable and transfer the rows to the new table
        For TableCounter = 0 To mySortView.Count - 1

            ' for each record in the sorted table add the rows to the new table
            MyOutputTable.Rows.Add(mySortView.Item(TableCounter).Row.ItemArray)

        Next

        ' and then return the datatable with applied dataview
        Return MyOutputTable
    End Function

    Public Shared Function SelectDistinct(ByVal SourceTable As DataTable, ByVal ParamArray FieldNames() As String) As DataTable
        If FieldNames Is Nothing OrElse FieldNames.Length = 0 Then
            Throw New ArgumentNullException("FieldNames")
        End If

        Dim lastValues(FieldNames.Length - 1) As Object
        Dim newTable As New DataTable()
        Dim field As String
        For Each field In FieldNames
            newTable.Columns.Add(field, SourceTable.Columns(field).DataType)
        Next

        Dim row As DataRow
        For Each row In SourceTable.Select("", String.Join(", ", FieldNames))
            If Not fieldValuesAreEqual(lastValues, row, FieldNames) Then
                newTable.Rows.Add(createRowClone(row, newTable.NewRow(), FieldNames))

                setLastValues(lastValues, row, FieldNames)
            End If
        Next

        Return newTable
    End Function

    Private Shared Function fieldValuesAreEqual(ByVal lastValues() As Object, ByVal currentRow As DataRow, ByVal fieldNames() As String) As Boolean
        Dim areEqual As Boolean = True

        Dim i As Integer
        For i = 0 To fieldNames.Length - 1
            If lastValues(i) Is Nothing OrElse Not lastValues(i).Equals(currentRow(fieldNames(i))) Then
                areEqual = False
                Exit For
            End If
        Next

        Return areEqual
    End Function

    Private Shared Function createRowClone(ByVal sourceRow As DataRow, ByVal newRow As DataRow, ByVal fieldNames() As String) As DataRow
        Dim field As String
        For Each field In fieldNames
            newRow(field) = sourceRow(field)
        Next

        Return newRow
    End Function

    Private Shared Sub setLastValues(ByVal lastValues() As Object, ByVal sourceRow As DataRow, ByVal fieldNames() As String)
        Dim i As Integer
        For i = 0 To fieldNames.Length - 1
            lastValues(i) = sourceRow(fieldNames(i))
        Next
    End Sub

End Class
