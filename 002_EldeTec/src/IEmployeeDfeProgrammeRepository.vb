''' <summary>
''' Storage contract for an employee's DfE programme entries: list them by an id string, add, update
''' or delete one, delete all for an id, and test whether one exists.
''' </summary>
Public Interface IEmployeeDfeProgrammeRepository

    Function GetAll(id As String) As List(Of FEWEmployeeDfeProgramme)

    Function Add(dfeProgramme As FEWEmployeeDfeProgramme) As Boolean

    Function Update(dfeProgramme As FEWEmployeeDfeProgramme) As Boolean

    Function Delete(dfeProgramme As FEWEmployeeDfeProgramme) As Boolean

    Function DeleteAll(id As String) As Boolean

    Function Exists(dfeProgramme As FEWEmployeeDfeProgramme) As Boolean

End Interface
