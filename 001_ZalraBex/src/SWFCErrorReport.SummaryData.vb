' Builds the summary figures for a school workforce report by reading the shared Report XML
' document and writing counts into the shared SummaryData object. It also writes issue rows into
' an ADO recordset and lays out repeated code, description and count nodes in the SWFCSummary
' document. Most lookup methods follow one pattern: they read the company's code list from the HR
' database, count the report nodes whose text equals each code, store the counts in SummaryData,
' and return the code-to-description dictionary. A counts dictionary and its description
' dictionary fit AddRepeatedSummaryData together, which needs a description for every counted key.
' Report must be loaded before any of the reading methods run.
Imports ADODB
Imports JSLibrary

Partial Public Class SWFCErrorReport

#Region "Insert Into Database"

    ''' <summary>
    ''' Insert data into a recordset for updating into the errors table of the database
    ''' </summary>
    ''' <param name="rsData"></param>
    ''' <param name="data"></param>
    Private Sub UpdateRecordset(ByRef rsData As Recordset, ByVal data As List(Of String))
        ' AddNew starts a row that Update commits; data must hold at least five items in the order
        ' id, category, code, description, count, or Item throws ArgumentOutOfRangeException
        ' before the row is committed.
        rsData.AddNew()
        rsData.Fields("SWFC_ID").Value = data.Item(0)
        rsData.Fields("SWFC_CATEGORY").Value = data.Item(1)
        rsData.Fields("SWFC_CODE").Value = data.Item(2)
        rsData.Fields("SWFC_DESCRIPTION").Value = data.Item(3)
        rsData.Fields("SWFC_COUNT").Value = data.Item(4)
        rsData.Update()
    End Sub

#End Region

#Region "Create Summary Xml"

    ''' <summary>
    ''' Adds one section node, then for each summary entry a numbered child holding SECTION_CODE,
    ''' SECTION_DESCRIPTION and SECTION_COUNT nodes. For example, section X with summaryDict {A:3,
    ''' B:0} gives children 1 and 2, with X_CODE A and X_COUNT 3 under child 1. descriptionDict must
    ''' contain every key of summaryDict, or the lookup throws KeyNotFoundException partway through,
    ''' leaving earlier children in place.
    ''' </summary>
    Private Sub AddRepeatedSummaryData(ByVal section As String, ByVal descriptionDict As Dictionary(Of String, String), ByVal summaryDict As Dictionary(Of String, String), ByVal childNode As String)

        SWFCSummary.AddNode(section)

        Dim i As Integer = 1

        For Each summaryRecord As KeyValuePair(Of String, String) In summaryDict

            ' The same index i is passed to AddNode and then to GetNode, so the three value nodes
            ' are addressed to the child created in this pass.
            SWFCSummary.AddNode(childNode, Nothing, SWFCSummary.GetNode(section), i)

            SWFCSummary.AddNode(String.Format("{0}_CODE", section), summaryRecord.Key, SWFCSummary.GetNode(childNode, i))

            SWFCSummary.AddNode(String.Format("{0}_DESCRIPTION", section), descriptionDict(summaryRecord.Key), SWFCSummary.GetNode(childNode, i))

            SWFCSummary.AddNode(String.Format("{0}_COUNT", section), summaryRecord.Value, SWFCSummary.GetNode(childNode, i))

            ' Numbering starts at 1 and follows the dictionary's enumeration order.
            i = i + 1

        Next

    End Sub

#End Region

#Region "Collect Data"

    ''' <summary>
    ''' Collect the data into a format useful to populate the database
    ''' </summary>
    Private Sub CollateDataForDatabase()

        ' Union compares whole key/value pairs, so an identical pair from two sources is kept
        ' once. The same key with a different SWFCIssues value survives as two pairs, and
        ' ToDictionary then throws ArgumentException.
        Dim databaseData As Dictionary(Of String, SWFCIssues) = StaffDetails.Union(ContractDetails).Union(PaymentsDetails).Union(RoleDetails).Union(AbsenceDetails).Union(CurriculumDetails).Union(QualificationDetails).Union(GenericDetails).Union(VacancyDetails).ToDictionary(Function(k) k.Key, Function(v) v.Value)

        Call UpdateErrorTable(databaseData)

    End Sub

    ''' <summary>
    ''' Reads the header information of the report into the summary data.
    ''' </summary>
    Private Sub GetSummaryHeaderData()

        'LEA/GOR header info
        SummaryData.SubmissionYear = CStr(nullCheck(Report.SelectSingleNode("Message/Header/CollectionDetails/Year")))
        ' CDate raises InvalidCastException if the value nullCheck returns cannot be read as a
        ' date.
        SummaryData.ReferenceDate = CDate(nullCheck(Report.SelectSingleNode("Message/Header/CollectionDetails/ReferenceDate")))
        SummaryData.LEA = CStr(nullCheck(Report.SelectSingleNode("Message/Header/Source/LEA")))
        ' The establishment text comes from the class's location field, not from the report
        ' header.
        SummaryData.Establishment = Helper.GetLocationForOutput(location)

    End Sub

    ''' <summary>
    ''' Gets the cureent staff counts for the summary report
    ''' </summary>
    Private Sub GetStaffRecordsData()

        ' Holds the last stage reached so the error message can show how far the method got.
        Dim errMgs As String = ""

        ' Any exception is shown to the user and swallowed. SummaryData fields assigned before the
        ' failure keep their new values, and the rest keep whatever they held before.
        Try
            Dim permCon = "PRM"
            Dim fixedCon = "FXT"

            'Count of female staff
            SummaryData.TotalFemaleStaff = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/Sex[text()='F']").Count

            'How many of the staff are male
            SummaryData.TotalMaleStaff = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/Sex[text()='M']").Count

            'How many of the staff are... other
            SummaryData.TotalOtherStaff = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/Sex[.!='F' and .!='M']").Count

            errMgs = "after totals"

            ' The contract buckets are cumulative. A member with three contracts counts in One,
            ' Two and Three. For groups of 1, 3 and 0 children, the totals are One=2, Two=1,
            ' Three=1, NoCon=1 and totCons=4.
            Dim totStaffOneCon As Integer = 0
            Dim totStaffTwoCon As Integer = 0
            Dim totStaffThreeCon As Integer = 0
            Dim totStaffNoCon As Integer = 0
            Dim totCons As Integer = 0

            errMgs = "starting loop"

            ' A member with no ContractOrServiceGroup element falls into no bucket. NoCon counts
            ' only groups that are present but have no children.
            For Each staff As System.Xml.XmlNode In Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember")

                errMgs = "in loop"

                'Are there any contract records at all?
                If staff IsNot Nothing And staff.SelectSingleNode("ContractOrServiceGroup") IsNot Nothing Then

                    'Current contracts from historic contract records
                    If staff.SelectSingleNode("ContractOrServiceGroup").HasChildNodes Then
                        ' ChildNodes counts every child node of the group, and that total also
                        ' feeds TotOtherCon below.
                        totCons += staff.SelectSingleNode("ContractOrServiceGroup").ChildNodes.Count
                        If staff.SelectSingleNode("ContractOrServiceGroup").ChildNodes.Count >= 3 Then totStaffThreeCon += 1
                        If staff.SelectSingleNode("ContractOrServiceGroup").ChildNodes.Count >= 2 Then totStaffTwoCon += 1
                        If staff.SelectSingleNode("ContractOrServiceGroup").ChildNodes.Count >= 1 Then totStaffOneCon += 1
                    Else
                        totStaffNoCon += 1
                    End If

                End If

            Next

            errMgs = "out of loop"

            ' The counters are copied only after the loop finishes, so a failure inside the loop
            ' leaves these SummaryData fields unchanged.
            SummaryData.TotStaffOneCon = totStaffOneCon
            SummaryData.TotStaffTwoCon = totStaffTwoCon
            SummaryData.TotStaffThreeCon = totStaffThreeCon
            SummaryData.TotStaffNoCon = totStaffNoCon

            ''Total Permanent Contracts
            SummaryData.TotPermCon = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/ContractType[text()='" & permCon & "']").Count

            ''Total Fixed Contracts
            SummaryData.TotFixedCon = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/ContractType[text()='" & fixedCon & "']").Count

            ' TotOtherCon is derived by subtraction. With 10 contract children, 6 with PRM and 3
            ' with FXT, it is 1. It can go negative if contract types are counted on nodes that
            ' ChildNodes did not include.
            errMgs = "setting cons"

            ''Total other contracts
            SummaryData.TotOtherCon = totCons - SummaryData.TotPermCon - SummaryData.TotFixedCon

            errMgs = "other cons"

        Catch ex As Exception

            ' errMgs tells the user which stage was reached; the second box shows the full
            ' exception with its stack trace.
            MsgBox("There was an error interrogating the report.  Error: " & vbCrLf & ex.Message & vbCrLf & "Internal notes:" & errMgs)

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Counts status flags whose text is exactly 1 or 0. Any other text, and members without the
    ''' element, fall into neither count.
    ''' </summary>
    Private Sub GetStaffDetailsData()

        SummaryData.QTSTrue = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/QTS[text()='1']").Count
        SummaryData.QTSFalse = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/QTS[text()='0']").Count

        SummaryData.QTLSTrue = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/QTLS[text()='1']").Count
        SummaryData.QTLSFalse = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/QTLS[text()='0']").Count

        SummaryData.EYTSTrue = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/EYTS[text()='1']").Count
        SummaryData.EYTSFalse = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/EYTS[text()='0']").Count

        SummaryData.HLTATrue = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/HLTAStatus[text()='1']").Count
        SummaryData.HLTAFalse = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/HLTAStatus[text()='0']").Count

    End Sub

    ''' <summary>
    ''' Each figure is the count of present elements minus those with non-empty text, so it counts
    ''' elements that exist but are empty. With 5 NINumber elements, 4 of them filled, NoNINumber is
    ''' 1. A member who lacks the element entirely is not counted.
    ''' </summary>
    Private Sub GetMissingStaffDetails()

        SummaryData.NoNINumber = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/NINumber").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/NINumber[text()!='']").Count
        SummaryData.NoDOB = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/PersonBirthDate").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/PersonBirthDate[text()!='']").Count

        SummaryData.NoEthnicity = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/Ethnicity").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/Ethnicity[text()!='']").Count

        SummaryData.NoQTS = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/QTS").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/QTS[text()!='']").Count
        SummaryData.NoQTLS = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/QTLS").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/QTLS[text()!='']").Count
        SummaryData.NoEYTS = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/EYTS").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/EYTS[text()!='']").Count
        SummaryData.NoHLTA = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/HLTAStatus").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/HLTAStatus[text()!='']").Count

    End Sub

    ''' <summary>
    ''' Applies the same present-minus-filled pattern per contract rather than per staff member.
    ''' </summary>
    Private Sub GetMissingContractDetails()

        SummaryData.NoConsNoRole = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/Roles/Role/RoleIdentifier").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/Roles/Role/RoleIdentifier[text()!='']").Count

        ' Counts BasePay elements whose text is 0 or empty, since an empty element has no text
        ' node to match the predicate. With BasePay values 0, empty and 250, the result is 3 - 1 =
        ' 2.
        SummaryData.NoConsNoBasePay = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/PostLevelDetails/Payments/BasePay").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/PostLevelDetails/Payments/BasePay[text()!='0']").Count

        ' The path ../../../ climbs from BasePay through Payments and PostLevelDetails to
        ' ContractOrService, so a contract with DailyRate Y is not reported for zero pay. With
        ' BasePay 0 under DailyRate Y, 0 without it, and 250, the result is 3 - 2 = 1.
        SummaryData.NoConsNoBaseDayDaily = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/PostLevelDetails/Payments/BasePay").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/PostLevelDetails/Payments/BasePay[text()!='0' or ../../../DailyRate='Y']").Count

        ' The comparison is on text, so only the exact string 0 or an empty element counts as zero
        ' hours.
        SummaryData.NoConsZeroHours = Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/PostLevelDetails/Hours/HoursPerWeek").Count - Report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/PostLevelDetails/Hours/HoursPerWeek[text()!='0']").Count

    End Sub

    ''' <summary>
    ''' Counts staff per ethnicity code from the company's lookup table. Report codes that are
    ''' absent from the lookup are never counted, and lookup codes with no staff get the count 0.
    ''' </summary>
    Private Function GetEthnicityData() As Dictionary(Of String, String)

        ' Doubling single quotes keeps a company code containing an apostrophe inside the SQL
        ' string literal.
        Dim sESql As String = String.Format("select code_id, description From pnlethnic Where VARIATION_ID = '{0}'",
                                            Replace(CStr(GlobalEnvironment.mobjEnvironment.HREnvironment.CompanyCode), "'", "''"))
        Dim cSESDescriptions As Dictionary(Of String, String) = HRDataFunctions.gfncGetDataItemsFromSQL(sESql, "", "")

        SummaryData.Ethnicity = New Dictionary(Of String, String)

        For Each ethnicityItem As KeyValuePair(Of String, String) In cSESDescriptions

            ' Counts are stored as strings so the dictionary has the same type as the description
            ' dictionary it is paired with.
            If Not SummaryData.Ethnicity.ContainsKey(ethnicityItem.Key) Then SummaryData.Ethnicity.Add(ethnicityItem.Key, Report.SelectNodes(String.Format("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/Ethnicity[text()='{0}']", ethnicityItem.Key)).Count.ToString())

        Next

        Return cSESDescriptions

    End Function

    'Get the data for the qualifications
    Private Function GetQualificationData() As Dictionary(Of String, String)

        ' The left join keeps qualification codes used in the company's rows even when
        ' PNLSWC400337 has no matching code. Null and empty codes are filtered out before
        ' counting.
        Dim sQualSQL As String = String.Format("select distinct PNLQUAANL.SWCQUA_ID, PNLSWC400337.description from PNLQUAANL left join PNLSWC400337 ON PNLQUAANL.SWCQUA_ID = PNLSWC400337.CODE_ID where PNLQUAANL.VARIATION_ID = '{0}' and PNLQUAANL.SWCQUA_ID is not null and PNLQUAANL.SWCQUA_ID <> ''",
                                               Replace(CStr(GlobalEnvironment.mobjEnvironment.HREnvironment.CompanyCode), "'", "''"))

        Dim cQualDescriptions As Dictionary(Of String, String) = HRDataFunctions.gfncGetDataItemsFromSQL(sQualSQL, "", "")

        SummaryData.Qualification = New Dictionary(Of String, String)

        For Each qualificationItem As KeyValuePair(Of String, String) In cQualDescriptions

            ' Counts QualificationCode nodes, so a member holding the same qualification twice
            ' adds 2.
            If Not SummaryData.Qualification.ContainsKey(qualificationItem.Key) Then SummaryData.Qualification.Add(qualificationItem.Key, Report.SelectNodes(String.Format("Message/SchoolWorkforceMembers/SchoolWorkforceMember/Qualifications/Qualification/QualificationCode[text()='{0}']", qualificationItem.Key)).Count.ToString())

        Next

        Return cQualDescriptions

    End Function

    'Get the data for the different disabilities
    Private Function GetDisabilityData() As Dictionary(Of String, String)

        ' Same lookup-and-count pattern, over the Disability element of each staff record.
        Dim sDisSQL As String = String.Format("select code_id, description From PNLSWC400362 Where VARIATION_ID = '{0}'",
                                              Replace(CStr(GlobalEnvironment.mobjEnvironment.HREnvironment.CompanyCode), "'", "''"))

        Dim cDisDescriptions As Dictionary(Of String, String) = HRDataFunctions.gfncGetDataItemsFromSQL(sDisSQL, "", "")

        SummaryData.Disability = New Dictionary(Of String, String)

        For Each disabilityItem As KeyValuePair(Of String, String) In cDisDescriptions

            If Not SummaryData.Disability.ContainsKey(disabilityItem.Key) Then SummaryData.Disability.Add(disabilityItem.Key, Report.SelectNodes(String.Format("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/Disability[text()='{0}']", disabilityItem.Key)).Count.ToString())

        Next

        Return cDisDescriptions

    End Function

    ''' <summary>
    ''' Teacher posts are all PNLSOC codes except TAS and OSP. GetCurrentSupportStaffData counts
    ''' only those two, so the two methods split the same code list between them.
    ''' </summary>
    Private Function GetCurrentTeaStaffData() As Dictionary(Of String, String)

        Dim supportStaff As List(Of String) = New List(Of String)(New String() {"TAS", "OSP"})

        Dim sCurrentStaffSql As String = String.Format("select code_id, description From PNLSOC Where VARIATION_ID = '{0}'",
                                                       Replace(CStr(GlobalEnvironment.mobjEnvironment.HREnvironment.CompanyCode), "'", "''"))

        Dim cCurrentStaffDescriptions As Dictionary(Of String, String) = HRDataFunctions.gfncGetDataItemsFromSQL(sCurrentStaffSql, "", "")

        SummaryData.ConTeaStaffSCD = New Dictionary(Of String, String)

        For Each currentStaffItem As KeyValuePair(Of String, String) In cCurrentStaffDescriptions

            If Not supportStaff.Contains(currentStaffItem.Key) Then

                ' Counts Post nodes per contract, so a member with two contracts in the same post
                ' adds 2.
                If Not SummaryData.ConTeaStaffSCD.ContainsKey(currentStaffItem.Key) Then SummaryData.ConTeaStaffSCD.Add(currentStaffItem.Key, Report.SelectNodes(String.Format("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/Post[text()='{0}']", currentStaffItem.Key)).Count.ToString())

            End If

        Next

        ' Returns the full lookup, including the excluded support codes, so either method's result
        ' can supply descriptions.
        Return cCurrentStaffDescriptions

    End Function

    Private Function GetCurrentSupportStaffData() As Dictionary(Of String, String)

        ' Same query as the teacher method, but the test below is inverted to keep only TAS and
        ' OSP.
        Dim supportStaff As List(Of String) = New List(Of String)(New String() {"TAS", "OSP"})

        Dim sCurrentStaffSql As String = String.Format("select code_id, description From PNLSOC Where VARIATION_ID = '{0}'",
                                                       Replace(CStr(GlobalEnvironment.mobjEnvironment.HREnvironment.CompanyCode), "'", "''"))

        Dim cCurrentStaffDescriptions As Dictionary(Of String, String) = HRDataFunctions.gfncGetDataItemsFromSQL(sCurrentStaffSql, "", "")

        SummaryData.ConSupStaffSCD = New Dictionary(Of String, String)

        For Each currentStaffItem As KeyValuePair(Of String, String) In cCurrentStaffDescriptions

            If supportStaff.Contains(currentStaffItem.Key) Then

                If Not SummaryData.ConSupStaffSCD.ContainsKey(currentStaffItem.Key) Then SummaryData.ConSupStaffSCD.Add(currentStaffItem.Key, Report.SelectNodes(String.Format("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/Post[text()='{0}']", currentStaffItem.Key)).Count.ToString())

            End If

        Next

        Return cCurrentStaffDescriptions

    End Function

    Private Function GetPayReviewDateData() As Dictionary(Of String, String)

        ' Only one column is selected, and the dates become the keys that are matched against the
        ' report.
        Dim sPayReviewSQL As String = String.Format("Select distinct pay_review_date from pnlemphst Where VARIATION_ID = '{0}'",
                                                    Replace(CStr(GlobalEnvironment.mobjEnvironment.HREnvironment.CompanyCode), "'", "''"))

        Dim cPayReviewDescriptions As Dictionary(Of String, String) = HRDataFunctions.gfncGetDataItemsFromSQL(sPayReviewSQL, "", "")

        SummaryData.PayReviewDates = New Dictionary(Of String, String)

        For Each payReviewItem As KeyValuePair(Of String, String) In cPayReviewDescriptions

            ' Empty keys are skipped. Each stored date is converted with CDate and reformatted as
            ' year-month-day with hyphens to match the report's text. A key that is not a date
            ' throws InvalidCastException, which nothing here catches.
            If Not SummaryData.PayReviewDates.ContainsKey(payReviewItem.Key) AndAlso payReviewItem.Key.Length > 0 Then SummaryData.PayReviewDates.Add(payReviewItem.Key, Report.SelectNodes(String.Format("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/PayReviewDate[text()='{0}']", CDate(payReviewItem.Key).ToString("yyyy-MM-dd"))).Count.ToString())

        Next

        Return cPayReviewDescriptions
    End Function

    Private Function GetAbsenceData() As Dictionary(Of String, String)

        Dim sAbsenceSql As String = String.Format("select distinct code_id, description From PNLSWC400205 Where VARIATION_ID = '{0}'",
                                                  Replace(CStr(GlobalEnvironment.mobjEnvironment.HREnvironment.CompanyCode), "'", "''"))

        Dim cAbsDescriptions As Dictionary(Of String, String) = HRDataFunctions.gfncGetDataItemsFromSQL(sAbsenceSql, "", "")

        SummaryData.Absences = New Dictionary(Of String, String)

        For Each absItem As KeyValuePair(Of String, String) In cAbsDescriptions

            If Not SummaryData.Absences.ContainsKey(absItem.Key) Then

                ' A failure for one absence code is shown to the user, that code is left out of
                ' Absences, and the loop carries on with the next code.
                Try

                    SummaryData.Absences.Add(absItem.Key, Report.SelectNodes(String.Format("Message/SchoolWorkforceMembers/SchoolWorkforceMember/Absences/Absence/AbsenceCategory[text()='{0}']", absItem.Key)).Count.ToString())

                Catch ex As Exception

                    MsgBox(ex.Message)

                End Try

            End If

        Next

        Return cAbsDescriptions

    End Function

    Private Sub GetVacancyData()

        Dim vacancies As Xml.XmlNodeList = Report.SelectNodes("Message/School/Vacancies/Vacancy")

        SummaryData.Vacancies = New Dictionary(Of String, String)

        For Each vacancy As Xml.XmlNode In vacancies

            ' Keyed by VacancyPost text with the Subject as value. Only the first vacancy for each
            ' post is kept, and later vacancies for the same post are dropped.
            If Not SummaryData.Vacancies.ContainsKey(CStr(nullCheck(vacancy.SelectSingleNode("VacancyPost")))) Then SummaryData.Vacancies.Add(CStr(nullCheck(vacancy.SelectSingleNode("VacancyPost"))), CStr(nullCheck(vacancy.SelectSingleNode("Subject"))))

        Next

    End Sub

    Private Sub GetOccasionalData()

        ' The Occasionals element must exist, because its children are read directly from the node
        ' that SelectSingleNode returns.
        Dim occasionals As Xml.XmlNodeList = Report.SelectSingleNode("Message/School/StaffInformation/Occasionals").ChildNodes

        SummaryData.Occasionals = New Dictionary(Of String, String)

        For Each occasional As Xml.XmlNode In occasionals

            ' Each child needs a Name attribute, which becomes the key, with the child's inner
            ' text as the value. A repeated name keeps the first value.
            If Not SummaryData.Occasionals.ContainsKey(occasional.Attributes("Name").Value) Then SummaryData.Occasionals.Add(occasional.Attributes("Name").Value, occasional.InnerText)

        Next

    End Sub

#End Region

End Class
