' Stand-in for the HR desktop library under its other name (GarraRia): the resource path and the
' desktop environment, handed on to JSLibrary.
Namespace GarraRia

    Public Module GarraRiaFunctions
        ''' <summary>The path of one of the desktop's image/icon files (JSLibrary.DotNetFunctions.gfncGetResource).</summary>
        Public Function gfncGetResource(ByVal name As String, ByVal area As String) As String
            Return JSLibrary.DotNetFunctions.gfncGetResource(name, area)
        End Function
    End Module

    Public Module GlobalEnvironment
        ''' <summary>The desktop's environment (JSLibrary.GlobalEnvironment.mobjEnvironment).</summary>
        Public ReadOnly Property mobjEnvironment As JSLibrary.DesktopEnvironment
            Get
                Return JSLibrary.GlobalEnvironment.mobjEnvironment
            End Get
        End Property
    End Module

End Namespace
