' Stand-in for the soft input panel (on-screen keyboard) of the Windows CE device; Form1 only creates it.
Namespace Global.Microsoft.WindowsCE.Forms
    Public Class InputPanel
    End Class
End Namespace
