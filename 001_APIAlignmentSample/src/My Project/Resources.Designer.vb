Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The project's resources (My Project/Resources.resx): the licence manager's button images.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("APIAlignmentSample.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Eval() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Eval"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Network_Small() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Network_Small"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SingleLicense() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SingleLicense"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
