Imports System.IO.Compression
Imports Bricscad.ApplicationServices
Imports Teigha.DatabaseServices

''' <summary>
''' The plug-in loaded in this process, for work that a licensed command does once its licence check
''' has passed: the drawing is opened in the host stand-in and the code behind the check is called.
''' </summary>
Public Module InProcess
    Private plugin As APIAlignmentSample.dtmOverRule.MyPlugin

    ''' <summary>Opens the drawing (the plug-in loads with the first one) and runs the action, the
    ''' dialogs answered by the script; returns what was shown or written.</summary>
    Public Function Behind(drawing As String, script As String, action As Action) As String
        Dim output As New StringWriter
        HostIO.In = New StringReader(script.Replace(vbCrLf, vbLf))
        HostIO.Out = output
        CadHost.DialogScript.Start()
        Dim doc = Application.DocumentManager.FirstOrDefault(Function(d) d.Name = drawing)
        If doc Is Nothing Then doc = Application.DocumentManager.Open(drawing, False)
        If plugin Is Nothing Then
            plugin = New APIAlignmentSample.dtmOverRule.MyPlugin
            plugin.Initialize()
        End If
        Application.DocumentManager.MdiActiveDocument = doc
        action()
        Return output.ToString()
    End Function

    ''' <summary>The values of the Xrecord of that name in the active drawing's dictionary, or Nothing.</summary>
    Public Function Record(name As String) As Object()
        Dim nod = CType(Application.DocumentManager.MdiActiveDocument.Database.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
        If Not nod.Contains(name) Then Return Nothing
        Return CType(nod.GetAt(name).GetObject(OpenMode.ForRead), Xrecord).Data.AsArray().Select(Function(v) v.Value).ToArray()
    End Function

    ''' <summary>The names of the files in the zip that the drawing holds.</summary>
    Public Function PackedFiles() As List(Of String)
        Dim bytes = Record("CSDDataStore").Cast(Of Byte()).SelectMany(Function(b) b).ToArray()
        Using zip As New ZipArchive(New MemoryStream(bytes))
            Return zip.Entries.Select(Function(e) e.FullName.Replace("\", "/")).ToList()
        End Using
    End Function

    ''' <summary>A saved project drawing whose data folder (with notes.txt) is packed into it.</summary>
    Public Function PackedProject(host As Host, name As String) As String
        host.MakeProject(name)
        File.WriteAllText(Path.Combine(host.DataFolder(name), "notes.txt"), "packed")
        Behind(host.PathOf(name), "", Sub()
                                          APIAlignmentSample.AJEBCSDDataStorage.arduv7BELVETECPackageCSDData()
                                          Application.DocumentManager.MdiActiveDocument.Save()
                                      End Sub)
        Return name
    End Function
End Module
