' Stand-in for ardLibraries.clsINI: the program's settings file ardNETInitialise.ini, one
' "item=value" a line, in the user's application-data folder.
Imports System.IO

Namespace ardLibraries
    Public Class clsINI
        Public ReadOnly fileName As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DORMELIA", "ARD", "ardNETInitialise.ini")

        Private Function Items() As List(Of String)
            Return If(File.Exists(fileName), File.ReadAllLines(fileName).ToList(), New List(Of String))
        End Function

        ''' <summary>The licence model named in the file ("Reprise" or "Infra").</summary>
        Public ReadOnly Property licenseModel As String
            Get
                Dim value = ""
                findItem("licenseModel", value)
                Return value
            End Get
        End Property

        ''' <summary>True and the value when the item is in the file.</summary>
        Public Function findItem(item As String, ByRef value As String) As Boolean
            For Each line In Items()
                Dim eq = line.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(line.Substring(0, eq).Trim(), item, StringComparison.OrdinalIgnoreCase) Then
                    value = line.Substring(eq + 1)
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>Sets the item's value, adding the item when it is new.</summary>
        Public Sub addAmendItem(item As String, value As String)
            Dim lines = Items()
            Dim i = lines.FindIndex(Function(l) l.Contains("=") AndAlso String.Equals(l.Substring(0, l.IndexOf("="c)).Trim(), item, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then lines.Add(item & "=" & value) Else lines(i) = item & "=" & value
            Directory.CreateDirectory(Path.GetDirectoryName(fileName))
            File.WriteAllLines(fileName, lines)
        End Sub
    End Class
End Namespace
