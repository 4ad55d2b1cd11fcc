''' <summary>
''' The FEW return: the census message built from the repositories and written to the file.
''' </summary>
Public Class FEWSubmission
    Private _header As HeaderDto
    Private _fileName As String

    ''' <summary>
    ''' Only keeps the values; nothing is read or written until Export.
    ''' </summary>
    Public Sub New(ByVal header As HeaderDto, ByVal fileName As String)
        _header = header
        _fileName = fileName
    End Sub

    Public Sub Export()
        Dim creator As New XMLCreator(_fileName, _header, New EmployeeRepository(), New HRRecordRepository(), New EmployeeDfeProgrammeRepository(), New EmployeeJobRoleRepository())
        creator.Serialise()
    End Sub
End Class
