' Holds the program's shared state: one OLE DB connection to the Jet database file under the
' user's documents folder, the settings DataSet and picture bytes. FillGeneralSettings has to run
' before GetPhoto, because GetPhoto reads the first row of the GeneralSettings table that
' FillGeneralSettings loads into MyPrintDS. SavePhoto works the other way and reads a file into
' FotoResult for other code to store. The connection opens only when needed and is closed again
' after each fill.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Module General
    Public Databasename As String = "digiwaiter.mdb"
    Public Prefix As String = Environment.CurrentDirectory & "\"
    ''' <summary>
    ''' Ends in a backslash so that file names can be appended directly, as myConn and GetPhoto do.
    ''' </summary>
    Public programdata As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & My.Application.Info.AssemblyName & "\"
    ''' <summary>
    ''' Built once when the module loads, so a later change to programdata does not move the
    ''' connection.
    ''' </summary>
    Public myConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & programdata & "digiwaiter.mdb")
    Public MyPrintDS As New DataSet
    Public MyDs As New DataSet
    Public OpenOrders As Integer

    Public FotoResult() As Byte
    Public MyVat As String
    Public MyLanguage As String
    Public MyCompPick As Boolean
    Public MyTaxDesc As String
    Public MyTaxIncluded As Boolean
    Public MyInvoiceTemplate As String
    Public MyNoPicklists As Integer
    Public MyFv As String
    Public PrintOrdernummer(1000) As Integer

    Public Const Bestand1 As String = "space.dat"
    Public Const Bestand2 As String = "shuttle.bin"

    Public Val1 As String
    Public Val2 As String
    Public Val3 As String

    Public MyClientCollection As New Collection
    Public IsPartner As Boolean

    ''' <summary>
    ''' Clearing the existing table first stops Fill from appending a second copy of the rows.
    ''' Finally closes the connection whether or not the fill succeeds, and database errors are
    ''' shown and then swallowed.
    ''' </summary>
    Public Sub FillGeneralSettings()
        Try
            Dim strSQL1 As String = "SELECT * FROM GeneralSettings"
            Dim adOrders As OleDb.OleDbDataAdapter
            adOrders = New OleDb.OleDbDataAdapter(strSQL1, myConn)
            If myConn.State = ConnectionState.Closed Then myConn.Open()
            If Not IsNothing(MyPrintDS.Tables("GeneralSettings")) Then MyPrintDS.Tables("GeneralSettings").Clear()
            adOrders.Fill(MyPrintDS, "GeneralSettings")
        Catch ex As OleDbException
            MsgBox(ex.ToString)
        Finally
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the byte column named by MyPhoto from the first settings row to a JPG of the same
    ''' name under programdata, then loads that file into MyPicBox. A DBNull column leaves the box
    ''' unchanged. Any failure, including an empty or unfilled settings table, shows one generic
    ''' message.
    ''' </summary>
    Public Sub GetPhoto(ByVal MyPhoto As String, ByVal MyPicBox As PictureBox)
        Dim MyIOTool As New IOTool
        Try
            Dim row As DataRow = MyPrintDS.Tables("GeneralSettings").Rows(0)
            If Not IsDBNull(row(MyPhoto)) Then
                Dim data As Byte() = CType(row(MyPhoto), Byte())
                Dim strm As FileStream
                Dim bm As Bitmap
                Dim Aval As Long = UBound(data)
                strm = New FileStream(programdata & MyPhoto & ".JPG", FileMode.Create, FileAccess.Write, FileShare.ReadWrite)
                strm.Write(data, 0, CInt(Aval))
                strm.Close()
                strm = Nothing
                strm = New FileStream(programdata & MyPhoto & ".JPG", FileMode.Open)
                ' The copy keeps no hold on the stream, which is closed next.
                Using loaded As New Bitmap(strm)
                    bm = New Bitmap(loaded)
                End Using
                strm.Close()
                strm = Nothing
                MyPicBox.Image = bm
                MyPicBox.Invalidate()
            End If
        Catch ex As Exception
            MsgBox("Error creating images!")
        End Try
    End Sub

    ''' <summary>
    ''' FileMode.OpenOrCreate means a missing path creates an empty file instead of failing. An
    ''' empty name skips the read and returns the Boolean default False, with FotoResult left as
    ''' Nothing.
    ''' </summary>
    Public Function SavePhoto(ByVal MyfileName As String) As Boolean
        Try
            Dim myFileStream As FileStream
            FotoResult = Nothing
            If Len(MyfileName) > 0 Then
                myFileStream = New FileStream(MyfileName, _
                   FileMode.OpenOrCreate, _
                   FileAccess.Read, _
                   FileShare.ReadWrite)
                Dim buff(CInt(myFileStream.Length)) As Byte
                ReDim FotoResult(CInt(myFileStream.Length)) 'picture is one based!
                myFileStream.Read(buff, 0, Convert.ToInt32(myFileStream.Length))
                myFileStream.Close()
                FotoResult = buff
                Return (True)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return (False)
        End Try

    End Function

End Module
