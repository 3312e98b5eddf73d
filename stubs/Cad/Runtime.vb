' Stand-in for the CAD program's runtime API (Teigha.Runtime): plug-in entry interface, command attributes, classes.
Namespace Teigha.Runtime
    Public Interface IExtensionApplication
        Sub Initialize()
        Sub Terminate()
    End Interface

    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=True)>
    Public Class CommandMethodAttribute
        Inherits Attribute
        Public ReadOnly Property GlobalName As String
        Public Sub New(globalName As String)
            Me.GlobalName = globalName
        End Sub
        ''' <summary>
        ''' The flags are dropped here. The CAD program keeps them and runs the command to match,
        ''' for example in the session context for Session.
        ''' </summary>
        Public Sub New(globalName As String, flags As CommandFlags)
            Me.GlobalName = globalName
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Method)>
    Public Class LispFunctionAttribute
        Inherits Attribute
        Public ReadOnly Property GlobalName As String
        Public Sub New(globalName As String)
            Me.GlobalName = globalName
        End Sub
    End Class

    <Flags>
    Public Enum CommandFlags
        UsePickSet = 2
        Redraw = 4
        DocExclusiveLock = &H4000
        Session = &H200000
    End Enum

    Public Class RXClass
        Public ReadOnly Property Name As String
        Public Sub New(t As Type)
            Name = t.FullName
        End Sub
    End Class

    Public Class RXObject
        Implements IDisposable
        Public Shared Function GetClass(t As Type) As RXClass
            Return New RXClass(t)
        End Function
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
