' Checks each employee's qualification records in the staff XML against numbered rules and adds
' one SWFCIssues entry to QualificationDetails for each breach, along with helpers that normalise
' and compare date periods. CheckQualificationDetails goes through each Qualification element. It
' first cross-checks the qualification against the employee's ContractOrService entries for rule
' 6205, then checks the code and subjects for rules 6210, 6220 and 6245. Each issue gets its
' sequence id from GetID, using a filter built from the qualification's own values, and takes its
' key from the shared QualificationErrorID counter. DatesOverlap uses FormatDateStandard to bring
' its second period into dd/MM/yyyy before comparing.
Imports System.Xml
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Drawing

Partial Public Class SWFCErrorReport

#Region "Check data against schema 1/22/2019"

    ''' <summary>
    '''     Check employee qualification data
    ''' </summary>
    ''' <param name="qualificationElement">employee qualifications</param>
    ''' <param name="currentEmpID">current employee id</param>
    ''' <param name="staff">staff xml data</param>
    ''' <param name="contract">contract or service</param>
    ''' <remarks>
    '''     Checks submitted data conforms with schema and that mandatory data is provided
    ''' </remarks>
    Private Sub CheckQualificationDetails(qualificationElement As XmlElement, currentEmpID As String,
                                             staff As XmlElement, contract As XmlElement)
        Try
            Dim sCondition = ""
            Dim contractList As XmlNodeList = Nothing

            ' contractList stays Nothing without a contract; the loop that reads it is reached
            ' only under the same test further down.
            If Not contract Is Nothing Then
                contractList = contract.SelectNodes("ContractOrService")
            End If

            If qualificationElement Is Nothing Then Exit Sub

            Dim qualificationList As XmlNodeList = qualificationElement.SelectNodes("Qualification")
            For Each qa As XmlElement In qualificationList
                ' Builds a SQL filter that finds the stored row for this qualification by code,
                ' class of degree and the subject in each of the first two Subjects elements.
                ' IsNull(...,'') lets an empty database column match an empty XML value. Single
                ' quotes are doubled, so a value like A'B stays inside its literal.
                sCondition = "IsNull(pnlquaanl.swcqua_id, '') = '" & Replace(CStr(nullCheck(qa.SelectSingleNode("QualificationCode"))), "'", "''") & "' and IsNull(pnlempqua.CLASS_ID, '') = '" & Replace(CStr(nullCheck(qa.SelectSingleNode("ClassOfDegree"))), "'", "''") & "' and IsNull(pnlempqua.SUBJ1_ID, '') = '" & Replace(CStr(nullCheck(qa.GetElementsByTagName("Subjects")(0).SelectSingleNode("QualificationSubject"))), "'", "''") & "' and IsNull(pnlempqua.SUBJ2_ID, '') = '" & Replace(CStr(nullCheck(qa.GetElementsByTagName("Subjects")(1).SelectSingleNode("QualificationSubject"))), "'", "''") & "'"
                'check qualification period
                If Not contract Is Nothing Then
                    For Each c As XmlElement In contractList
                        Dim posStartDate = c.SelectSingleNode("SchoolArrivalDate")
                        If CheckNodeExists(posStartDate) Then
                            Dim sClassOfDegree As String = nullCheck(qa.SelectSingleNode("ClassOfDegree"))
                            ' Rule 6205 is checked only for contracts whose arrival date falls
                            ' before 13 August 2013.
                            If CDate(nullCheck(c.SelectSingleNode("SchoolArrivalDate"))) < #8/13/2013# Then
                                If Not "SUP AVT TAS LNT OSP SBP".Contains(nullCheck(c.SelectSingleNode("Post"))) Then 'Qualifications are not mandatory in trust if the post is SB support
                                    If "PRM FXT TMP".Contains(nullCheck(c.SelectSingleNode("ContractType"))) Then 'periods only apply to temporary, fixed term and permanent posts
                                        ' Contains tests for a substring of the space-separated
                                        ' list, so BEDO and FRST pass, and so does any fragment
                                        ' such as BED.
                                        If "BEDO FRST".Contains(nullCheck(qa.SelectSingleNode("QualificationCode"))) Then
                                            If sClassOfDegree = "13" OrElse sClassOfDegree = "14" OrElse sClassOfDegree = "15" Then
                                                ' An entry is added for each contract that meets the
                                                ' conditions, so two such contracts give two 6205
                                                ' issues for the same qualification.
                                                QualificationDetails.Add("QUA" & QualificationErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPQUA left join PNLQUAANL on PNLEMPQUA.ANALYSIS_ID = PNLQUAANL.CODE_ID",
                                                                                                                                            currentEmpID, sCondition), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").
                                                                    SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                                                                    .Rule = "6205", .SWFCitem = "ClassOfDegree", .UpdateForm = ".frmMPNL011.A"})
                                                ' Bumping the counter after every Add gives each
                                                ' issue its own "QUA" key, for example QUA0 and then
                                                ' QUA1.
                                                QualificationErrorID += 1
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
                ' Rule 6210 applies when either subject has text but QualificationCode is empty.
                ' GetElementsByTagName searches all descendants, so indexes 0 and 1 are the first
                ' two subjects in document order.
                If (nullCheck(qa.GetElementsByTagName("QualificationSubject")(0)) <> "" Or nullCheck(qa.GetElementsByTagName("QualificationSubject")(1)) <> "") And nullCheck(qa.SelectSingleNode("QualificationCode")) = "" Then
                    QualificationDetails.Add("QUA" & QualificationErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPQUA left join PNLQUAANL on PNLEMPQUA.ANALYSIS_ID = PNLQUAANL.CODE_ID",
                                                                                                            currentEmpID, sCondition), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").
                    SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                    .Rule = "6210", .SWFCitem = "QualificationCode", .UpdateForm = ".frmMPNL011.A"})
                    QualificationErrorID += 1
                End If
                'Qualification subjects must be valid and follow the correct format
                If CheckNodeExists(qa.GetElementsByTagName("QualificationSubject")(0)) Then
                    ' An element that is present but empty is not format-checked.
                    If qa.GetElementsByTagName("QualificationSubject")(0).InnerText <> "" Then
                        ' A valid subject is four characters: a letter from the list followed by
                        ' three digits. F300 passes, while E300 (letter not listed), F30 (too
                        ' short) and FABC (not numeric) fail. Because the length test comes first
                        ' and OrElse stops early, Substring never runs on a value that is too
                        ' short.
                        If Not (nullCheck(qa.GetElementsByTagName("QualificationSubject")(0)).Length = 4) OrElse Not "A B C D F G H I J K L M N P Q R T V W X Y Z".Contains(nullCheck(qa.GetElementsByTagName("QualificationSubject")(0)).Substring(0, 1)) OrElse Not IsNumeric(nullCheck(qa.GetElementsByTagName("QualificationSubject")(0)).Substring(1, 3)) Then
                            QualificationDetails.Add("QUA" & QualificationErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPQUA left join PNLQUAANL on PNLEMPQUA.ANALYSIS_ID = PNLQUAANL.CODE_ID",
                                                                                                                    currentEmpID, sCondition), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").
                            SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "6220", .SWFCitem = "QualificationSubject", .UpdateForm = ".frmMPNL011.A"})
                            QualificationErrorID += 1
                        End If
                    End If
                End If
                'Qualification subjects must be valid and follow the correct format
                If CheckNodeExists(qa.GetElementsByTagName("QualificationSubject")(1)) Then
                    If qa.GetElementsByTagName("QualificationSubject")(1).InnerText <> "" Then
                        ' Same four-character format check as above, applied to the second
                        ' subject.
                        If Not (nullCheck(qa.GetElementsByTagName("QualificationSubject")(1)).Length = 4) OrElse Not "A B C D F G H I J K L M N P Q R T V W X Y Z".Contains(nullCheck(qa.GetElementsByTagName("QualificationSubject")(1)).Substring(0, 1)) OrElse Not IsNumeric(nullCheck(qa.GetElementsByTagName("QualificationSubject")(1)).Substring(1, 3)) Then
                            QualificationDetails.Add("QUA" & QualificationErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPQUA left join PNLQUAANL on PNLEMPQUA.ANALYSIS_ID = PNLQUAANL.CODE_ID",
                                                                                                                    currentEmpID, sCondition), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").
                            SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "6220", .SWFCitem = "QualificationSubject", .UpdateForm = ".frmMPNL011.A"})
                            QualificationErrorID += 1
                        End If
                    End If
                End If
                'Qualification subjects should not be duplicated
                If nullCheck(qa.GetElementsByTagName("QualificationSubject")(0)) <> "" AndAlso nullCheck(qa.GetElementsByTagName("QualificationSubject")(0)) = nullCheck(qa.GetElementsByTagName("QualificationSubject")(1)) Then
                    ' Rule 6245 applies when the first subject has text and the second is
                    ' identical, as with F300 and F300. Two empty subjects do not trigger it.
                    QualificationDetails.Add("QUA" & QualificationErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPQUA left join PNLQUAANL on PNLEMPQUA.ANALYSIS_ID = PNLQUAANL.CODE_ID",
                                                                                                                currentEmpID, sCondition), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").
                    SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                    .Rule = "6245", .SWFCitem = "QualificationSubject", .UpdateForm = ".frmMPNL011.A"})
                    QualificationErrorID += 1
                End If

            Next

        Catch ex As Exception
            ' Any exception stops checking this employee's remaining qualifications. Issues
            ' already added are kept, and the method returns normally after the message.
            MsgBox("Error occurred processing qualification data.  Employee: " & currentEmpID & ".  Error message: " & vbNewLine & ex.Message)
        End Try
    End Sub

