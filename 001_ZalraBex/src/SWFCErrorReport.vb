' Builds and checks a School Workforce Census report. GetReportData loads an embedded XML
' template, hands it to XMLCreator.Load to produce the report document, and keeps that document in
' Report along with the creator's NotInReport list. InterrogateReport must come after it, because
' it reads Report. It walks each SchoolWorkforceMember element and runs the module checks that the
' report's flags switch on, then runs the generic and vacancy checks. It ends with
' CreateSummaryData, which gathers database figures and prepares the Crystal report.
' PrintCrystalReport rebuilds that summary and passes LatestDataXML to a print form opened through
' a late-bound launcher.
Imports System.Collections.Generic
Imports System.Xml
Imports JSLibrary
Imports System.Reflection

Partial Public Class SWFCErrorReport

    ' results to hold all data gathered from report
    Private _Report As XmlDocument

    ' Form to send questions to user by
    Private _SWFCSummary As XMLCreator.SummaryReportBuilder

    ' reference date defined either by user or report
    Private _ReferenceDate As Date

    ' sets whether the report has been run already - i.e. calls to sql and data extraction from database are not repeated
    Private _FirstRun As Boolean = False

    ' records for putting through crystal reports
    Private _LatestDataRecordset As New ADODB.Recordset

    ''' <summary>
    ''' XML text handed to the print form's XMLReport call in PrintCrystalReport.
    ''' </summary>
    Private _LatestDataXML As String

    ''' <summary>
    ''' Issue dictionaries are keyed by a section prefix plus that section's running ErrorID
    ''' counter, as the head teacher and SENCO entries in InterrogateReport show, giving keys such
    ''' as "STAFF1" and "STAFF2".
    ''' </summary>
    Private _StaffDetails As New Dictionary(Of String, SWFCIssues)

    Private _ContractDetails As New Dictionary(Of String, SWFCIssues)

    Private _PaymentsDetails As New Dictionary(Of String, SWFCIssues)

    Private _RoleDetails As New Dictionary(Of String, SWFCIssues)

    Private _hoursDetails As New Dictionary(Of String, SWFCIssues)

    Private _AbsenceDetails As New Dictionary(Of String, SWFCIssues)

    Private _CurriculumDetails As New Dictionary(Of String, SWFCIssues)

    Private _QualificationDetails As New Dictionary(Of String, SWFCIssues)

    Private _GenericDetails As New Dictionary(Of String, SWFCIssues)

    Private _VacancyDetails As New Dictionary(Of String, SWFCIssues)

    Private _AbsenceDict As New Dictionary(Of String, GeneralChecker)

    ''' <summary>
    ''' Replaced wholesale by the XMLCreator instance's NotInReport dictionary each time
    ''' GetReportData succeeds.
    ''' </summary>
    Private _NotInReport As New Dictionary(Of String, String)

    ''' <summary>
    ''' Each counter starts at 1 and is bumped after every Add under its prefix, so the keys stay
    ''' unique. Reusing a key would make Dictionary.Add throw ArgumentException.
    ''' </summary>
    Private Property StaffErrorID As Integer = 1

    Private Property ContractErrorID As Integer = 1

    Private Property PaymentErrorID As Integer = 1

    Private Property HoursErrorID As Integer = 1

    Private Property RoleErrorID As Integer = 1

    Private Property AbsenceErrorID As Integer = 1

    Private Property CurriculumErrorID As Integer = 1

    Private Property QualificationErrorID As Integer = 1

    Private Property GenericErrorID As Integer = 1

    Private Property VacancyErrorID As Integer = 1

    ''' <summary>
    ''' Copied from the loc argument of GetReportData and passed on to XMLCreator.Load.
    ''' </summary>
    Private Property location As String = ""

    ''' <summary>
    ''' Set from errorRep in GetReportData. CreateSummaryData runs CollateDataForDatabase only while
    ''' this is True.
    ''' </summary>
    Private Property errorReport As Boolean = True

    Private _SummaryData As New SWFCSummary

#Region "Read XML properties from code"


    ''' <summary>
    ''' Stays Nothing until GetReportData succeeds, and is set back to Nothing if that call fails
    ''' after loading the template.
    ''' </summary>
    Public Property Report() As XmlDocument
        Get
            Return _Report
        End Get
        Set(ByVal value As XmlDocument)
            _Report = value
        End Set
    End Property


    Private Property SWFCSummary() As XMLCreator.SummaryReportBuilder
        Get
            Return _SWFCSummary
        End Get
        Set(ByVal value As XMLCreator.SummaryReportBuilder)
            _SWFCSummary = value
        End Set
    End Property

    Public Property ReferenceDate() As Date
        Get
            Return _ReferenceDate
        End Get
        Set(ByVal value As Date)
            _ReferenceDate = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True at the end of every CreateSummaryData call.
    ''' </summary>
    Public Property FirstRun() As Boolean
        Get
            Return _FirstRun
        End Get
        Set(ByVal value As Boolean)
            _FirstRun = value
        End Set
    End Property

    Public Property LatestDataRecordset() As ADODB.Recordset
        Get
            Return _LatestDataRecordset
        End Get
        Set(ByVal value As ADODB.Recordset)
            _LatestDataRecordset = value
        End Set
    End Property

    Public Property LatestDataXML() As String
        Get
            Return _LatestDataXML
        End Get
        Set(ByVal value As String)
            _LatestDataXML = value
        End Set
    End Property

    Public Property StaffDetails() As Dictionary(Of String, SWFCIssues)
        Get
            Return _StaffDetails
        End Get
        Set(ByVal value As Dictionary(Of String, SWFCIssues))
            _StaffDetails = value
        End Set
    End Property

    Public Property ContractDetails() As Dictionary(Of String, SWFCIssues)
        Get
            Return _ContractDetails
        End Get
        Set(ByVal value As Dictionary(Of String, SWFCIssues))
            _ContractDetails = value
        End Set
    End Property

    Public Property PaymentsDetails() As Dictionary(Of String, SWFCIssues)
        Get
            Return _PaymentsDetails
        End Get
        Set(ByVal value As Dictionary(Of String, SWFCIssues))
            _PaymentsDetails = value
        End Set
    End Property
    Public Property RoleDetails() As Dictionary(Of String, SWFCIssues)
        Get
            Return _RoleDetails
        End Get
        Set(ByVal value As Dictionary(Of String, SWFCIssues))
            _RoleDetails = value
        End Set
    End Property
    Public Property hoursDetails() As Dictionary(Of String, SWFCIssues)
        Get
            Return _hoursDetails
        End Get
        Set(ByVal value As Dictionary(Of String, SWFCIssues))
            _hoursDetails = value
        End Set
    End Property

    Public Property AbsenceDetails() As Dictionary(Of String, SWFCIssues)
        Get
            Return _AbsenceDetails
        End Get
        Set(ByVal value As Dictionary(Of String, SWFCIssues))
            _AbsenceDetails = value
        End Set
    End Property

    Public Property CurriculumDetails() As Dictionary(Of String, SWFCIssues)
        Get
            Return _CurriculumDetails
        End Get
        Set(ByVal value As Dictionary(Of String, SWFCIssues))
            _CurriculumDetails = value
        End Set
    End Property

    Public Property QualificationDetails() As Dictionary(Of String, SWFCIssues)
        Get
            Return _QualificationDetails
        End Get
        Set(ByVal value As Dictionary(Of String, SWFCIssues))
            _QualificationDetails = value
        End Set
    End Property

    Public Property GenericDetails() As Dictionary(Of String, SWFCIssues)
        Get
            Return _GenericDetails
        End Get
        Set(ByVal value As Dictionary(Of String, SWFCIssues))
            _GenericDetails = value
        End Set
    End Property

    Public Property VacancyDetails() As Dictionary(Of String, SWFCIssues)
        Get
            Return _VacancyDetails
        End Get
        Set(ByVal value As Dictionary(Of String, SWFCIssues))
            _VacancyDetails = value
        End Set
    End Property
    Public Property AbsenceDict() As Dictionary(Of String, GeneralChecker)
        Get
            Return _AbsenceDict
        End Get
        Set(ByVal value As Dictionary(Of String, GeneralChecker))
            _AbsenceDict = value
        End Set
    End Property

    Public Property NotInReport() As Dictionary(Of String, String)
        Get
            Return _NotInReport
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            _NotInReport = value
        End Set
    End Property

    Public Property SummaryData() As SWFCSummary
        Get
            Return _SummaryData
        End Get
        Set(ByVal value As SWFCSummary)
            _SummaryData = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Reads the embedded template, parses it into an XmlDocument, and lets XMLCreator.Load fill it
    ''' from the supplied location and query. includeBlanks and errorRep pass straight through to
    ''' Load. On any exception it shows a message box and returns Nothing, so callers must test the
    ''' result before using Report.
    ''' </summary>
    Public Function GetReportData(Optional ByVal loc As String = "", Optional ByVal query As String = "", Optional ByVal includeBlanks As Boolean = True, Optional ByVal errorRep As Boolean = True) As XmlDocument
        Try
            Dim myXMLData As New XmlDocument
            Dim strXMLData As String
            ' run the pars data
            Me.location = loc
            Me.errorReport = errorRep
            ' The resource name must match the embedded resource exactly. If it does not,
            ' GetManifestResourceStream returns Nothing, the StreamReader constructor throws, and
            ' the Catch below reports the error.
            Dim assem As Assembly = Me.GetType().Assembly
            Using s As New System.IO.StreamReader(assem.GetManifestResourceStream("ZalraBex.WFC.xml"))

                strXMLData = s.ReadToEnd()

            End Using
            myXMLData.LoadXml(strXMLData)
            Dim NewcreateReport As New XMLCreator
            ' The two empty strings are fixed arguments. Because the result is assigned to Report
            ' directly, a failure inside Load leaves Report holding its previous value.
            Me.Report = NewcreateReport.Load(myXMLData, "", "", location, query, includeBlanks, Me.errorReport)
            ' Taken from the creator only after Load returns, so it reflects this run.
            Me.NotInReport = NewcreateReport.NotInReport


            Return Me.Report
        Catch ex As Exception
            MsgBox("There was an error emulating the SWFC report.  Error: " & vbNewLine & ex.Message)
            Return Nothing
        End Try

    End Function
