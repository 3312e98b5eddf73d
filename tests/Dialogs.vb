Imports System.Windows.Forms
Imports Bricscad.ApplicationServices

''' <summary>
''' Shows one of the program's screens in this process as its callers do, answered by the host's
''' dialog script ("@name" clicks or ticks, "@name=text" types); returns what was shown or written.
''' </summary>
Public Module Dialogs
    Public Function Show(form As Form, script As String) As String
        Dim output As New StringWriter
        HostIO.In = New StringReader(script.Replace(vbCrLf, vbLf))
        HostIO.Out = output
        CadHost.DialogScript.Start()
        form.ShowDialog()
        Return output.ToString()
    End Function

    Public Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function
End Module
