' Builds absence entries for one employee's XML record. Each method queries that employee's
' absences within a window ending at RefDate, fills four fields of the CopyAB template element for
' each qualifying row, and appends a deep copy to the first Absences element of CopyHR.
' AbsUpdatesOleDb reads into a DataTable over an OleDb connection, while AbsUpdates walks an ADODB
' recordset; both use the same query, filters and field mapping. Both read the class-level
' RefDate, VARIATION_ID, ELocation and mobjEnvironment, so these must be set before either is
' called. Failures are shown in a message box and are not rethrown to the caller.
Imports JSMessages.clsMessages
Imports JSLibrary.HRGlobalVariables
Imports JSLibrary.HRDataFunctions
Imports JSLibrary.GlobalEnvironment
Imports JSLibrary.DBOperations
Imports JSLibrary.StandardLibrary
Imports JSLibrary.SupervisoryLibrary
Imports JSLibrary.SessionData

Partial Public Class XMLCreator

    Implements IDisposable

    ''' <summary>
    ''' Expects the current employee row in rsPNLEMPMST, an XML element in CopyAB holding one each
    ''' of FirstDayOfAbsence, LastDayOfAbsence, WorkingDaysLost and AbsenceCategory, and a CopyHR
    ''' node containing an Absences element. The parameters are late-bound Object values, so a
    ''' missing tag fails at run time on the (0) index, not at compile time.
    ''' </summary>
    Private Sub AbsUpdatesOleDb(ByRef rsPNLEMPMST As Object, ByRef CopyAB As Object, ByRef CopyHR As Object)
        Try
            'Absences
            Dim abs_sql As String
            Dim ds_abs As DataTable

            ' abs_sql stays Nothing when the employee row has a null emp_id, because the query is
            ' only built for a real id.
            abs_sql = Nothing
            If Not IsDBNull(rsPNLEMPMST("emp_id").Value) Then
                ' Single quotes in the employee id and VARIATION_ID are doubled before they are
                ' placed inside the quoted SQL literals. The window runs from 1 September of the
                ' year before RefDate up to RefDate itself, so a RefDate in year Y starts at
                ' Y-1-09-01. Helper.LocationIn supplies the text that follows each loc_id. An
                ' absence with no post_seq_id passes the location test whatever its location.
                abs_sql = String.Format("select *, pnlempabs.end_date as ACTUAL_END_DATE, pnlempabs.start_date as ACTUAL_START_DATE, pnlemphst.loc_id as CONTRACTLOC, pnlempmst.loc_id as EMPLOYEELOC from PNLEMPABS Left join PNLABSENT on PNLEMPABS.VARIATION_ID = PNLABSENT.VARIATION_ID and PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID left join pnlemphst on pnlempabs.post_seq_id = pnlemphst.seq_id and pnlempabs.variation_id = pnlemphst.variation_id and pnlempabs.emp_id = pnlemphst.emp_id left join pnlempmst on pnlempabs.emp_id = pnlempmst.emp_id and pnlempabs.variation_id = pnlempmst.variation_id where (PNLEMPABS.emp_id='{0}' AND PNLEMPABS.variation_id='{1}' AND ((pnlempabs.end_date >= '{2}' AND pnlempabs.end_date <= '{3}') OR ISNULL(pnlempabs.end_date,'') = '') AND (pnlempabs.start_date >= '{2}' AND pnlempabs.start_date <= '{3}') AND (pnlemphst.loc_id {4} or pnlempabs.post_seq_id is null or pnlempmst.loc_id {4}))", Replace(fncTrim(rsPNLEMPMST("emp_id").Value), "'", "''"), Replace(RTrim(VARIATION_ID), "'", "''"), CDate((RefDate.Year - 1).ToString & "-09-01").ToString("yyyy-MM-dd"), RefDate.ToString("yyyy-MM-dd"), Helper.LocationIn(ELocation))
            End If
            ds_abs = New DataTable

            Using cn As New OleDb.OleDbConnection(mobjEnvironment.ConnectionString)
                ' The connection is opened inside Using, so it is disposed once [Select] has
                ' returned the filled table.
                ds_abs = [Select](New OleDb.OleDbCommand(abs_sql, cn))
            End Using

            ' With no matching absences the method returns and leaves CopyHR unchanged.
            If ds_abs.Rows.Count <= 0 Then
                Exit Sub
            Else

                For Each dr As DataRow In ds_abs.Rows

                    ' Rows whose emp_id does not equal the current employee record's value are
                    ' skipped silently.
                    If dr.Item(ds_abs.Columns.IndexOf("emp_id")) = rsPNLEMPMST("emp_id").Value Then

                        ' Each DBNull column becomes an empty string, so the checks below test for
                        ' "" instead of DBNull.
                        Dim lcEMP_ID As String = If(IsDBNull(dr.Item(ds_abs.Columns.IndexOf("emp_id"))) = True, "", dr.Item(ds_abs.Columns.IndexOf("emp_id")))
                        Dim lcActStartDate As String = If(IsDBNull(dr.Item(ds_abs.Columns.IndexOf("ACTUAL_START_DATE"))) = True, "", dr.Item(ds_abs.Columns.IndexOf("ACTUAL_START_DATE")))
                        Dim lcActEndDate As String = If(IsDBNull(dr.Item(ds_abs.Columns.IndexOf("ACTUAL_END_DATE"))) = True, "", dr.Item(ds_abs.Columns.IndexOf("ACTUAL_END_DATE")))
                        Dim lcDuration As String = If(IsDBNull(dr.Item(ds_abs.Columns.IndexOf("Duration"))) = True, "", dr.Item(ds_abs.Columns.IndexOf("Duration")))
                        Dim ABSENT_ID As String = If(IsDBNull(dr.Item(ds_abs.Columns.IndexOf("absent_id"))) = True, "", dr.Item(ds_abs.Columns.IndexOf("absent_id")))
                        Dim ABSENCE_CAT As String = If(IsDBNull(dr.Item(ds_abs.Columns.IndexOf("SWCABS_ID"))) = True, "", dr.Item(ds_abs.Columns.IndexOf("SWCABS_ID")))

                        ' Absences with no start date are never written, because the date range
                        ' test needs a start date.
                        If lcActStartDate <> "" Then

                            Try
                                ' This check runs in code on top of the query window. It keeps
                                ' starts from 1 September of the previous year up to 31 August
                                ' of RefDate's year.
                                If (CDate(lcActStartDate) >= New Date(RefDate.Year - 1, 9, 1)) And (CDate(lcActStartDate) <= New Date(RefDate.Year, 8, 31)) Then
                                    If lcActStartDate <> "" Then
                                        ' Both dates are trimmed, parsed and rewritten as
                                        ' yyyy-MM-dd whatever format the database returned.
                                        CopyAB.GetElementsByTagName("FirstDayOfAbsence")(0).InnerXml = CDate(fncTrim(lcActStartDate)).ToString("yyyy-MM-dd")
                                    Else
                                        ' Each field is set on every pass, blank when the source
                                        ' is empty. CopyAB is reused as a template, so a field
                                        ' left unset would carry over the previous absence's
                                        ' value.
                                        CopyAB.GetElementsByTagName("FirstDayOfAbsence")(0).InnerXml = ""
                                    End If
                                    If lcActEndDate <> "" Then
                                        CopyAB.GetElementsByTagName("LastDayOfAbsence")(0).InnerXml = CDate(fncTrim(lcActEndDate)).ToString("yyyy-MM-dd")
                                    Else
                                        CopyAB.GetElementsByTagName("LastDayOfAbsence")(0).InnerXml = ""
                                    End If

                                    Dim wDays As Decimal

                                    If lcDuration <> "" Then
                                        ' lcDuration is a string here and is converted to a number
                                        ' by late binding for the comparison and the division.
                                        ' Non-numeric text throws and is handled by the per-row
                                        ' Catch.
                                        If lcDuration > 0 Then
                                            ' The stored duration is in hundredths of a day, so
                                            ' 250 gives 2.5 and 75 gives 0.75 before rounding. A
                                            ' zero or negative duration is written as 0.
                                            wDays = lcDuration / 100
                                        Else
                                            wDays = 0
                                        End If

                                        If IsNumeric(wDays) = True Then
                                            If wDays <> 0 Then
                                                ' Nonzero values are passed through
                                                ' RoundToNearestHalf before output.
                                                wDays = RoundToNearestHalf(wDays)
                                            End If
                                        End If

                                        CopyAB.GetElementsByTagName("WorkingDaysLost")(0).InnerXml = fncTrim(wDays.ToString)
                                    Else
                                        CopyAB.GetElementsByTagName("WorkingDaysLost")(0).InnerXml = ""
                                    End If

                                    If Not ABSENT_ID = "" Then
                                        ' A non-empty absent_id decides whether the category is
                                        ' filled, but the value written is SWCABS_ID from the
                                        ' joined PNLABSENT code row. It ends up blank when no code
                                        ' matched.
                                        CopyAB.GetElementsByTagName("AbsenceCategory")(0).InnerXml = fncTrim(ABSENCE_CAT)
                                    Else
                                        CopyAB.GetElementsByTagName("AbsenceCategory")(0).InnerXml = ""
                                    End If

                                    ' CloneNode(True) makes a deep copy, so when the next row
                                    ' overwrites CopyAB the entries already appended stay as they
                                    ' were.
                                    CopyHR.GetElementsByTagName("Absences")(0).AppendChild(CopyAB.CloneNode(True))

                                End If
                            Catch ex As Exception
                                ' This handler covers a single row only, so the loop carries on
                                ' with the next absence after the message.
                                MsgBox("There was an error processing the Additional Payments.  The current employee is: " & rsPNLEMPMST("emp_id").Value.ToString & ".  The error detected was:  " & vbCrLf & ex.Message.ToString)
                            End Try
                        End If

                    End If

                Next dr
            End If

        Catch ex As Exception
            ' Reached on a query or connection failure, or on any error outside the row handler.
            ' The remaining rows are then not processed.
            MsgBox("There was an error processing the Additional Payments.  The current employee is: " & rsPNLEMPMST("emp_id").Value.ToString & ".  The error detected was:  " & vbCrLf & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same work as AbsUpdatesOleDb with the same parameter expectations, but reads the
    ''' rows through an ADODB recordset filled by gfncEnquiryRecordSet.
    ''' </summary>
    Private Sub AbsUpdates(ByRef rsPNLEMPMST As Object, ByRef CopyAB As Object, ByRef CopyHR As Object)

        Try
            'Absences
            Dim abs_sql As String
            Dim rsAbs As ADODB.Recordset

            abs_sql = Nothing
            rsAbs = New ADODB.Recordset
            If Not IsDBNull(rsPNLEMPMST("emp_id").Value) Then
                ' The query text is identical to the one in AbsUpdatesOleDb, so any change to the
                ' filter has to be made in both places.
                abs_sql = String.Format("select *, pnlempabs.end_date as ACTUAL_END_DATE, pnlempabs.start_date as ACTUAL_START_DATE, pnlemphst.loc_id as CONTRACTLOC, pnlempmst.loc_id as EMPLOYEELOC from PNLEMPABS Left join PNLABSENT on PNLEMPABS.VARIATION_ID = PNLABSENT.VARIATION_ID and PNLEMPABS.ABSENT_ID = PNLABSENT.CODE_ID left join pnlemphst on pnlempabs.post_seq_id = pnlemphst.seq_id and pnlempabs.variation_id = pnlemphst.variation_id and pnlempabs.emp_id = pnlemphst.emp_id left join pnlempmst on pnlempabs.emp_id = pnlempmst.emp_id and pnlempabs.variation_id = pnlempmst.variation_id where (PNLEMPABS.emp_id='{0}' AND PNLEMPABS.variation_id='{1}' AND ((pnlempabs.end_date >= '{2}' AND pnlempabs.end_date <= '{3}') OR ISNULL(pnlempabs.end_date,'') = '') AND (pnlempabs.start_date >= '{2}' AND pnlempabs.start_date <= '{3}') AND (pnlemphst.loc_id {4} or pnlempabs.post_seq_id is null or pnlempmst.loc_id {4}))", Replace(fncTrim(rsPNLEMPMST("emp_id").Value), "'", "''"), Replace(RTrim(VARIATION_ID), "'", "''"), CDate((RefDate.Year - 1).ToString & "-09-01").ToString("yyyy-MM-dd"), RefDate.ToString("yyyy-MM-dd"), Helper.LocationIn(ELocation))
            End If

            ' When gfncEnquiryRecordSet returns False the method exits without reading rows or
            ' closing the recordset.
            If gfncEnquiryRecordSet(abs_sql, rsAbs, "") = False Then
                Exit Sub
            Else
                Do Until rsAbs.EOF

                    ' Fields are read straight from the recordset, so each value is tested with
                    ' IsDBNull instead of being converted to an empty string first.
                    If rsAbs.Fields("emp_id").Value = rsPNLEMPMST("emp_id").Value Then

                        If Not IsDBNull(rsAbs.Fields("ACTUAL_START_DATE").Value) Then
                            Try

                                ' Start dates that the query accepted but that fall after 31
                                ' August of RefDate's year are dropped here.
                                If CDate(rsAbs.Fields("ACTUAL_START_DATE").Value) >= New Date(RefDate.Year - 1, 9, 1) And CDate(rsAbs.Fields("ACTUAL_START_DATE").Value) <= New Date(RefDate.Year, 8, 31) Then
                                    'GET ABSENCES FROM THE ABSENCE table
                                    'And INSERT EACH ABSENCE
                                    If Not IsDBNull(rsAbs.Fields("ACTUAL_START_DATE").Value) Then
                                        CopyAB.GetElementsByTagName("FirstDayOfAbsence")(0).InnerXml = CDate(fncTrim(rsAbs.Fields("ACTUAL_START_DATE").Value)).ToString("yyyy-MM-dd")
                                    Else
                                        CopyAB.GetElementsByTagName("FirstDayOfAbsence")(0).InnerXml = ""
                                    End If
                                    If Not IsDBNull(rsAbs.Fields("ACTUAL_END_DATE").Value) Then
                                        CopyAB.GetElementsByTagName("LastDayOfAbsence")(0).InnerXml = CDate(fncTrim(rsAbs.Fields("ACTUAL_END_DATE").Value)).ToString("yyyy-MM-dd")
                                    Else
                                        CopyAB.GetElementsByTagName("LastDayOfAbsence")(0).InnerXml = ""
                                    End If

                                    Dim wDays As Decimal

                                    If Not IsDBNull(rsAbs.Fields("Duration").Value) Then
                                        ' The duration is in hundredths of a day, so a value of
                                        ' 150 becomes 1.5 before rounding.
                                        If rsAbs.Fields("Duration").Value > 0 Then
                                            wDays = rsAbs.Fields("Duration").Value / 100
                                        Else
                                            wDays = 0
                                        End If

                                        If IsNumeric(wDays) = True Then
                                            If wDays <> 0 Then
                                                wDays = RoundToNearestHalf(wDays)
                                            End If
                                        End If

                                        CopyAB.GetElementsByTagName("WorkingDaysLost")(0).InnerXml = fncTrim(wDays.ToString)
                                    Else
                                        CopyAB.GetElementsByTagName("WorkingDaysLost")(0).InnerXml = ""
                                    End If

                                    If Not IsDBNull(rsAbs.Fields("absent_id").Value) Then
                                        ' ToString turns a DBNull SWCABS_ID into an empty string,
                                        ' so an absent_id with no matching code row gives a blank
                                        ' category.
                                        CopyAB.GetElementsByTagName("AbsenceCategory")(0).InnerXml = fncTrim(rsAbs.Fields("SWCABS_ID").Value.ToString)
                                    Else
                                        CopyAB.GetElementsByTagName("AbsenceCategory")(0).InnerXml = ""
                                    End If

                                    ' A deep clone is appended so that the next row can reuse the
                                    ' CopyAB template without changing entries already added.
                                    CopyHR.GetElementsByTagName("Absences")(0).AppendChild(CopyAB.CloneNode(True))

                                End If
                            Catch ex As Exception
                                MsgBox("There was an error processing the Additional Payments.  The current employee is: " & rsPNLEMPMST("emp_id").Value.ToString & ".  The error detected was:  " & vbCrLf & ex.Message.ToString)
                            End Try
                        End If

                    End If

                    ' MoveNext sits outside the per-row Try, so a row that fails still advances
                    ' the cursor and the loop does not repeat the same row.
                    rsAbs.MoveNext()
                Loop

                ' The recordset is closed only after the loop finishes normally.
                gsubCloseRecordSet(rsAbs)
            End If

        Catch ex As Exception
            ' Catches errors from building the query or reading the recordset and reports them
            ' with the current employee id.
            MsgBox("There was an error processing the Additional Payments.  The current employee is: " & rsPNLEMPMST("emp_id").Value.ToString & ".  The error detected was:  " & vbCrLf & ex.Message.ToString)
        End Try

    End Sub

End Class