#Region "Extract required data from otuput"

    ''' <summary>
    ''' Interrogate the datafactory output.  Look at each staff member and pick up required data
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InterrogateReport()
        ' Holds the name of the last stage that started. The Catch appends it to the error message
        ' so a failure can be traced to its step.
        Dim progress As String = ""
        Dim includeContract As String
        Dim includeCurriculum As String
        Dim includeQualification As String
        Dim includeAbsences As String
        Dim truevalues As List(Of String)
        Dim enquireEmployeeRecordset As ADODB.Recordset
        ' CODE_ID values from this table are gathered into CodeArray, which is later handed to the
        ' curriculum checks.
        Dim SQLEnquireEmployee As String = "SELECT * FROM PNLSWC400222"
        Dim i As Integer = 0
        Dim CodeArray() As String
        Dim HeadTeacher As Boolean = False
        Dim SENConitem As Boolean = False
        Dim dCheckDate As Date
        Try
            If Me.Report Is Nothing Then
                MsgBox("No Report to interrogate")
            End If

            progress = "Include Contracts"
            ' SelectSingleNode returns Nothing when the path is absent, and reading InnerText then
            ' throws. progress names the flag being read at that moment.
            includeContract = Report.SelectSingleNode("Message/SchoolWorkforceModules/ContractOrServiceIncluded").InnerText
            progress = "Include Curriculum"
            includeCurriculum = Report.SelectSingleNode("Message/SchoolWorkforceModules/CurriculumsIncluded").InnerText
            progress = "Include Qualifications"
            includeQualification = Report.SelectSingleNode("Message/SchoolWorkforceModules/QualificationsIncluded").InnerText
            progress = "Include Absences"
            includeAbsences = Report.SelectSingleNode("Message/SchoolWorkforceModules/AbsencesIncluded").InnerText
            progress = "Setting truth values"
            ' Contains uses case-sensitive equality, so only these exact spellings switch a module
            ' on: "Y" enables a module, but "y" or "True" does not.
            truevalues = New List(Of String) From {"TRUE", "T", "Y", "YES", "1"}
            ' get the reference date
            progress = "Getting reference date"
            ' An empty reference date becomes Nothing, which for a Date is its minimum value. A
            ' value that does not parse is treated the same way.
            If Report.SelectSingleNode("Message/Header/CollectionDetails/ReferenceDate").InnerText = "" Then
                Me.ReferenceDate = Nothing
            Else
                Dim tempdate As String = nullCheck(Report.SelectSingleNode("Message/Header/CollectionDetails/ReferenceDate"))
                If Date.TryParse(tempdate, dCheckDate) Then
                    ' The node text is read again and converted implicitly. TryParse has already
                    ' shown that it parses as a date.
                    Me.ReferenceDate = nullCheck(Report.SelectSingleNode("Message/Header/CollectionDetails/ReferenceDate"))
                Else
                    Me.ReferenceDate = Nothing
                End If
            End If
            enquireEmployeeRecordset = New ADODB.Recordset

            ' extract records from the database
            If gfncEnquiryRecordSet(SQLEnquireEmployee, enquireEmployeeRecordset, "") Then
                ' The array is sized from RecordCount, so zero records gives an empty array. If
                ' the query fails, CodeArray stays Nothing and is still passed to
                ' CheckCurriculumDetails.
                ReDim CodeArray(enquireEmployeeRecordset.RecordCount - 1)
                Do While Not enquireEmployeeRecordset.EOF
                    ' Strips spaces and upper-cases each code, so " ab 1" is stored as "AB1".
                    CodeArray(i) = enquireEmployeeRecordset.Fields("CODE_ID").Value.ToString.Replace(Chr(32), "").ToUpper
                    i += 1
                    enquireEmployeeRecordset.MoveNext()
                Loop
            End If

            ' now run through data and analyse the report, first get a list of staff members
            progress = "Selecting SchoolWorkForceMember nodes"
            ' If no members match, this returns an empty list and the loop below simply does
            ' nothing.
            Dim StaffList As XmlNodeList = Me.Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember")
            If Not StaffList Is Nothing Then
                ' sort each staff member.
                For Each member As XmlElement In StaffList
                    Dim EmpID As String = ""
                    Dim StaffDetailsEl As XmlElement
                    Dim ContractGroup As XmlElement
                    Dim AbsenceGroup As XmlElement
                    Dim CurriculumGroup As XmlElement
                    Dim QualificationGroup As XmlElement
                    progress = "Setting staff elements"
                    ' Missing child elements come back as Nothing and are passed to the checks
                    ' unchanged. Only ContractGroup is tested before use.
                    StaffDetailsEl = member.SelectSingleNode("StaffDetails")
                    ContractGroup = member.SelectSingleNode("ContractOrServiceGroup") ' this will only pull back the initial contract record.
                    AbsenceGroup = member.SelectSingleNode("Absences")
                    CurriculumGroup = member.SelectSingleNode("Curriculums")
                    QualificationGroup = member.SelectSingleNode("Qualifications")

                    ' get basic staff details
                    ' load the teacher status
                    Dim TeacherStatus As New Dictionary(Of String, String)
                    progress = "Checking teacher status"
                    TeacherStatus.Add("HLTA", nullCheck(StaffDetailsEl.SelectSingleNode("HLTAStatus")))
                    TeacherStatus.Add("QTS", nullCheck(StaffDetailsEl.SelectSingleNode("QTS")))
                    TeacherStatus.Add("EYTS", nullCheck(StaffDetailsEl.SelectSingleNode("EYTS")))
                    TeacherStatus.Add("QTLS", nullCheck(StaffDetailsEl.SelectSingleNode("QTLS")))
                    ' check ContractGroup is not null as we don't update support staff with contract details
                    If Not ContractGroup Is Nothing Then
                        ' The role comes from the contract group when there is one. A member
                        ' without a contract group is classed as "Support".
                        TeacherStatus.Add("ROLE", GetPostType(ContractGroup))
                    Else
                        TeacherStatus.Add("ROLE", "Support")
                    End If


                    progress = "Getting empid"
                    ' A member whose EmpID comes back empty is skipped completely, so none of the
                    ' checks below run for that member.
                    EmpID = GetCurrentEmpID(member)
                    If EmpID <> "" Then
                        ' start the teacher information checks - need teacher number, first name, last name, dob, gender
                        progress = "Entering staff details check"
                        CheckStaffDetails(StaffDetailsEl, EmpID, TeacherStatus)

                        ' now run the contract Details checks
                        ' but only if support staff record is not null.  If it is, there is no contract data for support staff
                        progress = "Start payments and contracts check"
                        ' Contract and payment checks need both the contract module flag and a
                        ' contract group, because the checks read ContractGroup directly.
                        If truevalues.Contains(includeContract) Then
                            If Not ContractGroup Is Nothing Then
                                CheckContractDetails(ContractGroup, EmpID, TeacherStatus, StaffDetailsEl)
                                ' HeadTeacher and SENConitem are never set in this method's own
                                ' code. They are handed here for every member with a contract and
                                ' are tested once the loop ends.
                                CheckPaymentAndRoleDetails(ContractGroup, EmpID, StaffDetailsEl, HeadTeacher, SENConitem)
                            End If
                        End If
                        ' now run absence information
                        progress = "Start absence checks"
                        ' This runs whenever the absence flag is on, even if the member has no
                        ' Absences element and AbsenceGroup is Nothing.
                        If truevalues.Contains(includeAbsences) Then CheckAbsenceDetails(AbsenceGroup, EmpID, StaffDetailsEl)
                        ' now run Curriculum information
                        progress = "Start curriculum checks"
                        If truevalues.Contains(includeCurriculum) Then CheckCurriculumDetails(CurriculumGroup, EmpID, StaffDetailsEl, CodeArray)

                        ' now run Qualification information
                        progress = "start qualification checks"
                        ' Qualification checks need both the qualification and contract flags.
                        ' ContractGroup may still be Nothing here because it is not tested. And
                        ' evaluates both operands.
                        If truevalues.Contains(includeQualification) And truevalues.Contains(includeContract) Then
                            CheckQualificationDetails(QualificationGroup, EmpID, StaffDetailsEl, ContractGroup)
                        End If

                    End If
                Next
                ' Now we've checked all staff lets check for head teacher and senco field
                progress = "checks against all staff"
                ' Both flags start False. Unless they change during the loop, one issue each is
                ' added for the missing head teacher and missing SENCO. These two checks run only
                ' when StaffList is not Nothing.
                If Not HeadTeacher Then

                    ' With three staff issues already recorded, StaffErrorID is 4, so this adds
                    ' "STAFF4" and moves the counter to 5. The SENCO entry would then take
                    ' "STAFF5".
                    StaffDetails.Add("STAFF" & Me.StaffErrorID, New SWFCIssues With {.EmpID = "NA", .Forename = "NA", .Surname = "NA", .Rule = "6540Q", .SWFCitem = "HeadTeacher", .UpdateForm = "NA"})
                    Me.StaffErrorID += 1
                End If
                If Not SENConitem Then
                    StaffDetails.Add("STAFF" & Me.StaffErrorID, New SWFCIssues With {.EmpID = "NA", .Forename = "NA", .Surname = "NA", .Rule = "6550Q", .SWFCitem = "SENC", .UpdateForm = "NA"})
                    Me.StaffErrorID += 1
                End If
            End If
            ' now start generic tests (notin reprot anomalies
            progress = "start generic checks"
            ' Runs on the whole report whether or not any staff members were found.
            CheckGenericDetails(Me.Report)
            ' check for vacancies
            progress = "start vacancy checks"
            Dim VacancyItems As XmlElement
            ' Vacancies sit under the School element, as the template holds them.
            VacancyItems = Me.Report.SelectSingleNode("Message/School/Vacancies")
            ' A report without a Vacancies element under School skips the vacancy checks entirely.
            If Not VacancyItems Is Nothing Then CheckVacancyDetails(VacancyItems)

            ' add in anything from before that can be added from the data we have
            ' Collect information for reference data - i.e. ethnicity breakdown, disability support, staff currently working in school.
            Me.CreateSummaryData()
        Catch ex As Exception
            ' The second box below shows the full exception text, including the stack trace.
            MsgBox("There was an error interrogating the report.  Error: " & vbNewLine & ex.Message & vbNewLine & "Internal notes:" & progress)
            MsgBox(ex.ToString)
        Finally
            ' The recordset is only assigned at the New above, so it is still Nothing when the
            ' failure happens before that line. The guard avoids closing a recordset that was
            ' never created.
            If enquireEmployeeRecordset IsNot Nothing Then gsubCloseRecordSet(enquireEmployeeRecordset)
        End Try


    End Sub

