''' <summary>
''' Single lookup that turns an id string into another id string, named as an active role.
''' </summary>
Public Interface IEmploymentHistoryRepository

    Function GetPrimaryActiveRoleId(id As String) As String

End Interface
