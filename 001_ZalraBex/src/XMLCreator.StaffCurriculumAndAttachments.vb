' Builds the staff records of a school workforce census XML message from ADODB recordsets, and
' stores a generated census report as an attachment on an employee. StaffUpdates finds one
' employee in a shared master recordset and fills a fresh deep copy of the blank staff template
' from that row and a per-employee extension query. When flagged, it hands that copy to the
' qualification, absence, curriculum and contract builders, then appends it under
' Message/SchoolWorkforceMembers. CurrUpdates adds curriculum children for the census year held in
' admcntrl. subAddToAttachments serialises an SWFCErrorReport, base64-encodes it and sends it in
' an UPDATES request, and the helper functions trim field values, make text XML-safe, format
' two-decimal numbers and look up field names.
Imports System.Text
Imports System.Xml
Imports System.IO
Imports ADODB
Imports JSLibrary.HRDataFunctions
Imports JSLibrary.HRGlobalVariables

Partial Public Class XMLCreator
    Implements IDisposable

    ''' <summary>
    ''' CopyHR is passed ByVal, so the filled template built here is local and is only visible to
    ''' the caller through what gets appended to doc; any exception ends this employee with a
    ''' message box instead of propagating.
    ''' </summary>
    Private Sub StaffUpdates(ByVal rsPNLEMPMSTHolder As Recordset, ByVal CopyHR As XmlElement, ByVal BlankHR As XmlElement, ByRef doc As XmlDocument, ByVal CopyQU As XmlElement, QUAFound As Boolean, ByVal CopyAB As XmlElement, ABSFound As Boolean, ByVal CopyCU As XmlElement, CURFound As Boolean, ByVal CopyCO As XmlElement, CONFound As Boolean, ByVal empid As String, ByVal CopyADDPAY As XmlElement)
        Dim rsPNLEMPMST As New ADODB.Recordset
        Try
            ' An empty holder returns at once, so nothing is appended for this employee.
            If rsPNLEMPMSTHolder.EOF Or rsPNLEMPMSTHolder.RecordCount < 1 Then Exit Sub
            ' Assignment shares the same Recordset object, so MoveFirst and Find also move the
            ' caller's cursor, and the recordset created on the line above is discarded.
            rsPNLEMPMST = rsPNLEMPMSTHolder
            rsPNLEMPMST.MoveFirst()
            ' Find scans forward from the first row; when no row matches, the cursor lands on EOF,
            ' which the next line catches, so an unknown empid adds no record.
            rsPNLEMPMST.Find("emp_id = '" & empid & "'", 0, ADODB.SearchDirectionEnum.adSearchForward)
            If rsPNLEMPMST.EOF Or rsPNLEMPMST.RecordCount < 1 Then Exit Sub
            'CloneNode is used because Clone causes a schema error and leads to invalid XML that will not open
            CopyHR = BlankHR.CloneNode(True)
            Dim strSQL As String = Nothing
            Dim hrRS As New ADODB.Recordset
            ' Quotes in emp_id are doubled for the SQL literal, and the variation is
            ' right-trimmed; a null emp_id leaves strSQL as Nothing.
            If IsDBNull(rsPNLEMPMST.Fields("emp_id").Value) = False Then strSQL = String.Format("select * from PNLEMPMSTX where (PNLEMPMSTX.emp_id='{0}' AND PNLEMPMSTX.variation_id='{1}')", fncTrim(rsPNLEMPMST.Fields("emp_id").Value).Replace("'", "''"), RTrim(VARIATION_ID()))

            Call gfncEnquiryRecordSet(strSQL, hrRS, "")
            ' The extension row gates both the teacher number here and the block further down;
            ' without it, those elements keep whatever the template holds.
            If hrRS.RecordCount > 0 Then

                'used for the error report.
                If errorRep = True Then
                    CopyHR.GetElementsByTagName("empid").Item(0).InnerXml = fncTrim(rsPNLEMPMST.Fields("emp_id").Value)
                End If

                If Not IsDBNull(hrRS.Fields("TEACH_NUMBER").Value) Then
                    ' Teacher numbers are left-padded to seven characters: "12345" becomes
                    ' "0012345", "123456" becomes "0123456", and any other length is written
                    ' unchanged.
                    If fncTrim(hrRS.Fields("TEACH_NUMBER").Value).Length = 5 Then
                        CopyHR.GetElementsByTagName("TeacherNumber").Item(0).InnerXml = "00" & fncTrim(hrRS.Fields("TEACH_NUMBER").Value)
                    ElseIf fncTrim(hrRS.Fields("TEACH_NUMBER").Value).Length = 6 Then
                        CopyHR.GetElementsByTagName("TeacherNumber").Item(0).InnerXml = "0" & fncTrim(hrRS.Fields("TEACH_NUMBER").Value)
                    Else
                        CopyHR.GetElementsByTagName("TeacherNumber").Item(0).InnerXml = fncTrim(hrRS.Fields("TEACH_NUMBER").Value)
                    End If
                End If
            End If

            ' The surname goes into the first PersonFamilyName element, while the previous name
            ' below uses the second one, so the template's element order matters.
            If IsDBNull(rsPNLEMPMST.Fields("surname").Value) = False Then CopyHR.GetElementsByTagName("PersonFamilyName").Item(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPNLEMPMST.Fields("surname").Value.ToString))
            If IsDBNull(rsPNLEMPMST.Fields("forename").Value) = False Then
                Dim strSplit() As String
                Dim Holder As Object
                ' Forenames are split on single spaces, so "Anne Marie" gives two parts, and two
                ' adjacent spaces would produce an empty part between them.
                strSplit = Split(rsPNLEMPMST.Fields("forename").Value, " ")
                If strSplit.GetLength(0) > 1 Then
                    ' PersonGivenName serves as a stamp: GivenName is emptied, then for each part
                    ' the stamp's text is set and a clone appended, so "Anne Marie" yields one
                    ' child holding "Anne" and one holding "Marie".
                    Holder = CopyHR.GetElementsByTagName("PersonGivenName").Item(0)
                    CopyHR.GetElementsByTagName("GivenName").Item(0).InnerText = strSplit(0)
                    CopyHR.GetElementsByTagName("GivenName").Item(0).RemoveAll()
                    For Each strPart As String In strSplit
                        Holder.InnerText = strPart
                        CopyHR.GetElementsByTagName("GivenName").Item(0).AppendChild(Holder.Clone)
                    Next
                Else
                    ' A single-word forename is written whole into PersonGivenName.
                    CopyHR.GetElementsByTagName("PersonGivenName").Item(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPNLEMPMST.Fields("forename").Value))
                End If
            End If

            If IsDBNull(rsPNLEMPMST.Fields("ni_number").Value) = False Then CopyHR.GetElementsByTagName("NINumber").Item(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPNLEMPMST.Fields("ni_number").Value))
            If IsDBNull(rsPNLEMPMST.Fields("sex_id").Value) = False Then
                ' Only "M" and "F" are copied; any other code clears Sex when IncludeBlank is set,
                ' and otherwise leaves the template value.
                If rsPNLEMPMST.Fields("sex_id").Value = "M" Then
                    CopyHR.GetElementsByTagName("Sex").Item(0).InnerXml = "M"
                ElseIf rsPNLEMPMST.Fields("sex_id").Value = "F" Then
                    CopyHR.GetElementsByTagName("Sex").Item(0).InnerXml = "F"
                Else
                    If IncludeBlank = True Then CopyHR.GetElementsByTagName("Sex").Item(0).InnerXml = ""
                End If
            End If

            ' A non-empty prevname fills the second PersonFamilyName, and an empty string removes
            ' StaffDetails/FormerFamilyNames if it exists; a null prevname leaves the template
            ' untouched.
            If IsDBNull(rsPNLEMPMST.Fields("prevname").Value) = False Then
                If rsPNLEMPMST.Fields("prevname").Value <> "" Then
                    CopyHR.GetElementsByTagName("PersonFamilyName").Item(1).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPNLEMPMST.Fields("prevname").Value.ToString))
                Else
                    Dim PreviousName As XmlElement = CopyHR.SelectSingleNode("StaffDetails/FormerFamilyNames")
                    If Not PreviousName Is Nothing Then
                        CopyHR.SelectSingleNode("StaffDetails").RemoveChild(PreviousName)
                        CopyHR.RemoveAttribute("FormerFamilyNames")
                    End If
                End If
            End If

            ' fncTrim turns a Date into a short date string, which CDate parses back before it is
            ' written as yyyy-MM-dd.
            If IsDBNull(rsPNLEMPMST.Fields("date_birth").Value) = False Then CopyHR.GetElementsByTagName("PersonBirthDate").Item(0).InnerXml = CDate(fncTrim(rsPNLEMPMST.Fields("date_birth").Value)).ToString("yyyy-MM-dd")
            If IsDBNull(rsPNLEMPMST.Fields("eth_orig_id").Value) = False Then
                ' A blank ethnicity code becomes empty when IncludeBlank is set, and otherwise the
                ' literal "NOBT".
                If rsPNLEMPMST.Fields("eth_orig_id").Value.trim <> "" Then
                    CopyHR.GetElementsByTagName("Ethnicity").Item(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(rsPNLEMPMST.Fields("eth_orig_id").Value))
                Else
                    If IncludeBlank = True Then
                        CopyHR.GetElementsByTagName("Ethnicity").Item(0).InnerXml = ""
                    Else
                        CopyHR.GetElementsByTagName("Ethnicity").Item(0).InnerXml = "NOBT"
                    End If

                End If

            End If

            ' The remaining teaching fields come only from the extension row, so they are all
            ' skipped when that query found nothing.
            If hrRS.RecordCount > 0 Then
                ' Disability follows the same blank rule as ethnicity, but it triggers on a null
                ' field rather than on blank text.
                If IsDBNull(hrRS.Fields("DISAB_ID").Value) = False Then
                    CopyHR.GetElementsByTagName("Disability").Item(0).InnerXml = fncTrim(hrRS.Fields("DISAB_ID").Value)
                Else
                    If IncludeBlank = True Then
                        CopyHR.GetElementsByTagName("Disability").Item(0).InnerXml = ""
                    Else
                        CopyHR.GetElementsByTagName("Disability").Item(0).InnerXml = "NOBT"
                    End If

                End If
                If IsDBNull(hrRS.Fields("QTS_ID").Value) = False Then
                    CopyHR.GetElementsByTagName("QTS").Item(0).InnerXml = fncTrim(hrRS.Fields("QTS_ID").Value)
                Else
                    'Removed ability to add blank as permitted as per response from DfES.
                    CopyHR.GetElementsByTagName("QTS").Item(0).InnerXml = ""
                End If
                If IsDBNull(hrRS.Fields("QLTS_ID").Value) = False Then
                    CopyHR.GetElementsByTagName("QTLS").Item(0).InnerXml = fncTrim(hrRS.Fields("QLTS_ID").Value)
                Else
                    'Removed ability to add blank as permitted as per response from DfES.
                    CopyHR.GetElementsByTagName("QTLS").Item(0).InnerXml = ""
                End If

                ' A null EYTS is always written empty, whatever IncludeBlank says.
                If IsDBNull(hrRS.Fields("EYTS_ID").Value) = False Then
                    CopyHR.GetElementsByTagName("EYTS").Item(0).InnerXml = fncTrim(hrRS.Fields("EYTS_ID").Value)
                Else
                    CopyHR.GetElementsByTagName("EYTS").Item(0).InnerXml = ""
                End If
                ' A null HLTA becomes empty when IncludeBlank is set, and otherwise "0".
                If IsDBNull(hrRS.Fields("HLTA_ID").Value) = False Then
                    CopyHR.GetElementsByTagName("HLTAStatus").Item(0).InnerXml = fncTrim(hrRS.Fields("HLTA_ID").Value)
                Else
                    If IncludeBlank = True Then
                        CopyHR.GetElementsByTagName("HLTAStatus").Item(0).InnerXml = ""
                    Else
                        CopyHR.GetElementsByTagName("HLTAStatus").Item(0).InnerXml = "0"
                    End If

                End If
                ' QTSRoute is only overwritten when a value exists, so a null keeps the template
                ' content.
                If IsDBNull(hrRS.Fields("QTSR_ID").Value) = False Then CopyHR.GetElementsByTagName("QTSRoute").Item(0).InnerXml = fncTrim(hrRS.Fields("QTSR_ID").Value)
                If IsDBNull(hrRS.Fields("NQTS_ID").Value) = False Then
                    CopyHR.GetElementsByTagName("NewlyQualifiedTeacher").Item(0).InnerXml = fncTrim(hrRS.Fields("NQTS_ID").Value)
                Else
                    CopyHR.GetElementsByTagName("NewlyQualifiedTeacher").Item(0).InnerText = ""
                End If
                ' SLT is always written as lowercase "true" or "false" as interpreted by
                ' gfncBoolean, and a null gives "false".
                If IsDBNull(hrRS.Fields("SLT").Value) = False Then
                    'access field is boolean field so either true or false
                    If gfncBoolean(fncTrim(hrRS.Fields("SLT").Value)) = True Then
                        CopyHR.GetElementsByTagName("SLT").Item(0).InnerXml = "true"

                    Else
                        CopyHR.GetElementsByTagName("SLT").Item(0).InnerXml = "false"

                    End If
                Else
                    CopyHR.GetElementsByTagName("SLT").Item(0).InnerText = "false"
                End If
                ' The Field object itself is passed, so fncTrim skips its type checks and reaches
                ' the branch that reads item.Value and trims it.
                If Not IsDBNull(hrRS.Fields("DATE_START_AGE").Value) Then CopyHR.GetElementsByTagName("DateStartAge").Item(0).InnerXml = fncTrim(hrRS.Fields("DATE_START_AGE"))

            End If

            ' Each builder receives CopyHR, so its elements end up inside this employee's record
            ' before the record is appended below.
            If QUAFound = True Then QualUpdates(CopyQU, rsPNLEMPMST, CopyHR)
            If ABSFound = True Then AbsUpdates(rsPNLEMPMST, CopyAB, CopyHR)
            If CURFound = True Then CurrUpdates(rsPNLEMPMST, CopyCU, CopyHR)
            If CONFound = True Then ContractUpdates(CopyCO, rsPNLEMPMST, CopyHR, CopyADDPAY)

            ' A clone is appended, and the next line resets the local copy to a fresh template.
            If Not IsNothing(doc.SelectSingleNode("Message/SchoolWorkforceMembers")) Or Not IsNothing(CopyHR) Then doc.SelectSingleNode("Message/SchoolWorkforceMembers").AppendChild(CopyHR.Clone)
            CopyHR = BlankHR.CloneNode(True)

        Catch objError As Exception
            MsgBox("There was an error processing the staff personal details." & _
                   "  The current employee is: " & empid & _
                   ".  The error detected was:  " & vbNewLine & objError.Message.ToString(), MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' CopyCU is one reusable template: each row overwrites its fields and a deep clone is
    ''' appended, so a field that is null in a row keeps the value from the previous row.
    ''' </summary>
    Private Sub CurrUpdates(ByRef rsPNLEMPMST As Recordset, ByRef CopyCU As XmlElement, ByRef CopyHR As XmlElement)

        Dim strSQL As String = Nothing
        Dim hrRS As New ADODB.Recordset
        Try

            Dim rsApplicationData As New ADODB.Recordset
            Dim sql As String
            Dim currYear As String = ""
            ' The census year is read from the SWCYEAR parameter of the PAY module; if that lookup
            ' returns False, currYear stays empty and the curriculum query filters on an empty
            ' year.
            sql = String.Format("SELECT * FROM admcntrl WHERE variation_id = '{0}' AND module_id = '{1}' AND param_id = '{2}'", VARIATION_ID(), "PAY", "SWCYEAR")
            If gfncEnquiryRecordSet(sql, rsApplicationData, "") = True Then
                currYear = rsApplicationData.Fields("PARAM_VALUE").Value.ToString
            End If
            If IsDBNull(rsPNLEMPMST.Fields("emp_id").Value) = False Then strSQL = String.Format("select * from PNLEMPCURR where (PNLEMPCURR.emp_id='{0}' AND PNLEMPCURR.variation_id='{1}' AND PNLEMPCURR.CURR_YEAR='{2}')", fncTrim(rsPNLEMPMST.Fields("emp_id").Value).Replace("'", "''"), VARIATION_ID(), currYear.Replace("'", "''"))
            ' The rows are only read, and the recordset only closed, when gfncEnquiryRecordSet
            ' returns True.
            If gfncEnquiryRecordSet(strSQL, hrRS, "") = True Then
                Do While hrRS.EOF = False
                    ' Each row's EMP_ID is compared again with the master row before it
                    ' contributes an element.
                    If hrRS.Fields("EMP_ID").Value = rsPNLEMPMST.Fields("emp_id").Value Then
                        If IsDBNull(hrRS.Fields("CURR_SUBJ_ID").Value) = False Then CopyCU.GetElementsByTagName("Subject").Item(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(hrRS.Fields("CURR_SUBJ_ID").Value.ToString))
                        If IsDBNull(hrRS.Fields("CURR_HOURS").Value) = False Then CopyCU.GetElementsByTagName("SubjectHours").Item(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(hrRS.Fields("CURR_HOURS").Value.ToString))
                        If IsDBNull(hrRS.Fields("CURR_YEAR").Value) = False Then CopyCU.GetElementsByTagName("CensusYear").Item(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(hrRS.Fields("CURR_YEAR").Value.ToString))
                        If IsDBNull(hrRS.Fields("CURR_YEAR_ID").Value) = False Then
                            ' The stored year-group code "114" is written as the range "1 - 14";
                            ' every other code is copied unchanged.
                            If fncTrim(RemoveIllegalXMLCharacters(hrRS.Fields("CURR_YEAR_ID").Value.ToString)) = "114" Then
                                CopyCU.GetElementsByTagName("YearGroup").Item(0).InnerXml = "1 - 14"
                            Else
                                CopyCU.GetElementsByTagName("YearGroup").Item(0).InnerXml = fncTrim(RemoveIllegalXMLCharacters(hrRS.Fields("CURR_YEAR_ID").Value.ToString))
                            End If
                        End If
                        ' Cloning deeply lets the next row overwrite CopyCU without altering
                        ' elements already appended.
                        CopyHR.GetElementsByTagName("Curriculums").Item(0).AppendChild(CopyCU.CloneNode(True))
                    End If
                    hrRS.MoveNext()
                Loop
                Call gsubCloseRecordSet(hrRS)
            End If
        Catch objError As Exception
            MsgBox("There was an error processing the Curriculum data." & _
                   "  The current employee is: " & rsPNLEMPMST.Fields("emp_id").Value.ToString & _
                   ".  The error detected was:  " & vbNewLine & objError.Message.ToString(), MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' empID selects the employee that receives the attachment, and location both filters the
    ''' report and prefixes the attachment name.
    ''' </summary>
    Public Sub subAddToAttachments(Optional empID As String = "", Optional ByVal location As String = "", Optional ByVal vacancyPath As String = "", Optional ByVal agencyPath As String = "", Optional query As String = "", Optional includeBlanks As Boolean = True, Optional errorReport As Boolean = False)

        Dim reportObj As New SWFCErrorReport()
        Dim fileName As String = ""
        Dim fileString As String
        Dim strXML As String
        Dim memStream As MemoryStream

        ' If GetReportData leaves Report as Nothing, the whole upload is skipped silently.
        reportObj.GetReportData(location, query, includeBlanks, errorReport)

        If Not reportObj.Report Is Nothing Then

            reportObj.InterrogateReport()

            memStream = New MemoryStream()
            reportObj.Report.Save(memStream)

            Dim attachmentName As String = ""

            If location.Length < 1 Then
                ' The name is a timestamp formatted as month, day and two-digit year, then hours,
                ' minutes and seconds on a 24-hour clock, with " - " between the two halves.
                attachmentName = String.Format("{0:MMddyy - HHmmss}", DateTime.Now)
            Else

                attachmentName = Helper.GetLocationForOutput(location) & " " & String.Format("{0:MMddyy - HHmmss}", DateTime.Now)
            End If

            ' Base64 keeps the saved XML bytes intact inside the data element of the request
            ' payload.
            fileString = System.Convert.ToBase64String(memStream.ToArray())

            ' The attachment is named "<attachmentName> School Workforce Census.xml", with source
            ' WA and status ALL.
            strXML = String.Format("<items><item><name>{0} School Workforce Census.xml</name><description></description><type>XML</type>", attachmentName) & "<data>" & fileString & "</data><SOURCE_ID>WA</SOURCE_ID><STATUS_ID>ALL</STATUS_ID></item></items>"

            Dim xmlRequest As New JSLibrary.DrarovikXML(JSLibrary.GlobalEnvironment.mobjEnvironment)

            ' The request is built in order: StartRequest, then each argument, then Request, which
            ' sends it.
            xmlRequest.StartRequest("UPDATES")
            xmlRequest.AddRequestArg("OPTION", "SET_ATTACHMENTS")
            xmlRequest.AddRequestArg("ACTIVITY", "PNLEMPMST")
            xmlRequest.AddRequestArg("EMP_ID", empID)
            xmlRequest.AddRequestArg("ATTACHMENTS", strXML)
            xmlRequest.Request()

        End If


    End Sub

    ''' <summary>
    ''' fncTrim tests the input in order: Nothing or DBNull gives "", a Date gives its short date
    ''' string, a String is trimmed, and a Double is returned unchanged; anything else is read
    ''' through a late-bound Value property.
    ''' </summary>
    Public Function fncTrim(ByVal item As Object) As String
        'function to return trimmed value. If an io database field gets sent to the database then it will not update/insert it.
        If item Is Nothing Or IsDBNull(item) = True Then item = "" : Return item
        If TypeOf item Is Date Then item = item.ToShortDateString() : Return item
        If TypeOf item Is String Then item = item.Trim.ToString() : Return item
        ' The Double becomes a String only through the function's return type, so the current
        ' culture decides its text.
        If TypeOf item Is Double Then Return item

        Try
            ' This branch suits objects with a Value property, such as an ADODB Field; when the
            ' value has no Trim, for example a number, the Catch falls back to its ToString.
            item = item.Value.Trim.ToString()
        Catch ex As Exception
            item = item.Value.ToString()
        End Try

        Return item
    End Function

    ''' <summary>
    ''' Keeps only characters that XML 1.0 allows and escapes "&amp;", "&lt;" and "&gt;" as XML text,
    ''' because the result is assigned to InnerXml. A Char is 16 bits, so surrogate halves fail every range and
    ''' characters beyond U+FFFF are dropped.
    ''' </summary>
    Function RemoveIllegalXMLCharacters(ByVal Content As String) As String
        Dim NewString As New StringBuilder()
        ' Both Nothing and an empty string return an empty string before any filtering runs.
        If Content Is Nothing Then Return String.Empty
        If Content = String.Empty Then Return String.Empty
        For Each ch As Char In Content
            If (AscW(ch) = &H9 OrElse AscW(ch) = &HA OrElse AscW(ch) = &HD OrElse (AscW(ch) >= &H20 AndAlso AscW(ch) <= &HD7FF) OrElse (AscW(ch) >= &HE000 AndAlso AscW(ch) <= &HFFFD) OrElse (AscW(ch) >= &H10000 AndAlso AscW(ch) <= &H10FFFF)) Then
                NewString.Append(ch)
            End If
        Next
        ' Escaping runs after filtering, so the added entity text is never filtered.
        NewString = NewString.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")

        Return NewString.ToString()
    End Function

    ''' <summary>
    ''' Text that does not parse comes back unchanged with valid set False, and valid is never set
    ''' True here, so callers must start it True.
    ''' </summary>
    Private Function FormatDoubleTo2DP(ByVal value As String, Optional ByRef valid As Boolean = True) As String

        Dim dblHolder As Double = 0
        If Double.TryParse(value, dblHolder) = False Then
            valid = False
        Else
            ' After rounding to two places, a missing fraction gains ".00" and a one-digit
            ' fraction gains "0", so "4" becomes "4.00" and "3.5" becomes "3.50".
            value = Math.Round(CDbl(value), 2).ToString()
            If Not value.Contains(".") Then
                value = value & ".00"
            ElseIf value.Substring(value.IndexOf(".") + 1).Length < 2 Then
                value = value & "0"
            End If

        End If
        Return value
    End Function

    ' This function will check to see if a recordset contains a certain field name;
    ' If we cannot locate the field name in the recordset then it is cause NullReferenceExceptions.
    Private Function FieldExistsInRS(ByVal rs As Recordset, ByVal fieldName As String) As Boolean

        Dim field As ADODB.Field

        ' Both sides are upper-cased, so "emp_id" matches a field named "EMP_ID"; the scan returns
        ' on the first match, and False when none matches.
        fieldName = UCase(fieldName)

        For Each field In rs.Fields
            If UCase(field.Name) = fieldName Then
                Return True
            End If
        Next

        Return False

    End Function


End Class
