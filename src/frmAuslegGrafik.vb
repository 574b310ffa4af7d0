''' <summary>
''' Empty form class; butZusatz_Click in frmMain shows its default instance.
''' </summary>
Public Class frmAuslegGrafik

End Class
