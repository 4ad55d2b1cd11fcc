''' <summary>
''' Read-only source that returns the XRefEntity entries for the entity named by a string argument.
''' </summary>
Public Interface IXRefEntityRepository

    Function GetAll(entity As String) As List(Of XRefEntity)

End Interface
