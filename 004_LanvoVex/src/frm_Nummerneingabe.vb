''' <summary>
''' Number-entry dialog that builds a string from button presses and hands it back through shared
''' fields in mdl_Hauptmodul. The caller sets NummernEingabe_Titel and NummernEingabe_OKButton
''' before showing the form, because Load copies them into the title label and the OK button
''' caption. Digit and comma buttons append to lbl_Summe, and DEL clears it. On close,
''' NummernEingabe_RueckgabeString holds the entered text after OK, or an empty string after cancel.
''' </summary>
Public Class frm_Nummerneingabe
    Private Sub btn_beenden_Click(sender As Object, e As EventArgs) Handles btn_beenden.Click
        ' The label's text is the result, so confirming with no input returns an empty string, the
        ' same value cancel returns.
        mdl_Hauptmodul.NummernEingabe_RueckgabeString = lbl_Summe.Text
        Me.Close()
    End Sub

    Private Sub frm_Nummerneingabe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbl_titel.Text = mdl_Hauptmodul.NummernEingabe_Titel
        btn_beenden.Text = mdl_Hauptmodul.NummernEingabe_OKButton
        lbl_Summe.Text = ""
    End Sub

    Private Sub btn_Nr7_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btn_Nr8_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btn_Nr9_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btn_Nr4_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btn_Nr5_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btn_Nr6_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btn_Nr1_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btn_Nr2_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btn_Nr3_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btn_Nr0_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btn_Abbruch_Click(sender As Object, e As EventArgs) Handles btn_Abbruch.Click
        mdl_Hauptmodul.NummernEingabe_RueckgabeString = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each button's Tag supplies the appended text, so the characters entered come from the
    ''' designer's Tag values, not the button captions.
    ''' </summary>
    Private Sub btn_Nr_Click(sender As Object, e As EventArgs) Handles btn_Nr3.Click, btn_Nr2.Click, btn_Nr6.Click, btn_Nr5.Click, btn_Nr1.Click, btn_Nr9.Click, btn_Nr8.Click, btn_Nr7.Click, btn_Nr4.Click, btn_Nr0.Click, btn_komma.Click
        lbl_Summe.Text += CType(sender, System.Windows.Forms.Control).Tag
    End Sub

    ''' <summary>
    ''' Clears the whole entry, not just the last character.
    ''' </summary>
    Private Sub btn_DEL_Click(sender As Object, e As EventArgs) Handles btn_DEL.Click
        lbl_Summe.Text = ""
    End Sub
End Class
