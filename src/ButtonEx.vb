''' <summary>
''' The button that Form1 keeps above the visible area (Top = -100) and gives the focus, so that
''' its KeyDown and KeyUp handle Ctrl+V and Ctrl+C wherever the user has clicked.
''' </summary>
Public Class ButtonEx
    Inherits System.Windows.Forms.Button
End Class
