' Checks the Absence records under one staff member against numbered rules. Each breach adds a
' SWFCIssues entry to AbsenceDetails under the key "ABS" plus the shared counter AbsenceErrorID,
' which goes up after every add. For each absence, a SQL predicate built from its category and
' first day goes to GetID, so the issue carries the seq_id of the matching absence row. The
' per-absence checks run in a fixed order, then two checks look across records: more than one
' absence with no last day, and overlapping SIC or PRG date ranges collected during the loop. The
' academic-year cut-offs come from the year of RefDate, which SetRefDate receives before any
' check.
Imports ZalraBex.SWFCAppConstants
Imports ZalraBex.Helper

Imports System.Xml
Imports System.IO
Imports JSLibrary.ExtensionMethods

Partial Public Class SWFCErrorReport

    ''' <summary>
    ''' absences may be Nothing, and then no issue is added. staff is read again for each issue to
    ''' fill Forename and Surname from StaffMemberName. currentEmpID is both stored on each issue
    ''' and passed to GetID.
    ''' </summary>
    Private Sub CheckAbsenceDetails(absences As XmlElement, currentEmpID As String, staff As XmlElement)
        Try
            ' absCount counts absences with an empty LastDayOfAbsence for rule 4950Q. absdates and
            ' collIndex gather SIC and PRG ranges for the overlap check. wdl only receives the
            ' Double.TryParse result.
            Dim absCount As Integer = 0
            Dim absdates As New Dictionary(Of String, AbsDates)
            Dim collIndex As Integer = 0
            Dim wdl As Double = 0
            Dim SeqID As String = ""
            Dim RefDate As New Date
            ' SetRefDate is called before the Nothing test, so it runs even for an employee with
            ' no absences element.
            Call SetRefDate(RefDate)

            ' An early exit here adds no issue at all, not even the cross-record ones.
            If absences Is Nothing Then Exit Sub

            ' Only direct children named Absence are selected. With none, the loop and both
            ' cross-record checks are skipped.
            Dim Absenceslist As XmlNodeList = absences.SelectNodes("Absence")
            If Absenceslist.Count > 0 Then
                For Each Absence As XmlElement In Absenceslist
                    Dim CurAbsCode As String = ""
                    ' A missing or empty category gives a predicate that matches a null or empty
                    ' SWCABS_ID. Any other category is quoted with its single quotes doubled, so
                    ' SIC gives pnlabsent.SWCABS_ID = 'SIC' and a value like O'K stays one
                    ' literal, 'O''K'.
                    If Absence.SelectSingleNode("AbsenceCategory") Is Nothing Or nullCheck(Absence.SelectSingleNode("AbsenceCategory")) = "" Then
                        CurAbsCode = "(pnlabsent.SWCABS_ID IS NULL OR pnlabsent.SWCABS_ID = '')"
                    Else
                        CurAbsCode = "pnlabsent.SWCABS_ID = '" & Replace(CStr(nullCheck(Absence.SelectSingleNode("AbsenceCategory"))), "'", "''") & "'"
                    End If
                    Dim FirstDay As Date
                    If Date.TryParse(nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence")), FirstDay) Then
                        ' SeqID is rebuilt for every absence, so every GetID call below uses
                        ' this absence's predicate. The date is written as yyyy-MM-dd, e.g.
                        ' 2024-03-05, and IsNull turns a null start_date into an empty string
                        ' so the comparison is never against null. A first day that does not
                        ' parse matches a record with no start date.
                        SeqID = CurAbsCode & " and IsNull(pnlempabs.start_date, '') = '" & CDate(nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence"))).ToString("yyyy-MM-dd") & "'"
                    Else
                        SeqID = CurAbsCode & " and IsNull(pnlempabs.start_date, '') = ''"
                    End If

                    ' Only an empty LastDayOfAbsence is counted. An unreadable one is counted
                    ' under rule 4930 instead.
                    If nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")) = "" Then
                        absCount += 1
                    End If

                    ' An absence with no first day but with a category, last day or working days
                    ' set gets both 4900 and the 4910 issue below. Each is added under its own
                    ' key.
                    If nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence")) = "" Then
                        ' First Day of Absence is mandatory
                        AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                        .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                        .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                        .Rule = "4900",
                        .SWFCitem = "FirstDayOfAbsence", .UpdateForm = "frmMPNL001"})
                        ' The counter goes up after every add, so the next issue gets a new key,
                        ' e.g. ABS7 then ABS8.
                        AbsenceErrorID += 1
                    End If

                    If (nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")) <> "" Or nullCheck(Absence.SelectSingleNode("WorkingDaysLost")) <> "" Or nullCheck(Absence.SelectSingleNode("AbsenceCategory")) <> "") And nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence")) = "" Then
                        ' Element <LastDayOfAbsence> or element <WorkingDaysLost> is recorded but the element <FirstDayOfAbsence> is not recorded
                        AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                        .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                        .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                        .Rule = "4910",
                        .SWFCitem = "FirstDayOfAbsence", .UpdateForm = "frmMPNL001"})
                        AbsenceErrorID += 1
                    End If

                    ' With a reference date in 2024, AcademicYr is "2024" and the cut-off is
                    ' 01-09-2024. A first day on or after it gives 4920. A first day that is
                    ' missing or does not parse is skipped by this check.
                    Dim AcademicYr As String = Format(RefDate, "yyyy")
                    'hid-109657
                    'Start
                    Dim firstDate As Date
                    ' The date string is read in the current culture; with day-first order
                    ' "01-09-2024" is 1 September 2024. The year comes from the reference date.
                    ' TryParse runs first so CDate cannot throw on a bad value.
                    If Date.TryParse(nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence")), firstDate) AndAlso CDate(nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence"))) >= CDate("01-09-" & AcademicYr) Then
                        'End
                        ' In the input file, the FirstDayOfAbsence should not be in the current academic year (after 31st August of the current year).
                        AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                        .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                        .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                        .Rule = "4920",
                        .SWFCitem = "FirstDayOfAbsence", .UpdateForm = "frmMPNL001"})
                        AbsenceErrorID += 1
                    End If

                    ' Rule 4930 only fires when LastDayOfAbsence has text that will not parse as a
                    ' date. An empty value is left to 4935Q.
                    If nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")) <> "" Then
                        Dim lastDate As Date
                        If Not Date.TryParse(nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")), lastDate) Then
                            AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                            .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                            .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "4930",
                            .SWFCitem = "LastDayOfAbsence", .UpdateForm = "frmMPNL001"})
                            AbsenceErrorID += 1
                        End If
                    End If

                    ' Any category other than MAT fires here when the last day is empty, including
                    ' an empty category. So a record with neither gets 4935Q as well as any
                    ' category issues.
                    If nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")) = "" And nullCheck(Absence.SelectSingleNode("AbsenceCategory")) <> "MAT" Then
                        AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
            .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
            .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
            .Rule = "4935Q",
            .SWFCitem = "LastDayOfAbsence", .UpdateForm = "frmMPNL001"})
                        AbsenceErrorID += 1
                    End If

                    ' AcademicYr2 is the year before the reference date, so a 2024 reference date
                    ' gives the cut-off 01-09-2023. A last day of 31-08-2023 gives 4936, while
                    ' 01-09-2023 does not.
                    Dim AcademicYr2 As String = Format(RefDate.AddYears(-1), "yyyy")
                    Dim lastDay As Date
                    If Date.TryParse(nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")), lastDay) Then
                        If CDate(nullCheck(Absence.SelectSingleNode("LastDayOfAbsence"))) < CDate("01-09-" & AcademicYr2) Then
                            'LastDayOfAbsence cannot be earlier than 2 previous academic years
                            AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                            .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                            .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "4936",
                            .SWFCitem = "LastDayOfAbsence", .UpdateForm = "frmMPNL001"})
                            AbsenceErrorID += 1
                        End If

                        ' This compares against the member ReferenceDate, not the local RefDate.
                        ' It is reached only when the last day parsed, and MAT absences are
                        ' exempt, as they are for 4935Q.
                        If nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")) <> "" And nullCheck(Absence.SelectSingleNode("AbsenceCategory")) <> "MAT" And CDate(nullCheck(Absence.SelectSingleNode("LastDayOfAbsence"))) > ReferenceDate Then
                            AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                            .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                            .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "4945Q",
                            .SWFCitem = "LastDayOfAbsence", .UpdateForm = "frmMPNL001"})
                            AbsenceErrorID += 1
                        End If
                    End If

                    Dim checkLast As Date
                    Dim checkFirst As Date
                    ' Both dates must parse before CDate is called on either. Equal first and last
                    ' days pass. A first day of 10-03-2024 with a last day of 09-03-2024 gives
                    ' 4940.
                    If Date.TryParse(nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")), checkLast) And Date.TryParse(nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence")), checkFirst) AndAlso (nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")) <> "" And CDate(nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence"))) > CDate(nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")))) Then
                        ' In the input file, the FirstDayOfAbsence cannot be after the LastDayOfAbsence.
                        AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                        .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                        .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                        .Rule = "4940",
                        .SWFCitem = "LastDayOfAbsence", .UpdateForm = "frmMPNL001"})
                        AbsenceErrorID += 1
                    End If

                    ' This TryParse overwrites FirstDay from the earlier parse with the same
                    ' value. LastDay is stored as the raw text, which is empty for an open-ended
                    ' absence, and DatesOverlap receives it as it stands.
                    If (nullCheck(Absence.SelectSingleNode("AbsenceCategory")) = "SIC" Or nullCheck(Absence.SelectSingleNode("AbsenceCategory")) = "PRG") AndAlso Date.TryParse(nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence")), FirstDay) Then
                        ' A SIC or PRG absence with a missing or unreadable FirstDayOfAbsence
                        ' is left out, since it cannot overlap. Keys join the category and
                        ' collIndex, e.g. "SIC0", "PRG1", so they never repeat.
                        absdates.Add(nullCheck(Absence.SelectSingleNode("AbsenceCategory")) & collIndex, New AbsDates With {.AbsCode = nullCheck(Absence.SelectSingleNode("AbsenceCategory")),
                        .FirstDay = CDate(nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence"))), .LastDay = nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")), .Emp_ID = currentEmpID})
                        ' collIndex only goes up when an entry is added, so keys stay sequential
                        ' across the SIC and PRG entries together.
                        collIndex += 1
                    End If

                    ' If WorkingDaysLost is missing or not a number, only 4980 is added. The Else
                    ' branch with 4990, 4992, 5000 and 5010 is then skipped for this absence, so
                    ' category errors are not reported on it.
                    If Not Double.TryParse(nullCheck(Absence.SelectSingleNode("WorkingDaysLost")), wdl) Then
                        AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                        .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                        .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                        .Rule = "4980",
                        .SWFCitem = "WorkingDaysLost", .UpdateForm = "frmMPNL001"})
                        AbsenceErrorID += 1
                    Else
                        ' CDbl below reads the same text that Double.TryParse has already
                        ' accepted, so it cannot fail here.
                        If nullCheck(Absence.SelectSingleNode("AbsenceCategory")) IsNot Nothing Then
                            ' For SIC, rule 4990 needs a last day and zero or negative working
                            ' days, e.g. 0 or -1.5. An open-ended SIC absence is not checked.
                            If nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")) <> "" And nullCheck(Absence.SelectSingleNode("AbsenceCategory")) = "SIC" And CDbl(nullCheck(Absence.SelectSingleNode("WorkingDaysLost"))) <= 0 Then
                                AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                                .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                                .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                                .Rule = "4990",
                                .SWFCitem = "WorkingDaysLost", .UpdateForm = "frmMPNL001"})
                                AbsenceErrorID += 1
                            End If

                            ' For PRG, rule 4992 tests "not greater than zero", which gives the
                            ' same result as 4990's test for ordinary numbers. AndAlso stops the
                            ' CDbl call once an earlier part is false.
                            If nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")) <> "" AndAlso nullCheck(Absence.SelectSingleNode("AbsenceCategory")) = "PRG" AndAlso Not CDbl(nullCheck(Absence.SelectSingleNode("WorkingDaysLost"))) > 0 Then
                                AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                                .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                                .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                                .Rule = "4992",
                                .SWFCitem = "WorkingDaysLost", .UpdateForm = "frmMPNL001"})
                                AbsenceErrorID += 1
                            End If
                        End If

                        ' The list of allowed codes is rebuilt from every SWCCodeID value in
                        ' AbsenceDict for each absence. A category not in that list, compared
                        ' exactly, gives 5000.
                        Dim PostableCodes As New List(Of String)
                        For Each PBL As KeyValuePair(Of String, GeneralChecker) In AbsenceDict
                            PostableCodes.Add(PBL.Value.SWCCodeID)
                        Next
                        If Not PostableCodes.Contains(nullCheck(Absence.SelectSingleNode("AbsenceCategory"))) Then
                            AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                            .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                            .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "5000",
                            .SWFCitem = "AbsenceCategory", .UpdateForm = "frmMPNL001"})
                            AbsenceErrorID += 1
                        End If

                        ' WorkingDaysLost has already parsed in this branch, so it is not empty.
                        ' That makes the Or group true, and 5010 depends only on the category
                        ' being empty.
                        If (nullCheck(Absence.SelectSingleNode("FirstDayOfAbsence")) <> "" Or nullCheck(Absence.SelectSingleNode("LastDayOfAbsence")) <> "" Or nullCheck(Absence.SelectSingleNode("WorkingDaysLost")) <> "") And nullCheck(Absence.SelectSingleNode("AbsenceCategory")) = "" Then
                            AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                             .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                             .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                             .Rule = "5010",
                             .SWFCitem = "AbsenceCategory", .UpdateForm = "frmMPNL001"})
                            AbsenceErrorID += 1
                        End If
                    End If
                Next

                ' absCount can only exceed 1 when there are at least two absences, so the second
                ' test adds nothing. The issue has no SeqID because it concerns the employee's
                ' absences as a set.
                If absCount > 1 AndAlso Absenceslist.Count > 1 Then
                    AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                    .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                    .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                    .Rule = "4950Q",
                    .SWFCitem = "Absences", .UpdateForm = "frmMPNL001"})
                    AbsenceErrorID += 1
                End If

                ' Each ordered pair of distinct keys is compared, so every unordered pair is
                ' checked twice, e.g. three entries give six DatesOverlap calls. The Or keeps
                ' calling even after a match, and at most one 4960Q issue is added however many
                ' pairs overlap.
                Dim abs_dates_overlap As Boolean = False
                For Each cur In absdates
                    For Each nxt In absdates
                        If cur.Key <> nxt.Key Then
                            abs_dates_overlap = abs_dates_overlap Or DatesOverlap(cur.Value.FirstDay, cur.Value.LastDay, nxt.Value.FirstDay, nxt.Value.LastDay)
                        End If
                    Next
                Next

                If abs_dates_overlap Then
                    ' SeqID still holds the predicate built for the last absence in the loop, so
                    ' GetID looks up that record's row.
                    AbsenceDetails.Add("ABS" & AbsenceErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "PNLEMPABS Left join PNLABSENT on PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID", currentEmpID, SeqID),
                     .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                     .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                     .Rule = "4960Q",
                     .SWFCitem = "Absences", .UpdateForm = "frmMPNL001"})
                    AbsenceErrorID += 1
                End If
            End If
        Catch ex As Exception
            ' Issues added before the failure remain in AbsenceDetails, but later checks for this
            ' employee do not run. A missing StaffMemberName or given-name node makes the chained
            ' SelectSingleNode calls throw and end up here.
            MsgBox("Error occurred processing absence data.  Employee: " & currentEmpID & ".  Error message: " & vbNewLine & ex.Message)
        End Try
    End Sub

End Class
