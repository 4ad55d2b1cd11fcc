''' <summary>
''' Same shape as the DfE programme contract, but for FEWEmployeeRole job role entries, listed or
''' bulk-deleted by an id string.
''' </summary>
Public Interface IEmployeeJobRoleRepository

    Function GetAll(id As String) As List(Of FEWEmployeeRole)

    Function Add(jobRole As FEWEmployeeRole) As Boolean

    Function Update(jobRole As FEWEmployeeRole) As Boolean

    Function Delete(jobRole As FEWEmployeeRole) As Boolean

    Function DeleteAll(id As String) As Boolean

    Function Exists(jobRole As FEWEmployeeRole) As Boolean

End Interface
