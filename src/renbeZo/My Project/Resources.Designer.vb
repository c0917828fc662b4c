Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Stark typisierte Ressourcenklasse für die Ressourcen des Projekts (Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("renbeZo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ixnovia_SplashScreen() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ixnovia_SplashScreen"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
