' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the handheld's on-screen keyboard. A desktop has
' a keyboard of its own, so the panel only keeps the Enabled value the program sets.
Namespace Global.Microsoft.WindowsCE.Forms

    Public Class InputPanel
        Public Property Enabled As Boolean
    End Class

End Namespace
