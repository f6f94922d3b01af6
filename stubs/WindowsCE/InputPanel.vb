' Stand-in for InputPanel of Windows CE's Microsoft.WindowsCE.Forms: the PDA's soft keyboard (SIP).
' Here no soft keyboard is shown; Enabled only keeps the state.
Public Class InputPanel
    Inherits System.ComponentModel.Component

    Public Property Enabled As Boolean
End Class
