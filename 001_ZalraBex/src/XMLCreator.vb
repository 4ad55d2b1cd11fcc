Imports JSLibrary.HRGlobalVariables
Imports System.Xml
Imports JSLibrary.HRAccessFunctions
Imports JSLibrary.HRDataFunctions
Imports JSMessage
Imports System.IO

Partial Public Class XMLCreator
    Implements IDisposable

    Dim RefDate As New DateTime
    Dim ELocation As String = Nothing
    Dim IncludeBlank As Boolean = False
    Dim errorRep As Boolean = False

    ''' <summary>
    ''' record the employees that we have not got files updates for. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NotInReport As New Dictionary(Of String, String)

#Region " XML Creation "
    ' <summary>
    ' Adds the custom Information to the XML
    ' </summary>
    ' <remarks></remarks>
    Function Load(docLoc As Xml.XmlDocument, vacancyPath As String, agencyPath As String, Optional location As String = "", Optional query As String = "", Optional includeBlanks As Boolean = False, Optional errorReport As Boolean = False) As Xml.XmlDocument
        Dim doc As New Xml.XmlDocument
        Helper.SetRefDate(RefDate)
        IncludeBlank = includeBlanks
        errorRep = errorReport

        Dim blnAbsHistExists As Boolean = False
        Dim blnQualExists As Boolean = False
        Dim blnCurQualExists As Boolean = False
        Dim blnEmpsXExists As Boolean = False
        Dim blnHistExists As Boolean = False
        Dim blnLocsExists As Boolean = False
        Dim rsEMPS As New ADODB.Recordset
        Dim rsAbsHist As New ADODB.Recordset
        Dim rsEMPSX As New ADODB.Recordset
        Dim rsCurrHist As New ADODB.Recordset
        Dim rsQual As New ADODB.Recordset
        Dim rsPNLETHNIC As New ADODB.Recordset
        Dim rsHist As New ADODB.Recordset
        Dim rsLocs As New ADODB.Recordset
        Dim statement_query As String = Nothing

        Dim rsQuery As New ADODB.Recordset
        Dim STRSQL As String = Nothing
        Dim SQLStmt As String = Nothing

        If query <> "" And query IsNot Nothing Then
            statement_query = String.Format("Select statement from ADMSQL where query_id = '{0}'", query.Replace("'", "''"))
            If gfncEnquiryRecordSet(statement_query, rsQuery) = True Then
                rsQuery.MoveFirst()
                If IsDBNull(rsQuery.Fields("STATEMENT").Value) = False Then
                    SQLStmt = CType(rsQuery.Fields("STATEMENT").Value, String)
                End If 'isdbnull(rsQuery. 
                If SQLStmt <> "" And SQLStmt IsNot Nothing Then
                    If location <> "" And location IsNot Nothing Then
                        ELocation = location
                        ' PNLEMPHST is tested first, so a statement naming both tables is filtered
                        ' on the history location, not the master location.
                        If SQLStmt.ToUpper.Contains("PNLEMPHST") Then
                            If SQLStmt.ToUpper.IndexOf("WHERE") > -1 Then
                                ' Inserting at the index of the first WHERE plus 5 puts the
                                ' location test straight after that keyword and ends it with AND,
                                ' so the saved condition still applies. For example "... WHERE x =
                                ' 1" becomes "... WHERE PNLEMPHST.LOC_ID <list> AND x = 1".
                                SQLStmt = SQLStmt.Insert(SQLStmt.ToUpper.IndexOf("WHERE") + 5, String.Format(" PNLEMPHST.LOC_ID {0} AND ", Helper.LocationIn(location)))
                            Else
                                SQLStmt += String.Format(" WHERE PNLEMPHST.LOC_ID {0}", Helper.LocationIn(location))
                            End If
                        ElseIf SQLStmt.ToUpper.Contains("PNLEMPMST") Then
                            If SQLStmt.ToUpper.IndexOf("WHERE") > -1 Then
                                SQLStmt = SQLStmt.Insert(SQLStmt.ToUpper.IndexOf("WHERE") + 5, String.Format(" PNLEMPMST.LOC_ID {0} AND ", Helper.LocationIn(location)))
                            Else
                                SQLStmt += String.Format(" WHERE PNLEMPMST.LOC_ID {0}", Helper.LocationIn(location))
                            End If
                        End If
                    End If

                End If 'SQLSTMT <> "" AND SQLSTMT IsNot Nothing
            End If 'gfncEnquiryRecordSet
        ElseIf (location <> "" And location IsNot Nothing) Then
            ELocation = location
            SQLStmt = String.Format("select emp_id from PNLEMPMST WHERE PNLEMPMST.LOC_ID {0}", Helper.LocationIn(location))
        End If 'Query <> "" and query IsNot Nothing

        'Need to void employees who are not to be included in the xml. 

        Dim nonSelect As String = "where PNLEMPMST.emp_id in (select emp_id from PNLEMPMSTX where (PNLEMPMSTX.SUBMIT_SIR_RETURN is null or PNLEMPMSTX.SUBMIT_SIR_RETURN = 'T' or PNLEMPMSTX.SUBMIT_SIR_RETURN = 'Y'))"
        gsubAddSelection("PNLEMPMST", USER_ID, nonSelect)

        If SQLStmt IsNot Nothing Then
            ' If the saved statement never mentions EMP_ID, STRSQL stays Nothing.
            If SQLStmt <> "" And SQLStmt.ToUpper.Contains("EMP_ID") Then
                'Distinct employee list joined back to the header records so that all of them are included.
                STRSQL = String.Format("With QQ as ({0}), UV as (select DISTINCT(EMP_ID) from QQ) select * from PNLEMPMST RIGHT JOIN UV on PNLEMPMST.emp_id = UV.emp_id where PNLEMPMST.emp_id in (select emp_id from PNLEMPMSTX {1})", SQLStmt, nonSelect)
            End If ' SQLStmt <> "" And SQLStmt.ToUpper.Contains("EMP_ID")
        Else
            STRSQL = String.Format("select * from PNLEMPMST where emp_id in (select emp_id from PNLEMPMSTX {0})", nonSelect)
        End If 'SQLStmt IsNot Nothing

        ' Trim turns a Nothing location into an empty string before Occasionals and Agency use it.
        ELocation = Trim(ELocation)
        'Get a list of the leavers in the census year.
        Dim RSLeavers As New ADODB.Recordset
        ' These are employees at the chosen locations whose flag is F or N, and who have no leave
        ' date or left on or after one year before the reference date.
        Dim DateleftSTR As String = "select m.emp_id, forename, surname From pnlempmst m INNER Join PNLEMPMSTX x ON m.emp_id = x.emp_id Where m.variation_id = '{0}' And m.loc_id {1} And (date_left = '' or date_left is null or date_left >= '{2}') And (SUBMIT_SIR_RETURN = 'F' or SUBMIT_SIR_RETURN = 'N')"
        Dim variationId As String = JSLibrary.HRGlobalVariables.VARIATION_ID
        Dim LocationIN As String = Helper.LocationIn(location)
        ' The reference date less one year, in yyyy-MM-dd form for the SQL comparison.
        Dim Nexttocensus As String = RefDate.AddYears(-1).ToString("yyyy-MM-dd")
        Dim dateleftstr2 As String = String.Format(DateleftSTR, variationId, LocationIN, Nexttocensus)
        gsubAddSelection("PNLEMPMST", USER_ID, dateleftstr2)

        If gfncEnquiryRecordSet(dateleftstr2, RSLeavers) Then
            RSLeavers.MoveFirst()
            While Not RSLeavers.EOF
                'add the emp ID, forename and surname to the NotInReport dict list.
                NotInReport.Add(fncTrim(RSLeavers.Fields("emp_id").Value), String.Format("{0} {1}", fncTrim(RSLeavers.Fields("forename").Value), fncTrim(RSLeavers.Fields("surname").Value)))
                RSLeavers.MoveNext()
            End While 'not rsleavers.eof
        End If 'gfncEnquiryRecordSet

        Dim SqlSTMt1 As String = "select * from PNLEMPMSTX where (PNLEMPMSTX.SUBMIT_SIR_RETURN is null or PNLEMPMSTX.SUBMIT_SIR_RETURN = 'T' or PNLEMPMSTX.SUBMIT_SIR_RETURN = 'Y')"
        Dim SQLSTMT2 As String = "Select * from PNLEMPABS"
        Dim SQLSTMT3 As String = "Select * from PNLEMPCURR"
        Dim sqlstmt4 As String = "Select * from PNLEMPQUA"
        Dim SqlEthnic As String = "Select * from PNLETHNIC"
        Dim SQLSTMT5 As String = "Select * from PNLEMPHST where (PNLEMPHST.INCLUDE_SWC <> 'N' or PNLEMPHST.INCLUDE_SWC is null)"
        Dim SQLSTMT6 As String = "Select * from PNLLOCS"

        If gfncEnquiryRecordSet(SQLSTMT2, rsAbsHist) = True Then blnAbsHistExists = True
        If gfncEnquiryRecordSet(sqlstmt4, rsQual) = True Then blnQualExists = True
        gfncEnquiryRecordSet(SqlEthnic, rsPNLETHNIC)
        If gfncEnquiryRecordSet(SQLSTMT3, rsCurrHist) = True Then blnCurQualExists = True
        If gfncEnquiryRecordSet(SqlSTMt1, rsEMPSX) = True Then blnEmpsXExists = True
        If gfncEnquiryRecordSet(SQLSTMT5, rsHist) = True Then blnHistExists = True
        If gfncEnquiryRecordSet(SQLSTMT6, rsLocs) = True Then blnLocsExists = True
        Dim IDstoPass As List(Of String) = New List(Of String)

        If blnEmpsXExists Then
            rsEMPSX.MoveFirst()
            While Not rsEMPSX.EOF
                IDstoPass.Add(fncTrim(rsEMPSX.Fields("emp_id").Value))
                rsEMPSX.MoveNext()
            End While
            ' Rewound so the Find calls in the staff loop start from the first row.
            rsEMPSX.MoveFirst()
        End If

        'RESET THE DATASET
        doc = docLoc.Clone

        'Make any Header updates
        HeadUpdates(doc)

        ' These prototypes must be cloned before the containers are emptied below. Each tag must
        ' exist in the template, or Item(0) is Nothing and Clone throws.
        Dim CurElement As XmlElement = CType(doc.GetElementsByTagName("Curriculum").Item(0).Clone, XmlElement)
        Dim QualElement As XmlElement = CType(doc.GetElementsByTagName("Qualification").Item(0).Clone, XmlElement)
        Dim AbsElement As XmlElement = CType(doc.GetElementsByTagName("Absence").Item(0).Clone, XmlElement)
        Dim EmpElement As XmlElement = CType(doc.GetElementsByTagName("SchoolWorkforceMember").Item(0).Clone, XmlElement)
        Dim CoSElement As XmlElement = CType(doc.GetElementsByTagName("ContractOrService").Item(0).Clone, XmlElement)
        Dim VacElement As XmlElement = CType(doc.GetElementsByTagName("Vacancy").Item(0).Clone, XmlElement)
        Dim AGTopElement As XmlElement = CType(doc.GetElementsByTagName("AgencyTPsupportCount").Item(0).Clone, XmlElement)
        Dim OCCTopElement As XmlElement = CType(doc.GetElementsByTagName("Occasionals").Item(0).Clone, XmlElement)


        ' Cloned before AdditionalPayments is emptied below, so one payment prototype survives.
        Dim AdPayEle As Xml.XmlElement = CType(CoSElement.GetElementsByTagName("AdditionalPayment").Item(0).Clone, XmlElement)
        doc.GetElementsByTagName("Vacancies").Item(0).RemoveAll()
        doc.GetElementsByTagName("AgencyTPsupport").Item(0).RemoveAll()
        doc.GetElementsByTagName("StaffInformation").Item(0).RemoveAll()

        ' then add it here if the bool is set.
        If errorRep Then
            ' Added before Empelenew is cloned below, so the clone carries the empid element as
            ' well.
            Dim tmp1 As Xml.XmlElement = doc.CreateElement("empid")
            EmpElement.AppendChild(tmp1)
        End If


        'Add vacancy data
        If vacancyPath <> "" Then
            VacancyUpdates(doc, VacElement, vacancyPath)
        End If

        'Add Agency
        If agencyPath <> "" Then
            AgencyUpdates(doc, AGTopElement, agencyPath)
        End If

        If blnLocsExists Then
            'move the db cursor to the first record before running the Occasionals Updates
            rsLocs.MoveFirst()
            ' This runs after Agency, so within StaffInformation the AgencyTPsupport node comes
            ' before the occasionals nodes.
            OccasionalsUpdates(doc, OCCTopElement, rsLocs)

        End If


        Dim temp As Xml.XmlNode = CoSElement.SelectSingleNode("Roles/Role/RoleLevelDetails")
        If temp IsNot Nothing Then
            temp.ParentNode.RemoveChild(temp)
        End If

        ' The template must contain Message/LA. Otherwise the node passed to RemoveChild is
        ' Nothing and the call throws.
        doc.SelectSingleNode("Message").RemoveChild(doc.SelectSingleNode("Message/LA"))
        EmpElement.GetElementsByTagName("Absences")(0).RemoveAll()
        EmpElement.GetElementsByTagName("Curriculums").Item(0).RemoveAll()
        EmpElement.GetElementsByTagName("Qualifications").Item(0).RemoveAll()
        EmpElement.GetElementsByTagName("Curriculums").Item(0).RemoveAll()
        EmpElement.GetElementsByTagName("ContractOrServiceGroup").Item(0).RemoveAll()
        ' Cloned after the child containers are emptied, so this is a member shell with no
        ' absences, qualifications, curriculum or contracts.
        Dim Empelenew As Xml.XmlElement = CType(EmpElement.CloneNode(True), XmlElement)
        doc.GetElementsByTagName("SchoolWorkforceMembers").Item(0).RemoveAll()
        CoSElement.GetElementsByTagName("AdditionalPayments").Item(0).RemoveAll()


        'Import staff information
        If gfncEnquiryRecordSet((STRSQL), rsEMPS) = True Then
            rsEMPS.MoveFirst()
            Dim validEMP As Boolean = True
            If blnAbsHistExists Then
                rsAbsHist.MoveFirst()
            End If
            While Not rsEMPS.EOF

                validEMP = True

                'Staff that are not in PNLEMPMSTX are filtered out by the employee ID list below.
                If blnEmpsXExists Then
                    rsEMPSX.Find("emp_id = '" & fncTrim(rsEMPS.Fields("emp_id").Value) & "'")
                    If rsEMPSX.BOF Or rsEMPSX.EOF Then
                    Else
                    End If
                    ' ADO Find searches forward from the current row, so the cursor is rewound for
                    ' the next employee.
                    rsEMPSX.MoveFirst()
                End If 'blnEmpsXExists

                If fncTrim(rsEMPS.Fields("emp_id").Value).Contains("DEBUGEMP") Then
                    MsgBox("The employee is next")
                End If


                '***START new date range check code.***
                'Employees who started after the reference date or left before the start of the census year are not added to the new XML.
                If IsDBNull(rsEMPS.Fields("date_start").Value) = False Then
                    If doc.GetElementsByTagName("Year")(0).InnerXml <> "" Then
                        Dim RefDateObj As New DateTime
                        ' If ReferenceDate does not parse, the start-date check is skipped and the
                        ' employee stays valid.
                        If DateTime.TryParse(doc.GetElementsByTagName("ReferenceDate")(0).InnerXml, RefDateObj) Then
                            If fncTrim(rsEMPS.Fields("emp_id").Value).Contains("DEBUGEMP") Then
                                MsgBox("The first if statement is true")
                            End If

                            ' A start date equal to the reference date still counts.
                            If CDate(rsEMPS.Fields("date_start").Value) <= CDate(doc.GetElementsByTagName("ReferenceDate")(0).InnerXml) Then
                                If fncTrim(rsEMPS.Fields("emp_id").Value).Contains("DEBUGEMP") Then
                                    MsgBox("The second if statement is true")
                                End If
                            Else
                                validEMP = False
                            End If
                        End If 'DateTime.TryParse
                    Else ' Add else to cover blank returns i.e PSR
                        validEMP = False
                    End If 'If doc.Get..
                Else 'if isdbnull...
                    validEMP = False
                End If 'isdbnull date start

                If validEMP Then
                    If fncTrim(rsEMPS.Fields("emp_id").Value).Contains("DEBUGEMP") Then
                        MsgBox("pass first check")
                    End If

                    'Leavers must have left after the 1st September of the previous year.
                    If fncTrim(rsEMPS.Fields("date_left").Value) <> "" Then
                        ' A null or empty date_left means no leave date, as in the leavers query;
                        ' anything else must be a parseable date.
                        Dim DateLeft As DateTime = DateTime.Parse(CStr(rsEMPS.Fields("date_left").Value))
                        Dim CensusStart As String = "01/09/"
                        ' Read day first whatever the culture, so "01/09/" is 1 September. The
                        ' test is strictly after, so a reference date in year N excludes anyone
                        ' who left on or before 01/09/(N-1).
                        If DateLeft > DateTime.ParseExact(CensusStart & (RefDate.Year - 1).ToString, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture) Then
                            validEMP = True
                        Else
                            validEMP = False
                        End If
                    End If 'isdbnull date left
                    '***END new Date range check code.***

                    If validEMP Then
                        If fncTrim(rsEMPS.Fields("emp_id").Value).Contains("DEBUGEMP") Then
                            MsgBox("pass second check")
                        End If

                        ' An employee missing from PNLEMPMSTX, or whose flag is F or N, is not in
                        ' IDstoPass and is skipped.
                        If Not IDstoPass.Contains(fncTrim(rsEMPS.Fields("emp_id").Value)) Then
                            ' we only work with the list of employees verified by the PNLEMPMSTX selection. 
                            validEMP = False

                        Else
                            If fncTrim(rsEMPS.Fields("emp_id").Value).Contains("DEBUGEMP") Then
                                MsgBox("pass third check, boolvaid is" & validEMP.ToString)
                            End If
                            If validEMP Then
                                StaffUpdates(rsEMPS, EmpElement, Empelenew, doc, QualElement, blnQualExists, AbsElement, blnAbsHistExists, CurElement, blnCurQualExists, CoSElement, blnHistExists, RTrim(rsEMPS.Fields("emp_id").Value.ToString), AdPayEle)
                            End If
                        End If 'If IDstoPass...
                    End If
                End If 'If validEMP = True

                rsEMPS.MoveNext()
            End While

            gsubCloseRecordSet(rsEMPS)

            'Remove blank nodes
            If Not IncludeBlank Then
                ' The XPath matches elements with no child nodes at all, so an element holding
                ' only attributes is also removed. The list is taken once, so a parent emptied by
                ' these removals stays: <A><B/></A> becomes <A/>.
                Dim nodeList As Xml.XmlNodeList = doc.SelectNodes("//*[not(node())]") 'thinks everything is an element
                For x As Integer = 0 To nodeList.Count - 1
                    nodeList(x).ParentNode.RemoveChild(nodeList(x))
                Next
            End If

            Load = doc
        Else
            ' No staff result means the caller gets Nothing, and the vacancy, agency and
            ' occasionals work done above is discarded.
            Load = Nothing
        End If
        For Each rs As ADODB.Recordset In {rsAbsHist, rsQual, rsPNLETHNIC, rsCurrHist, rsEMPSX, rsHist, rsLocs, rsQuery, RSLeavers}
            gsubCloseRecordSet(rs)
        Next

    End Function

    Sub OccasionalsUpdates(ByRef doc As Xml.XmlDocument, ByRef CopyOC As XmlElement, ByRef rsPNLLOCS As ADODB.Recordset)
        Try
            ' The recordset passed in is overwritten by this query, limited to the chosen
            ' locations and the current variation.
            Dim STRSQL As String = String.Format("Select * from PNLLOCS where code_id {0} and variation_id = '{1}'", Helper.LocationIn(ELocation), RTrim(VARIATION_ID))

            If gfncEnquiryRecordSet(STRSQL, rsPNLLOCS) = True Then
                rsPNLLOCS.MoveFirst()
                While Not rsPNLLOCS.EOF
                    If Helper.LocationMatch(ELocation, RTrim(CStr(rsPNLLOCS.Fields("code_id").Value))) Then
                        'Occasional QTS
                        If Not IsDBNull(rsPNLLOCS.Fields("OCC_QTS").Value) Then
                            ' CopyOC is reused for every matching location. Each location appends
                            ' its own clone, and a null count becomes "0".
                            CopyOC.GetElementsByTagName("OccasionalsQTS").Item(0).InnerText = CType(rsPNLLOCS.Fields("OCC_QTS").Value, String)
                        Else
                            CopyOC.GetElementsByTagName("OccasionalsQTS").Item(0).InnerXml = "0"
                        End If
                        'Occasional Not QTS
                        If Not IsDBNull(rsPNLLOCS.Fields("OCC_NOTQTS").Value) Then
                            CopyOC.GetElementsByTagName("OccasionalsNOTQTS").Item(0).InnerText = CType(rsPNLLOCS.Fields("OCC_NOTQTS").Value, String)
                        Else
                            CopyOC.GetElementsByTagName("OccasionalsNOTQTS").Item(0).InnerXml = "0"
                        End If

                        'Occasional unknown 
                        If Not IsDBNull(rsPNLLOCS.Fields("OCC_NOTKNWN").Value) Then
                            CopyOC.GetElementsByTagName("OccasionalsNOTKNWN").Item(0).InnerText = CType(rsPNLLOCS.Fields("OCC_NOTKNWN").Value, String)
                        Else
                            CopyOC.GetElementsByTagName("OccasionalsNOTKNWN").Item(0).InnerXml = "0"
                        End If

                        If CopyOC.InnerText <> "" And CopyOC.InnerText IsNot Nothing Then
                            doc.GetElementsByTagName("StaffInformation").Item(0).AppendChild(CopyOC.CloneNode(True))
                        End If

                        ' LEA and Estab are overwritten for each matching location, so the last
                        ' match sets them.
                        If Not IsDBNull(rsPNLLOCS.Fields("LA_NUMBER").Value) Then
                            doc.GetElementsByTagName("LEA").Item(0).InnerText = CType(rsPNLLOCS.Fields("LA_NUMBER").Value, String)
                        End If

                        If Not IsDBNull(rsPNLLOCS.Fields("ESTABLISHMENT").Value) Then
                            If (rsPNLLOCS.Fields("ESTABLISHMENT").Value).ToString.Length > 0 Then
                                doc.GetElementsByTagName("Estab").Item(0).InnerText = CType(rsPNLLOCS.Fields("ESTABLISHMENT").Value, String)
                            End If
                        End If

                    End If
                    rsPNLLOCS.MoveNext()
                End While

            Else
                If doc.GetElementsByTagName("Occasionals").Item(0) IsNot Nothing Then
                    'If there are no occasionals records then remove the occasionals node.
                    doc.GetElementsByTagName("Occasionals").Item(0).RemoveAll()
                End If
            End If

        Catch ex As Exception
            ' Errors are reported and swallowed, so Load carries on with whatever occasionals were
            ' already appended.
            MsgBox("There was an error processing the Occasionals.  The error detected was: " & vbCrLf & ex.Message.ToString)
        End Try
    End Sub

    Sub AgencyUpdates(ByRef doc As Xml.XmlDocument, ByRef CopyAG As XmlElement, agencyFile As String)
        Dim sr As StreamReader

        Try
            ' An unreadable file is reported and the return gets no agency data.
            sr = New StreamReader(agencyFile)
        Catch ex As Exception
            JSMessage.CallHandler.JSMsg(ErrorCode.ErrorCodes.SIR_ErrorReadingFile, "There was an issue retrieving the Agency data.  Please check the file and try again", "Error in Agency data", "Error in Agency data", Nothing, Nothing)
            Exit Sub
        End Try

        Dim sColumns As String
        'first row contains column names.
        sColumns = sr.ReadLine() & ""
        ' The header row only sets the column count. The names are ignored, so the columns get the
        ' default names Column1, Column2 and so on. An empty file gives an empty header and no
        ' rows.
        Dim headers As String() = sColumns.Split(","c)
        'Create the datatable.
        Dim dt As New DataTable()
        'create the columns in the table, one for each heading given.
        For Each column In headers
            dt.Columns.Add(New DataColumn())
        Next

        'read all the way to the end of the flat file.
        While True
            sColumns = sr.ReadLine()
            ' ReadLine returns Nothing at end of file, which VB compares equal to String.Empty.
            ' Reading also stops at the first blank line.
            If sColumns = String.Empty Then
                Exit While
            End If
            Dim newRow As DataRow = dt.NewRow()
            ' This is a plain comma split with no quoting. Fields beyond the header count, such as
            ' after a trailing comma, are dropped. Missing trailing fields are left DBNull.
            newRow.ItemArray = sColumns.Split(","c).Take(dt.Columns.Count).ToArray()
            dt.Rows.Add(newRow)
        End While
        sr.Close()

        Try
            'loop through the datatable created above.
            Dim blnAGTExist As Boolean = False
            If dt.Rows.Count > 0 Then
                blnAGTExist = True
            End If

            If blnAGTExist Then

                Dim AGENCYLIST As DataRow()
                Dim AgencyElement As XmlNode
                ' Column1 is the first CSV field. The same location fragment serves as a DataTable
                ' filter, so it must parse in both syntaxes.
                Dim sql As String = String.Format("Column1 {0}", Helper.LocationIn(ELocation))

                AGENCYLIST = dt.Select(sql)

                If AGENCYLIST.Length > 0 Then
                    ' The AgencyTPsupport container is created only when at least one row matches
                    ' the chosen locations.
                    AgencyElement = doc.CreateElement("AgencyTPsupport")
                    doc.SelectSingleNode("Message/School/StaffInformation").AppendChild(AgencyElement)

                    For Each AgencyRow As DataRow In AGENCYLIST
                        If Not IsDBNull(AgencyRow(1)) Then  'AgencyRow(1) is AgencyTPsupportCategory in spreadsheet
                            CopyAG.GetElementsByTagName("AgencyTPsupportCategory").Item(0).InnerText = fncTrim(AgencyRow(1))
                        Else
                            ' An empty element here is removed by the blank-node pass unless
                            ' blanks are included.
                            CopyAG.GetElementsByTagName("AgencyTPsupportCategory").Item(0).InnerXml = ""
                        End If

                        If Not IsDBNull(AgencyRow(2)) Then 'AgencyRow(2) is SupHeadCount in spreadsheet
                            CopyAG.GetElementsByTagName("SupHeadCount").Item(0).InnerText = fncTrim(AgencyRow(2))
                        Else
                            CopyAG.GetElementsByTagName("SupHeadCount").Item(0).InnerXml = ""
                        End If
                        doc.SelectSingleNode("Message/School/StaffInformation/AgencyTPsupport").AppendChild(CopyAG.CloneNode(True))
                    Next
                End If
            End If

        Catch ex As Exception
            ' alert the user that the agency data could not be processed.
            JSMessage.CallHandler.JSMsg(ErrorCode.ErrorCodes.SIR_ErrorReadingFile, "There was an issue retrieving the Agency data.  Please check the file and try again", "Error in Agency data", "Error in Agency data", Nothing, Nothing)
            MsgBox("There was an error processing the Agency Data.  The error detected was: " & vbCrLf & ex.Message.ToString)
        End Try


    End Sub


#End Region

End Class
