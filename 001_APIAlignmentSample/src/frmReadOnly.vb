''' <summary>
''' The notice shown when a command runs on a drawing opened read-only. Label2 shows the drawing;
''' CheckBox1 asks not to show the notice again.
''' </summary>
Public Class frmReadOnly

End Class
