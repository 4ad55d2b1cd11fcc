''' <summary>
''' Plain container of header values in auto-implemented string properties, with no conversion or
''' validation, so dates and the year stay as raw text.
''' </summary>
Public Class HeaderDto
    Public Property Collection As String
    Public Property FilePreparationDate As String
    Public Property Year As String
    Public Property ProtectiveMarking As String
    Public Property SerialNo As String
    Public Property Release As String
    Public Property SoftwarePackage As String
    Public Property SoftwareSupplier As String
    Public Property UKPRN As String
    Public Property DateTime As String
End Class
