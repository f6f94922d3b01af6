Partial Class frm_buchen
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_Menge As System.Windows.Forms.Button
    Friend WithEvents btn_alle As System.Windows.Forms.Button
    Friend WithEvents btn_Spezifisch As System.Windows.Forms.Button
    Friend WithEvents btn_AenderungAbbrechen As System.Windows.Forms.Button
    Friend WithEvents btn_Preisaenderung As System.Windows.Forms.Button
    Friend WithEvents btn_weniger As System.Windows.Forms.Button
    Friend WithEvents btn_mehr As System.Windows.Forms.Button
    Friend WithEvents btn_ohne As System.Windows.Forms.Button
    Friend WithEvents btn_mit As System.Windows.Forms.Button
    Friend WithEvents ListBox_Modifikationen As System.Windows.Forms.ListBox
    Friend WithEvents TextBox_Zusatztext As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Gangfolge As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Sitzplatz As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel_Splitt As System.Windows.Forms.Panel
    Friend WithEvents lbl_Summe As System.Windows.Forms.Label
    Friend WithEvents button_SummeZeigen As System.Windows.Forms.Button
    Friend WithEvents btn_tauschen As System.Windows.Forms.Button
    Friend WithEvents Button_Teilabrechnung As System.Windows.Forms.Button
    Friend WithEvents Button_abbrechenSplitt As System.Windows.Forms.Button
    Friend WithEvents ComboBox_quellplatz As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Zielplatz As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl_SplittTitel As System.Windows.Forms.Label
    Friend WithEvents ListBox_Splitt As System.Windows.Forms.ListBox
    Friend WithEvents Panel_Fernabruf As System.Windows.Forms.Panel
    Friend WithEvents btn_annoncieren As System.Windows.Forms.Button
    Friend WithEvents btn_Fernabrufexit As System.Windows.Forms.Button
    Friend WithEvents Label_Abruf As System.Windows.Forms.Label
    Friend WithEvents ListBox_Fernabruf As System.Windows.Forms.ListBox
    Friend WithEvents Panel_handschriftlich As System.Windows.Forms.Panel
    Friend WithEvents Panel_Allergiker As System.Windows.Forms.Panel
    Friend WithEvents ComboBox_Allergiker2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Allergiker1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn_allergikerAbbrechen As System.Windows.Forms.Button
    Friend WithEvents ListBox_Allergiker As System.Windows.Forms.ListBox
    Friend WithEvents Panel_Inputbox As System.Windows.Forms.Panel
    Friend WithEvents btn_plusmenge As System.Windows.Forms.Button
    Friend WithEvents btn_minusmenge As System.Windows.Forms.Button
    Friend WithEvents lbl_preiseingeben As System.Windows.Forms.Label
    Friend WithEvents btn_preisabbruch As System.Windows.Forms.Button
    Friend WithEvents btn_preisok As System.Windows.Forms.Button
    Friend WithEvents TextBox_preis As System.Windows.Forms.TextBox
    Friend WithEvents lbl_preiseingabe As System.Windows.Forms.Label

End Class
