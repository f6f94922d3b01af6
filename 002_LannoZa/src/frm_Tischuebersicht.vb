''' <summary>
''' Lists the tables that LadeAlleTischeTCP put into Tischliste, one row per visible table with its
''' number, name, total and an occupied mark, on a form sized like the main form.
''' </summary>
Public Class frm_Tischuebersicht
    Private Sub frm_Tischuebersicht_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The main form passes its size in Global_Width and Global_Height, so this view covers it.
        Me.Size = New Size(Global_Width, Global_Height)
        ListView_Tische.Items.Clear()
        ' The index is the table number; slots the register didn't send keep sichtbar False and
        ' are skipped.
        For TischNummer As Integer = 0 To UBound(Tischliste)
            If Tischliste(TischNummer).sichtbar Then
                Dim Zeile As ListViewItem = ListView_Tische.Items.Add(TischNummer.ToString)
                Zeile.SubItems.Add(Tischliste(TischNummer).Name)
                Zeile.SubItems.Add(Tischliste(TischNummer).Summe.ToString("0.00"))
                Zeile.SubItems.Add(If(Tischliste(TischNummer).belegt, "belegt", ""))
            End If
        Next
    End Sub

    Private Sub btn_beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_beenden.Click
        Me.Close()
    End Sub
End Class
