' Declares the form's controls as WithEvents fields, so handler methods in the partial class can
' attach to their events through Handles clauses. It also declares private per-form state: the
' current article number, description, price level and active booking ID, plus Win32 constants.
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

    ''' <summary>
    ''' Both fields start as Point (0,0) and False until something assigns them.
    ''' </summary>
    Private lastPoint As Point
    Private pdraw As Boolean
    ''' <summary>
    ''' The string fields start as Nothing and the Integer fields below start at 0 until assigned.
    ''' </summary>
    Private AktuelleArtikelnummer As String
    Private AktuelleArtikelbezeichnung As String
    Private AktuellePreisebene As Integer
    Private AktiveBuchungsID As Integer
    Private Graphics As Graphics
    Private Const SRCCOPY = 13369376
    ''' <summary>
    ''' Win32 values: GWL_STYLE is the index for reading or writing a window's style, and
    ''' BS_MULTILINE is the button style bit that lets a caption wrap.
    ''' </summary>
    Private Const GWL_STYLE As Integer = (-16)
    Private Const BS_MULTILINE As Integer = &H2000
End Class
