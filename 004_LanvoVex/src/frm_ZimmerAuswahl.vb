Public Class frm_ZimmerAuswahl

    ''' <summary>
    ''' Beendet das frm_Zimmerauswahl.
    ''' </summary>
    Private Sub btn_beenden_Click(sender As System.Object, e As EventArgs) Handles btn_beenden.Click
        Me.Close()
    End Sub

    Private Sub ListBox_Tische_SelectedIndexChanged(sender As System.Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Schließt die Frm_Zimmerauswahl.
    ''' </summary>
    Private Sub btn_Abbruch_Click(sender As System.Object, e As EventArgs) Handles btn_Abbruch.Click
        ' An empty string tells the caller that no room was chosen.
        ZimmerNummerEingabe = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' Beim Laden der Frm_Zimmerauswahl wird anhand der Zimmerliste die Liste der Zimmerauswahl erstellt.
    ''' </summary>
    Private Sub frm_ZimmerAuswahl_Load(sender As System.Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer

        ListBox_Zimmer.Items.Clear()
        ' Only rooms with a booking number are listed.
        For i = 1 To 1000
            If Zimmer(i).Buchungsnummer <> "" Then
                ' Pads the room number with spaces and cuts it to four characters so guest names
                ' line up, e.g. "12" becomes "12  " before the name; longer numbers are truncated.
                ListBox_Zimmer.Items.Add(Microsoft.VisualBasic.Left(Zimmer(i).Zimmernummer & "    ", 4) + " " & Zimmer(i).Gastname)
            End If
        Next
        ' Stays disabled until a room is selected.
        btn_beenden.Enabled = False
    End Sub

    ''' <summary>
    ''' Setzt den Text des Buttons "Auf Zimmer" und den Wert der ZimmernummerEingabe
    ''' </summary>
    Private Sub ListBox_Zimmer_SelectedIndexChanged(sender As System.Object, e As EventArgs) Handles ListBox_Zimmer.SelectedIndexChanged
        Dim SelektiertesZimmer As Integer

        SelektiertesZimmer = ListBox_Zimmer.SelectedIndex + 1
        btn_beenden.Text = "Auf Zimmer " & Zimmer(SelektiertesZimmer).Zimmernummer
        ZimmerNummerEingabe = Zimmer(SelektiertesZimmer).Buchungsnummer
        btn_beenden.Enabled = True

    End Sub
End Class
