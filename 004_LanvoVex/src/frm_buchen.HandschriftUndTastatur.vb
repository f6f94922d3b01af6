' Clears the handwriting picture box back to a white image, and passes clicks on the keyboard
' picture to ZeigeOnScreenTastatur.
Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

    Private Sub btn_loeschen_Click(sender As Object, e As EventArgs) Handles btn_loeschen.Click
        PictureBox_Handschriftlich.Image = My.Resources.weiss1280x730
        ' Repaints at once so the blank surface shows immediately.
        PictureBox_Handschriftlich.Refresh()
    End Sub

    Private Sub PictureBox_Keyboard_Click(sender As Object, e As EventArgs) Handles PictureBox_Keyboard.Click
        ZeigeOnScreenTastatur()
    End Sub

End Class
