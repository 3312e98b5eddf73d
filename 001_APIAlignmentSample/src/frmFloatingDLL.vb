''' <summary>
''' The floating window shown while the plot-sections drawing is loaded.
''' </summary>
Public Class frmFloatingDLL

End Class
