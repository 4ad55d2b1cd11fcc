' Fills parts of an XML census document from a comma-separated vacancy file and from database
' records. VacancyUpdates loads the file into an untyped DataTable and keeps the rows whose first
' field passes a location filter. For each kept row it writes five fields into a template element
' and appends a deep clone of it under the first Vacancies element. HeadUpdates writes fixed
' header values, then settings looked up by param_id for the current VARIATION_ID, and sets
' RefDate from the Year. QualUpdates appends one clone of a qualification template to an employee
' element for each qualifying row. The templates are reused, so every field is written or cleared
' before each clone, and errors are reported through message boxes instead of being thrown.
Imports System.IO
Imports System.Xml

Imports JSLibrary.HRGlobalVariables
Imports JSLibrary.HRDataFunctions
Partial Public Class XMLCreator : Implements IDisposable

    '*** process Vacancy file ***
    Public Sub VacancyUpdates(ByRef doc As XmlDocument, ByRef CopyVA As XmlElement, ByVal vacFile As String)
        Dim objStreamReader As StreamReader

        ' If the file cannot be opened, the method returns quietly and adds nothing to the
        ' document.
        Try
            objStreamReader = New StreamReader(vacFile)
        Catch ex As Exception
            Return
        End Try

        Dim strLine As String = objStreamReader.ReadLine() & ""
        ' The first line is the header. Its field count sets the number of columns, and its text
        ' is not used. An empty file gives an empty header and adds no vacancies.
        Dim aryColumns As String() = strLine.Split(","c)
        Dim dt As New DataTable()
        For Each item In aryColumns
            ' Unnamed columns get the default names Column1, Column2 and so on, which the location
            ' filter below relies on.
            dt.Columns.Add(New DataColumn())
        Next
        ' Read the content of the file and load the content into the data Table.
        Dim dr As DataRow
        Do
            strLine = objStreamReader.ReadLine()
            ' In Visual Basic, a Nothing string equals String.Empty, so this ends the loop both at
            ' end of file and at the first blank line. Any lines after a blank line are never
            ' read.
            If strLine = String.Empty Then
                Exit Do
            End If
            dr = dt.NewRow()
            ' A line with fewer fields than the header leaves the remaining columns as DBNull,
            ' which the checks below turn into empty elements. Fields beyond the header's count
            ' are dropped.
            dr.ItemArray = strLine.Split(","c).Take(dt.Columns.Count).ToArray()
            dt.Rows.Add(dr)
        Loop
        objStreamReader.Close()
        Try
            Dim bDataTableHasRows As Boolean = False
            If dt.Rows.Count > 0 Then
                bDataTableHasRows = True
            End If
            ' If the data exists then process the content of the Data Table.
            If bDataTableHasRows Then
                ' Column1 holds the first field of each line. The text from Helper.LocationIn is
                ' appended after the column name to form the DataTable.Select expression.
                Dim currentLocFilter As String = String.Format("Column1 {0}", Helper.LocationIn(ELocation))
                Dim foundVacancyRows As DataRow() = dt.Select(currentLocFilter)
                If foundVacancyRows.Length > 0 Then
                    '** add the Vacancy data from filter
                    For Each foundRow As DataRow In foundVacancyRows
                        'Pick the elements you need from the filtered data and add them to the XML
                        If Not IsDBNull(foundRow(1)) Then
                            ' The row is read at indexes 1 to 5, so the header needs at least six
                            ' fields. With fewer, the index throws, and the Catch below reports a
                            ' Vacancy data error.
                            CopyVA.GetElementsByTagName("VacancyPost")(0).InnerText = fncTrim(foundRow(1))
                        Else
                            ' The clear matters because CopyVA is reused for every row. Without
                            ' it, a missing field would keep the previous row's value in the next
                            ' clone.
                            CopyVA.GetElementsByTagName("VacancyPost")(0).InnerXml = ""
                        End If
                        'subject
                        If Not IsDBNull(foundRow(2)) Then
                            CopyVA.GetElementsByTagName("Subject")(0).InnerText = fncTrim(foundRow(2))
                        Else
                            CopyVA.GetElementsByTagName("Subject")(0).InnerXml = ""
                        End If

                        'tenure type
                        If Not IsDBNull(foundRow(3)) Then
                            CopyVA.GetElementsByTagName("Tenure")(0).InnerText = fncTrim(foundRow(3))
                        Else
                            CopyVA.GetElementsByTagName("Tenure")(0).InnerXml = ""
                        End If
                        'vacancy temp filled
                        If Not IsDBNull(foundRow(4)) Then
                            CopyVA.GetElementsByTagName("VacancyTemporarilyFilled")(0).InnerText = fncTrim(foundRow(4))
                        Else
                            CopyVA.GetElementsByTagName("VacancyTemporarilyFilled")(0).InnerXml = ""
                        End If
                        'is vacancy advertised
                        If Not IsDBNull(foundRow(5)) Then
                            CopyVA.GetElementsByTagName("VacancyAdvertised")(0).InnerText = fncTrim(foundRow(5))
                        Else
                            CopyVA.GetElementsByTagName("VacancyAdvertised")(0).InnerXml = ""
                        End If

                        ' CloneNode(True) makes a deep copy. Later rows overwrite the template
                        ' without changing the vacancies already appended.
                        doc.GetElementsByTagName("Vacancies")(0).AppendChild(CopyVA.CloneNode(True))
                    Next
                Else
                    'no rows
                End If
            End If
        Catch ex As Exception
            ' Any failure while filtering or filling, including a missing element in the template,
            ' ends processing of the remaining rows.
            JSMessage.CallHandler.JSMsg(JSMessage.ErrorCode.ErrorCodes.FATAL, "There was an issue retrieving the Vacancy data.  Please check the file and try again", "Error in Vacancy data", "Error in Vacancy data", Nothing, Nothing)
            MsgBox("There was an error processing the Vacancy data.  The error detected was: " & vbNewLine & ex.Message.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' The header is filled in two stages. Constant values are written first, so they are present
    ''' even if the parameter lookup fails. Settings are then copied from the ADMCNTRL rows for the
    ''' current VARIATION_ID.
    ''' </summary>
    Public Sub HeadUpdates(ByVal doc As XmlDocument)
        Dim m_rsEnquiry As New ADODB.Recordset
        Try
            Dim booRecords As Boolean = False
            ' Single quotes in VARIATION_ID are doubled so the value stays inside the SQL string
            ' literal.
            Dim strSQLHD As String = "Select * from ADMCNTRL WHERE Variation_ID = '" & Replace(VARIATION_ID, "'", "''") & "'"


            doc.GetElementsByTagName("Collection")(0).innerXml = "School Workforce Census"
            doc.GetElementsByTagName("SourceLevel")(0).innerXml = "S"
            doc.GetElementsByTagName("SoftwareCode")(0).innerXml = "PSP"
            ' The result has the form yyyy-MM-ddTHH:mm:ss in local time.
            doc.GetElementsByTagName("DateTime")(0).innerXml = System.DateTime.Now.ToString("yyyy-MM-dd") & "T" & System.DateTime.Now.ToString("HH:mm:ss")
            doc.GetElementsByTagName("Release")(0).innerXml = Application.ProductVersion.ToString()
            doc.GetElementsByTagName("Xversion")(0).innerXml = "not used"

            ' The recordset is read only when the enquiry call reports success. Otherwise, the
            ' parameters-not-set message path runs.
            If gfncEnquiryRecordSet(strSQLHD, m_rsEnquiry, "") Then
                booRecords = True
            End If

            If booRecords Then
                'Process the Data items
                'Reference Date and Year
                m_rsEnquiry.MoveFirst()
                ' Find searches forward from the current record, so MoveFirst comes before each
                ' lookup. A missing setting leaves the cursor at EOF, and that element is left as
                ' it is. The param_id check confirms the cursor landed on the wanted setting and
                ' not on some other row.
                m_rsEnquiry.Find("param_id = 'SWCYEAR'")
                If Not m_rsEnquiry.EOF AndAlso Not IsDBNull(m_rsEnquiry.Fields("param_value").Value) AndAlso m_rsEnquiry.Fields("param_id").Value.Trim = "SWCYEAR" Then
                    doc.GetElementsByTagName("Year")(0).innerXml = m_rsEnquiry.Fields("param_value").Value
                End If

                ' The reference date is derived only when a Year was found. With no Year, RefDate
                ' becomes today and the ReferenceDate element keeps its template content.
                If doc.GetElementsByTagName("Year")(0).innerXml <> "" Then
                    ' Helper.SetRefDate receives RefDate before it is formatted into the
                    ' ReferenceDate element.
                    Helper.SetRefDate(RefDate)
                    doc.GetElementsByTagName("ReferenceDate")(0).innerXml = Format(RefDate, "yyyy-MM-dd")
                Else
                    RefDate = Today
                End If

                'Serial Number
                m_rsEnquiry.MoveFirst()
                ' The remaining settings follow the same pattern of rewinding, finding and
                ' verifying, and each one fills a single header element.
                m_rsEnquiry.Find("param_id = 'SWCSER'")
                If Not m_rsEnquiry.EOF AndAlso Not IsDBNull(m_rsEnquiry.Fields("param_value").Value) AndAlso m_rsEnquiry.Fields("param_id").Value.Trim = "SWCSER" Then
                    doc.GetElementsByTagName("SerialNo")(0).innerXml = m_rsEnquiry.Fields("param_value").Value
                End If

                'Contract or Service inc
                m_rsEnquiry.MoveFirst()
                m_rsEnquiry.Find("param_id = 'SWCCON'")
                If Not m_rsEnquiry.EOF AndAlso Not IsDBNull(m_rsEnquiry.Fields("param_value").Value) AndAlso m_rsEnquiry.Fields("param_id").Value.Trim = "SWCCON" Then
                    doc.GetElementsByTagName("ContractOrServiceIncluded")(0).innerXml = m_rsEnquiry.Fields("param_value").Value
                End If

                'Absences included
                m_rsEnquiry.MoveFirst()
                m_rsEnquiry.Find("param_id = 'SWCABS'")
                If Not m_rsEnquiry.EOF AndAlso Not IsDBNull(m_rsEnquiry.Fields("param_value").Value) AndAlso m_rsEnquiry.Fields("param_id").Value.Trim = "SWCABS" Then
                    doc.GetElementsByTagName("AbsencesIncluded")(0).innerXml = m_rsEnquiry.Fields("param_value").Value
                End If

                'Curriculums included
                m_rsEnquiry.MoveFirst()
                m_rsEnquiry.Find("param_id = 'SWCCUR'")
                If Not m_rsEnquiry.EOF AndAlso Not IsDBNull(m_rsEnquiry.Fields("param_value").Value) AndAlso m_rsEnquiry.Fields("param_id").Value.Trim = "SWCCUR" Then
                    doc.GetElementsByTagName("CurriculumsIncluded")(0).innerXml = m_rsEnquiry.Fields("param_value").Value
                End If

                'qualifications included
                m_rsEnquiry.MoveFirst()
                m_rsEnquiry.Find("param_id = 'SWCQUA'")
                If Not m_rsEnquiry.EOF AndAlso Not IsDBNull(m_rsEnquiry.Fields("param_value").Value) AndAlso m_rsEnquiry.Fields("param_id").Value.Trim = "SWCQUA" Then
                    doc.GetElementsByTagName("QualificationsIncluded")(0).innerXml = m_rsEnquiry.Fields("param_value").Value
                End If
            Else
                'parameters not set
                JSMessage.CallHandler.JSMsg(JSMessage.ErrorCode.ErrorCodes.FATAL, "Some of the required parameters have not been set.  Please review these and try again.", "Parameters not set", "Parameters not set", Nothing, Nothing)
                MsgBox(m_rsEnquiry.Fields("param_id").Value.Trim & " " & m_rsEnquiry.Fields("param_value").Value)
            End If

        Catch ex As Exception
            JSMessage.CallHandler.JSMsg(JSMessage.ErrorCode.ErrorCodes.FATAL, "Some of the required parameters have not been set - This may produce inaccurate results", "Parameters not set", "Parameters not set", Nothing, Nothing)
            MsgBox("There was an error processing the Header data.  The error detected was: " & vbNewLine & ex.Message.ToString)
        Finally
            ' The recordset is closed on every path, including success, no records and exceptions.
            Call gsubCloseRecordSet(m_rsEnquiry)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one copy of the CopyQU template to the first Qualifications element of CopyHR for
    ''' each qualification of the employee at the current position of rsPNLEMPMST. The caller keeps
    ''' ownership of that recordset, and this method does not move it.
    ''' </summary>
    Private Sub QualUpdates(ByRef CopyQU As Xml.XmlElement, ByRef rsPNLEMPMST As ADODB.Recordset, ByRef CopyHR As XmlElement)

        Try
            Dim strsql As String = Nothing
            Dim m_rstPNLEMPQUA As ADODB.Recordset
            m_rstPNLEMPQUA = New ADODB.Recordset

            'sort out query for the employee's qualifications
            If Not IsDBNull(rsPNLEMPMST.Fields("emp_id").Value) Then
                ' The left join brings in the analysis row for each qualification. The filter
                ' keeps only qualifications whose SWCQUA_ID is neither null nor blank. The
                ' employee id and variation are escaped for use in the SQL literals.
                strSQL = String.Format("select * from PNLEMPQUA left join PNLQUAANL on PNLEMPQUA.ANALYSIS_ID = PNLQUAANL.CODE_ID where (PNLEMPQUA.emp_id='{0}' AND PNLEMPQUA.variation_id='{1}' and (PNLQUAANL.SWCQUA_ID is not null and PNLQUAANL.SWCQUA_ID <> ''))", Replace(fncTrim(rsPNLEMPMST.Fields("emp_id").Value), "'", "''"), Replace(RTrim(VARIATION_ID), "'", "''"))

            End If

            ' If the enquiry fails, no qualifications are added for this employee.
            If Not gfncEnquiryRecordSet(strSQL, m_rstPNLEMPQUA, "") Then
                Exit Sub
            End If
            While Not m_rstPNLEMPQUA.EOF
                ' The employee id is checked again per row, so only rows matching the current
                ' employee are copied.
                If m_rstPNLEMPQUA.Fields("emp_id").Value = rsPNLEMPMST.Fields("emp_id").Value Then
                    If Not IsDBNull(m_rstPNLEMPQUA.Fields("SWCQUA_ID").Value) Then
                        CopyQU.GetElementsByTagName("QualificationCode")(0).InnerXml = fncTrim(m_rstPNLEMPQUA.Fields("SWCQUA_ID").Value)
                    Else
                        ' The cursor has to be advanced before Continue While. Skipping the
                        ' MoveNext at the end of the loop would otherwise read the same row
                        ' forever.
                        m_rstPNLEMPQUA.MoveNext()
                        Continue While
                    End If
                    If Not IsDBNull(m_rstPNLEMPQUA.Fields("CLASS_ID").Value) Then
                        ' CLASS_ID and the subject fields are passed through
                        ' RemoveIllegalXMLCharacters before being assigned as inner XML. A null
                        ' value clears the element so the previous qualification's value does not
                        ' carry over.
                        CopyQU.GetElementsByTagName("ClassOfDegree")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(m_rstPNLEMPQUA.Fields("CLASS_ID").Value.trim.ToString))
                    Else
                        CopyQU.GetElementsByTagName("ClassOfDegree")(0).InnerXml = ""
                    End If
                    If Not IsDBNull(m_rstPNLEMPQUA.Fields("SUBJ1_ID").Value) Then
                        CopyQU.GetElementsByTagName("QualificationSubject")(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(m_rstPNLEMPQUA.Fields("SUBJ1_ID").Value.trim.ToString))
                    Else
                        CopyQU.GetElementsByTagName("QualificationSubject")(0).InnerXml = ""
                    End If
                    If Not IsDBNull(m_rstPNLEMPQUA.Fields("SUBJ2_ID").Value) Then
                        ' The template must contain at least two QualificationSubject elements.
                        ' The first and second subjects fill them in document order.
                        CopyQU.GetElementsByTagName("QualificationSubject")(1).InnerXml = fncTrim(RemoveIllegalXMLCharacters(m_rstPNLEMPQUA.Fields("SUBJ2_ID").Value.trim.ToString))
                    Else
                        CopyQU.GetElementsByTagName("QualificationSubject")(1).InnerXml = ""
                    End If
                    ' The template is deep-cloned, so each appended qualification keeps the values
                    ' written for its own row.
                    CopyHR.GetElementsByTagName("Qualifications")(0).AppendChild(CopyQU.CloneNode(True))
                End If
                m_rstPNLEMPQUA.MoveNext()
            End While

            gsubCloseRecordSet(m_rstPNLEMPQUA)

        Catch ex As Exception
            ' The message names the employee being processed. Any qualifications already appended
            ' before the error stay in the document.
            MsgBox("There was an error processing the Qualifications.  The current employee is: " & rsPNLEMPMST.Fields("emp_id").Value.ToString & ".  The error detected was:  " & vbNewLine & ex.Message.ToString)
        End Try

    End Sub

End Class
