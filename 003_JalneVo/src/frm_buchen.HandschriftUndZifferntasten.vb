' Saves the handwritten note as a JPEG, sends it to the server as a Base64 text command and, on
' success, gives the active booking a picture name. The form stays disabled and shows a wait
' cursor while the send blocks. Other handlers clear the drawing, open the on-screen keyboard and
' step back through the touch-screen key pages. Numeric keys build up the text in TextBox_preis.
Imports System.IO
Imports System.Drawing.Point
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text


Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

    Private Sub btn_Speichern_Click(sender As Object, e As EventArgs) Handles btn_Speichern.Click

        Dim ByteBild As Byte()
        Dim Antwort As String
        Dim myImage As Bitmap
        Dim memBild As MemoryStream = New MemoryStream
        Dim base64str As String

        ' The form is disabled before the send and re-enabled at the end of the handler, so it
        ' takes no input while TCPSenden waits for the answer.
        Me.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh

        myImage = PictureBox_Handschriftlich.Image
        ' The image is encoded as JPEG into memory; those bytes become the Base64 payload of the
        ' command.
        myImage.Save(memBild, Imaging.ImageFormat.Jpeg)
        ByteBild = memBild.ToArray()
        base64str = Convert.ToBase64String(ByteBild)

        ' The frame starts and ends with "#", with fields split by "|": device ID, command, table,
        ' booking ID and data. For example, device "T1", table 5 and booking 3 give
        ' "#T1|CMD_PICTURE|TABLE=5|VALUE=3|DATA=…|#".
        Dim Datenstring As String = "#" + ProgrammSettings.GeraeteID + "|CMD_PICTURE|TABLE=" + Tischnummer.ToString() + "|VALUE=" + AktiveBuchungsID.ToString() + "|DATA=" + base64str + "|#"

        Antwort = TCPSenden(Datenstring)
        ' "COMFEHLER" means the transport itself failed. In that case, or when the server reports
        ' an error, the booking gets no picture name.
        If Antwort = "COMFEHLER" Then
            MsgBox(GlobalCommError)
        Else
            EmpfangeneDatenAufteilen(Antwort)

            If Not Empfangsdaten.IstOk Then
                MsgBox(Empfangsdaten.Fehlermeldung)
            Else
                ' The name is built locally, not taken from the answer: table 5 and booking 3 give
                ' "B5_3".
                Dim HandschriftlichBildName As String = "B" + Tischnummer.ToString() + "_" + AktiveBuchungsID.ToString()
                ' TischArtikelListe is indexed directly by AktiveBuchungsID, and the list box is
                ' redrawn so it shows the change.
                TischArtikelListe(AktiveBuchungsID).HandschriftlichBildName = HandschriftlichBildName
                AktualisiereBuchungsListBox()
            End If

        End If

        ' The panel closes and HandschriftAktiv is cleared whether or not the send succeeded.
        Panel_handschriftlich.Visible = False
        HandschriftAktiv = False
        Me.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btn_loeschen_Click(sender As Object, e As EventArgs) Handles btn_loeschen.Click
        ' Resets the stroke state held in lastPoint and pdraw along with the image.
        lastPoint.X = 0
        lastPoint.Y = 0
        pdraw = False
        ' A blank image from the resources replaces the drawing.
        PictureBox_Handschriftlich.Image = My.Resources._720x1280weiss
        PictureBox_Handschriftlich.Refresh
    End Sub

    Private Sub PictureBox_Keyboard_Click(sender As Object, e As EventArgs) Handles PictureBox_Keyboard.Click
        ' Starts the Windows on-screen keyboard as a separate process.
        System.Diagnostics.Process.Start("osk.exe")
    End Sub


    Private Sub PictureBox_Handschriftlich_Click(sender As Object, e As EventArgs) Handles PictureBox_Handschriftlich.Click
    End Sub

    Private Sub Panel_handschriftlich_Paint(sender As Object, e As PaintEventArgs) Handles Panel_handschriftlich.Paint

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' With alternative navigation, NavigationsSeiten works as a stack of pages and
        ' NavigationsTiefe is its top. For example, at depth 2 with pages 1, 4 and 7, this clears
        ' entry 2 and shows page 4. At depth 1 or 0 the array is reallocated with 501 entries,
        ' root page 1 is set and page 1 is shown.
        If ProgrammSettings.AlternativeNavigation Then

            If NavigationsTiefe > 0 Then
                NavigationsSeiten(NavigationsTiefe) = 0
                NavigationsTiefe = NavigationsTiefe - 1
            End If

            If NavigationsTiefe = 0 Then
                ReDim NavigationsSeiten(500)
                NavigationsSeiten(0) = 1
            End If

            ZeigeTouchScreenTasten(NavigationsSeiten(NavigationsTiefe))
        Else
            ZeigeTouchScreenTasten(1)
        End If
        btn_Ebene1.Visible = True
        btn_Ebene2.Visible = True
        btn_focus.Focus()
    End Sub

