Imports System.Reflection
Imports System.Text.RegularExpressions

''' <summary>
''' Runs every command of some command parts from the host on a project drawing and checks each:
''' nothing escapes, a refused licence reaches no engine, any other command shows its work.
''' </summary>
Public Module Commands
    Private ReadOnly Source As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "001_APIAlignmentSample", "src"))

    ''' <summary>The command names in the parts' files, in file order.</summary>
    Public Function InParts(ParamArray parts As String()) As List(Of String)
        Dim names As New List(Of String)
        For Each part In parts
            Dim file = Path.Combine(Source, "clsAutocadCommands." & part & ".vb")
            names.AddRange(Regex.Matches(IO.File.ReadAllText(file), "CommandMethod(?:Attribute)?\(""([^""]+)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
        Next
        Return names
    End Function

    ''' <summary>Runs the commands (each answered with a blank line) and returns each one's output.</summary>
    Public Function RunAll(host As Host, drawing As String, names As IEnumerable(Of String)) As Dictionary(Of String, String)
        Dim output = host.Run(String.Join(vbLf, names.Select(Function(n) n & vbLf)), drawing)
        Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each segment In output.Split({"Command: "}, StringSplitOptions.None).Skip(1)
            Dim cut = segment.IndexOf(vbLf)
            result(segment.Substring(0, cut).Trim()) = segment.Substring(cut + 1)
        Next
        Return result
    End Function

    Private Function IsEmptyBody(name As String) As Boolean
        Dim method = GetType(APIAlignmentSample.clsAutocadCommands).GetMethods().Single(Function(m) m.GetCustomAttributes(GetType(Teigha.Runtime.CommandMethodAttribute), False).Cast(Of Teigha.Runtime.CommandMethodAttribute)().Any(Function(a) String.Equals(a.GlobalName, name, StringComparison.OrdinalIgnoreCase)))
        Return method.GetMethodBody().GetILAsByteArray().Length <= 2
    End Function

    ''' <summary>Checks each command's output; returns the names of those refused at the licence.</summary>
    Public Function CheckEach(outputs As Dictionary(Of String, String), names As IEnumerable(Of String)) As List(Of String)
        Dim refused As New List(Of String)
        For Each name In names
            Dim text = outputs(name)
            Assert.False(text.Contains("** Exception"), name & " escaped: " & text)
            Dim licence = text.IndexOf("No valid licence")
            If licence >= 0 Then
                Assert.False(Regex.IsMatch(text.Substring(licence), "^(roads|drains)\.", RegexOptions.Multiline), name & " reached the engine past the licence")
                refused.Add(name)
            ElseIf Not IsEmptyBody(name) Then
                Assert.True(text.Replace("Plug-in unloaded.", "").Trim().Length > 0, name & " showed nothing")
            End If
        Next
        Return refused
    End Function
End Module