#End Region

#Region "Extract information from database for Crystal Reports"

    ''' <summary>
    ''' Calls the various Get functions in turn to creeate the information needed for the summary report.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateSummaryData()
        ' Runs the summary steps in a fixed order: header, staff records, staff details, then the
        ' missing-detail checks. The seven summary dictionaries that follow are built next,
        ' database collation happens only for error reports, and finally the dictionaries go to
        ' PrepareSWFCCrystalReport.
        Call GetSummaryHeaderData()

        ' Various calls to Databse for information for Crystal report
        Call GetStaffRecordsData()
        'Data on CURRNT and ALLSTAFF Sheets'

        ' CURRENTSTAFF_TEAH AND CURRENTSTAFF_SUPP really should be amalgamated and the validation take place in the employee file.
        ' Data formAT SHould REMAIN IN WORKFORCE CENSUS TO SAME AS IS ON CENSUS FILES

        ' load data for all staff
        Call GetStaffDetailsData()
        ' The missing-detail lookups run before the summary dictionaries are built and before
        ' collation, so their results come first.
        Call GetMissingStaffDetails()
        Call GetMissingContractDetails()
        ' Each Get call returns its own dictionary. They are kept as locals only long enough to
        ' pass to PrepareSWFCCrystalReport below.
        Dim EthnicityData As Dictionary(Of String, String) = GetEthnicityData()
        Dim disabilitydata As Dictionary(Of String, String) = GetDisabilityData()
        Dim currentTeachers As Dictionary(Of String, String) = GetCurrentTeaStaffData()
        Dim currentSupportStaff As Dictionary(Of String, String) = GetCurrentSupportStaffData()
        Dim payrevdatedata As Dictionary(Of String, String) = GetPayReviewDateData()
        Dim absencedata As Dictionary(Of String, String) = GetAbsenceData()
        Dim Qualificationdata As Dictionary(Of String, String) = GetQualificationData()



        ' When GetReportData was called with errorRep False, collation is skipped but the Crystal
        ' report is still prepared.
        If errorReport Then
            'data for SWFC tables'
            CollateDataForDatabase()
        End If
        PrepareSWFCCrystalReport(EthnicityData, disabilitydata, currentTeachers, currentSupportStaff, payrevdatedata, absencedata, Qualificationdata)
        ' Set only after every step above has finished. An exception in any earlier step leaves
        ' FirstRun unchanged.
        FirstRun = True
    End Sub

