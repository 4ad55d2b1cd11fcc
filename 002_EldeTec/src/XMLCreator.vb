' Builds the FE workforce XML return and writes it to a file. Serialise asks CreateMessage to fill
' the header from the HeaderDto and to build one StaffData entry for each workforce employee in
' the header year's academic period. Each entry combines that employee's workforce record, HR
' record, job roles and DfE programmes. The same year string also sets the default XML namespace,
' which is applied both to the serializer and to the namespace list so that elements are written
' without a prefix. GetValueOrNothing turns blank values into Nothing throughout.
Imports System.IO
Imports EldeTec.FEWorkforceXml
Imports System.Xml.Serialization

Public Class XMLCreator
    Private _header As HeaderDto
    Private _filename As String

    Private r_employees As IEmployeeRepository
    Private r_hrrecord As IHRRecordRepository
    Private r_programmes As IEmployeeDfeProgrammeRepository
    Private r_jobroles As IEmployeeJobRoleRepository

    ''' <summary>
    ''' Stores the output path, the header and the repositories; no data is read until Serialise
    ''' runs.
    ''' </summary>
    Public Sub New(ByVal filename As String, ByVal header As HeaderDto, ByVal employees As IEmployeeRepository, ByVal hrrecord As IHRRecordRepository, ByVal programmes As IEmployeeDfeProgrammeRepository, ByVal jobroles As IEmployeeJobRoleRepository)
        _filename = filename
        _header = header

        r_employees = employees
        r_hrrecord = hrrecord
        r_programmes = programmes
        r_jobroles = jobroles
    End Sub

    Public Sub Serialise()
        Try
            ' The header year drives both the namespace and the selection of employees, so it must
            ' be an integer string.
            Dim XMLns As String = _header.Year

            Dim fewMessage As Message = CreateMessage(_header)
            Dim xmlSerialiser As XmlSerializer = CreateXmlSerialiser(fewMessage, XMLns)
            Dim xmlSerialiserNamespaces As XmlSerializerNamespaces = CreateXmlSerialiserNamespaces(XMLns)
            ' StreamWriter creates or overwrites the file, but the message is fully built before
            ' the file is opened, so a failure while gathering data leaves an existing file
            ' untouched.
            Using xmlStreamWriter As StreamWriter = CreateStreamWriter(_filename)
                xmlSerialiser.Serialize(xmlStreamWriter, fewMessage, xmlSerialiserNamespaces)
                xmlStreamWriter.Flush()
                xmlStreamWriter.Close()
            End Using
        Catch ex As Exception
            ' Rethrows the exception with its original stack trace to the caller.
            Throw
        End Try
    End Sub

    Private Function CreateXmlSerialiser(ByVal message As Message, ByVal year As String) As XmlSerializer
        ' The default namespace passed here must match the one registered with an empty prefix in
        ' CreateXmlSerialiserNamespaces.
        CreateXmlSerialiser = New XmlSerializer(message.GetType(), CreateCustomNamespace(year))
    End Function

    Private Function CreateXmlSerialiserNamespaces(ByVal year As String) As XmlSerializerNamespaces
        CreateXmlSerialiserNamespaces = New XmlSerializerNamespaces()
        Dim custNs = CreateCustomNamespace(year)
        CreateXmlSerialiserNamespaces.Add("xsi", "http://www.w3.org/2001/XMLSchema-instance")
        CreateXmlSerialiserNamespaces.Add("xsd", "http://www.w3.org/2001/XMLSchema")
        ' The empty prefix makes the custom namespace the default one, so elements appear without
        ' a prefix.
        CreateXmlSerialiserNamespaces.Add(String.Empty, custNs)
    End Function

    Private Function CreateCustomNamespace(ByVal year As String) As String
        ' The second year is the next year's last two digits: "2023" gives "2024", and the result
        ' is "ESFA/FEW/2023-24".
        Dim year2 = (Convert.ToInt32(year) + 1).ToString()
        Return "ESFA/FEW/" & year & "-" & year2.Substring(year2.Length - 2)
    End Function

    Private Function CreateMessage(ByVal header As HeaderDto) As Message
        Dim result As New Message()
        ' A non-numeric year fails here, in CInt, before any header field is set.
        Dim employees = GetFEWorkforceEmployees(header.Year)
        ' CreateHeader fills the passed message in place and returns that same object.
        result = CreateHeader(header, result)

        For Each fewEmp As FEWEmployee In employees
            ' Each employee needs one HR record lookup. CreateStaffData reads that record's fields
            ' directly, so FindById must return a record for every id.
            Dim hrEmp = GetHRRecordEmployee(fewEmp.emp_id)
            Dim staff = CreateStaffData(fewEmp.emp_id, fewEmp, hrEmp)
            result.StaffData.Add(staff)
        Next
        Return result
    End Function

    Private Function CreateHeader(ByVal header As HeaderDto, ByVal message As Message) As Message
        message.Header.CollectionDetails.Collection = GetValueOrNothing(header.Collection)
        ' Dates go through DateHelper formatting rather than GetValueOrNothing, so the
        ' blank-to-Nothing rule does not apply to them.
        message.Header.CollectionDetails.FilePreparationDate = DateHelper.FormatDateStandard(header.FilePreparationDate)
        message.Header.CollectionDetails.Year = StaffReturnHelper.GetYearFileFormat(header.Year)
        message.Header.Source.ProtectiveMarking = GetValueOrNothing(header.ProtectiveMarking)
        message.Header.Source.SerialNo = GetValueOrNothing(header.SerialNo)
        message.Header.Source.Release = GetValueOrNothing(header.Release)
        message.Header.Source.SoftwarePackage = GetValueOrNothing(header.SoftwarePackage)
        message.Header.Source.SoftwareSupplier = GetValueOrNothing(header.SoftwareSupplier)
        message.Header.Source.UKPRN = GetValueOrNothing(header.UKPRN)

        message.Header.Source.DateTime = DateHelper.FormatDateTimeStandard(header.DateTime)

        Return message
    End Function

    ''' <summary>
    ''' Personal details come from the HR record and everything else from the workforce record,
    ''' while empId keys the job role and programme lookups.
    ''' </summary>
    Private Function CreateStaffData(ByVal empId As String, ByVal fewEmployee As FEWEmployee, ByVal hrEmployee As HRRecordEmployee) As StaffData
        Dim data As New StaffData
        data.DateOfBirth = GetValueOrNothing(hrEmployee.date_birth_formatted)
        data.Ethnicity = GetValueOrNothing(fewEmployee.ethn_id)
        data.FirstName = GetValueOrNothing(hrEmployee.forename)
        data.LastName = GetValueOrNothing(hrEmployee.surname)
        data.Gender = GetValueOrNothing(fewEmployee.gen_id)
        data.FTE = GetValueOrNothing(fewEmployee.fte)
        data.CampusID = GetValueOrNothing(fewEmployee.campus_id)
        data.CurrentPositionDuration = GetValueOrNothing(fewEmployee.curr_pos_dur)
        data.MainRole = GetValueOrNothing(fewEmployee.main_role)
        data.MostSeniorLeader = GetValueOrNothing(fewEmployee.most_senior_role)
        data.Disability = GetValueOrNothing(fewEmployee.disability)
        data.EmploymentEndDate = GetValueOrNothing(fewEmployee.emp_end_date_formatted)
        data.EmploymentStartDate = GetValueOrNothing(fewEmployee.emp_start_date_formatted)
        data.NumberContracts = GetValueOrNothing(fewEmployee.number_contracts)
        data.ReasonForLeaving = GetValueOrNothing(fewEmployee.reason_leave)
        data.FurtherEducationDuration = GetValueOrNothing(fewEmployee.fur_edu_dur)
        ' Job roles always come back as a list, possibly empty, and never as Nothing, unlike the
        ' teacher and contract sections.
        data.JobRole = CreateJobRoles(empId)
        data.MainContract = CreateMainContract(fewEmployee, empId)
        data.TeacherData = CreateTeacherData(fewEmployee, empId)

        Return data
    End Function

    Private Function CreateTeacherData(ByRef fewEmployee As FEWEmployee, ByVal empId As String) As TeacherData
        Dim data As New TeacherData
        data.CurrentIndustryExperience = GetValueOrNothing(fewEmployee.curr_industry_exp)
        data.HighestQualificationEnglish = GetValueOrNothing(fewEmployee.highest_qual_eng)
        data.HighestQualificationMaths = GetValueOrNothing(fewEmployee.highest_qual_maths)
        data.HighestQualificationTaught = GetValueOrNothing(fewEmployee.highest_qual_taught)
        data.HighestTeachingQualification = GetValueOrNothing(fewEmployee.highest_teaching_qual)
        data.IndustryExperienceDuration = GetValueOrNothing(fewEmployee.industry_exp_duration)
        data.MainSubjectTaught = GetValueOrNothing(fewEmployee.main_subject_taught)
        data.ProfessionalTeachingStatus = GetValueOrNothing(fewEmployee.prof_teaching_status)
        data.TeacherQualificationFunding = GetValueOrNothing(fewEmployee.teacher_qual_fund)
        data.TeacherQualificationStudied = GetValueOrNothing(fewEmployee.teacher_qual_studied)
        data.ParticipatedInDfEProgrammes = CreateParticipatedDfeProgrammes(empId)

        ' The section becomes Nothing only when every field is blank and the programme list is
        ' Nothing, which CreateParticipatedDfeProgrammes returns when there are zero programmes.
        If data.CurrentIndustryExperience Is Nothing AndAlso
            data.HighestQualificationEnglish Is Nothing AndAlso
            data.HighestQualificationMaths Is Nothing AndAlso
            data.HighestQualificationTaught Is Nothing AndAlso
            data.HighestTeachingQualification Is Nothing AndAlso
            data.IndustryExperienceDuration Is Nothing AndAlso
            data.MainSubjectTaught Is Nothing AndAlso
            data.ProfessionalTeachingStatus Is Nothing AndAlso
            data.TeacherQualificationFunding Is Nothing AndAlso
            data.TeacherQualificationStudied Is Nothing AndAlso
            data.ParticipatedInDfEProgrammes Is Nothing Then
            Return Nothing
        Else
            Return data
        End If
    End Function

    Private Function CreateMainContract(ByRef fewEmployee As FEWEmployee, ByVal empId As String) As MainContract
        Dim data As New MainContract
        data.AnnualSalary = GetValueOrNothing(fewEmployee.salary)
        data.ContractType = GetValueOrNothing(fewEmployee.con_type)
        data.HourlyRate = GetValueOrNothing(fewEmployee.rate)
        data.PayRise = GetValueOrNothing(fewEmployee.pay_rise)
        data.WeekContractedHours = GetValueOrNothing(fewEmployee.week_con_hours)
        data.WeeksAYearContractedToWork = GetValueOrNothing(fewEmployee.weeks_year_con_work)
        ' Returns Nothing when all six contract fields are blank; a record with only con_type "1"
        ' still yields a contract.
        If data.AnnualSalary Is Nothing AndAlso
            data.ContractType Is Nothing AndAlso
            data.HourlyRate Is Nothing AndAlso
            data.PayRise Is Nothing AndAlso
            data.WeekContractedHours Is Nothing AndAlso
            data.WeeksAYearContractedToWork Is Nothing Then
            Return Nothing
        Else
            Return data
        End If
    End Function


