' Stand-in for WMIBrightnessControl. frmInfo only constructs CurrentBrightness, so it is empty.
Namespace WMIBrightnessControl

    Public Class CurrentBrightness
    End Class
End Namespace
