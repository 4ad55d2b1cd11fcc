Namespace Services

    ''' <summary>
    ''' The FEW data service the screens share: one instance, handing on to the repositories.
    ''' It lives in EldeTec.Services, reached through the project import, because
    ''' EldeTec.FEWorkforceXml.StaffData is the return's element of the same name.
    ''' </summary>
    Public NotInheritable Class StaffData

        Private Shared ReadOnly _instance As New Lazy(Of StaffData)(Function() New StaffData())

        Private _employees As IEmployeeRepository = New EmployeeRepository()
        Private _hrRecords As IHRRecordRepository = New HRRecordRepository()
        Private _jobRoles As IEmployeeJobRoleRepository = New EmployeeJobRoleRepository()
        Private _dfeProgrammes As IEmployeeDfeProgrammeRepository = New EmployeeDfeProgrammeRepository()
        Private _validator As New FEWEmployeeValidator()

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Instance As StaffData
            Get
                Return _instance.Value
            End Get
        End Property

        ''' <summary>
        ''' Everyone employed at some point in the academic year that starts in August of year.
        ''' </summary>
        Public Function GetEmployees(ByVal year As String) As List(Of FEWEmployee)
            Dim vStart As Date
            Dim vEnd As Date
            DateHelper.CalculateAcademicYearDates(CInt(year), vStart, vEnd)
            Return _employees.GetAll(vStart, vEnd)
        End Function

        Public Function GetEmployees(ByVal year As String, ByVal location As String) As List(Of FEWEmployee)
            Dim vStart As Date
            Dim vEnd As Date
            DateHelper.CalculateAcademicYearDates(CInt(year), vStart, vEnd)
            Return _employees.GetAll(vStart, vEnd, location)
        End Function

        Public Function GetHRRecord(ByVal empId As String) As HRRecordEmployee
            Return _hrRecords.FindById(empId)
        End Function

        Public Function UpdateEmployeeCompletionStatuses(ByVal state As Boolean) As Boolean
            Return _employees.UpdateCompletionStatuses(state)
        End Function

        Public Function EmployeeExists(ByVal empId As String) As Boolean
            Return _employees.Exists(empId)
        End Function

        Public Function GetEmployee(ByVal empId As String) As FEWEmployee
            Return _employees.FindById(empId)
        End Function

        ''' <summary>
        ''' The record is saved whatever the checks say, and the failed checks are returned.
        ''' </summary>
        Public Function UpdateEmployee(ByVal employee As FEWEmployee) As List(Of ErrorObject)
            _validator.Validate(employee)
            If _employees.Exists(employee.emp_id) Then
                _employees.Update(employee)
            Else
                _employees.Add(employee)
            End If
            Return _validator.GetErrors()
        End Function

        Public Function DeleteEmployee(ByVal empId As String) As Boolean
            Return _employees.Delete(empId)
        End Function

        Public Function GetEmployeeJobRoles(ByVal empId As String) As List(Of FEWEmployeeRole)
            Return _jobRoles.GetAll(empId)
        End Function

        Public Function DeleteEmployeeJobRoles(ByVal empId As String) As Boolean
            Return _jobRoles.DeleteAll(empId)
        End Function

        ''' <summary>
        ''' Called after the employee's roles were deleted, so each role is added.
        ''' </summary>
        Public Sub UpdateEmployeeJobRoles(ByVal jobRoles As List(Of FEWEmployeeRole))
            For Each jobRole In jobRoles
                _jobRoles.Add(jobRole)
            Next
        End Sub

        Public Function GetEmployeeDfeProgrammes(ByVal empId As String) As List(Of FEWEmployeeDfeProgramme)
            Return _dfeProgrammes.GetAll(empId)
        End Function

        ''' <summary>
        ''' The whole list comes back on every change, so stored programmes are updated and only the
        ''' new ones added.
        ''' </summary>
        Public Sub UpdateEmployeeDfeProgrammes(ByVal empId As String, ByVal dfeProgrammes As List(Of FEWEmployeeDfeProgramme))
            For Each dfeProgramme In dfeProgrammes
                If _dfeProgrammes.Exists(dfeProgramme) Then
                    _dfeProgrammes.Update(dfeProgramme)
                Else
                    _dfeProgrammes.Add(dfeProgramme)
                End If
            Next
        End Sub

        Public Function DeleteEmployeeDfeProgramme(ByVal dfeProgramme As FEWEmployeeDfeProgramme) As Boolean
            Return _dfeProgrammes.Delete(dfeProgramme)
        End Function

        Public Function DeleteEmployeeDfeProgrammes(ByVal empId As String) As Boolean
            Return _dfeProgrammes.DeleteAll(empId)
        End Function

    End Class

End Namespace
