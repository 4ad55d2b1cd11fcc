''' <summary>
''' Employee store keyed by a string id, with listing between two dates and optionally by a
''' location. UpdateCompletionStatuses takes only a Boolean state and no employee id.
''' </summary>
Public Interface IEmployeeRepository

    Function FindById(id As String) As FEWEmployee

    Function GetAll(startDate As Date, endDate As Date) As List(Of FEWEmployee)

    Function GetAll(startDate As Date, endDate As Date, location As String) As List(Of FEWEmployee)

    Function Add(employee As FEWEmployee) As Boolean

    Function Update(employee As FEWEmployee) As Boolean

    Function UpdateCompletionStatuses(state As Boolean) As Boolean

    Function Delete(id As String) As Boolean

    Function Exists(id As String) As Boolean

End Interface
