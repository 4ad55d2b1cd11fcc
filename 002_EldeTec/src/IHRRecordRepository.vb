''' <summary>
''' Read-only lookup that returns an HRRecordEmployee for a string id, with no listing or write
''' methods.
''' </summary>
Public Interface IHRRecordRepository

    Function FindById(id As String) As HRRecordEmployee

End Interface
