''' <summary>
''' Lists every slot from 1 to 1000 of the shared Zimmer array that has a booking number, and lets
''' the user pick one. Picking a line stores that slot's booking number in the shared
''' ZimmerNummerEingabe and enables the confirm button. Cancelling empties it before closing.
''' </summary>
Public Class frm_ZimmerAuswahl


    Private Sub btn_beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_beenden.Click
        Me.Close()
    End Sub

    Private Sub ListBox_Tische_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btn_Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Abbruch.Click


        ' An empty value leaves no booking selected once the form closes.
        ZimmerNummerEingabe = ""
        Me.Close()
    End Sub

    Private Sub frm_ZimmerAuswahl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ListBox_Zimmer.Items.Clear()

        For i = 1 To 1000
            If Zimmer(i).Buchungsnummer = "" Then

            Else

                ' The room number is padded with spaces and cut to four characters, so "12"
                ' becomes "12  " and the names line up.
                Me.ListBox_Zimmer.Items.Add(Strings.Left(Zimmer(i).Zimmernummer & "    ", 4) & " " & Zimmer(i).Gastname)
            End If
        Next


        ' The button stays disabled until a list entry is selected.
        btn_beenden.Enabled = False '  ist seit dem 29.05. aktiviert, wenn Auswahl getroffen 

    End Sub

    Private Sub ListBox_Zimmer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_Zimmer.SelectedIndexChanged

        Dim ZNr As Integer

        ' One is added because list positions start at 0, while Zimmer is read from index 1.
        ZNr = ListBox_Zimmer.SelectedIndex + 1


        btn_beenden.Text = "Auf Zimmer " & Zimmer(ZNr).Zimmernummer
        ZimmerNummerEingabe = Zimmer(ZNr).Buchungsnummer

        btn_beenden.Enabled = True

    End Sub
End Class
