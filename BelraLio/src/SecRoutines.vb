Imports System.Text
Imports System.Security.Cryptography
Imports System.Xml
Imports System.IO

Module general
    Public MyPassCheck As New SecRoutines
End Module
Public Class SecRoutines
    Private m_key As String
    Private m_FileKey As String
    Private m_KeyValid As Boolean

    'Optionally, you could store the actual key used to encrypt the .key file
    'or maybe have text or gui boxes where user enters text themselves at each run
    Public Sub CreateEncInfo(ByVal MyKey As String)
        ' Create a new ASCIIEncoding. 
        Dim MyEncoder As New ASCIIEncoding
        ' Convert the string into an array of bytes.
        Try
            Dim MyBytes() As Byte = MyEncoder.GetBytes(MyKey)

            'Encrypt the bytes and store as hexadecimal string
            MyBytes = Crypto.Encrypt("ASCII", MyBytes)
            Dim HexString As String = Crypto.ConvertToHexString(MyBytes)

            Dim fileName As String = IOTool.GetThisDir() + "\install.xml"
            'Write the key out as an XML file
            If WriteXMLFile(fileName, HexString) Then
                MsgBox(My.Resources.InfPasswordChanged, vbInformation, My.Resources.InfProdName)
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function WriteXMLFile(ByVal iFileName As String, ByVal MyKey As String) As Boolean
        'function will return Boolean true/false depending on failure/success
        'iFileName is the fully qualified filename
        'MyKey is the enc key that will be stored into the file NOT Encrypted!
        'Calling function is responsible for encrypting the key BEFORE passing it to 
        '   this sub.
        Dim iWriter As New XmlTextWriter(iFileName, System.Text.Encoding.ASCII)
        Dim success As Boolean
        Try
            iWriter.WriteStartElement("VCard") 'Begin Xml File
            iWriter.WriteStartElement("VAL")
            iWriter.WriteAttributeString("key", "VAL1")
            iWriter.WriteAttributeString("value", MyKey)
            iWriter.WriteEndElement() '/END VAL
            success = True
        Catch ex As Exception
            success = False
        Finally
            iWriter.Close()
        End Try
        Return success
    End Function

    'CheckPass accepts a single argument representing the password inputted by the
    'user, returning a string representing the 'real' decrypted password to check
    'against the info in the encrypted key
    Public Function CheckPass(ByVal MyKey As String) As String
        Dim MyKeyBytes() As Byte
        Dim strKey As String
        Dim KeyBytes() As Byte
        Dim Md5Enc As New MD5CryptoServiceProvider
        Dim HashBytes() As Byte

        'Make Hashed version of scrambled key
        strKey = Crypto.ScrambleKey("Encoding.GetEncoding(ISO-8859-1)")
        'Hash key used to encrypt the .key files
        HashBytes = Md5Enc.ComputeHash(Encoding.ASCII.GetBytes(strKey))

        'Convert key to bytes
        MyKeyBytes = Encoding.ASCII.GetBytes(MyKey)
        'Encrypt the passed key with the hash
        KeyBytes = Crypto.Encrypt(Convert.ToBase64String(HashBytes, 0, _
               HashBytes.Length), MyKeyBytes)
        Dim FinalKey As String = Convert.ToBase64String(KeyBytes, 0, _
                KeyBytes.Length)
        Return FinalKey
    End Function

    Public Function PasswordMatchesInput() As Boolean
        Dim cnt As Integer
        Dim reader As XmlTextReader
        Dim location As String
        'Array to store key=value pairs
        Dim val(1) As String
        Dim storedKey As String
        location = IOTool.GetThisDir() + "\install.xml"
        'Check if file exists
        If File.Exists(location) Then
            reader = New XmlTextReader(location)
            reader.XmlResolver = Nothing
            reader.WhitespaceHandling = WhitespaceHandling.None
            reader.Normalization = False
            'Make sure we only look at nodes
            While reader.Read
                If reader.NodeType = XmlNodeType.Element And reader.Name = "VAL" Then
                    'Set next item in array to the value of the key attribute
                    val(cnt) = reader.GetAttribute("value")
                    'Decrypt the stored key
                    Dim KeyBytes() As Byte = Crypto.ConvertFromHexString(val(cnt))
                    KeyBytes = Crypto.Decrypt("ASCII", KeyBytes)

                    'The key is ASCII only, so just convert to a string
                    'using the ASCII converter
                    Dim MyEncoder As New ASCIIEncoding
                    Select Case cnt
                        Case 0
                            'Key in file
                            storedKey = MyEncoder.GetString(KeyBytes, 0, KeyBytes.Length)
                            Exit Select
                        Case 1
                            'any other value stored in case required in future
                            Exit Select
                        Case 2
                            Exit Select
                        Case 3
                            Exit Select
                    End Select
                    cnt += 1
                End If
            End While
            reader.Close()
        Else
            MsgBox(My.Resources.ErrPasswordNotFound, vbInformation, "Password Checker")
            Return False
        End If

        If key = CheckPass(storedKey) Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Property key() As String
        'read/write property key - store the encrypted version of the
        'password provided by the user
        Get
            Return m_key
        End Get
        Set(ByVal value As String)
            m_key = value
        End Set
    End Property

    Public Property FileKey() As String
        Get
            Return m_FileKey
        End Get
        Set(ByVal value As String)
            m_FileKey = value
        End Set
    End Property

    Public Property KeyValid() As Boolean
        Get
            Return m_KeyValid
        End Get
        Set(ByVal value As Boolean)
            m_KeyValid = value
        End Set
    End Property

End Class
