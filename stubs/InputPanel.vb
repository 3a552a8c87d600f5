' Stand-in for Windows CE's soft keyboard (Microsoft.WindowsCE.Forms.InputPanel): a desktop has a
' real keyboard, so Enabled is only kept.
Namespace Global.Microsoft.WindowsCE.Forms
    Public Class InputPanel
        Public Property Enabled As Boolean
    End Class
End Namespace
