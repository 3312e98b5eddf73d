''' <summary>
''' Runs the plug-in the way the program does: CadHost with the plug-in and drawings in a folder of
''' the test's own, commands and dialog answers on its input, its command line as the result.
''' </summary>
Public Class Host
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "csdtest-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    Public Function PathOf(name As String) As String
        Return Path.Combine(Folder, name)
    End Function

    ''' <summary>Runs the script lines on the drawings (the last is active) and returns the output.</summary>
    Public Function Run(script As String, ParamArray drawings As String()) As String
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(bin, "CadHost.exe") & """ """ & Path.Combine(bin, "APIAlignmentSample.dll") & """ " & String.Join(" ", drawings.Select(Function(d) """" & PathOf(d) & """"))) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True, .WorkingDirectory = Folder}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(info)
            Dim errors = p.StandardError.ReadToEndAsync()
            p.StandardInput.Write(script.Replace(vbCrLf, vbLf) & vbLf)
            p.StandardInput.Close()
            Dim output = p.StandardOutput.ReadToEnd()
            If Not p.WaitForExit(120000) Then p.Kill()
            Return output & errors.Result
        End Using
    End Function

    ''' <summary>A saved project drawing: tagged ARDRUN=YES with a data folder and one surface.</summary>
    Public Function MakeProject(name As String) As String
        Run("SAVE" & vbLf & "arduv7InitCSD" & vbLf & "@OK" & vbLf & "SAVE", name)
        Directory.CreateDirectory(Path.Combine(DataFolder(name), "dtm", "EXIST"))
        Return name
    End Function

    Public Function DataFolder(name As String) As String
        Return Path.Combine(Folder, Path.GetFileNameWithoutExtension(name) & "-Data", "AdvRoads-10")
    End Function
End Class