#End Region

#Region "Additional functions"

    ''' <summary>
    ''' Converts a date string in one of five known layouts to dd/MM/yyyy, and returns an empty
    ''' string when none of them matches.
    ''' </summary>
    Private Function FormatDateStandard(sDate As String) As String
        Dim dateFormats() As String = {"yyyy-MM-dd", "yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"}
        Dim tempDate As Date
        ' Passing Nothing as the provider uses the current culture. For example, "2019-01-22" and
        ' "2019/01/22 10:30:00" both become "22/01/2019".
        If (Date.TryParseExact(sDate, dateFormats, Nothing, Globalization.DateTimeStyles.None, tempDate)) Then
            FormatDateStandard = tempDate.ToString("dd/MM/yyyy")
        Else
            FormatDateStandard = ""
        End If
    End Function

    ''' <summary>
    ''' Returns True when two date periods share at least one day. An empty or invalid end date
    ''' means the period is open-ended, and any invalid input or error gives False.
    ''' </summary>
    Private Function DatesOverlap(sStartDate1 As String, sEndDate1 As String,
                                  sStartDate2 As String, sEndDate2 As String) As Boolean
        Try

            'Initially check if dates are valid
            If (Not IsDate(sStartDate1) Or Not IsDate(sStartDate2)) Then
                ' Without both start dates there is no period to compare, so a missing start
                ' counts as no clash.
                DatesOverlap = False
                GoTo exit_function
            End If

            ' Open-ended periods are given the latest possible end date, so they overlap anything
            ' that starts on or after their start.
            If Not IsDate(sEndDate1) Then sEndDate1 = "31/12/9999"
            If Not IsDate(sEndDate2) Then sEndDate2 = "31/12/9999"

            ' Only the second period is normalised. A value IsDate accepts but none of
            ' FormatDateStandard's layouts match becomes empty, so the CDate calls below throw and
            ' the Catch returns False.
            If IsDate(sStartDate2) Then sStartDate2 = FormatDateStandard(sStartDate2)
            If IsDate(sEndDate2) Then sEndDate2 = FormatDateStandard(sEndDate2)

            'Start date always must be before end date
            If CDate(sStartDate1) > CDate(sEndDate1) Or CDate(sStartDate2) > CDate(sEndDate2) Then
                ' A period whose start is after its end is treated as not clashing with anything.
                DatesOverlap = False
                GoTo exit_function
            End If

            ' And binds tighter than Or, so the periods are separate only when one ends strictly
            ' before the other starts. 01/01–30/03 against 31/03–30/06 gives False. 01/01–31/03
            ' against 31/03–30/06 gives True, because sharing a single day counts as an overlap.
            DatesOverlap = Not (CDate(sEndDate1) < CDate(sStartDate2) And CDate(sStartDate1) < CDate(sStartDate2) Or
                                CDate(sEndDate2) < CDate(sStartDate1) And CDate(sStartDate2) < CDate(sStartDate1))

' Both early exits jump here to skip the comparison and keep the False already assigned.
exit_function:

        Catch ex As Exception
            ' With no date to compare, a failure is reported as no overlap rather than passed on
            ' to the caller.
            DatesOverlap = False 'Treat error as a non-clash
        End Try

    End Function


#End Region

End Class