#Region "Button_numerisch"

    ' The keys type into TextBox_preis only while it is enabled, as the keyboard does.

    Private Sub btn_Nr7_Click(sender As Object, e As EventArgs) Handles btn_Nr7.Click
        If TextBox_preis.Enabled Then TextBox_preis.Text = TextBox_preis.Text + "7"
    End Sub

    Private Sub btn_Nr8_Click(sender As Object, e As EventArgs) Handles btn_Nr8.Click
        If TextBox_preis.Enabled Then TextBox_preis.Text = TextBox_preis.Text + "8"
    End Sub

    Private Sub btn_Nr9_Click(sender As Object, e As EventArgs) Handles btn_Nr9.Click
        If TextBox_preis.Enabled Then TextBox_preis.Text = TextBox_preis.Text + "9"
    End Sub

    Private Sub btn_Nr4_Click(sender As Object, e As EventArgs) Handles btn_Nr4.Click
        If TextBox_preis.Enabled Then TextBox_preis.Text = TextBox_preis.Text + "4"
    End Sub

    Private Sub btn_Nr5_Click(sender As Object, e As EventArgs) Handles btn_Nr5.Click
        If TextBox_preis.Enabled Then TextBox_preis.Text = TextBox_preis.Text + "5"
    End Sub

    Private Sub btn_Nr6_Click(sender As Object, e As EventArgs) Handles btn_Nr6.Click
        If TextBox_preis.Enabled Then TextBox_preis.Text = TextBox_preis.Text + "6"
    End Sub

    Private Sub btn_Nr1_Click(sender As Object, e As EventArgs) Handles btn_Nr1.Click
        If TextBox_preis.Enabled Then TextBox_preis.Text = TextBox_preis.Text + "1"
    End Sub

    Private Sub btn_Nr2_Click(sender As Object, e As EventArgs) Handles btn_Nr2.Click
        If TextBox_preis.Enabled Then TextBox_preis.Text = TextBox_preis.Text + "2"
    End Sub

    Private Sub btn_Nr3_Click(sender As Object, e As EventArgs) Handles btn_Nr3.Click
        If TextBox_preis.Enabled Then TextBox_preis.Text = TextBox_preis.Text + "3"
    End Sub

    Private Sub btn_Nr0_Click(sender As Object, e As EventArgs) Handles btn_Nr0.Click
        If TextBox_preis.Enabled Then TextBox_preis.Text = TextBox_preis.Text + "0"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The decimal key removes any commas and appends a period, so "12,5" becomes "125.".
        If TextBox_preis.Enabled Then TextBox_preis.Text = Replace(TextBox_preis.Text, ",", "") + "."
    End Sub

    Private Sub btn_DEL_Click(sender As Object, e As EventArgs) Handles btn_DEL.Click
        ' DEL clears the whole text, not just the last character.
        If TextBox_preis.Enabled Then TextBox_preis.Text = ""
    End Sub

#End Region

End Class
