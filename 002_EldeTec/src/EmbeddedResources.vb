Imports System.IO
Imports System.Reflection


''' <summary>
''' Reads a named resource embedded in an assembly and returns its full text, or an empty string if
''' no resource has that name; the one-argument form searches the executing assembly.
''' </summary>
Module EmbeddedResources

    Function GetEmbeddedResource(ByVal name As String) As String
        Return GetEmbeddedResource(System.Reflection.Assembly.GetExecutingAssembly, name)
    End Function

    Function GetEmbeddedResource(ByVal assembly As Assembly, ByVal name As String) As String
        Dim result As String = ""

        Using resourceStream As System.IO.Stream = assembly.GetManifestResourceStream(name)

            ' GetManifestResourceStream returns Nothing for an unknown name, so this check returns
            ' an empty string instead of failing on the read.
            If Not resourceStream Is Nothing Then

                Using embeddedResourceStreamReader As StreamReader = New StreamReader(resourceStream)
                    result = embeddedResourceStreamReader.ReadToEnd()
                    embeddedResourceStreamReader.Close()
                End Using

                resourceStream.Close()
                Return result

            Else

                Return String.Empty

            End If

        End Using
    End Function

End Module
