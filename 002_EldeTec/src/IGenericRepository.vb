''' <summary>
''' Basic create, read, update and delete contract for any T, where lookup and delete use a string
''' id and GetAll takes no filter.
''' </summary>
Public Interface IGenericRepository(Of T)

    Function FindById(id As String) As T

    Function GetAll() As List(Of T)

    Function Add(type As T) As Boolean

    Function Update(type As T) As Boolean

    Function Delete(id As String) As Boolean

End Interface
