''' <summary>
''' Popup that frmTaskbar shows above a hovered button with a window preview.
''' </summary>
Public Class frmThumbnail

End Class
