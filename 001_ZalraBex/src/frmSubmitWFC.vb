' Collects the options for a School Workforce Census run and writes either one XML return per
' location or one combined return for the checked locations into a chosen folder. Checking rows in
' ListView1 rebuilds the comma-separated SelectedLocations string. btnSubmit_Click checks that
' string against the PNLLOCS establishment numbers, then passes it to XMLCreator.Load through
' GetReturnDoc, together with the embedded WFC.xml template, the two CSV paths and the qualifying
' query code. Each returned document has several working elements stripped by CleanseSubmissionXml
' before it is saved. The query code and the two CSV paths are stored as UK/ADM parameters when
' picked, reloaded by subActivate on load and blanked by ClearingTheFields on close.
Imports System.Xml
Imports JSLibrary

Public Class frmSubmitWFC

    ''' <summary>
    ''' Comma-joined code_id values of the checked rows, for example "A01,B02". It is rebuilt on
    ''' every ItemChecked event and is empty when nothing is checked, which btnSubmit_Click treats
    ''' as "process every location separately".
    ''' </summary>
    Private SelectedLocations As String = ""
    ''' <summary>
    ''' Set while UpdateRowSelection changes Checked or Selected itself, so the ItemChecked and
    ''' SelectedIndexChanged events raised by those changes do not call UpdateRowSelection again.
    ''' </summary>
    Private blUpdatingRowSelection As Boolean = False

    Public Sub New()
        InitializeComponent()

        ' Runs after InitializeComponent because it adds columns and rows to ListView1, which must
        ' already exist.
        PopulateLocationList()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFindFile_Click(sender As Object, e As EventArgs) Handles btnFindFile.Click
        Dim fdd As New FolderBrowserDialog
        ' The dialog result is not examined, so whatever SelectedPath holds after the dialog
        ' closes is copied into the text box.
        fdd.ShowDialog()
        Dim fold = fdd.SelectedPath
        txtFileResult.Text = fold
    End Sub

    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        Try
            ' The JSMsg return value is cast to Form and its DialogResult read. Only No aborts, so
            ' any other result carries on with the run.
            Dim msRes = CType(JSMessage.CallHandler.JSMsg(JSMessage.ErrorCode.ErrorCodes.HRYesNoQuestion, "Are you sure you wish to run this report?", "Produce School Workforce Census Report", "Please Confirm", Nothing, Nothing), Form)
            If msRes.DialogResult = DialogResult.No Then
                Exit Sub
            End If

            ' The establishment check applies only when locations are checked; with none checked,
            ' each location gets its own file and no alignment is needed. A comma in the string
            ' means more than one code was checked, which picks the wording of the message.
            If SelectedLocations <> "" AndAlso Not VerifyLocationEstablishmentsAlign() Then
                If SelectedLocations.Contains(",") Then
                    JSMessage.CallHandler.JSMsg(JSMessage.ErrorCode.ErrorCodes.HRTypeError, "Please ensure multiple selected locations relate to one establishment number, or that only 1 location has an establishment number", "Establishment mismatch", "Configuration Error", Nothing, Nothing)
                Else
                    JSMessage.CallHandler.JSMsg(JSMessage.ErrorCode.ErrorCodes.HRTypeError, "Please ensure selected location has an establishment number", "Establishment mismatch", "Configuration Error", Nothing, Nothing)
                End If
                Exit Sub
            End If

            Dim strPath As String
            Dim xmlTemplate As New XmlDocument
            Dim xmlDoc As New XmlDocument
            Dim res As String

            Dim asm = Me.GetType().Assembly
            ' The template is an embedded resource of this assembly. If the name does not match,
            ' the stream is Nothing, the StreamReader constructor throws, and the Catch below
            ' reports it.
            Using sr As New IO.StreamReader(asm.GetManifestResourceStream("ZalraBex.WFC.xml"))
                res = sr.ReadToEnd
            End Using
            xmlTemplate.LoadXml(res)

            ' The folder must be non-empty and must exist. Either failure shows the HRInvalidPath
            ' message and nothing is written.
            If Not txtFileResult.Text = String.Empty Then
                If IO.Directory.Exists(txtFileResult.Text) Then
                    strPath = txtFileResult.Text
                    Me.ObjStatusLabel.Text = "Process running ..."
                    If txtFileResult.Text.Trim.Length = 0 Then
                        Me.ObjStatusLabel.Text = "Please enter/browse to the destination folder"
                        Exit Sub
                    End If

                    ' With no selection, every PNLLOCS row of the variation is processed and each
                    ' file is named by its code_id.
                    If SelectedLocations = "" Then
                        Dim sql As String = "Select code_id, description from pnllocs where variation_id = ?"
                        Dim lRes As New Dictionary(Of String, String)
                        ' The OleDb command uses a positional "?" marker, so only the order of the
                        ' parameter matters. Rows fill lRes as code_id to description; a duplicate
                        ' code_id would make Dictionary.Add throw and end the whole run in the
                        ' Catch.
                        Using cn As New OleDb.OleDbConnection(mobjEnvironment.ConnectionString), cmd As New OleDb.OleDbCommand(sql, cn)
                            cmd.Parameters.Add("@VARIATION_ID", OleDb.OleDbType.VarChar, 10, "VARIATION_ID").Value = HRGlobalVariables.VARIATION_ID
                            For Each row As DataRow In DBOperations.Select(cmd).Rows : lRes.Add(row(0), row(1)) : Next
                        End Using
                        Dim schList As New List(Of String)
                        For Each ownerID In lRes.Keys
                            ' Each location gets its own document. A Nothing result sets the error
                            ' status, but the loop continues and the status is overwritten after
                            ' it, so only schList decides the final message. For example, with A,
                            ' B and C where B returns Nothing, the status reads "Process Completed
                            ' Successfully for - descA,descC".
                            xmlDoc = GetReturnDoc(xmlTemplate, Me.txtVacPath.Text, Me.TxtAgencyPath.Text, ownerID, lblQualQuery.Tag)
                            If xmlDoc IsNot Nothing Then
                                schList.Add(lRes(ownerID))
                                CleanseSubmissionXml(xmlDoc)
                                ' Gives, for example, "<folder>\A01 - School Workforce
                                ' Census.xml"; XmlDocument.Save replaces any existing file of that
                                ' name.
                                xmlDoc.Save(strPath + String.Format("\{0} - School Workforce Census.xml", ownerID))
                            Else
                                Me.ObjStatusLabel.Text = "Error Completing Process / No Data"
                            End If
                        Next
                        If schList.Count > 0 Then
                            Me.ObjStatusLabel.Text = String.Format("Process Completed Successfully for - {0}", String.Join(",", schList.ToArray))
                        Else
                            Me.ObjStatusLabel.Text = "Error Completing Process / No Data"
                        End If
                    Else
                        ' All checked codes go into a single call and produce one combined
                        ' document, whose file name comes from Helper.GetLocationForOutput applied
                        ' to the whole list.
                        xmlDoc = GetReturnDoc(xmlTemplate, Me.txtVacPath.Text, Me.TxtAgencyPath.Text, SelectedLocations, lblQualQuery.Tag)
                        If xmlDoc IsNot Nothing Then
                            CleanseSubmissionXml(xmlDoc)
                            xmlDoc.Save(strPath + String.Format("\{0} - School Workforce Census.xml", Helper.GetLocationForOutput(SelectedLocations)))
                            Me.ObjStatusLabel.Text = "Process Completed Successfully"
                        Else
                            Me.ObjStatusLabel.Text = "Error Completing Process / No Data"
                        End If

                    End If
                Else
                    JSMessage.CallHandler.JSMsg(JSMessage.ErrorCode.ErrorCodes.HRInvalidPath, "", "", "", Nothing, Nothing)

                End If
            Else
                JSMessage.CallHandler.JSMsg(JSMessage.ErrorCode.ErrorCodes.HRInvalidPath, "", "", "", Nothing, Nothing)
            End If
        Catch ex As Exception
            ' Any exception from the steps above, including template loading, database access or
            ' saving, ends up here, and the full exception text is shown.
            Me.ObjStatusLabel.Text = "Error ..."
            JSMessage.CallHandler.JSMsg(JSMessage.ErrorCode.ErrorCodes.HRTypeError, ex.ToString, "Error Creating SWFC report", "Error", Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when at least one checked row found in PNLLOCS has a non-blank
    ''' establishment number and every non-blank number is the same. Rows with a null or blank
    ''' ESTABLISHMENT are skipped rather than failing. For example, A01=1234 with B02 null gives
    ''' True, and A01=1234 with B02=5678 gives False. No matching rows, or a failed enquiry, gives
    ''' False.
    ''' </summary>
    Private Function VerifyLocationEstablishmentsAlign() As Boolean
        Dim rs As ADODB.Recordset
        ' Helper.LocationIn supplies the IN clause for the checked codes. The variation id is
        ' right-trimmed and its quotes are doubled before it is embedded in the SQL text.
        Dim sqlVal As String = $"Select * from PNLLOCS where code_id {Helper.LocationIn(SelectedLocations)} and variation_id = '{Replace(RTrim(HRGlobalVariables.VARIATION_ID), "'", "''")}'"
        Dim estFirst As String = ""
        Dim estThis As String = ""
        Dim blReturn As Boolean = False

        If HRDataFunctions.gfncEnquiryRecordSet(sqlVal, rs, "") Then
            rs.MoveFirst()
            While Not rs.EOF
                ' Besides the SQL filter, each row's trimmed code is matched again against the
                ' selection with Helper.LocationMatch.
                If Helper.LocationMatch(SelectedLocations, RTrim(rs.Fields("code_id").Value)) AndAlso Not IsDBNull(rs.Fields("ESTABLISHMENT").Value) Then
                    estThis = rs.Fields("ESTABLISHMENT").Value.Trim
                    If estThis.Length > 0 Then
                        ' The first non-blank number becomes the reference, and each later row
                        ' with the same number keeps the result True.
                        If estFirst.Length = 0 Or estFirst = estThis Then
                            estFirst = estThis
                            blReturn = True
                        End If

                        ' A different number sets False and stops reading, so one mismatch
                        ' anywhere outweighs all earlier matches.
                        If estFirst.Length > 0 And estThis.Length > 0 And estFirst <> estThis Then
                            blReturn = False
                            Exit While
                        End If
                    End If
                End If
                rs.MoveNext()
            End While
        End If

        Return blReturn
    End Function

    ''' <summary>
    ''' Blanks each of the three stored parameters that currently has a value, so the next opening
    ''' of the form starts with no query or CSV paths. Only the query label is cleared on screen.
    ''' </summary>
    Private Sub ClearingTheFields()
        Dim strSearchText As String = "UK"
        Dim strSearchCategory As String = "ADM"
        Dim strParamID As String = "SWFCQUERY"
        Dim strDefault As String = ""
        Dim ParameterItem As String = ""


        ParameterItem = JSLibrary.HRDataFunctions.gGetParameter(strSearchText, strSearchCategory, strParamID, strDefault, "")
        If ParameterItem <> String.Empty Then
            lblQualQuery.Text = ""
            JSLibrary.HRDataFunctions.gSetParameter("UK", "ADM", "SWFCQUERY", "")
        End If


        Dim strSearchText2 As String = "UK"
        Dim strSearchCategory2 As String = "ADM"
        Dim strParamID2 As String = "SWFCVACPATH"
        Dim strDefault2 As String = ""
        Dim ParameterItem2 As String = ""

        ParameterItem2 = JSLibrary.HRDataFunctions.gGetParameter(strSearchText2, strSearchCategory2, strParamID2, strDefault2, "")
        If ParameterItem2 <> String.Empty Then
            JSLibrary.HRDataFunctions.gSetParameter("UK", "ADM", "SWFCVACPATH", "")
        End If


        Dim strSearchText3 As String = "UK"
        Dim strSearchCategory3 As String = "ADM"
        Dim strParamID3 As String = "SWFCAGPATH"
        Dim strDefault3 As String = ""
        Dim ParameterItem3 As String = ""

        ParameterItem3 = JSLibrary.HRDataFunctions.gGetParameter(strSearchText3, strSearchCategory3, strParamID3, strDefault3, "")
        If ParameterItem3 <> String.Empty Then
            JSLibrary.HRDataFunctions.gSetParameter("UK", "ADM", "SWFCAGPATH", "")
        End If


    End Sub


    ''' <summary>
    ''' Removes six kinds of element from every SchoolWorkforceMember, changing the document in
    ''' place before it is saved. The XPath expressions are evaluated from the document node, so
    ''' they match only when Message is the root element. A node is removed only when it still has a
    ''' parent.
    ''' </summary>
    Private Sub CleanseSubmissionXml(ByRef cleanseXmlDoc As XmlDocument)

        Dim nodesToRemove = cleanseXmlDoc.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/DateStartAge")
        Dim nodesToRemove2 = cleanseXmlDoc.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/ContractSeqId")
        Dim nodesToRemove3 = cleanseXmlDoc.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/WTEFactor")
        Dim nodesToRemove4 = cleanseXmlDoc.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/WTEOperator")
        Dim nodesToRemove5 = cleanseXmlDoc.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/Curriculums/Curriculum/CensusYear")
        Dim nodesToRemove6 = cleanseXmlDoc.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/ContractOrServiceGroup/ContractOrService/ContractStatus")

        For Each activeNode As XmlNode In nodesToRemove
            If activeNode.ParentNode IsNot Nothing Then
                activeNode.ParentNode.RemoveChild(activeNode)
            End If

        Next

        For Each activeNode As XmlNode In nodesToRemove2
            If activeNode.ParentNode IsNot Nothing Then
                activeNode.ParentNode.RemoveChild(activeNode)
            End If
        Next

        For Each activeNode As XmlNode In nodesToRemove3
            If activeNode.ParentNode IsNot Nothing Then
                activeNode.ParentNode.RemoveChild(activeNode)
            End If
        Next

        For Each activeNode As XmlNode In nodesToRemove4
            If activeNode.ParentNode IsNot Nothing Then
                activeNode.ParentNode.RemoveChild(activeNode)
            End If
        Next
        For Each activeNode As XmlNode In nodesToRemove5
            If activeNode.ParentNode IsNot Nothing Then
                activeNode.ParentNode.RemoveChild(activeNode)
            End If
        Next

        For Each activeNode As XmlNode In nodesToRemove6
            If activeNode.ParentNode IsNot Nothing Then
                activeNode.ParentNode.RemoveChild(activeNode)
            End If
        Next
    End Sub

    Private Sub frmSubmitWFC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The module icon comes from the HESA resource set through the shared resource helper.
        Me.picQLX.ImageLocation = JSLibrary.DotNetFunctions.gfncGetResource("module-icon.bmp", "HESA")
        Me.Visible = True
        subActivate()
    End Sub
    ''' <summary>
    ''' Sets the titles and help text, then reloads the three stored parameters. The query code goes
    ''' to lblQualQuery.Tag and its ADMGRIDH description to the label text; each CSV path goes to
    ''' its text box, with a warning when the file is older than 60 days.
    ''' </summary>
    Private Sub subActivate()

        Me.ObjStatusLabel.Text = "Ready ..."

        Me.lblMainTitle.Text = "Submit School Workforce Census"
        Me.lblSecondTitle.Text = "This wizard will create the SWFC XML file ready for submission"
        Me.fraHelp.Text = "Select SWFC Options"
        Dim helpText As String = "Please enter the approprate items for your submission: " + vbCrLf + vbCrLf + _
                    "* Select location(s) to produce a SWFC report for the location(s).  If this is blank, a SWFC file will be created for each location." + vbCrLf + vbCrLf + _
                    "* Further filtering of employees can be accomplished using the optional qualifying query entry." + vbCrLf + vbCrLf + _
                    "* CSV files for vacancy data and agency data can be supplied here.  For each section, data for all locations should be provided on a single CSV file." + vbCrLf + vbCrLf + _
                    "* Enter (Or browse) to the path/folder where you would Like to create the SWFC reports."
        Me.lblHelp.Text = helpText

        '''Load Qualifying Query'''
        Dim strSearchText As String = "UK"
        Dim strSearchCategory As String = "ADM"
        Dim strParamID As String = "SWFCQUERY"
        Dim strDefault As String = ""
        Dim ParameterItem As String = ""

        ParameterItem = JSLibrary.HRDataFunctions.gGetParameter(strSearchText, strSearchCategory, strParamID, strDefault, "")
        If ParameterItem = String.Empty Then
            lblQualQuery.Text = ""
        Else
            ' The code is held in Tag, which is what btnSubmit_Click passes as the query, while
            ' the readable description goes in Text. Quotes in the code are doubled before it is
            ' embedded in the SQL.
            lblQualQuery.Tag = JSLibrary.HRDataFunctions.gGetParameter(strSearchText, strSearchCategory, strParamID, strDefault, "")
            Dim sql = String.Format("select description from ADMGRIDH where code_id = '{0}'", Replace(CStr(lblQualQuery.Tag), "'", "''"))
            lblQualQuery.Text = JSLibrary.HRDataFunctions.gfncGetDataItemFromSQL(sql, "", "")
        End If

        '''Load Vacancy CSV path'''
        Dim strSearchText2 As String = "UK"
        Dim strSearchCategory2 As String = "ADM"
        Dim strParamID2 As String = "SWFCVACPATH"
        Dim strDefault2 As String = ""
        Dim ParameterItem2 As String = ""

        ParameterItem2 = JSLibrary.HRDataFunctions.gGetParameter(strSearchText2, strSearchCategory2, strParamID2, strDefault2, "")
        If ParameterItem2 = String.Empty Then
            Me.txtVacPath.Text = ""
            Me.lblVacWarn.Text = ""
        Else
            Me.txtVacPath.Text = JSLibrary.HRDataFunctions.gGetParameter(strSearchText2, strSearchCategory2, strParamID2, strDefault2, "")
            Dim fileDate As String = ""
            Try
                ' The last write time is turned into a short date string and converted back to a
                ' date for the subtraction, which drops the time of day. For example, 61 whole
                ' days ago gives Days = 61 and shows the warning, while 60 days does not. Any
                ' exception while reading the date clears the warning.
                fileDate = IO.File.GetLastWriteTime(JSLibrary.HRDataFunctions.gGetParameter(strSearchText2, strSearchCategory2, strParamID2, strDefault2, "")).ToShortDateString
                If DateTime.Now.Subtract(fileDate).Days > 60 Then
                    lblVacWarn.Text = $"Warning: The file was last modified on {fileDate}"
                Else
                    Me.lblVacWarn.Text = ""
                End If
            Catch ex As Exception
                lblVacWarn.Text = ""
            End Try
        End If


        '''Load Agent CSV path'''
        Dim strSearchText3 As String = "UK"
        Dim strSearchCategory3 As String = "ADM"
        Dim strParamID3 As String = "SWFCAGPATH"
        Dim strDefault3 As String = ""
        Dim ParameterItem3 As String = ""

        ParameterItem3 = JSLibrary.HRDataFunctions.gGetParameter(strSearchText3, strSearchCategory3, strParamID3, strDefault3, "")

        If ParameterItem3 = String.Empty Then
            Me.TxtAgencyPath.Text = ""
            Me.lblAgWarn.Text = ""
        Else
            ' Same pattern as the vacancy path, using SWFCAGPATH and the agency label.
            Me.TxtAgencyPath.Text = JSLibrary.HRDataFunctions.gGetParameter(strSearchText3, strSearchCategory3, strParamID3, strDefault3, "")
            Dim fileDate As String = ""
            Try
                fileDate = IO.File.GetLastWriteTime(JSLibrary.HRDataFunctions.gGetParameter(strSearchText3, strSearchCategory3, strParamID3, strDefault3, "")).ToShortDateString
                If DateTime.Now.Subtract(fileDate).Days > 60 Then
                    lblAgWarn.Text = $"Warning: The file was last modified on {fileDate}"
                Else
                    Me.lblAgWarn.Text = ""
                End If
            Catch ex As Exception
                lblAgWarn.Text = ""
            End Try
        End If

    End Sub

    ''' <summary>
    ''' A new XMLCreator is made for each call, and the two trailing False flags are always passed.
    ''' The caller treats a Nothing result as failure or no data.
    ''' </summary>
    Private Function GetReturnDoc(template As XmlDocument, vacPath As String, agPath As String, location As String, query As String) As XmlDocument
        Dim xmlData = New XMLCreator
        Return xmlData.Load(template, vacPath, agPath, location, query, False, False)

    End Function

    ''' <summary>
    ''' Acts only on OK. The chosen code goes to Tag and its description to Text, and it is saved at
    ''' once as SWFCQUERY, so it lasts until ClearingTheFields runs on close.
    ''' </summary>
    Private Sub btnSelectQuery_Click(sender As Object, e As EventArgs) Handles btnSelectQuery.Click
        Dim selectQuery As New frmSelectQuery
        If selectQuery.ShowDialog = DialogResult.OK Then
            lblQualQuery.Tag = selectQuery.SelectedQuery
            Dim sql = String.Format("select description from ADMGRIDH where code_id = '{0}'", Replace(CStr(lblQualQuery.Tag), "'", "''"))
            lblQualQuery.Text = JSLibrary.HRDataFunctions.gfncGetDataItemFromSQL(sql, "", "")
            JSLibrary.HRDataFunctions.gSetParameter("UK", "ADM", "SWFCQUERY", selectQuery.SelectedQuery)
        End If
    End Sub

    Private Sub btnFindVac_Click(sender As Object, e As EventArgs) Handles btnFindVac.Click
        Dim fd As New OpenFileDialog
        ' The dialog result is not checked. FileName is saved as SWFCVACPATH whatever it is, and
        ' if it is empty, GetLastWriteTime throws and the Catch clears the warning.
        fd.ShowDialog()
        Dim strName = fd.FileName
        txtVacPath.Text = strName

        '''Save Vacancy File Path to SQL'''
        JSLibrary.HRDataFunctions.gSetParameter("UK", "ADM", "SWFCVACPATH", strName)

        Dim mlodDate As String = ""
        Try
            mlodDate = IO.File.GetLastWriteTime(strName).ToShortDateString
            If DateTime.Now.Subtract(mlodDate).Days > 60 Then
                lblVacWarn.Text = $"Warning: The file was last modified on {mlodDate}"
            Else
                Me.lblVacWarn.Text = ""
            End If
        Catch ex As Exception
            lblVacWarn.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the vacancy file, stored as SWFCAGPATH.
    ''' </summary>
    Private Sub btnFindAgent_Click(sender As Object, e As EventArgs) Handles btnFindAgent.Click
        Dim fd As New OpenFileDialog
        fd.ShowDialog()
        Dim strName = fd.FileName
        TxtAgencyPath.Text = strName
        '''Save Agent File Path To SQL'''
        JSLibrary.HRDataFunctions.gSetParameter("UK", "ADM", "SWFCAGPATH", strName)
        Dim mlodDate As String = ""
        Try
            mlodDate = IO.File.GetLastWriteTime(strName).ToShortDateString
            If DateTime.Now.Subtract(mlodDate).Days > 60 Then
                lblAgWarn.Text = $"Warning: The file was last modified on {mlodDate}"
            Else
                Me.lblAgWarn.Text = ""
            End If
        Catch ex As Exception
            lblAgWarn.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Maps the first column of each record to the second. It returns Nothing when the enquiry
    ''' fails, and a duplicate key makes Dictionary.Add throw.
    ''' </summary>
    Private Function GetListFromSQL(sql As String) As Dictionary(Of String, String)
        Dim res As New ADODB.Recordset
        Dim res2 As New Dictionary(Of String, String)
        If HRDataFunctions.gfncEnquiryRecordSet(sql, res, "") Then
            res.MoveFirst()
            While Not res.EOF
                res2.Add(res.Fields(0).Value, res.Fields(1).Value)
                res.MoveNext()
            End While
            Return res2
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Lists every PNLLOCS location of the current variation as a checkable row, with the
    ''' establishment number appended when present. The description is set as the item Name and a
    ''' running counter as the image index.
    ''' </summary>
    Private Sub PopulateLocationList()
        Dim intIndex As Int16 = 0

        Me.ListView1.CheckBoxes = True
        Me.ListView1.FullRowSelect = True

        ' A width of -2 sizes each column to fit its header text.
        Me.ListView1.Columns.Add("School code", -2, HorizontalAlignment.Left)
        Me.ListView1.Columns.Add("School name", -2, HorizontalAlignment.Left)

        Me.ListView1.CheckBoxes = True
        Me.ListView1.FullRowSelect = True

        Dim rs As ADODB.Recordset
        Dim sqlVal As String = $"SELECT code_id, description, establishment FROM PNLLOCS WHERE variation_id = '{Replace(RTrim(HRGlobalVariables.VARIATION_ID), "'", "''")}'"

        If HRDataFunctions.gfncEnquiryRecordSet(sqlVal, rs, "") Then
            rs.MoveFirst()
            While Not rs.EOF
                Dim localCode = rs.Fields("code_id").Value.ToString
                Dim localName = rs.Fields("description").Value.ToString
                Dim localEstNo = ""
                If Not IsDBNull(rs.Fields("ESTABLISHMENT").Value) Then localEstNo = " - " + rs.Fields("establishment").Value.ToString
                ' The row text starts with the code and a space, for example "A01 Hill School -
                ' 1234". ListView1_ItemChecked relies on this, because it takes the first
                ' space-separated word back as the code.
                Me.ListView1.Items.Add(New ListViewItem(localCode + " " + localName + localEstNo, intIndex)).Name = localName
                intIndex += 1
                rs.MoveNext()
            End While
        End If

        ' The first highlight pass, so checked and unchecked rows are coloured before any click.
        SetLocationRowsHighlightToMatchCheck()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        ' A row click toggles that row's check through UpdateRowSelection, except while
        ' UpdateRowSelection itself is changing the selection.
        If Not blUpdatingRowSelection Then UpdateRowSelection()
    End Sub
    Private Sub ListView1_ItemChecked(sender As Object, e As EventArgs) Handles ListView1.ItemChecked
        ' The string is rebuilt from scratch from CheckedItems on every event, so order follows
        ' the list, not the order of clicks. Each item here holds one subitem, its own text, so
        ' each checked row adds one code. For example, rows "A01 ..." and "B02 ..." give
        ' "A01,B02".
        SelectedLocations = ""
        Dim vals As String

        For Each item As ListViewItem In ListView1.CheckedItems
            For crtItem = 0 To (item.SubItems.Count) - 1
                vals = item.SubItems(crtItem).Text.Split(" ")(0)

                If SelectedLocations.Length > 0 Then SelectedLocations += ","
                SelectedLocations += vals
            Next
        Next

        SetLocationRowsHighlightToMatchCheck()
        ' Passes False so a direct checkbox click only updates the selection and is not flipped a
        ' second time.
        If Not blUpdatingRowSelection Then UpdateRowSelection(False)
    End Sub

    ''' <summary>
    ''' Checked rows take the highlight colour and unchecked rows the window colour, so the check
    ''' state stays visible even when no row is selected.
    ''' </summary>
    Private Sub SetLocationRowsHighlightToMatchCheck()
        For Each item As ListViewItem In ListView1.Items
            If ListView1.CheckedItems.Contains(item) Then
                item.BackColor = SystemColors.Highlight
            Else
                item.BackColor = SystemColors.Window
            End If
        Next
    End Sub

    ''' <summary>
    ''' When called from a row click (blInclCheck True), it flips the first selected row's check and
    ''' leaves the row selected only if it is now checked. When called from ItemChecked (False), it
    ''' only deselects the row. For example, clicking an unchecked row checks it and keeps it
    ''' selected, and clicking a checked row unchecks and deselects it. With nothing selected, it
    ''' only recolours the rows.
    ''' </summary>
    Private Sub UpdateRowSelection(Optional blInclCheck As Boolean = True)
        blUpdatingRowSelection = True

        If ListView1.SelectedItems.Count > 0 Then
            Dim newChecked = Not ListView1.Items(ListView1.SelectedItems.Item(0).Index).Checked
            If blInclCheck Then ListView1.Items(ListView1.SelectedItems.Item(0).Index).Checked = newChecked
            ListView1.Items(ListView1.SelectedItems.Item(0).Index).Selected = newChecked And blInclCheck
        Else
            SetLocationRowsHighlightToMatchCheck()
        End If

        blUpdatingRowSelection = False
    End Sub

    Private Sub frmSubmitWFC_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clears the stored query and CSV path parameters on every close, whether or not a report
        ' was produced.
        ClearingTheFields()
    End Sub
End Class
