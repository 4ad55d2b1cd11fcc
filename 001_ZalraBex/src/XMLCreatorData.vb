Imports JSLibrary

Partial Public Class XMLCreator
    Implements IDisposable


    ''' <summary>
    '''    Handles creation of the additional payments
    ''' </summary>
    ''' <param name="CopyCO">xml element to add to</param>
    Private Sub AddAdditionalPayments(ByRef CopyCO As Xml.XmlElement, ByRef rsPNLEMPHST As ADODB.Recordset, ByRef CopyADDPAY As Xml.XmlElement, ByRef payments As ArrayList)
        ' Any exception is caught and shown to the user. Entries already appended stay in CopyCO,
        ' and the rest of this post's rows are skipped.
        Dim rsPayments As New ADODB.Recordset
        Try
            Dim strSQL As String = Nothing
            Dim strTemplateId As String = Nothing
            Dim PayYearStartDate As Date = Nothing
            Dim varPayment_Type As String
            Dim varTableAud As String
            Dim strXMLSWC_ID, strInitialSWC_ID As String
            Dim dteXMLStartDate, dteInitialStartDate As Nullable(Of Date) : dteXMLStartDate = Nothing : dteInitialStartDate = Nothing
            Dim dteXMLEndDate, dteInitialEndDate As Nullable(Of Date) : dteXMLEndDate = Nothing : dteInitialEndDate = Nothing
            Dim dblXMLValue, dblInitialXMLValue As Double : dblXMLValue = Nothing : dblInitialXMLValue = Nothing

            Dim blnValidPayment As Boolean = False
            Dim dtePayYearEnd As Date : dtePayYearEnd = Nothing
            Dim strPAYPeriodID As String = Nothing
            Dim strPAYEndPeriodID As String = Nothing
            Dim dtePoPeriodStartDate As Date : dtePoPeriodStartDate = Nothing
            Dim dtePoPeriodEndDate As Date : dtePoPeriodEndDate = Nothing
            Dim strFromSQL As String
            Dim strWhereSQL As String
            Dim strGroupBySQL As String
            Dim strSQLPAYFields As String = Nothing

            ' The list is emptied before refilling so that calling again for the same element does
            ' not duplicate entries. A null emp_id below leaves it empty.
            CopyCO.GetElementsByTagName("AdditionalPayments")(0).RemoveAll()

            'get the swccon field name
            varPayment_Type = Left(UCase(Trim(HRDataFunctions.gGetParameter("", "PAY", "SWCCONAP", "", ""))), 1)

            ' Make sure we set the default value if either no SWC variable DEFINED,
            ' or Payment_Mode variable is not F or A
            If varPayment_Type <> "F" And varPayment_Type <> "A" Then
                ' Any SWCCONAP value other than F or A, blank included, selects this mode. Values
                ' are summed from PAYAUDDET per input record and limited to the window by period
                ' in SQL.
                varPayment_Type = "P"
                varTableAud = "PAYAUDDET"
                strSQLPAYFields = "PAYEMPINP.SEQ_ID, PAYAUDDET.PAYROLL_ID, RTRIM(PAYEMPINP.START_PERIOD) AS START_PERIOD, RTRIM(PAYEMPINP.END_PERIOD) AS END_PERIOD, PAYEMPINP.START_DATE, PAYEMPINP.END_DATE, SUM(PAYAUDDET.ID_VALUE) AS DEF_VALUE"

            Else
                ' F and A read PAYEMPINP rows as stored. Their window is applied only by the
                ' period and date checks inside the loop.
                varTableAud = "PAYEMPINP"
                strSQLPAYFields = "PAYEMPINP.SEQ_ID, PAYEMPINP.PAYROLL_ID, RTRIM(PAYEMPINP.START_PERIOD) AS START_PERIOD, RTRIM(PAYEMPINP.END_PERIOD) AS END_PERIOD, PAYEMPINP.START_DATE, PAYEMPINP.END_DATE, PAYEMPINP.DEF_VALUE"
            End If

            If IsDBNull(rsPNLEMPHST.Fields("emp_id").Value) Then
                Exit Sub
            End If
            'get the template id for the employee
            strTemplateId = HRPAYFunctions.EMP_TEMPLATE_ID(CStr(rsPNLEMPHST.Fields("emp_id").Value))


            'get assumed start and end dates for payments (regular)
            PayYearStartDate = RefDate.AddYears(-1)
            ' The end of the window is the reference date itself. The window start is
            ' PayYearStartDate, one year earlier.
            dtePayYearEnd = RefDate
            strPAYPeriodID = HRPAYFunctions.gfncGetPeriodFromDate(strTemplateId, CStr(PayYearStartDate))
            strPAYEndPeriodID = HRPAYFunctions.gfncGetPeriodFromDate(strTemplateId, CStr(dtePayYearEnd))

            'This code added following fault JS2608.  If a week 1 install, the 
            ' end period comes back null.  If there is no end period then we have
            ' to calculate it.
            If strPAYEndPeriodID = Nothing And strPAYPeriodID <> Nothing Then
                'at this point there was no end period.  This would only happen with weekly clients where period 1 is outside of our current
                '365 day window.  The end period is derived from the start period number less 9.
                Dim subtractPeriods As Integer = CInt(strPAYPeriodID.Substring(4, 2)) - 9
                ' This is reached when the end ID is Nothing or empty (VB string comparison treats
                ' them alike) and the start ID is not. The start ID must be at least six
                ' characters long, or Substring throws into the outer handler.
                Dim dteEndPeriodYear As String
                Dim dteMonthString As String

                ' Worked example: start period "202315" gives 15 - 9 = 6. A reference date in June
                ' 2024 gives "2024" & "12" = "202412". A reference date in February 2024 gives
                ' "2023" & (2 + 12 + 6 = 20), which is "202320".
                If RefDate.Month < 4 Then
                    dteEndPeriodYear = CStr(RefDate.Year - 1)
                    dteMonthString = CStr(RefDate.Month + 12 + subtractPeriods)
                Else
                    dteEndPeriodYear = CStr(RefDate.Year)
                    dteMonthString = CStr(RefDate.Month + subtractPeriods)
                End If

                ' Only the last two digits of the number are kept, padded with a leading zero
                ' where needed.
                strPAYEndPeriodID = dteEndPeriodYear & Right("00" & dteMonthString, 2)
            End If

            ' When the post has no start or end date, the variable keeps the Date default. The
            ' post-date checks below rely on IsValidDate to rule that default out.
            If Not IsDBNull(rsPNLEMPHST.Fields("START_DATE").Value) Then
                dtePoPeriodStartDate = CDate(rsPNLEMPHST.Fields("START_DATE").Value)
            End If
            If Not IsDBNull(rsPNLEMPHST.Fields("END_DATE").Value) Then
                dtePoPeriodEndDate = CDate(rsPNLEMPHST.Fields("END_DATE").Value)
            End If

            'get payments from payempinp VT via PAYAUDDET 
            strFromSQL = ""
            strWhereSQL = ""
            strGroupBySQL = ""
            If varPayment_Type = "P" Then
                'for the PAYAUDDET table we need to manually specify as the varTableAud in the enquiry
                strFromSQL = " INNER JOIN PAYEMPINP On PAYEMPINP.SEQ_ID=PAYAUDDET.FI_SEQ_ID "
                ' The window is half-open. Periods from the start ID up to, but not including, the
                ' end ID are kept, so the period holding the reference date is left out in this
                ' mode.
                strWhereSQL = " And PAYAUDDET.PERIOD_ID >= '" & Replace(strPAYPeriodID, "'", "''") & "' AND PAYAUDDET.PERIOD_ID < '" & Replace(strPAYEndPeriodID, "'", "''") & "' "
                ' SWC_ID must be grouped because it is selected alongside the summed ID_VALUE.
                strGroupBySQL = " GROUP BY PAYEMPINP.SEQ_ID , PAYAUDDET.PAYROLL_ID, PAYEMPINP.START_PERIOD, PAYEMPINP.END_PERIOD, PAYEMPINP.START_DATE, PAYEMPINP.END_DATE, PAYPAYDED.SWC_ID "
            End If
            'Edits below limit payments to those in preceding reporting year. 
            strSQL = String.Format("select {3}, PAYPAYDED.SWC_ID from {0} INNER JOIN PAYPAYDED on {0}.VARIATION_ID = PAYPAYDED.VARIATION_ID and {0}.PAYROLL_ID = PAYPAYDED.CODE_ID {4} where {0}.VARIATION_ID = '{1}' and {0}.EMP_ID = '{2}' and {0}.PAYROLL_ID IN (select CODE_ID from PAYPAYDED where VARIATION_ID = '{1}' and SWC_ID <>'') and PAYEMPINP.EMPHST_SEQ_ID={5} {6} {7} order by PAYPAYDED.SWC_ID",
                                   varTableAud,
                                   Replace(RTrim(HRGlobalVariables.VARIATION_ID()), "'", "''"),
                                   Replace(RTrim(rsPNLEMPHST.Fields("emp_id").Value.ToString), "'", "''"),
                                   strSQLPAYFields,
                                   strFromSQL,
                                   rsPNLEMPHST.Fields("seq_id").Value.ToString,
                                   strWhereSQL,
                                   strGroupBySQL)

            'get the details
            If HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsPayments, "") Then
                'get the details and write to the XML document
                rsPayments.MoveFirst()
                strInitialSWC_ID = Nothing
                dteInitialStartDate = Nothing
                dteInitialEndDate = Nothing
                dblInitialXMLValue = Nothing
                Do While Not rsPayments.EOF
                    blnValidPayment = True
                    strXMLSWC_ID = fncTrim(RemoveIllegalXMLCharacters(rsPayments.Fields("SWC_ID").Value.ToString))
                    dteXMLStartDate = Nothing
                    dteXMLEndDate = Nothing
                    dblXMLValue = Nothing

                    If payments.IndexOf(rsPayments.Fields("SEQ_ID").Value) > -1 Then
                        blnValidPayment = False
                    End If

                    ' The SEQ_ID is recorded even when the row is rejected below. Any later row
                    ' with the same SEQ_ID, in this post or in a later call sharing the list, is
                    ' always skipped.
                    payments.Add(rsPayments.Fields("SEQ_ID").Value)

                    If (blnValidPayment) Then
                        ' A null DEF_VALUE throws here. The outer handler then stops processing
                        ' this post's remaining rows.
                        dblXMLValue = CDbl(rsPayments.Fields("DEF_VALUE").Value)
                        If dblXMLValue < 0 Then
                            blnValidPayment = False
                        End If
                    End If

                    'If the payment starts after the assumed end period, then ignore it
                    If blnValidPayment AndAlso Not String.IsNullOrEmpty(rsPayments.Fields("START_PERIOD").Value.ToString) And strPAYEndPeriodID <> Nothing Then
                        ' Period IDs are compared as strings. This matches time order only while
                        ' every ID has the same fixed-width year-then-period form.
                        If rsPayments.Fields("START_PERIOD").Value > strPAYEndPeriodID Then
                            blnValidPayment = False
                        End If
                    End If
                    'If the payment ends before the assumed start period, then ignore it
                    If blnValidPayment AndAlso Not String.IsNullOrEmpty(rsPayments.Fields("END_PERIOD").Value.ToString) And strPAYPeriodID <> Nothing Then
                        If rsPayments.Fields("END_PERIOD").Value < strPAYPeriodID Then
                            blnValidPayment = False
                        End If
                    End If
                    'if OK to populate
                    If (varPayment_Type = "P") Then
                        'substantive - we already know this on occurs once so go
                        If IsDate(rsPayments.Fields("START_DATE").Value) Then
                            dteXMLStartDate = CDate(rsPayments.Fields("START_DATE").Value)
                        End If

                        If IsDate(rsPayments.Fields("END_DATE").Value) Then
                            dteXMLEndDate = CDate(rsPayments.Fields("END_DATE").Value)
                        End If

                    Else
                        'cycle
                        If blnValidPayment Then
                            'If the payment start date is after the assumed end date - ignore it.

                            If IsDate(rsPayments.Fields("START_DATE").Value) Then
                                ' A start date equal to the reference date is kept.
                                If CDate(rsPayments.Fields("START_DATE").Value) > dtePayYearEnd Then
                                    blnValidPayment = False
                                Else
                                    dteXMLStartDate = CDate(rsPayments.Fields("START_DATE").Value)
                                End If
                            End If

                        End If

                        'If the payment end date is before the assumed start date - ignore it.
                        If blnValidPayment Then
                            If IsDate(rsPayments.Fields("END_DATE").Value) Then
                                ' An end date equal to the window start is kept.
                                If CDate(rsPayments.Fields("END_DATE").Value) < PayYearStartDate Then
                                    blnValidPayment = False
                                Else
                                    dteXMLEndDate = CDate(rsPayments.Fields("END_DATE").Value)
                                End If
                            End If
                        End If

                        'If the payment end date is before the employees start date - ignore it.
                        If blnValidPayment And IsDate(dtePoPeriodStartDate) And IsDate(dteXMLEndDate) Then
                            ' IsDate on an empty Nullable is false. That outer test keeps an empty
                            ' Nullable from being unwrapped into IsValidDate's Date parameter.
                            If IsValidDate(dtePoPeriodStartDate) And IsValidDate(dteXMLEndDate) Then
                                If dteXMLEndDate < dtePoPeriodStartDate Then
                                    blnValidPayment = False
                                End If
                            End If
                        End If

                        'If the payment start date is after the employees end date - ignore it.
                        If blnValidPayment And IsDate(dtePoPeriodEndDate) And IsDate(dteXMLStartDate) Then
                            If IsValidDate(dtePoPeriodEndDate) And IsValidDate(dteXMLStartDate) Then
                                If dteXMLStartDate > dtePoPeriodEndDate Then
                                    blnValidPayment = False
                                End If
                            End If
                        End If
                    End If

                    'write payment to XML

                    If blnValidPayment = True Then
                        ' Each valid row becomes its own entry. Rows sharing an SWC_ID are not
                        ' merged.
                        strInitialSWC_ID = strXMLSWC_ID
                        dteInitialStartDate = dteXMLStartDate
                        dteInitialEndDate = dteXMLEndDate
                        ' The += does not build a running total. subAddAllowanceToXML takes this
                        ' value ByRef and sets it back to zero after every call, so each entry
                        ' written holds only this row's value.
                        dblInitialXMLValue += dblXMLValue

                        subAddAllowanceToXML(CopyCO, CopyADDPAY, strInitialSWC_ID, dteInitialStartDate, dteInitialEndDate, dblInitialXMLValue)
                    End If
                    rsPayments.MoveNext()

                Loop

            End If


        Catch ex As Exception
            MsgBox("There was an error processing the Additional Payments.  The current employee is: " & rsPNLEMPHST.Fields("emp_id").Value.ToString & ".  The error detected was:  " & vbCrLf & ex.Message.ToString & vbCrLf & ex.StackTrace.ToString)
        Finally
            HRDataFunctions.gsubCloseRecordSet(rsPayments)
        End Try

    End Sub

    ''' <summary>
    '''     handles adding the details to the xml document
    ''' </summary>
    ''' <param name="CopyCO">the xml element to work with</param>
    ''' <param name="CopyADDPAY">the additional payment element to fill and copy</param>
    Private Sub subAddAllowanceToXML(ByRef CopyCO As Xml.XmlElement, ByRef CopyADDPAY As Xml.XmlElement, ByRef strXMLSWC_ID As String, ByRef dteXMLStartDate As Nullable(Of Date), ByRef dteXMLEndDate As Nullable(Of Date), ByRef dblXMLValue As Double)
        Try
            ' A Nothing or blank SWC_ID writes no entry, but the ByRef resets below still run.
            If strXMLSWC_ID <> "" And Not IsNothing(strXMLSWC_ID) Then
                'now add the bit we want

                CopyADDPAY.GetElementsByTagName("PaymentType")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(strXMLSWC_ID))
                CopyADDPAY.GetElementsByTagName("PaymentAmount")(0).InnerXml = FormatDoubleTo2DP(fncTrim(RemoveIllegalXMLCharacters(dblXMLValue.ToString)), True)

                ' CopyADDPAY is a template that is filled in place and deep-cloned into the list.
                ' Both dates are cleared before the optional fill so that one payment's date
                ' cannot carry over to the next.
                CopyADDPAY.GetElementsByTagName("PayStartDate")(0).InnerXml = ""
                If IsDate(dteXMLStartDate) Then
                    If IsValidDate(dteXMLStartDate) Then
                        CopyADDPAY.GetElementsByTagName("PayStartDate")(0).InnerXml = dteXMLStartDate.Value.ToString("yyyy-MM-dd")
                    End If
                End If

                CopyADDPAY.GetElementsByTagName("PayEndDate")(0).InnerXml = ""
                If IsDate(dteXMLEndDate) Then
                    If IsValidDate(dteXMLEndDate) Then
                        CopyADDPAY.GetElementsByTagName("PayEndDate")(0).InnerXml = dteXMLEndDate.Value.ToString("yyyy-MM-dd")
                    End If
                End If

                'and add it to a node
                CopyCO.GetElementsByTagName("AdditionalPayments")(0).AppendChild(CopyADDPAY.CloneNode(True))

            End If
            ' These ByRef resets clear the caller's variables. AddAdditionalPayments relies on
            ' this so that each written row starts again from zero.
            strXMLSWC_ID = Nothing
            dteXMLStartDate = Nothing
            dteXMLEndDate = Nothing
            dblXMLValue = Nothing

        Catch ex As Exception
            MsgBox("There was an error processing allowances " & vbCrLf & ex.Message.ToString & vbCrLf & ex.StackTrace.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' checks to see whether a date is valid
    ''' </summary>
    ''' <param name="dteDate">date to check</param>
    ''' <returns>true or false</returns>
    Private Function IsValidDate(ByRef dteDate As Date) As Boolean
        ' Returns False for the unset Date value and on any error.
        Try
            IsValidDate = False
            If Not IsNothing(dteDate) Then
                If IsDate(dteDate) Then
                    If InStr(dteDate.ToShortDateString, "0/0/0") > 0 Or InStr(dteDate.ToShortDateString, "0/00/0") > 0 Then
                        Exit Function
                    End If
                    ' An unset Date is 01/01/0001, and CStr renders such a value as a time only,
                    ' "00:00:00" under a 24-hour time format. That is how an unset date is
                    ' rejected here.
                    If CStr(dteDate).Trim = "00:00:00" Then
                        Exit Function
                    End If
                    IsValidDate = True
                End If
            End If
        Catch ex As Exception
            IsValidDate = False ' If we get here an error has occured so do nothing to avoid .net crash
        End Try
    End Function

End Class