#End Region

    ''' <summary>
    ''' Creates the launcher with late binding through CreateObject, so member names such as
    ''' fncGetForm and XMLReport are resolved only at run time. A wrong name fails there and is
    ''' reported by the Catch.
    ''' </summary>
    Public Sub PrintCrystalReport()
        ' create the report
        Dim WFCdata As Object = Nothing
        Try
            Dim ReportParams As String = String.Empty
            ' load form lancher to select and open the correct forms
            WFCdata = CreateObject("jsenvironment.FormLauncher")
            ' Each gsubAddArgument call appends a name and value pair to ReportParams. The
            ' finished string is the first argument to XMLReport.
            gsubAddArgument(ReportParams, "MODULE", "XML")
            gsubAddArgument(ReportParams, "REPORTNO", "21")
            gsubAddArgument(ReportParams, "PARAM", "")
            gsubAddArgument(ReportParams, "HEADING1", "School Workforce Census")
            gsubAddArgument(ReportParams, "HEADING2", "")
            gsubAddArgument(ReportParams, "HEADING3", "")

            Dim columnSelectionCriteria As New Collection

            columnSelectionCriteria.Add("")

            Dim headingCriteria As New Collection

            headingCriteria.Add("School Workforce Census")
            headingCriteria.Add("")
            headingCriteria.Add("")

            Dim OpenedForm As Object

            ' Opens the print selection form through the launcher, passing the global environment
            ' object.
            OpenedForm = WFCdata.fncGetForm("frmPrintSelection", GlobalEnvironment.mobjEnvironment)
            ' print rteports
            CreateSummaryData()
            ' CreateSummaryData runs again just before this call, so every print rebuilds the
            ' summary. When errorReport is True, the database collation is repeated as well.
            OpenedForm.XMLReport(ReportParams, LatestDataXML)

        Catch ex As Exception
            MsgBox(ex.Message.ToString)
            MsgBox(ex.ToString)
        Finally
            ' Releases the launcher's COM wrapper only when it really is a COM object. If
            ' CreateObject failed, WFCdata is still Nothing and this step is skipped.
            If WFCdata IsNot Nothing AndAlso WFCdata.GetType().IsCOMObject Then Call System.Runtime.InteropServices.Marshal.FinalReleaseComObject(WFCdata)
        End Try
    End Sub

End Class
