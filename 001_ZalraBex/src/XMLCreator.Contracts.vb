Option Strict Off
Option Explicit On

Imports System.Xml
Imports JSLibrary

Partial Public Class XMLCreator
    Implements IDisposable

#Region "Procedures to Amend Contracts of Service For Global Updates"
    ''' <summary>
    ''' Writes one contract element per qualifying PNLEMPHST row for the employee in rsPNLEMPMST.
    ''' CopyCO is a single template that is refilled for each row, so any element a branch leaves
    ''' untouched keeps the value written for the previous row. Every tag looked up with (0) must
    ''' exist in the template. A missing tag throws, and the outer Catch then stops this employee's
    ''' remaining rows.
    ''' </summary>
    Private Sub ContractUpdates(ByRef CopyCO As XmlElement, ByRef rsPNLEMPMST As ADODB.Recordset, ByRef CopyHR As XmlElement, ByRef CopyADDPAY As XmlElement)
        ' Created before the Try so that the Finally at the end can close it on every way out.
        ' That covers the early Exit Sub when the enquiry returns False and any exception caught
        ' by the outer handler.
        Dim rsPayUpdates As New ADODB.Recordset
        Try
            'To equal changes in WTE Factor and hours per week salary and wte factor might be updated throughout the year
            Dim bFound As Boolean = False
            ' Stays Nothing when the employee's emp_id is null, because both query builders are
            ' then skipped. That Nothing is what the enquiry call below receives.
            Dim SearchStr As String = Nothing
            ' Set back to True at the start of each row in the loop, and both date tests assign it
            ' again. This starting value never decides anything on its own.
            Dim bCheck As Boolean = True
            Dim AddPayDesc As New ArrayList

            'Take into account location
            If ELocation <> "" Or ELocation Is Nothing = False Then
                ' This branch runs for any ELocation other than Nothing, an empty string included,
                ' because the "is not Nothing" test is already True for "". Helper.LocationIn's
                ' text is placed straight after "PNLEMPHST.loc_id", so it must supply the
                ' comparison as well as the location values. The window runs from 1 September of
                ' the year before RefDate up to RefDate. For a RefDate in year Y, a row qualifies
                ' when it starts on or before RefDate and either has no end date or ends on or
                ' after 1 September of Y-1.
                If Not IsDBNull(rsPNLEMPMST.Fields("emp_id").Value) Then
                    'needed to sort the pay range to make sure the latest appears first
                    SearchStr = String.Format("select *, " &
                                              "CASE WHEN ISNULL(pnlemphst.wte_factor , 0) = 0 THEN PNLEMPHST.PROP_WTE_FACTOR " &
                                              "ELSE PNLEMPHST.WTE_FACTOR END as pnlemphst_wte_factor, " &
                                              "CASE WHEN ISNULL(PNLEMPHST.SWC_PAY_RANGE,'')='' THEN PNLSALGRD.SWC_PAY_RANGE ELSE ISNULL(PNLEMPHST.SWC_PAY_RANGE,'') END AS PAY_RANGE, " &
                                              "CASE WHEN ISNULL(PNLEMPHST.SWC_PAY_FRAMEWORK,'')='' THEN PNLSALGRD.SWC_PAY_FRAMEWORK ELSE ISNULL(PNLEMPHST.SWC_PAY_FRAMEWORK,'') END AS PAY_FRAMEWORK, PNLWTE.WTE_Operator from PNLEMPHST left join PNLSALGRD on PNLEMPHST.sal_grd_id = PNLSALGRD.code_id left join PNLWTE on PNLEMPHST.wte_id = PNLWTE.code_id where (PNLEMPHST.INCLUDE_SWC <> 'N' or PNLEMPHST.INCLUDE_SWC is null) and (PNLEMPHST.emp_id='{0}' " &
                                                                          "AND PNLEMPHST.variation_id='{1}' " &
                                                                          "AND PNLEMPHST.loc_id {2} " &
                                                                          "AND (" &
                                                                            "((PNLEMPHST.end_date >= '{3}') OR IsNull(PNLEMPHST.end_date, '') = '' OR PNLEMPHST.end_date = '') " &
                                                                            "AND (PNLEMPHST.start_date <= '{4}')" &
                                                                          ")) ORDER BY START_DATE DESC",
                                              fncTrim(rsPNLEMPMST.Fields("emp_id").Value).Replace("'", "''"), RTrim(HRGlobalVariables.VARIATION_ID).Replace("'", "''"), Helper.LocationIn(ELocation), CDate((RefDate.Year - 1).ToString & "-09-01").ToString("yyyy-MM-dd"), RefDate.ToString("yyyy-MM-dd"))
                End If
            Else
                ' This is the same query without the location test, so the two dates move to
                ' placeholders {2} and {3}, and both versions must be changed together. Both
                ' builders double any single quotes in emp_id and VARIATION_ID. Rows flagged
                ' INCLUDE_SWC 'N' are excluded, while rows with a null flag are kept. PAY_RANGE
                ' and PAY_FRAMEWORK fall back to the salary grade's values when the history row
                ' holds null or an empty string.
                If Not IsDBNull(rsPNLEMPMST.Fields("emp_id").Value) Then
                    'needed to sort the pay range to make sure the latest appears first
                    SearchStr = String.Format("select *, " &
                                              "CASE WHEN ISNULL(pnlemphst.wte_factor , 0) = 0 THEN PNLEMPHST.PROP_WTE_FACTOR " &
                                              "ELSE PNLEMPHST.WTE_FACTOR END as pnlemphst_wte_factor, " &
                                              "CASE WHEN ISNULL(PNLEMPHST.SWC_PAY_RANGE,'')='' THEN PNLSALGRD.SWC_PAY_RANGE ELSE ISNULL(PNLEMPHST.SWC_PAY_RANGE,'') END AS PAY_RANGE, " &
                                              "CASE WHEN ISNULL(PNLEMPHST.SWC_PAY_FRAMEWORK,'')='' THEN PNLSALGRD.SWC_PAY_FRAMEWORK ELSE ISNULL(PNLEMPHST.SWC_PAY_FRAMEWORK,'') END AS PAY_FRAMEWORK, PNLWTE.WTE_Operator from PNLEMPHST left join PNLSALGRD on PNLEMPHST.sal_grd_id = PNLSALGRD.code_id left join PNLWTE on PNLEMPHST.wte_id = PNLWTE.code_id where (PNLEMPHST.INCLUDE_SWC <> 'N' or PNLEMPHST.INCLUDE_SWC is null) and (PNLEMPHST.emp_id='{0}' " &
                                                                          "AND PNLEMPHST.variation_id='{1}' " &
                                                                          "AND (" &
                                                                            "((PNLEMPHST.end_date >= '{2}') OR IsNull(PNLEMPHST.end_date, '') = '' OR PNLEMPHST.end_date = '') " &
                                                                            "AND (PNLEMPHST.start_date <= '{3}')" &
                                                                          ")) ORDER BY START_DATE DESC",
                                              fncTrim(rsPNLEMPMST.Fields("emp_id").Value).Replace("'", "''"), RTrim(HRGlobalVariables.VARIATION_ID).Replace("'", "''"), CDate((RefDate.Year - 1).ToString & "-09-01").ToString("yyyy-MM-dd"), RefDate.ToString("yyyy-MM-dd"))

                End If
            End If

            'put this in a loop to capture any changes to WTE & salary (therefore hours per week) during the time period

            If HRDataFunctions.gfncEnquiryRecordSet(SearchStr, rsPayUpdates, "") = True Then
                ' The call can return True with no rows. The loop below then never runs and no
                ' contract is appended. The False path leaves the Sub, so bFound is True on every
                ' path that reaches the next test.
                bFound = True
            Else
                ' When the query call returns False, no contracts are appended for this employee.
                Exit Sub
            End If


            If bFound Then
                ' The ORDER BY delivers rows with the newest start_date first. Each row that
                ' passes the date check below produces one appended contract element. A change of
                ' hours, WTE or salary within the window therefore appears as several contracts.
                Do While Not rsPayUpdates.EOF
                    ' The query already filters on emp_id; this compares the raw field values of
                    ' the two recordsets.
                    If rsPayUpdates.Fields("emp_id").Value = rsPNLEMPMST.Fields("emp_id").Value Then

                        ' Reset for each row so that the previous row's outcome cannot carry into
                        ' this one.
                        bCheck = True
                        If Not IsDBNull(rsPayUpdates.Fields("end_date").Value) Then
                            ' Under Option Strict Off the field value is turned into text before
                            ' Parse, and both sides are read in the current culture. An unparsable
                            ' end_date throws here and ends this employee's remaining rows through
                            ' the outer Catch, even though the result of this test is overwritten
                            ' just below.
                            If DateTime.Parse(rsPayUpdates.Fields("end_date").Value) > DateTime.Parse("01/09/" & (RefDate.Year - 1).ToString) Then
                                bCheck = True
                            Else
                                bCheck = False
                            End If
                        Else
                            bCheck = True
                        End If

                        ' The same parse rule applies to con_end_date. Unreadable text throws into
                        ' the outer Catch instead of just dropping the row.
                        If Not IsDBNull(rsPayUpdates.Fields("con_end_date").Value) Then
                            ' Only this check decides whether the row is written, because it
                            ' always reassigns bCheck after the end_date check. A row is kept when
                            ' con_end_date is null or falls after the census-year start. The
                            ' literal is parsed with the current culture, so it means 1 September
                            ' only under a day-first culture such as en-GB. A contract ending
                            ' exactly on 1 September passes the SQL filter (>=) but is dropped
                            ' here (>).
                            If DateTime.Parse(rsPayUpdates.Fields("con_end_date").Value) > DateTime.Parse("01/09/" & (RefDate.Year - 1).ToString) Then
                                bCheck = True
                            Else
                                bCheck = False
                            End If
                        Else
                            bCheck = True
                        End If

                        ' Only rows that pass the con_end_date test reach this point. From here
                        ' each element of the shared template is either overwritten or left as it
                        ' was, and the filled template is then cloned into CopyHR.
                        If bCheck Then
                            ' Most elements below follow one pattern. An absent column or a null
                            ' value writes an empty element; otherwise the value's text goes
                            ' through RemoveIllegalXMLCharacters and fncTrim. Assigning InnerXml
                            ' parses the text as markup, so the value must be well-formed XML
                            ' content, or the assignment throws into the outer Catch.
                            If FieldExistsInRS(rsPayUpdates, "seq_id") Then
                                If Not IsDBNull(rsPayUpdates.Fields("seq_id").Value) Then
                                    ' ContractSeqId is cleared when seq_id is null or absent, so
                                    ' it never carries over from the previous row's contract.
                                    CopyCO.GetElementsByTagName("ContractSeqId")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("seq_id").Value.ToString))
                                Else
                                    CopyCO.GetElementsByTagName("ContractSeqId")(0).InnerXml = ""
                                End If
                            Else
                                CopyCO.GetElementsByTagName("ContractSeqId")(0).InnerXml = ""
                            End If

                            If FieldExistsInRS(rsPayUpdates, "con_type_id") Then
                                If Not IsDBNull(rsPayUpdates.Fields("con_type_id").Value) Then
                                    ' con_type_id is written as stored; this method applies no
                                    ' code mapping such as GetConType to it.
                                    CopyCO.GetElementsByTagName("ContractType")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("con_type_id").Value.ToString))
                                Else
                                    CopyCO.GetElementsByTagName("ContractType")(0).InnerXml = ""
                                End If
                            Else
                                CopyCO.GetElementsByTagName("ContractType")(0).InnerXml = ""
                            End If

                            ' A start date that cannot be converted is written as empty instead of
                            ' ending the employee's processing.
                            Try
                                ' The bare Catch below handles a CDate failure. It repeats the
                                ' same element lookup, though, so a template without ContractStart
                                ' still throws from inside the Catch into the outer handler.
                                If FieldExistsInRS(rsPayUpdates, "start_date") Then
                                    If Not IsDBNull(rsPayUpdates.Fields("start_date").Value) Then
                                        ' CDate reads the trimmed value in the current culture.
                                        ' The element always gets the yyyy-MM-dd form, whatever
                                        ' format the database returned.
                                        CopyCO.GetElementsByTagName("ContractStart")(0).InnerXml = (CDate(fncTrim(rsPayUpdates.Fields("start_date").Value)).ToString("yyyy-MM-dd"))
                                    Else
                                        CopyCO.GetElementsByTagName("ContractStart")(0).InnerXml = ""
                                    End If
                                Else
                                    CopyCO.GetElementsByTagName("ContractStart")(0).InnerXml = ""
                                End If

                            Catch
                                CopyCO.GetElementsByTagName("ContractStart")(0).InnerXml = ""
                            End Try

                            Try
                                ' This mirrors ContractStart: a null or unconvertible end_date
                                ' gives an empty ContractEnd, so an open-ended contract has no end
                                ' date in the output.
                                If FieldExistsInRS(rsPayUpdates, "end_date") Then
                                    If Not IsDBNull(rsPayUpdates.Fields("end_date").Value) Then
                                        CopyCO.GetElementsByTagName("ContractEnd")(0).InnerXml = (CDate(fncTrim(rsPayUpdates.Fields("end_date").Value)).ToString("yyyy-MM-dd"))
                                    Else
                                        CopyCO.GetElementsByTagName("ContractEnd")(0).InnerXml = ""
                                    End If
                                Else
                                    CopyCO.GetElementsByTagName("ContractEnd")(0).InnerXml = ""
                                End If

                            Catch
                                CopyCO.GetElementsByTagName("ContractEnd")(0).InnerXml = ""
                            End Try

                            If FieldExistsInRS(rsPayUpdates, "soc_id") Then
                                If Not IsDBNull(rsPayUpdates.Fields("soc_id").Value) Then
                                    ' soc_id is written as stored; GetPost is not applied in this
                                    ' method.
                                    CopyCO.GetElementsByTagName("Post")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("soc_id").Value.ToString))
                                Else
                                    ' Falls back to the job's soc_id. If the job query returns
                                    ' several rows, the last one wins. If it returns none, Post
                                    ' keeps its current value.
                                    Dim socSQL As String = ""
                                    Dim rsPNLJOB As New ADODB.Recordset
                                    ' When job_id is null, socSQL stays an empty string, and that
                                    ' is what the enquiry call receives.
                                    If Not IsDBNull(rsPayUpdates.Fields("job_id").Value) Then
                                        socSQL = String.Format("select * from PNLJOB where PNLJOB.variation_id='{0}' and PNLJOB.code_id='{1}'", RTrim(HRGlobalVariables.VARIATION_ID).Replace("'", "''"), rsPayUpdates.Fields("job_id").Value.ToString().Replace("'", "''"))
                                    End If
                                    If HRDataFunctions.gfncEnquiryRecordSet(socSQL, rsPNLJOB, "") Then
                                        Do While Not rsPNLJOB.EOF
                                            If Not IsDBNull(rsPNLJOB.Fields("soc_id").Value) Then
                                                CopyCO.GetElementsByTagName("Post")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPNLJOB.Fields("soc_id").Value.ToString))
                                            Else
                                                CopyCO.GetElementsByTagName("Post")(0).InnerXml = ""
                                            End If
                                            rsPNLJOB.MoveNext()
                                        Loop
                                    End If
                                    ' Closed after the lookup whether or not the enquiry
                                    ' succeeded, so each contract row opens and releases its own
                                    ' PNLJOB recordset.
                                    HRDataFunctions.gsubCloseRecordSet(rsPNLJOB)

                                End If
                            Else
                                CopyCO.GetElementsByTagName("Post")(0).InnerXml = ""
                            End If


                            If FieldExistsInRS(rsPayUpdates, "job_group_id") Then
                                If Not IsDBNull(rsPayUpdates.Fields("job_group_id").Value) Then
                                    ' job_group_id is written as stored; neither GetRoleIdent nor
                                    ' GetRoleIdentByActivity is applied here.
                                    CopyCO.GetElementsByTagName("RoleIdentifier")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("job_group_id").Value.ToString))
                                Else
                                    ' Uses the same fallback as Post, but reads job_group_id from
                                    ' PNLJOB. The last matching job row wins. With no rows,
                                    ' RoleIdentifier keeps whatever the previous contract row or
                                    ' the template left in it.
                                    Dim SQL As String = ""
                                    Dim rsPNLJOB2 As New ADODB.Recordset
                                    If Not IsDBNull(rsPayUpdates.Fields("job_id").Value) Then
                                        SQL = String.Format("select * from PNLJOB where PNLJOB.variation_id='{0}' and PNLJOB.code_id='{1}'", RTrim(HRGlobalVariables.VARIATION_ID).Replace("'", "''"), rsPayUpdates.Fields("job_id").Value.ToString().Replace("'", "''"))
                                    End If
                                    If HRDataFunctions.gfncEnquiryRecordSet(SQL, rsPNLJOB2, "") Then
                                        Do While Not rsPNLJOB2.EOF
                                            If Not IsDBNull(rsPNLJOB2.Fields("job_group_id").Value) Then
                                                CopyCO.GetElementsByTagName("RoleIdentifier")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPNLJOB2.Fields("job_group_id").Value.ToString))
                                            Else
                                                CopyCO.GetElementsByTagName("RoleIdentifier")(0).InnerXml = ""
                                            End If
                                            rsPNLJOB2.MoveNext()
                                        Loop
                                    End If
                                    HRDataFunctions.gsubCloseRecordSet(rsPNLJOB2)

                                End If
                            Else
                                CopyCO.GetElementsByTagName("RoleIdentifier")(0).InnerXml = ""
                            End If

                            If FieldExistsInRS(rsPNLEMPMST, "date_start") Then
                                ' Unlike the contract dates, this CDate has no local Try. An
                                ' unconvertible date_start throws into the outer Catch and ends
                                ' this employee's processing.
                                If Not IsDBNull(rsPNLEMPMST.Fields("date_start").Value) Then
                                    ' The arrival date comes from the employee master, so every
                                    ' contract for the employee carries the same value.
                                    CopyCO.GetElementsByTagName("SchoolArrivalDate")(0).InnerXml = CDate(fncTrim(RemoveIllegalXMLCharacters(rsPNLEMPMST.Fields("date_start").Value))).ToString("yyyy-MM-dd")
                                Else
                                    CopyCO.GetElementsByTagName("SchoolArrivalDate")(0).InnerXml = ""
                                End If
                            Else
                                CopyCO.GetElementsByTagName("SchoolArrivalDate")(0).InnerXml = ""
                            End If

                            If FieldExistsInRS(rsPayUpdates, "daily_rate") Then
                                ' A daily_rate that is not null is written as its text even when
                                ' it is zero or empty. Only a null value or a missing column
                                ' triggers the IncludeBlank rule.
                                If Not IsDBNull(rsPayUpdates.Fields("daily_rate").Value) Then
                                    CopyCO.GetElementsByTagName("DailyRate")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("daily_rate").Value.ToString))
                                Else
                                    ' With IncludeBlank False, missing values get fixed defaults
                                    ' instead of empty elements; the same rule applies to
                                    ' DestinationCode, Origin, LeavingReason and
                                    ' SafeguardedSalary.
                                    If IncludeBlank Then
                                        CopyCO.GetElementsByTagName("DailyRate")(0).InnerXml = ""
                                    Else
                                        CopyCO.GetElementsByTagName("DailyRate")(0).InnerXml = "N"
                                    End If
                                End If
                            Else
                                If IncludeBlank Then
                                    CopyCO.GetElementsByTagName("DailyRate")(0).InnerXml = ""
                                Else
                                    CopyCO.GetElementsByTagName("DailyRate")(0).InnerXml = "N"
                                End If
                            End If

                            If FieldExistsInRS(rsPayUpdates, "pay_review_date") Then
                                ' No local Try here either, so an unconvertible pay_review_date
                                ' stops this employee's remaining rows through the outer Catch.
                                If Not IsDBNull(rsPayUpdates.Fields("pay_review_date").Value) Then
                                    CopyCO.GetElementsByTagName("PayReviewDate")(0).InnerXml = CDate(fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("pay_review_date").Value.ToString))).ToString("yyyy-MM-dd")
                                Else
                                    CopyCO.GetElementsByTagName("PayReviewDate")(0).InnerXml = ""
                                End If
                            Else
                                CopyCO.GetElementsByTagName("PayReviewDate")(0).InnerXml = ""
                            End If

                            If FieldExistsInRS(rsPayUpdates, "la_school_level") Then
                                If Not IsDBNull(rsPayUpdates.Fields("la_school_level").Value) Then
                                    CopyCO.GetElementsByTagName("LASchoolLevel")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("la_school_level").Value.ToString))
                                Else
                                    ' LASchoolLevel defaults to "S" whatever IncludeBlank is set
                                    ' to.
                                    CopyCO.GetElementsByTagName("LASchoolLevel")(0).InnerXml = "S"
                                End If
                            Else
                                CopyCO.GetElementsByTagName("LASchoolLevel")(0).InnerXml = "S"
                            End If

                            ' pnlemphst_wte_factor comes from the query: wte_factor unless it is
                            ' null or 0, otherwise PROP_WTE_FACTOR. For example, wte_factor 0 with
                            ' PROP_WTE_FACTOR 0.6 gives 0.6.
                            If FieldExistsInRS(rsPayUpdates, "pnlemphst_wte_factor") Then
                                ' Written as its text without rounding, unlike FTEHours further
                                ' down, so a factor of 0.33333 stays 0.33333 here.
                                If Not IsDBNull(rsPayUpdates.Fields("pnlemphst_wte_factor").Value) Then
                                    CopyCO.GetElementsByTagName("WTEFactor")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("pnlemphst_wte_factor").Value.ToString))
                                Else
                                    CopyCO.GetElementsByTagName("WTEFactor")(0).InnerXml = ""
                                End If
                            Else
                                CopyCO.GetElementsByTagName("WTEFactor")(0).InnerXml = ""
                            End If


                            If FieldExistsInRS(rsPayUpdates, "wte_operator") Then
                                ' wte_operator comes from the left join to PNLWTE. A history row
                                ' whose wte_id matches no PNLWTE code gets null here and an empty
                                ' WTEOperator.
                                If Not IsDBNull(rsPayUpdates.Fields("wte_operator").Value) Then
                                    CopyCO.GetElementsByTagName("WTEOperator")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("wte_operator").Value.ToString))
                                Else
                                    CopyCO.GetElementsByTagName("WTEOperator")(0).InnerXml = ""
                                End If
                            Else
                                CopyCO.GetElementsByTagName("WTEOperator")(0).InnerXml = ""
                            End If


                            If FieldExistsInRS(rsPayUpdates, "destination") Then
                                ' A null destination leaves DestinationCode as the template holds
                                ' it; the IncludeBlank default applies only when the column is
                                ' absent.
                                If Not IsDBNull(rsPayUpdates.Fields("destination").Value) Then
                                    CopyCO.GetElementsByTagName("DestinationCode")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("destination").Value.ToString))
                                End If


                            Else
                                If IncludeBlank Then
                                    CopyCO.GetElementsByTagName("DestinationCode")(0).InnerXml = ""
                                Else
                                    CopyCO.GetElementsByTagName("DestinationCode")(0).InnerXml = "NTKNWN"
                                End If
                            End If

                            If FieldExistsInRS(rsPayUpdates, "origin_id") Then
                                ' Unlike destination and leave_reason, a null origin_id also gets
                                ' the IncludeBlank default, so Origin never keeps a previous row's
                                ' value.
                                If Not IsDBNull(rsPayUpdates.Fields("origin_id").Value) Then
                                    CopyCO.GetElementsByTagName("Origin")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("origin_id").Value.ToString))
                                Else
                                    If IncludeBlank Then
                                        CopyCO.GetElementsByTagName("Origin")(0).InnerXml = ""
                                    Else
                                        CopyCO.GetElementsByTagName("Origin")(0).InnerXml = "NOTKNW"
                                    End If
                                End If
                            Else
                                If IncludeBlank Then
                                    CopyCO.GetElementsByTagName("Origin")(0).InnerXml = ""
                                Else
                                    CopyCO.GetElementsByTagName("Origin")(0).InnerXml = "NOTKNW"
                                End If
                            End If

                            If FieldExistsInRS(rsPayUpdates, "leave_reason") Then
                                ' A null leave_reason leaves LeavingReason as the template holds
                                ' it; the IncludeBlank default applies only when the column is
                                ' absent.
                                If Not IsDBNull(rsPayUpdates.Fields("leave_reason").Value) Then
                                    CopyCO.GetElementsByTagName("LeavingReason")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("leave_reason").Value.ToString))
                                End If
                            Else
                                If IncludeBlank Then
                                    CopyCO.GetElementsByTagName("LeavingReason")(0).InnerXml = ""
                                Else
                                    CopyCO.GetElementsByTagName("LeavingReason")(0).InnerXml = "9"
                                End If
                            End If

                            ' status_id is read without a FieldExistsInRS check, so the column
                            ' must be present in PNLEMPHST.
                            If Not IsDBNull(rsPayUpdates.Fields("status_id").Value) Then
                                CopyCO.GetElementsByTagName("ContractStatus")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("status_id").Value.ToString))
                            Else
                                CopyCO.GetElementsByTagName("ContractStatus")(0).InnerXml = ""
                            End If

                            ' Holds the rounded amount as text in the current culture's number
                            ' format, before FormatDoubleTo2DP produces the element value.
                            Dim salstr As String


                            ' And evaluates every operand, so the FieldExistsInRS guard does not
                            ' protect the Fields lookups and the salary column must exist. Only a
                            ' value whose text is exactly "0" counts as zero. When salary is null
                            ' or zero, prop_act_salary is used instead, and if that is also null
                            ' or zero BasePay is left empty.
                            If FieldExistsInRS(rsPayUpdates, "salary") And Not IsDBNull(rsPayUpdates.Fields("salary").Value) And rsPayUpdates.Fields("salary").Value.ToString <> "0" Then
                                ' Math.Round keeps two decimals, so a salary of 25432.4567 becomes
                                ' 25432.46. A value that CDbl cannot convert throws into the outer
                                ' Catch.
                                salstr = Math.Round(CDbl(fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("salary").Value.ToString))), 2).ToString
                                CopyCO.GetElementsByTagName("BasePay")(0).InnerXml = FormatDoubleTo2DP(salstr, True)
                            Else
                                ' For example, salary 0 with prop_act_salary 18000 takes BasePay
                                ' from 18000, while both at 0 leave BasePay empty.
                                If FieldExistsInRS(rsPayUpdates, "prop_act_salary") And Not IsDBNull(rsPayUpdates.Fields("prop_act_salary").Value) And rsPayUpdates.Fields("prop_act_salary").Value.ToString <> "0" Then
                                    salstr = Math.Round(CDbl(fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("prop_act_salary").Value.ToString))), 2).ToString
                                    CopyCO.GetElementsByTagName("BasePay")(0).InnerXml = FormatDoubleTo2DP(salstr, True)
                                Else
                                    CopyCO.GetElementsByTagName("BasePay")(0).InnerXml = ""
                                End If

                            End If

                            If FieldExistsInRS(rsPayUpdates, "swc_safeguarded_salary") Then
                                ' The stored value is written as its text, with no rounding or
                                ' two-decimal formatting, unlike BasePay.
                                If Not IsDBNull(rsPayUpdates.Fields("swc_safeguarded_salary").Value) Then
                                    CopyCO.GetElementsByTagName("SafeguardedSalary")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("swc_safeguarded_salary").Value.ToString))
                                Else
                                    If IncludeBlank Then
                                        CopyCO.GetElementsByTagName("SafeguardedSalary")(0).InnerXml = ""
                                    Else
                                        CopyCO.GetElementsByTagName("SafeguardedSalary")(0).InnerXml = "0"
                                    End If
                                End If
                            Else
                                If IncludeBlank Then
                                    CopyCO.GetElementsByTagName("SafeguardedSalary")(0).InnerXml = ""
                                Else
                                    CopyCO.GetElementsByTagName("SafeguardedSalary")(0).InnerXml = "0"
                                End If
                            End If

                            ' Carries the trimmed PAY_RANGE text into the PayFramework logic
                            ' below, where only the exact text "LD" selects a framework.
                            Dim GradeCode As String = Nothing

                            ' When PAY_RANGE is null, PayRange keeps the template's current value
                            ' and GradeCode stays Nothing, so no framework is derived below.
                            If FieldExistsInRS(rsPayUpdates, "PAY_RANGE") Then
                                If Not IsDBNull(rsPayUpdates.Fields("PAY_RANGE").Value) Then
                                    CopyCO.GetElementsByTagName("PayRange")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("PAY_RANGE").Value.ToString))
                                    GradeCode = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("PAY_RANGE").Value.ToString))
                                Else
                                    GradeCode = Nothing
                                End If
                            Else
                                CopyCO.GetElementsByTagName("PayRange")(0).InnerXml = ""
                            End If

                            ' The cut-off for the start_date fallback below. The test is strictly
                            ' "less than", so a contract starting on 2014-09-01 itself is reported
                            ' as "2014".
                            Dim MinTime As New DateTime(2014, 9, 1)

                            If FieldExistsInRS(rsPayUpdates, "PAY_FRAMEWORK") Then
                                ' A pay framework is reported only for grade code LD. A stored
                                ' PAY_FRAMEWORK of "0" gives "Pre 2014", "1" gives "2014", and
                                ' anything else gives empty. When PAY_FRAMEWORK is null, the start
                                ' date decides: an LD row starting 2013-04-01 gives "Pre 2014" and
                                ' one starting 2015-01-01 gives "2014". When start_date is null,
                                ' PayFramework is left as the template holds it.
                                If Not IsDBNull(rsPayUpdates.Fields("PAY_FRAMEWORK").Value) And (GradeCode = "LD" And GradeCode Is Nothing = False) Then
                                    If rsPayUpdates.Fields("PAY_FRAMEWORK").Value.ToString = "0" Then
                                        CopyCO.GetElementsByTagName("PayFramework")(0).InnerXml = "Pre 2014"
                                    ElseIf rsPayUpdates.Fields("PAY_FRAMEWORK").Value.ToString = "1" Then
                                        CopyCO.GetElementsByTagName("PayFramework")(0).InnerXml = "2014"
                                    Else
                                        CopyCO.GetElementsByTagName("PayFramework")(0).InnerXml = ""
                                    End If
                                Else
                                    ' This branch is also taken when PAY_FRAMEWORK has a value but
                                    ' the grade is not LD. A non-null start_date then writes an
                                    ' empty PayFramework. The And above evaluates every operand,
                                    ' which only reads values here.
                                    If FieldExistsInRS(rsPayUpdates, "start_date") Then
                                        If Not IsDBNull(rsPayUpdates.Fields("start_date").Value) Then
                                            If GradeCode = "LD" And GradeCode Is Nothing = False Then
                                                ' This CDate has no local Try. A start_date that was
                                                ' written as empty above because it could not be
                                                ' converted still throws here and stops the
                                                ' employee's remaining rows.
                                                If CDate(fncTrim(rsPayUpdates.Fields("start_date").Value)) < MinTime Then
                                                    CopyCO.GetElementsByTagName("PayFramework")(0).InnerXml = "Pre 2014"
                                                Else
                                                    CopyCO.GetElementsByTagName("PayFramework")(0).InnerXml = "2014"
                                                End If
                                            Else
                                                CopyCO.GetElementsByTagName("PayFramework")(0).InnerXml = ""
                                            End If

                                        End If
                                    End If
                                End If
                            Else
                                CopyCO.GetElementsByTagName("PayFramework")(0).InnerXml = ""
                            End If

                            If FieldExistsInRS(rsPayUpdates, "sal_min") Then
                                ' sal_min and sal_max are written as stored text, without the
                                ' rounding or formatting applied to BasePay.
                                If Not IsDBNull(rsPayUpdates.Fields("sal_min").Value) Then
                                    CopyCO.GetElementsByTagName("PayRangeMinimum")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("sal_min").Value.ToString))
                                Else
                                    CopyCO.GetElementsByTagName("PayRangeMinimum")(0).InnerXml = ""
                                End If

                            Else
                                CopyCO.GetElementsByTagName("PayRangeMinimum")(0).InnerXml = ""
                            End If

                            If FieldExistsInRS(rsPayUpdates, "sal_max") Then
                                If Not IsDBNull(rsPayUpdates.Fields("sal_max").Value) Then
                                    CopyCO.GetElementsByTagName("PayRangeMaximum")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("sal_max").Value.ToString))
                                Else
                                    CopyCO.GetElementsByTagName("PayRangeMaximum")(0).InnerXml = ""
                                End If

                            Else
                                CopyCO.GetElementsByTagName("PayRangeMaximum")(0).InnerXml = ""
                            End If


                            ' Each history row carries its own hours, so a change within the
                            ' window gives one contract per row, newest first, each with its own
                            ' HoursPerWeek.
                            If FieldExistsInRS(rsPayUpdates, "hours_per_week") Then
                                If Not IsDBNull(rsPayUpdates.Fields("hours_per_week").Value) Then

                                    Try
                                        ' Math.Round with no mode rounds half to even, so 37.125
                                        ' hours gives 37.12. Text that is not numeric is written
                                        ' trimmed and unrounded.
                                        CopyCO.GetElementsByTagName("HoursPerWeek")(0).InnerXml = Math.Round(CDbl(fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("hours_per_week").Value))), 2).ToString
                                    Catch ex As Exception

                                        CopyCO.GetElementsByTagName("HoursPerWeek")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("hours_per_week").Value).ToString())


                                    End Try

                                Else
                                    CopyCO.GetElementsByTagName("HoursPerWeek")(0).InnerXml = ""

                                End If
                            Else
                                CopyCO.GetElementsByTagName("HoursPerWeek")(0).InnerXml = ""

                            End If

                            ' FTEHours reads the raw wte_factor column, not the computed
                            ' pnlemphst_wte_factor, so it can show 0 where WTEFactor shows the
                            ' proposed factor.
                            If FieldExistsInRS(rsPayUpdates, "wte_factor") Then
                                ' A wte_factor of 0.456, for example, gives 0.46. Text that CDbl
                                ' rejects is written trimmed and unrounded by the Catch below.
                                If Not IsDBNull(rsPayUpdates.Fields("wte_factor").Value) Then
                                    Try
                                        CopyCO.GetElementsByTagName("FTEHours")(0).InnerXml = Math.Round(CDbl(fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("wte_factor").Value))), 2).ToString
                                    Catch ex As Exception
                                        CopyCO.GetElementsByTagName("FTEHours")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("wte_factor").Value).ToString())
                                    End Try
                                Else
                                    CopyCO.GetElementsByTagName("FTEHours")(0).InnerXml = ""
                                End If
                            Else

                                CopyCO.GetElementsByTagName("FTEHours")(0).InnerXml = ""

                            End If

                            If FieldExistsInRS(rsPayUpdates, "job_fraction") Then
                                If Not IsDBNull(rsPayUpdates.Fields("job_fraction").Value) Then
                                    ' job_fraction is written as stored, without rounding.
                                    CopyCO.GetElementsByTagName("WeeksPerYear")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPayUpdates.Fields("job_fraction").Value.ToString))
                                Else
                                    CopyCO.GetElementsByTagName("WeeksPerYear")(0).InnerXml = ""
                                End If

                            Else
                                CopyCO.GetElementsByTagName("WeeksPerYear")(0).InnerXml = ""
                            End If

                            ' AddPayDesc is created once per call, so it is shared by every
                            ' contract row of this employee.
                            AddAdditionalPayments(CopyCO, rsPayUpdates, CopyADDPAY, AddPayDesc)
                            ' CloneNode(True) takes a deep copy, so refilling CopyCO for the next
                            ' row does not alter contracts already appended. Contracts are
                            ' appended in start_date descending order.
                            CopyHR.GetElementsByTagName("ContractOrServiceGroup")(0).AppendChild(CopyCO.CloneNode(True))

                        End If
                    End If

                    ' MoveNext sits outside the emp_id and date tests, so rows that fail them are
                    ' skipped and the loop always moves forward.
                    rsPayUpdates.MoveNext()
                Loop



            End If

        Catch ex As Exception
            ' Contracts appended before the failure stay in CopyHR. The message box blocks until
            ' it is dismissed, and then the next employee is processed.
            MsgBox("There was an error processing the Contracts.  The current employee is: " & rsPNLEMPMST.Fields("emp_id").Value.ToString & ".  The error detected was:  " & vbNewLine & ex.Message.ToString)
        Finally
            ' Runs after the outer Catch and also when the Exit Sub leaves the Try, so the main
            ' recordset is released on every path. The PNLJOB recordsets are closed in their own
            ' blocks above.
            HRDataFunctions.gsubCloseRecordSet(rsPayUpdates)
        End Try
    End Sub


#End Region

End Class
