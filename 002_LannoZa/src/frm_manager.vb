''' <summary>
''' Asks the register to unlock all tables through HoleDaten. It then shows either the error text or
''' the number of tables the register returned in Empfangsdaten.VALUE.
''' </summary>
Public Class frm_manager
    Private Sub frm_manager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The main form passes its size in Global_Width and Global_Height, so this view covers it.
        Me.Size = New Size(Global_Width, Global_Height)
        lbl_Ausgabe.Text = ""
    End Sub

    Private Sub btn_Entsperren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Entsperren.Click
        Dim Fehler As String
        ' The wait cursor covers only the blocking request and is reset right after it.
        Cursor.Current = Cursors.WaitCursor
        Fehler = HoleDaten("UNLOCKALLTABLES")
        Cursor.Current = Cursors.Default
        If Fehler <> "" Then
            lbl_Ausgabe.Text = Fehler
        Else
            lbl_Ausgabe.Text = "Es wurden " & Empfangsdaten.VALUE & " Tische entsperrt"
        End If
    End Sub

    Private Sub btn_beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_beenden.Click
        Me.Close()
    End Sub
End Class
