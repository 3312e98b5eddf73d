' Stand-in for ardLibraries.clsDirectories: the project's data-folder paths, derived from the drawing's
' path (or from the location saved in the drawing), each ending with a separator.
Imports System.IO
Imports Bricscad.ApplicationServices

Namespace ardLibraries
    Public Class clsDirectories
        Public initialised As Boolean
        ''' <summary>The data folder, without a trailing separator.</summary>
        Public ReadOnly baseFolder As String
        Public ReadOnly datafolder As String
        Public ReadOnly commonFolder As String
        Public ReadOnly xmlFolder As String
        Public ReadOnly tempDirectory As String = Path.GetTempPath()
        Private ReadOnly existed As Boolean

        ''' <summary>Works out the paths of the active drawing and makes its data folder.</summary>
        Public Sub New()
            Dim dwg = Application.DocumentManager.MdiActiveDocument.Name
            Dim saved = New clsARDDictionary().returnData("CSDDataLocation")
            baseFolder = If(saved <> "", saved.TrimEnd("\"c, "/"c), Path.Combine(Path.GetDirectoryName(dwg), Path.GetFileNameWithoutExtension(dwg) & "-Data"))
            datafolder = Path.Combine(baseFolder, "AdvRoads-10") & Path.DirectorySeparatorChar
            commonFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DORMELIA", "ARD", "Common", "common-10") & Path.DirectorySeparatorChar
            xmlFolder = datafolder
            existed = Directory.Exists(datafolder)
            Directory.CreateDirectory(datafolder)
        End Sub

        ''' <summary>True when the data folder was there before these paths were made.</summary>
        Public Function dataFolderExists() As Boolean
            Return existed
        End Function
        Public Function datafolder1(withSeparator As Boolean) As String
            Return If(withSeparator, datafolder, datafolder.TrimEnd(Path.DirectorySeparatorChar))
        End Function
    End Class
End Namespace
