Imports System.Runtime.InteropServices ' These namespaces need to be added in order to use
Imports System.IO                      ' the public shared functions at the end of the
' declarations section.

' SimpleSound class
'
' You can use this class to play memory-based sounds easily.
'
' If you want to play a sound from a disk file or from a url,
' use the My.Computer.Audio object. (.NET 2.0+)
'
' This class is designed to facilitate playing small sound samples from 
' a .wave file embedded into your vb.net application as a resource. To 
' embed a .wave file into your app as a resource, in a form: go to the 
' Solution Explorer window and find the .wave file. You can add the file 
' to the project by right-clicking onto the project within the Solution 
' Explorer and choose "Add" then "Existing File..." from the pop-up menus.
' When added, click once on the file within the Solution Explorer and 
' press the F4 key to open the properties box. Set the Build Action to 
' "Embedded Resource" instead of the default "Content".  
'
' If your file is  "Sounds/McDonald.wav" then you can play
' the sound from within a module or a form by calling "Play("Sounds.McDonald.wav")

Public Class SimpleSound

    Private Const SND_ASYNC As Int32 = &H1
    Private Const SND_MEMORY As Int32 = &H4
    Private Const SND_LOOP As Int32 = &H8
    Private Const SND_PURGE As Int32 = &H40

    Private Declare Auto Function PlaySound Lib "winmm.dll" _
     (ByVal pszSound As IntPtr, ByVal hModule As IntPtr, ByVal dwFlags As Int32) _
     As Boolean

    Private Shared m_hgData As IntPtr

    Public Shared Sub Play(ByVal Name As String, ByVal [Loop] As Boolean)
        If Not m_hgData.Equals(IntPtr.Zero) Then
            StopPlaying()
        End If

        Dim arData() As Byte
        Dim lBytesRead As Int32

        Dim flags As Int32
        Dim stream As Stream

        Dim iFileSize As Int32

        stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Name)

        iFileSize = stream.Length

        ReDim arData(iFileSize - 1)

        lBytesRead = stream.Read(arData, 0, iFileSize)

        stream.Close()

        m_hgData = Marshal.AllocHGlobal(iFileSize)

        Marshal.Copy(arData, 0, m_hgData, iFileSize)

        flags = SND_ASYNC Or SND_MEMORY

        If [Loop] Then
            flags = flags Or SND_LOOP
        End If

        PlaySound(m_hgData, IntPtr.Zero, flags)
    End Sub

    Public Shared Sub [Stop]()
        If Not m_hgData.Equals(IntPtr.Zero) Then
            StopPlaying()
        End If
    End Sub

    Private Shared Sub StopPlaying()
        PlaySound(IntPtr.Zero, IntPtr.Zero, SND_PURGE)
        Marshal.FreeHGlobal(m_hgData)
        m_hgData = IntPtr.Zero
    End Sub

End Class
