Imports System.Drawing
Imports System.Drawing.Imaging

Public Class frmPartner
    Private Sub txtWebAddress_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWebAddress.Validating
        If Not (txtWebAddress.Text.StartsWith("www.", StringComparison.Ordinal) Or txtWebAddress.Text.StartsWith("WWW.", StringComparison.Ordinal)) Then
            MsgBox(My.Resources.ErrNoValidWWW, vbCritical, System.Reflection.Assembly.GetExecutingAssembly().GetName.Name)
            e.Cancel = True
        End If
    End Sub

    Private Sub frmPartner_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Settings assigned in btnSave_Click are saved to disk only here, on every close.
        My.Settings.Save()
    End Sub

    Private Sub frmPartner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Verstecken aller Panels und Controls im Formular
        For Each childCrlRef As Control In Me.Controls
            ' Before login only controls tagged "neutral" are shown: the password box, the login
            ' button and Label4.
            If IsNothing(childCrlRef.Tag) OrElse childCrlRef.Tag.ToString <> "neutral" Then
                childCrlRef.Visible = False
            Else
                childCrlRef.Visible = True
            End If
        Next

        'Alle benötigten Einstellungen aufrufen
        txtPartnerText.Text = My.Settings.PartnerText
        txtWebAddress.Text = My.Settings.PartnerSite
        If Not My.Settings.PartnerLogo.ToString = String.Empty And My.Computer.FileSystem.FileExists(Application.StartupPath & "\" & My.Settings.PartnerLogo) Then

            Try
                'Holt das eigene Partnerlogo an die PictureBox
                Using oPictureStream As New IO.FileStream(Application.StartupPath & "\" & My.Settings.PartnerLogo, IO.FileMode.Open), partnerLogo As New Bitmap(oPictureStream) 'Bitmap erzeugen aus Stream
                    picPartner.Image = New Bitmap(partnerLogo) ' the copy no longer needs the stream
                End Using
                ' Images over 90 high or 120 wide are stretched to the box, and smaller ones are
                ' centered at their own size. A 100 × 80 image is centered, but a 130 × 80 image
                ' is stretched.
                If picPartner.Image.Height > 90 Or picPartner.Image.Width > 120 Then
                    picPartner.SizeMode = PictureBoxSizeMode.StretchImage
                Else
                    picPartner.SizeMode = PictureBoxSizeMode.CenterImage
                End If
                picPartner.Invalidate()

            Catch tryexcept As Exception
                ' A failed logo load is reported in the status strip, and the form still opens.
                statusInfo.Text = tryexcept.ToString
            End Try
        End If
        ' The password box is the only input shown before login.
        txtPassword.Select()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Dim strpass As String = txtPassword.Text
        'Falls Passwort eingeben wurde
        ' The password is the application setting PartnerPassword in DigiWaiterServer.exe.config.
        If strpass = My.Settings.PartnerPassword Then
            For Each childCrlRef As Control In Me.Controls
                ' After login the visibility is reversed, so the neutral controls are hidden and
                ' the settings controls appear.
                If childCrlRef.Tag <> "neutral" OrElse IsNothing(childCrlRef.Tag) Then
                    childCrlRef.Visible = True
                Else
                    childCrlRef.Visible = False
                End If
            Next


        Else
            ' Any other password closes the form, with no second try.
            Me.Close()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            'Partner-Informationen in die Settings speichern
            My.Settings.PartnerSite = txtWebAddress.Text
            My.Settings.PartnerText = txtPartnerText.Text

        Catch tryerror As Exception
            statusInfo.Text = tryerror.ToString
        End Try

        'Partner-Informationen in die Settings speichern
        Dim startPfad As String = Application.StartupPath
        Try
            'Je nach Dateityp das Format setzen, in dem es gespeichert werden soll
            'Prüft ob es sich um eine Bitmap handelt und speichert es als Bitmap
            Select Case picPartner.Tag.ToString.ToUpper()
                Case ".BMP"
                    picPartner.Image.Save(IO.Path.Combine(startPfad, "partner" & picPartner.Tag), System.Drawing.Imaging.ImageFormat.Bmp)

                    'Prüft ob es sich um eine JPEG-Datei handelt und speichert es als solche
                Case ".JPG"
                    picPartner.Image.Save(IO.Path.Combine(startPfad, "partner" & picPartner.Tag), System.Drawing.Imaging.ImageFormat.Jpeg)

                    'Prüft ob es sich um eine WMF-Datei handelt und speichert es als Png
                    'Wegen der hohen Farbentiefe. Liegt auch an der Ausgabe auf WinCE
                Case ".WMF"
                    ' The file keeps its ".wmf" name but holds PNG data.
                    picPartner.Image.Save(IO.Path.Combine(startPfad, "partner" & picPartner.Tag), System.Drawing.Imaging.ImageFormat.Png)

                    'Prüft ob es sich um eine GIF-Datei handelt und speichert es als solche
                Case ".GIF"
                    picPartner.Image.Save(IO.Path.Combine(startPfad, "partner" & picPartner.Tag), System.Drawing.Imaging.ImageFormat.Gif)

                    'Prüft ob es sich um eine PNG-Datei handelt und speichert es als solche
                Case ".PNG"
                    picPartner.Image.Save(IO.Path.Combine(startPfad, "partner" & picPartner.Tag), System.Drawing.Imaging.ImageFormat.Png)

                Case ".TIF"
                    picPartner.Image.Save(IO.Path.Combine(startPfad, "partner" & picPartner.Tag), System.Drawing.Imaging.ImageFormat.Tiff)

                Case ".EMF"
                    picPartner.Image.Save(IO.Path.Combine(startPfad, "partner" & picPartner.Tag), System.Drawing.Imaging.ImageFormat.Emf)

                Case ".ICO"
                    picPartner.Image.Save(IO.Path.Combine(startPfad, "partner" & picPartner.Tag), System.Drawing.Imaging.ImageFormat.Icon)

            End Select
            ' Only the file name is stored, and Load puts Application.StartupPath in front of it.
            My.Settings.PartnerLogo = "partner" & picPartner.Tag

            'StartForm aktualisieren lassen
            MainForm.picPartner.Image = picPartner.Image
            MainForm.picPartner.Invalidate()

        Catch tryerror As Exception
            statusInfo.Text = tryerror.ToString
        End Try
    End Sub

    Private Sub btnOpenPartnerLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenPartnerLogo.Click
        'Abrufen eines eigenen Partnerlogos von der Festplatte
        Dim openImageFileDialog As New OpenFileDialog()

        'Filtert die ungeeigneten Bildformate heraus                
        openImageFileDialog.Filter = "Bitmap Files|*.bmp|Enhanced Windows MetaFile|*.emf" & _
                    "|Gif Files|*.gif|Icons|*.ico|JPEG Files|*.jpg|PNG Files|*.png|TIFF Files|*.tif" & _
                    "|Windows MetaFile|*.wmf"

        openImageFileDialog.FilterIndex = 1
        openImageFileDialog.Title = My.Resources.InfOpenImageFileDialog

        Try
            'Abruf des Open-Dialogs
            If openImageFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If CheckPhotoLength(openImageFileDialog.FileName()) Then
                    'Zuordnen des Bildes
                    ConnectImage2Box(openImageFileDialog.FileName())
                Else
                    MsgBox(My.Resources.ErrFileTooBig, MsgBoxStyle.Information, MainForm.Text)
                End If
            End If
        Catch ex As Exception
            MsgBox("Error opening file!")
        End Try
    End Sub

    Private Sub ConnectImage2Box(ByVal MyFileName As String)
        'Holt die Endung der Datei und speichert sie im tag.Value
        Try
            picPartner.Tag = IO.Path.GetExtension(MyFileName)
            ' The picture it replaces is released unless the main window shows it.
            If picPartner.Image IsNot Nothing AndAlso picPartner.Image IsNot MainForm.picPartner.Image Then picPartner.Image.Dispose()
            'Bild aus dem Open-Dialog an die PictureBox >picPartner< zuweisen
            picPartner.Image = Image.FromFile(MyFileName)
        Catch tryerror As Exception
            MsgBox(My.Resources.ErrLoadFile, vbCritical, MainForm.Text)
            picPartner.Image = Nothing
            picPartner.Invalidate()
            Exit Sub
        End Try


        If picPartner.Image.Height > 90 Or picPartner.Image.Width > 120 Then
            picPartner.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            picPartner.SizeMode = PictureBoxSizeMode.CenterImage
        End If
        picPartner.Invalidate()
    End Sub

    ''' <summary>
    ''' Returns True only for files under 204800 bytes (200 × 1024), so a file of exactly 200 KB is
    ''' refused.
    ''' </summary>
    Function CheckPhotoLength(ByVal TargetFile As String) As Boolean
        Using fStream As New IO.FileStream(TargetFile, IO.FileMode.OpenOrCreate, _
                                         IO.FileAccess.Read, IO.FileShare.ReadWrite)

            'Prüfen, ob die Datei nicht größer als 200kByte ist
            If fStream.Length < 204800 Then
                'Zurückgeben für die weitere Verwendung
                Return True
            Else
                Return False
            End If
        End Using
    End Function
End Class
