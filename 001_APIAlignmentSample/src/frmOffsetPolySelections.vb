''' <summary>
''' Asks how far to offset a polyline (txtDOffset) and to which side: inside, outside or both.
''' </summary>
Public Class frmOffsetPolySelections

End Class
