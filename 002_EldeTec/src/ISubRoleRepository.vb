''' <summary>
''' Read-only source with one method, which returns every FEWSubRole with no filter or id.
''' </summary>
Public Interface ISubRoleRepository

    Function GetAll() As List(Of FEWSubRole)

End Interface
