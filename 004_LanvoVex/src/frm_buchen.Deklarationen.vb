Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim cl As Color = Color.Black
    Dim w As Integer = 4
    Dim AktuellePDAEbene As Integer = 1 'Handling um zu verstehen, welcher Listenview gefüllt werden soll.
    Dim Listenansicht As Boolean = False 'Gibt an, ob die mit sublist angereichten Artikel jetzt schon angezeigt werden sollen.
    Dim Tischteilungsflag As Integer = 0 'flag zum Wiedererkennen der Tischteilung
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 12 seats, indexed 0 to 11.
    ''' </summary>
    Dim Sitzplatzbelegt(11) As Boolean
    Dim GibtUntertische As Boolean = False
    Dim AlleUnterTischeZeigen As Boolean = False
    ''' <summary>
    ''' Holds 1001 booking IDs, indices 0 to 1000.
    ''' </summary>
    Dim BuchungsID(1000) As Integer
    Dim EinmalNichtNachUnterTischFragen As Integer = 0
    Dim Modifikator_Vorwahl As String = ""
    Dim Modifikator_Multiplikator As Double = 1
    Dim ZeigeAlsNaechstesArtikelInformation As Boolean = False
    Dim HandschriftAktiv As Boolean = False

    Dim Pen As Pen = New Pen(Color.Black, 2)
    Dim points As Point = New Point(0, 0)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Skipped during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is disposed even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
