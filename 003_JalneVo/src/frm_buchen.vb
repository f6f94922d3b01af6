Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btn_modifikation As System.Windows.Forms.Button
    Friend WithEvents Panel_Touchtasten As System.Windows.Forms.Panel
    Friend WithEvents btn_Storno As System.Windows.Forms.Button
    Friend WithEvents btn_Plus As System.Windows.Forms.Button
    Friend WithEvents Panel_Titel As System.Windows.Forms.Panel
    Friend WithEvents btn_tischsplitten As System.Windows.Forms.Button
    Friend WithEvents PictureBox_Handschriftlich As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Artikel As System.Windows.Forms.Label
    Friend WithEvents btn_Speichern As System.Windows.Forms.Button
    Friend WithEvents btn_abbrechenHandschriftlich As System.Windows.Forms.Button
    Friend WithEvents btn_loeschen As System.Windows.Forms.Button
    Friend WithEvents PictureBox_Keyboard As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_sendenempfangen As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lbl_timeout As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_focus As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btn_DEL As System.Windows.Forms.Button
    Friend WithEvents btn_Nr0 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr3 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr2 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr1 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr6 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr5 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr4 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr9 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr8 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr7 As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox

    Private lastPoint As Point
    Private pdraw As Boolean
    Private cl As Color = Color.Black
    Private w As Integer = 4

    '==========Hilfsvariablen=============
    Private AktuellePDAEbene As Integer               'Wichtig für die Navigation innerhalb der Kassenmodule
    Private Listenansicht As Boolean                  'Wird als Schalter genutzt um beim Drucken zu sehen, was auf der Liste steht
    Private Tischteilungsflag As Integer              '1 = Artikel von Quell- in Zieltisch schieben   200= Quelltisch löschen   Quelltisch >1 Zieltisch =0     Tisch an Arbeitsplatz anfügen=2  
    Private AktuelleArtikelnummer As String           'Wird als Hilfsvariable gebraucht
    Private AktuelleArtikelbezeichnung As String      'Wird als Hilfsvariable gebraucht
    Private AktuellePreisebene As Integer             'Wird als Hilfsvariable gebraucht  =1 Normal gelistete Preis  =2 Der Preis (min 2) wird in der Variablen "Bonitar.Preis" geliefert
    Private AktiveBuchungsID As Integer               'Wird als Hilfsvariable gebraucht  Identifiziert die letzte Buchung
    ''' <summary>
    ''' This array stays Nothing until it is dimensioned with ReDim, so reading an element before
    ''' then throws. A ReDim without Preserve also clears every earlier seat entry.
    ''' </summary>
    Private Sitzplatzbelegt() As Boolean              'Wird als Hilfsvariable gebraucht  Identifiziert ob ein Sitzplatz schon belegt ist oder ob neue Buchung
    Private GibtUntertische As Boolean                'Wird als Hilfsvariable gebraucht  Wenn False, dann gibt es in dem aktuellen Saal keinen weiteren Tisch und somit kein ALLE Button
    Private AlleUnterTischeZeigen As Boolean          'Wird als Hilfsvariable gebraucht  True = Alle Unteres_Element_nummern werden auf der Kasse angezeigt
    ''' <summary>
    ''' Like the seat array, this one is Nothing until it is dimensioned. A ReDim without Preserve
    ''' drops the booking IDs already collected for the table.
    ''' </summary>
    Private BuchungsID() As Integer                   'Wird als Hilfsvariable gebraucht  Buchungs_ID aus den Artikelbuchungen eines Tisches. Wird als Hilfsvariable gebraucht vor allem bei der Zählung der Smart_Modis
    ''' <summary>
    ''' This is declared Integer, so assigning True stores -1. A test written as "= True" matches
    ''' only -1, and any other non-zero value counts as not set. Values written here have to stay
    ''' consistent with how they are tested.
    ''' </summary>
    Private EinmalNichtNachUnterTischFragen As Integer 'Wird als Hilfsvariable gebraucht      bedeutet: Wenn = True, dann keine Nachfrage ob es wichtige Unteres_Element_Modifikationen gibt

    Private Modifikator_Vorwahl As String             'Wird als Hilfsvariable gebraucht  Hält die Vorwahl der Multiplikation  ("2x" "2" "-3" etc)
    Private Modifikator_Multiplikator As Double = 1   'Wird als Hilfsvariable gebraucht  Hält den Wert der Multiplikation

    ' Einstellungen für Artikelinformation nach Buchung
    Private ZeigeAlsNaechstesArtikelInformation As Boolean    'Wenn = True, dann wird nach einer Buchung das PB_Information Einstellungsfeld angezeigt

    Private HandschriftAktiv As Boolean
    Private Graphics As Graphics                          'Varible für die handschriftliche Erfassung
    Private Pen As Pen                                    'Varible für die handschriftliche Erfassung
    Private points As Point                               'Varible für die handschriftliche Erfassung

    ' dies zur Kontrolle ob Text auf Artikel noch geht.
    Private Const SRCCOPY As Int32 = &HCC0020
    ''' <summary>
    ''' This is the Win32 index for GetWindowLong and SetWindowLong that selects the window style
    ''' bits. The value -16 is fixed by the Windows API and must not change.
    ''' </summary>
    Private Const GWL_STYLE As Integer = (-16)
    ''' <summary>
    ''' This is the Win32 button style bit that lets a caption wrap over several lines. It has to be
    ''' ORed into the style read through GWL_STYLE, because writing it alone would replace all the
    ''' other style bits of the button.
    ''' </summary>
    Private Const BS_MULTILINE As Integer = &H2000
    Private lbl_AenderungsTitel As Object

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form still releases its window handle and
        ' resources, even if disposing the component container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, and the managed
            ' components may already be finalized, so they are left untouched. The container is
            ' Nothing when the designer created no components, which is why it is checked first.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the Form run the cleanup that fits the path it was
            ' called on, whether from Dispose or from the finalizer.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
