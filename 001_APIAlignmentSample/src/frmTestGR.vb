''' <summary>
''' The drawing test window opened by frmTestStuff's Draw button.
''' </summary>
Public Class frmTestGR

End Class
