''' <summary>
''' Collects a number from an on-screen keypad. Each digit or comma button appends its Tag to
''' lbl_Summe. DEL empties the label. The confirm button hands the label text to
''' NummernEingabe_RueckgabeString and closes the form, while cancel hands back an empty string.
''' </summary>
Public Class frm_Nummerneingabe
    Private Sub btn_beenden_Click(sender As Object, e As EventArgs) Handles btn_beenden.Click
        ' The label text is passed on unchanged as text.
        NummernEingabe_RueckgabeString = lbl_Summe.Text
        Me.Close()
    End Sub

    Private Sub frm_Nummerneingabe_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The caption is read again at each load.
        btn_beenden.Text = NummernEingabe_OKButton
        lbl_Summe.Text = ""
        ' Focus is moved to btn_focus here and after every text change, which keeps it off the
        ' keypad buttons.
        btn_focus.Focus()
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
        ' Confirming with nothing entered also yields an empty string.
        NummernEingabe_RueckgabeString = ""
        Me.Close()
    End Sub

    ' Nehme den sender des aufrufenden Buttons und füge den tag hinzu
    Private Sub btn_Nr_Click(sender As Object, e As EventArgs) Handles btn_Nr9.Click, btn_Nr8.Click, btn_Nr7.Click, btn_Nr6.Click, btn_Nr5.Click, btn_Nr4.Click, btn_Nr3.Click, btn_Nr2.Click, btn_Nr1.Click, btn_Nr0.Click, btn_komma.Click
        ' The text added is whatever the clicked button's Tag holds.
        lbl_Summe.Text += CType(sender, Control).Tag
    End Sub

    Private Sub btn_DEL_Click(sender As Object, e As EventArgs) Handles btn_DEL.Click
        ' This clears the whole entry, not only the last character.
        lbl_Summe.Text = ""
    End Sub

    Private Sub lbl_Summe_Click(sender As Object, e As EventArgs) Handles lbl_Summe.Click

    End Sub

    Private Sub lbl_Summe_TextChanged(sender As Object, e As EventArgs) Handles lbl_Summe.TextChanged
        btn_focus.Focus()
    End Sub
End Class
