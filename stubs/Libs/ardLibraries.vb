' Stand-in for the maker's ardLibraries: shared data holders, drawing helpers and the small utilities
' that do real work here (the key/value store in the drawing, data-folder paths, the ini file, file checks).
Imports Teigha.Runtime

Namespace ardLibraries
    Public Class clsPlotSettings99
        Public drawHouseCon As Boolean
        Public drawPipes As Boolean
        Public undelete As Boolean
    End Class
    Public Class clsRoadPick
    End Class
    Public Class clsRoadLevels
    End Class
    Public Class clsPlotting
    End Class
    Public Interface ITrimming
    End Interface
    Public Interface IGetSomeData
    End Interface
    Public Class clsRandomMoveEntity
        Public xdata As String
        Public entitytype As String
        Public entityXYFound As Boolean
    End Class
    Public Class clsMyObjectModified
    End Class
    Public Class clsMessageOptions
    End Class
End Namespace

Namespace ardLibraries.dtmOverRuleLIB
    ''' <summary>The plug-in's drawing overrules: registered for a class while loaded.</summary>
    Public Class DTMOverruleBag
        Private ReadOnly classes As New List(Of RXClass)
        Public Sub Register(cls As RXClass)
            classes.Add(cls)
        End Sub
        Public Sub Unregister()
            classes.Clear()
        End Sub
    End Class
End Namespace

Namespace ardLibraries.ApplicationManager
    Public Class ApplicationEvents
    End Class
End Namespace
