''' <summary>
''' Empty form class, opened from frmInfo's settings menu item.
''' </summary>
Public Class frmSettings

End Class
