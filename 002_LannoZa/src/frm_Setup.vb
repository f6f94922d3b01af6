''' <summary>
''' Edits the PDA client's connection settings. Load fills the controls from ProgrammSettings, and
''' saving writes them to My.Settings and then calls LadeSettings, so ProgrammSettings, which the
''' request code reads, follows at once.
''' </summary>
Public Class frm_Setup
    Private Sub frm_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox_GeraeteID.Text = ProgrammSettings.GeraeteID
        TextBox_Servername.Text = ProgrammSettings.Serveradresse
        NumericUpDown_Portnummer.Value = ProgrammSettings.Portnummer
        CheckBox_VerbindeAutomatisch.Checked = ProgrammSettings.VerbindeAutomatisch
        CheckBox_Handelskassenmodus.Checked = ProgrammSettings.Handelskassenmodus
    End Sub

    Private Sub btn_speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_speichern.Click
        ' My.Settings is written to disk when the program ends (SaveMySettingsOnExit).
        My.Settings.GeraeteID = TextBox_GeraeteID.Text
        My.Settings.Serveradresse = TextBox_Servername.Text
        ' NumericUpDown holds a Decimal, and CInt rounds it for the integer setting.
        My.Settings.Portnummer = CInt(NumericUpDown_Portnummer.Value)
        My.Settings.VerbindeAutomatisch = CheckBox_VerbindeAutomatisch.Checked
        My.Settings.Handelskassenmodus = CheckBox_Handelskassenmodus.Checked
        LadeSettings()
        Me.Close()
    End Sub

    Private Sub btn_beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_beenden.Click
        Me.Close()
    End Sub
End Class
