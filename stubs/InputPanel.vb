' Stand-in for the device's soft keyboard (Microsoft.WindowsCE.Forms.InputPanel). The forms only
' set Enabled; this host has a real keyboard, so nothing is shown.
Namespace Global.Microsoft.WindowsCE.Forms
    Public Class InputPanel
        Public Enabled As Boolean
    End Class
End Namespace
