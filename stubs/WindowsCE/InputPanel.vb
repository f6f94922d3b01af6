' Stand-in for InputPanel of Windows CE's Microsoft.WindowsCE.Forms: the PDA's soft keyboard (SIP).
' Here no soft keyboard is shown; Enabled only keeps the state and Bounds gives where the keyboard
' of a PDA lies: a strip 80 pixels high along the bottom of the screen.
Public Class InputPanel
    Inherits System.ComponentModel.Component

    Public Property Enabled As Boolean

    Public ReadOnly Property Bounds As Rectangle
        Get
            Dim Bildschirm As Rectangle = Screen.PrimaryScreen.Bounds
            Return New Rectangle(0, Bildschirm.Height - 80, Bildschirm.Width, 80)
        End Get
    End Property
End Class