#Region "Helper Functions"

    Private Function CreateStreamWriter(ByVal filename As String) As StreamWriter
        ' Opens the file for writing with the default encoding and replaces any existing content.
        Return New StreamWriter(filename)
    End Function

    Private Function CreateJobRoles(ByVal empId As String) As List(Of JobRole)
        Dim jobRoles = r_jobroles.GetAll(empId)

        Dim result As New List(Of JobRole)

        For Each jobRole In jobRoles
            Dim toAdd As New JobRole

            ' Role and sub-role are trimmed, or set to Nothing when blank, giving one JobRole for
            ' each repository row.
            toAdd.Role = GetValueOrNothing(jobRole.role_id)
            toAdd.SubRole = GetValueOrNothing(jobRole.subrole_id)
            result.Add(toAdd)
        Next

        Return result
    End Function

    Private Function CreateParticipatedDfeProgrammes(ByVal empId As String) As List(Of ParticipatedInDfEProgramme)
        Dim dfeProgs = r_programmes.GetAll(empId)
        Dim result As New List(Of ParticipatedInDfEProgramme)

        For Each prog In dfeProgs
            Dim toAdd As New ParticipatedInDfEProgramme
            toAdd.DfEProgramme = GetValueOrNothing(prog.dfe_prog_id)
            result.Add(toAdd)
        Next
        ' Returning Nothing rather than an empty list lets CreateTeacherData treat an employee
        ' with no programmes as blank.
        If result.Count > 0 Then Return result
        Return Nothing
    End Function

    Private Function GetFEWorkforceEmployees(ByVal year As String) As List(Of FEWEmployee)
        Dim vStart As Date
        Dim vEnd As Date
        ' The academic-year start and end are filled through ByRef arguments and then used as the
        ' date range for selecting employees.
        DateHelper.CalculateAcademicYearDates(CInt(year), vStart, vEnd)
        Return r_employees.GetAll(vStart, vEnd)
    End Function

    Private Function GetHRRecordEmployee(ByVal empId As String) As HRRecordEmployee
        Return r_hrrecord.FindById(empId)
    End Function

    Private Function GetValueOrNothing(ByVal s As String) As Object
        ' Nothing, "" and whitespace-only input all map to Nothing, so the serializer omits the
        ' element.
        If s Is Nothing OrElse Trim(s) = "" Then Return Nothing
        ' Returns the trimmed text, so " 1.0 " becomes "1.0", and the return type is Object.
        s = Trim(s)

        Return s
    End Function

#End Region

End Class
