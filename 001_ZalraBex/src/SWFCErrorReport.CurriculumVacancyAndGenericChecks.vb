' Runs three validation passes over a school workforce return held as XML, each adding SWFCIssues
' records to a keyed collection (CurriculumDetails, VacancyDetails, StaffDetails or
' GenericDetails). Each key is a prefix plus a shared counter that is raised after every Add, so
' keys stay unique only while those counters are not reset between adds. CheckCurriculumDetails
' handles one employee's contract group, CheckVacancyDetails one vacancies element, and
' CheckGenericDetails the whole document, including a database lookup for repeated NI numbers.
' Each of the three methods catches any exception, shows a message box and abandons the rest of
' its pass, keeping the issues it has already added.
Partial Public Class SWFCErrorReport
    ''' <summary>
    ''' Checks every Curriculum child of the contract. Rules 6100, 6120 and 6140 fire when one of
    ''' Subject, SubjectHours or YearGroup is empty while another is filled. Rule 6130 fires when
    ''' YearGroup is not in yearGroups. Rule 6145 fires when a Subject and YearGroup pair repeats
    ''' within this contract.
    ''' </summary>
    Private Sub CheckCurriculumDetails(contractElement As Xml.XmlElement,
                                       currentEmpID As String,
                                       staff As Xml.XmlElement,
                                       yearGroups As String())
        Try
            Dim yeargrp As String = ""
            Dim subjyears As List(Of String) = Nothing

            ' With no contract group there is nothing to check, and no issues are added for this
            ' employee.
            If contractElement Is Nothing Then Exit Sub
            Dim curricEls = contractElement.SelectNodes("Curriculum")
            For Each curricEl As Xml.XmlElement In curricEls
                ' Builds a SQL condition matching this entry's database row by subject, hours and
                ' year, with single quotes doubled. GetID receives it with the employee id to
                ' fetch the row's seq_id for each issue.
                yeargrp = "IsNull(pnlempcurr.curr_subj_id, '') = '" & Replace(CStr(nullCheck(curricEl.SelectSingleNode("Subject"))), "'", "''") &
                    "' and IsNull(pnlempcurr.curr_hours, '') = '" & Replace(CStr(nullCheck(curricEl.SelectSingleNode("SubjectHours"))), "'", "''") &
                    "' and IsNull(pnlempcurr.curr_year_id, '') = '" & Replace(CStr(nullCheck(curricEl.SelectSingleNode("YearGroup"))), "'", "''") & "'"
                ' For example, an empty Subject with SubjectHours "5" raises 6100. A row with all
                ' three fields empty raises none of 6100, 6120 or 6140.
                If (nullCheck(curricEl.SelectSingleNode("SubjectHours")) <> "" Or nullCheck(curricEl.SelectSingleNode("YearGroup")) <> "") And nullCheck(curricEl.SelectSingleNode("Subject")) = "" Then
                    ' The name lookups chain SelectSingleNode calls. If StaffMemberName or any
                    ' element below it is missing, a NullReferenceException ends the pass for this
                    ' contract through the Catch.
                    CurriculumDetails.Add("CUR" & CurriculumErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlempcurr", currentEmpID, yeargrp),
                          .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                          .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                          .Rule = "6100",
                          .SWFCitem = "Subject",
                          .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_Curriculum.PNLEMPCURR...A"})
                    CurriculumErrorID = CurriculumErrorID + 1
                End If

                If (nullCheck(curricEl.SelectSingleNode("Subject")) <> "" Or nullCheck(curricEl.SelectSingleNode("YearGroup")) <> "") And nullCheck(curricEl.SelectSingleNode("SubjectHours")) = "" Then
                    CurriculumDetails.Add("CUR" & CurriculumErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlempcurr", currentEmpID, yeargrp),
                              .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                              .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                              .Rule = "6120",
                              .SWFCitem = "SubjectHours",
                              .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_Curriculum.PNLEMPCURR...A"})
                    CurriculumErrorID = CurriculumErrorID + 1
                End If

                If (nullCheck(curricEl.SelectSingleNode("Subject")) <> "" Or nullCheck(curricEl.SelectSingleNode("SubjectHours")) <> "") And nullCheck(curricEl.SelectSingleNode("YearGroup")) = "" Then
                    CurriculumDetails.Add("CUR" & CurriculumErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlempcurr", currentEmpID, yeargrp),
                              .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                              .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                              .Rule = "6140",
                              .SWFCitem = "YearGroup",
                              .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_Curriculum.PNLEMPCURR...A"})
                    CurriculumErrorID = CurriculumErrorID + 1
                End If
                ' Spaces are removed before a case-insensitive lookup, so "Year 7" is tested as
                ' "Year7". This check also runs for fully empty rows, which raise 6130 unless
                ' yearGroups contains an empty string.
                If Not yearGroups.Contains(nullCheck(curricEl.SelectSingleNode("YearGroup")).ToString.Replace(" ", ""), StringComparer.CurrentCultureIgnoreCase) Then
                    CurriculumDetails.Add("CUR" & CurriculumErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlempcurr", currentEmpID, yeargrp),
                              .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                              .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                              .Rule = "6130",
                              .SWFCitem = "YearGroup",
                              .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_Curriculum.PNLEMPCURR...A"})
                    CurriculumErrorID = CurriculumErrorID + 1
                End If

                ' subjyears stays Nothing until the first row, which only seeds the list. Later
                ' rows are compared against it.
                If subjyears IsNot Nothing Then
                    ' A pair already in the list is not added again, so a second, third or later
                    ' repeat each raises its own 6145.
                    If subjyears.Contains(nullCheck(curricEl.SelectSingleNode("Subject")) & nullCheck(curricEl.SelectSingleNode("YearGroup"))) Then
                        CurriculumDetails.Add("CUR" & CurriculumErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlempcurr", currentEmpID, yeargrp),
                                  .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                                  .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                                  .Rule = "6145",
                                  .SWFCitem = "Curriculum",
                                  .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_Curriculum.PNLEMPCURR...A"})
                        CurriculumErrorID = CurriculumErrorID + 1
                    Else
                        subjyears.Add(nullCheck(curricEl.SelectSingleNode("Subject")) & nullCheck(curricEl.SelectSingleNode("YearGroup")))
                    End If
                Else
                    subjyears = New List(Of String)({CStr(nullCheck(curricEl.SelectSingleNode("Subject")) & nullCheck(curricEl.SelectSingleNode("YearGroup")))})
                End If
            Next
        Catch ex As Exception
            ' The message names the employee, and any Curriculum rows after the failing one go
            ' unchecked.
            MsgBox("Error occurred processing curriculum data.  Employee: " & currentEmpID & ".  Error message: " & vbNewLine & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Checks each Vacancy child. Every issue here carries "NA" in place of employee and name
    ''' because vacancies belong to no staff member. InnerText is read straight from Tenure,
    ''' VacancyTemporarilyFilled, VacancyAdvertised, VacancyPost and Subject, so a Vacancy missing
    ''' any of them throws and ends the pass.
    ''' </summary>
    Private Sub CheckVacancyDetails(vacs As Xml.XmlElement)
        Try
            Dim vacEls = vacs.SelectNodes("Vacancy")
            For Each vacEl As Xml.XmlElement In vacEls
                ' Rule 7005 fires when any of the three detail fields is filled but VacancyPost is
                ' empty.
                If (vacEl.SelectSingleNode("Tenure").InnerText <> "" Or vacEl.SelectSingleNode("VacancyTemporarilyFilled").InnerText <> "" Or vacEl.SelectSingleNode("VacancyAdvertised").InnerText <> "") And vacEl.SelectSingleNode("VacancyPost").InnerText = "" Then
                    VacancyDetails.Add("VAC" & VacancyErrorID, New SWFCIssues With {.EmpID = "NA",
                              .Forename = "NA",
                              .Surname = "NA",
                              .Rule = "7005",
                              .SWFCitem = "VacancyPost",
                              .UpdateForm = "NA"})
                    VacancyErrorID = VacancyErrorID + 1
                End If

                ' The post is matched against whole codes, so an empty or partial VacancyPost is
                ' not a head post. Whenever Subject is non-empty and not NAP, exactly one of 7010
                ' or 7020 is raised.
                If vacEl.SelectSingleNode("Subject").InnerText <> "" And vacEl.SelectSingleNode("Subject").InnerText <> "NAP" And "HDT DHT EXH AHT".Split(" "c).Contains(vacEl.SelectSingleNode("VacancyPost").InnerText) Then
                    VacancyDetails.Add("VAC" & VacancyErrorID, New SWFCIssues With {.EmpID = "NA",
                              .Forename = "NA",
                              .Surname = "NA",
                              .Rule = "7010",
                              .SWFCitem = "VacancyPost/Subject",
                              .UpdateForm = "NA"})
                    VacancyErrorID = VacancyErrorID + 1
                End If

                If vacEl.SelectSingleNode("Subject").InnerText <> "" And vacEl.SelectSingleNode("Subject").InnerText <> "NAP" And Not "HDT DHT EXH AHT".Split(" "c).Contains(vacEl.SelectSingleNode("VacancyPost").InnerText) Then
                    VacancyDetails.Add("VAC" & VacancyErrorID, New SWFCIssues With {.EmpID = "NA",
                              .Forename = "NA",
                              .Surname = "NA",
                              .Rule = "7020",
                              .SWFCitem = "VacancyPost/Subject",
                              .UpdateForm = "NA"})
                    VacancyErrorID = VacancyErrorID + 1
                End If

                ' This is the reverse 7005 case: a VacancyPost is given but at least one detail
                ' field is empty. For example, VacancyPost "HDT" with an empty Tenure raises it.
                ' This condition and the earlier 7005 one need VacancyPost filled and empty
                ' respectively, so a Vacancy raises at most one 7005.
                If (vacEl.SelectSingleNode("Tenure").InnerText = "" Or vacEl.SelectSingleNode("VacancyTemporarilyFilled").InnerText = "" Or vacEl.SelectSingleNode("VacancyAdvertised").InnerText = "") And vacEl.SelectSingleNode("VacancyPost").InnerText <> "" Then
                    VacancyDetails.Add("VAC" & VacancyErrorID, New SWFCIssues With {.EmpID = "NA",
                              .Forename = "NA",
                              .Surname = "NA",
                              .Rule = "7005",
                              .SWFCitem = "Tenure, VacancyTempFilled, VacancyAdvertised ",
                              .UpdateForm = "NA"})
                    VacancyErrorID = VacancyErrorID + 1
                End If
            Next
        Catch ex As Exception
            MsgBox("Error occurred processing vacancy data.  Error message: " & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs return-wide checks. It flags SLT and qualification gaps among current SBP posts (6560Q,
    ''' 6570Q), repeated NI numbers (6510), repeated teacher numbers (6500) and the EdPsych figures
    ''' (8000). It also checks the header's collection name (10) and year (30). The checks run in
    ''' that order, so an exception in an early one skips every later one.
    ''' </summary>
    Private Sub CheckGenericDetails(report As Xml.XmlDocument)
        Try
            Dim teachnums As New List(Of String), seenStaff As New List(Of StaffMember), reportedStaff As New List(Of StaffMember), staffMem As StaffMember
            Dim staffEl As Xml.XmlElement, qualificationEls As Xml.XmlNodeList, postEl As Xml.XmlNodeList
            ' These flags start True for the whole return. Any one staff member who meets the
            ' condition clears them, so they stay True only if no member does.
            Dim noSLT As Boolean = True, noQuals As Boolean = True
            'get all teacher numbers
            Dim teachList As Xml.XmlNodeList = report.GetElementsByTagName("TeacherNumber")
            ' Each member must have StaffDetails and ContractOrServiceGroup. If either is missing,
            ' a call on Nothing throws, and the Catch skips every remaining check in this method.
            Dim staffMemberEls As Xml.XmlNodeList = report.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember")
            Dim validSBPList As Boolean = False

            For Each staffMemberEl As Xml.XmlElement In staffMemberEls
                Dim hasSLTCurrent As Boolean = False
                Dim noCurrentSBP As Boolean = True
                Dim hasSBPCurrent As Boolean = False
                Dim validSBPCurrent As Boolean = False

                staffEl = staffMemberEl.SelectSingleNode("StaffDetails")
                Dim contractEl As Xml.XmlElement = staffMemberEl.SelectSingleNode("ContractOrServiceGroup")
                qualificationEls = staffMemberEl.SelectNodes("Qualifications/Qualification")
                postEl = contractEl.SelectNodes("ContractOrService")
                ' This is an exact, case-sensitive match, so "True" or "1" leaves hasSLTCurrent
                ' False.
                If nullCheck(staffEl.SelectSingleNode("SLT")) = "true" Then hasSLTCurrent = True

                ' hasSBPCurrent records that the member has any SBP post, current or not. The
                ' current-post test follows below.
                For Each post As Xml.XmlElement In postEl
                    If nullCheck(post.SelectSingleNode("Post")) = "SBP" Then 'has SBP
                        hasSBPCurrent = True
                        ' noCurrentSBP starts True and is set False once any SBP post has no
                        ' ContractEnd, or one on or after ReferenceDate. validSBPList records that
                        ' such a post exists anywhere in the return.
                        If nullCheck(post.SelectSingleNode("ContractEnd")) = "" Then  'SBP is active
                            noCurrentSBP = False
                            validSBPList = True
                        Else
                            Dim temp As String = nullCheck(post.SelectSingleNode("ContractEnd"))
                            Dim dt As New Date()
                            ' A ContractEnd that does not parse under the current culture leaves
                            ' noCurrentSBP unchanged. An end date equal to ReferenceDate still
                            ' counts as current because the test is >=.
                            If Date.TryParse(temp, dt) Then
                                If CDate(nullCheck(post.SelectSingleNode("ContractEnd"))) >= ReferenceDate Then
                                    noCurrentSBP = False
                                    validSBPList = True
                                End If
                            End If
                        End If
                    End If
                Next

                If hasSBPCurrent Then
                    ' This needs a current SBP post plus at least one qualification.
                    If Not noCurrentSBP AndAlso qualificationEls.Count <> 0 Then validSBPCurrent = True
                End If

                If hasSBPCurrent Then
                    ' noSLT is cleared by the first member who has a current SBP post and SLT
                    ' "true".
                    If hasSLTCurrent AndAlso Not noCurrentSBP Then noSLT = False
                End If

                If hasSBPCurrent AndAlso Not noCurrentSBP Then
                    ' noQuals is cleared by the first member with a current SBP post and at least
                    ' one Qualification element.
                    If validSBPCurrent Then noQuals = False
                End If

                Dim empID As String = nullCheck(staffMemberEl.SelectSingleNode("empid"))
                ' Members with an empty NI number skip the duplicate check entirely.
                staffMem = New StaffMember With {.EmpId = empID, .NINumber = nullCheck(staffEl.SelectSingleNode("NINumber")), .Location = GetEmployeeLocation(empID)}
                If staffMem.NINumber <> "" Then
                    ' seenStaff holds members already seen and reportedStaff those already
                    ' reported, as judged by ListContainsStaffMember. An NI number that appears
                    ' three times is reported once, on its second occurrence.
                    If ListContainsStaffMember(staffMem, seenStaff) And Not ListContainsStaffMember(staffMem, reportedStaff) Then
                        'in Pandata
                        Dim dataReader As ADODB.Recordset = New ADODB.Recordset
                        ' Looks up every employee with this NI number whose SUBMIT_SIR_RETURN is
                        ' not 'N', with quotes doubled in the value. Each matching row becomes its
                        ' own 6510 issue in StaffDetails.
                        Dim SQLstring As String = "select a.emp_id, forename, surname from PNLEMPMST a inner join PNLEMPMSTX b " &
                                    " on a.EMP_ID = b.EMP_ID " &
                                    " and b.SUBMIT_SIR_RETURN <>'N' " &
                                    " where IsNull(ni_number, '') = '" & staffMem.NINumber.Replace("'", "''") & "'"

                        ' The Finally closes the recordset even if the enquiry or the loop throws.
                        ' The exception then still reaches the outer Catch.
                        Try
                        ' If the enquiry returns False, no StaffDetails rows are added, but the
                        ' single GenericDetails 6510 below is still recorded.
                        If JSLibrary.HRDataFunctions.gfncEnquiryRecordSet(SQLstring, dataReader, "") Then
                            With dataReader
                                Do While Not .EOF
                                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = dataReader.Fields("emp_id").Value.ToString,
              .Forename = dataReader.Fields("forename").Value.ToString,
              .Surname = dataReader.Fields("surname").Value.ToString,
              .Rule = "6510",
              .SWFCitem = "NINumber - " & staffMem.NINumber,
              .UpdateForm = ".frmMPNL014.A"})
                                    StaffErrorID = StaffErrorID + 1
                                    ' Without MoveNext the loop would never reach EOF.
                                    .MoveNext()
                                Loop
                            End With
                        End If
                        Finally
                            JSLibrary.HRDataFunctions.gsubCloseRecordSet(dataReader)
                        End Try
                        GenericDetails.Add("GEN" & GenericErrorID, New SWFCIssues With {.EmpID = "NA",
                      .Forename = "NA",
                      .Surname = "NA",
                      .Rule = "6510",
                      .SWFCitem = "NINumber - " & staffMem.NINumber,
                      .UpdateForm = "NA"})
                        GenericErrorID = GenericErrorID + 1
                        ' Adding the member to reportedStaff stops later occurrences of this NI
                        ' number from querying or reporting again.
                        reportedStaff.Add(staffMem)
                    Else
                        seenStaff.Add(staffMem)
                    End If
                End If
            Next
            ' If no current SBP post exists anywhere in the return, both aggregate checks are
            ' suppressed. For example, a return whose SBP posts all ended before ReferenceDate
            ' raises neither 6560Q nor 6570Q.
            If Not validSBPList Then
                noSLT = False
                noQuals = False
            End If

            ' This point is reached only when some member holds a current SBP post, yet none of
            ' those members has SLT "true".
            If noSLT Then
                GenericDetails.Add("GEN" & GenericErrorID, New SWFCIssues With {.EmpID = "NA",
              .Forename = "NA",
              .Surname = "NA",
              .Rule = "6560Q",
              .SWFCitem = "SLT",
              .UpdateForm = "NA"})
                GenericErrorID = GenericErrorID + 1
            End If

            If noQuals Then
                GenericDetails.Add("GEN" & GenericErrorID, New SWFCIssues With {.EmpID = "NA",
              .Forename = "NA",
              .Surname = "NA",
              .Rule = "6570Q",
              .SWFCitem = "Qualifications",
              .UpdateForm = "NA"})
                GenericErrorID = GenericErrorID + 1
            End If

            ' The first occurrence of a teacher number is stored, and each later one raises 6500,
            ' with empty values ignored. For example, "123" appearing three times raises two
            ' issues, unlike NI numbers, which are reported once.
            For Each teachNum As Xml.XmlNode In teachList
                If teachnums.Contains(nullCheck(teachNum)) And nullCheck(teachNum) <> "" Then
                    GenericDetails.Add("GEN" & GenericErrorID, New SWFCIssues With {.EmpID = "NA",
                      .Forename = "NA",
                      .Surname = "NA",
                      .Rule = "6500",
                      .SWFCitem = "TeacherNumber - " & nullCheck(teachNum),
                      .UpdateForm = "NA"})
                    GenericErrorID = GenericErrorID + 1
                Else
                    If nullCheck(teachNum) <> "" Then
                        teachnums.Add(nullCheck(teachNum))
                    End If
                End If
            Next

            Dim edPsych As Xml.XmlElement = report.SelectSingleNode("Message//EducationalPsychologists")
            ' CInt rounds fractional text, so "2.5" becomes 2. Empty or non-numeric text throws,
            ' which skips the header checks. Rule 8000 fires when the FTE figure is greater than
            ' or equal to the PT figure.
            If edPsych IsNot Nothing AndAlso CInt(nullCheck(edPsych.SelectSingleNode("EdPsychsFTE"))) >= CInt(nullCheck(edPsych.SelectSingleNode("EdPsychsPT"))) Then
                GenericDetails.Add("GEN" & GenericErrorID, New SWFCIssues With {.EmpID = "NA",
                      .Forename = "NA",
                      .Surname = "NA",
                      .Rule = "8000",
                      .SWFCitem = "EdPrychsFTE/EdPsychsPT",
                      .UpdateForm = "NA"})
                GenericErrorID = GenericErrorID + 1
            End If

            Dim head As Xml.XmlElement = report.SelectSingleNode("Message/Header")
            ' Without a Message/Header element, neither rule 10 nor rule 30 is checked.
            If head IsNot Nothing Then
                ' The comparison is exact and case-sensitive, so a differently cased collection
                ' name raises rule 10.
                If nullCheck(head.SelectSingleNode("CollectionDetails/Collection")) <> "School Workforce Census" Then
                    GenericDetails.Add("GEN" & GenericErrorID, New SWFCIssues With {.EmpID = "NA",
                      .Forename = "NA",
                      .Surname = "NA",
                      .Rule = "10",
                      .SWFCitem = "Collection",
                      .UpdateForm = "NA"})
                    GenericErrorID = GenericErrorID + 1
                End If
                ' The expected year comes from the system clock, not ReferenceDate. A return whose
                ' CollectionDetails/Year differs from the year in which the check runs raises rule
                ' 30.
                Dim year As String = Format(Today, "yyyy")
                If nullCheck(head.SelectSingleNode("CollectionDetails/Year")) <> year Then
                    GenericDetails.Add("GEN" & GenericErrorID, New SWFCIssues With {.EmpID = "NA",
                      .Forename = "NA",
                      .Surname = "NA",
                      .Rule = "30",
                      .SWFCitem = "Year",
                      .UpdateForm = "NA"})
                    GenericErrorID = GenericErrorID + 1
                End If
            End If

        Catch ex As Exception
            MsgBox("Error while running generic tests.  Error message: " & vbNewLine & ex.Message)
        End Try
    End Sub
End Class
