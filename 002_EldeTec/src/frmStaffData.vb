''' <summary>
''' Edits one employee's FEW record. On load it pulls every code list from XRefEntities, fills the
''' combo boxes with their descriptions and shows the read-only HR record. When StaffData already
''' holds a FEW record for the current employee, it also selects the stored values, up to five
''' role/sub-role pairs and the DfE programme list. Controls hold descriptions while StaffData takes
''' ids, so each read maps id to description through UiHelper and each save maps back through the
''' same code list. Saving replaces all job roles, rewrites the programme list, then writes the
''' employee record and flags returned error codes on controls through ErrMap. Programmes are also
''' saved or deleted one at a time as soon as they are added or removed.
''' </summary>
Public Class frmStaffData

#Region "Private Members"

    ''' <summary>
    ''' Data access object used for every read, update and delete on this form; assigned in Load, so
    ''' no handler may run before the form has loaded.
    ''' </summary>
    Private _StaffData As StaffData
    Private _XRefEntities As XRefEntities
    ''' <summary>
    ''' Employee key shared by every load and save; the handlers treat both Nothing and "" as no
    ''' employee selected.
    ''' </summary>
    Private _EmpId As String
    Private _VariationId As String
    Private _DfeProgrammes As List(Of XRefEntity)
    Private _Genders As List(Of XRefEntity)
    Private _Ethnicities As List(Of XRefEntity)
    Private _HREthnicities As List(Of XRefEntity)
    Private _HRGenders As List(Of XRefEntity)
    Private _HRDisabilities As List(Of XRefEntity)
    Private _Disabilities As List(Of XRefEntity)
    Private _NumberOfContracts As List(Of XRefEntity)
    Private _Roles As List(Of XRefEntity)
    Private _SubRoles As List(Of XRefEntity)
    ''' <summary>
    ''' Maps a role id to the sub-role ids allowed under it; FilterSubRoleComboBox uses it to narrow
    ''' each sub-role box to the role chosen beside it.
    ''' </summary>
    Private _JobRoles As Dictionary(Of String, List(Of String))
    Private _CurrentPositionDurations As List(Of XRefEntity)
    Private _FurtherEducationDurations As List(Of XRefEntity)
    Private _ReasonsForLeaving As List(Of XRefEntity)
    Private _ContractTypes As List(Of XRefEntity)
    Private _MainSubjectsTaught As List(Of XRefEntity)
    Private _HighestQualificationsTaught As List(Of XRefEntity)
    Private _HighestQualificationsEnglish As List(Of XRefEntity)
    Private _HighestQualificationsMaths As List(Of XRefEntity)
    Private _HighestTeachingQualifications As List(Of XRefEntity)
    Private _TeacherQualificationsBeingStudied As List(Of XRefEntity)
    Private _TeacherQualificationFundings As List(Of XRefEntity)
    Private _ProfessionalTeachingStatuses As List(Of XRefEntity)
    Private _IndustryExperienceDurations As List(Of XRefEntity)
    Private _CurrentIndustryExperiences As List(Of XRefEntity)
    Private Const FORM_TITLE As String = "FEW Employee"
    ''' <summary>
    ''' Maps each validated control to a comma-separated list of error codes. One control can answer
    ''' to several codes, as with txtFullTimeEquivalent and "FE005,FE006", and one code can flag
    ''' several controls, as FE001 does for salary and hourly rate.
    ''' </summary>
    Private ErrMap As Dictionary(Of Control, String)

#End Region

#Region "Form Methods"

    Private Sub frmStaffData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Set up follows a fixed order: code lists must exist before the combo boxes are
            ' filled, and the combo boxes must be filled before stored values can be turned into
            ' selected indices.
            Me.CenterToParent()
            Me.Text = FORM_TITLE
            _StaffData = StaffData.Instance
            _XRefEntities = New XRefEntities
            _VariationId = JSLibrary.HRGlobalVariables.VARIATION_ID
            _EmpId = JSLibrary.HRGlobalFunctions.EMP_ID
            InitialiseCodeLists()
            InitialiseComboBoxes()
            InitialiseDateTimePickers()
            ' The HR record is shown even when no FEW record exists yet, so a new FEW entry can be
            ' made against the HR details.
            DisplayHRRecordData()
            ' FEW values, roles and programmes are only loaded for an existing record; otherwise
            ' the controls keep the blank state set up above.
            If _StaffData.EmployeeExists(_EmpId) Then
                DisplayEmployeeData()
                DisplayEmployeeRoles()
                DisplayEmployeeDfeProgrammes()
            End If
            ' Built last so it can reference controls that are already initialised; DisplayErrors
            ' reads it after every save.
            ErrMap = New Dictionary(Of Control, String) From {
            {txtAnnualSalary, "FE001"},
            {txtHourlyRate, "FE001"},
            {txtCampusIdentifier, "FE002"},
            {dtEmploymentEndDate, "FE003"},
            {dtEmploymentStartDate, "FE004"},
            {txtFullTimeEquivalent, "FE005,FE006"},
            {txtWeekContractedHours, "FE008"},
            {txtWeeksAYearContractedToWork, "FE009,FE010"},
            {cmbMainRole, "FE011"}
        }
        Catch ex As Exception
            ' An exception with no employee key is reported as a missing selection, since every
            ' lookup above depends on _EmpId.
            If _EmpId = "" OrElse _EmpId Is Nothing Then
                MsgBox("No employee selected")
            Else
                MsgBox("An error occurred: " & ex.Message)
            End If
        End Try
        ' Forces a repaint so the filled controls show at once.
        Me.Update()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        ' MessageBox.Show returns a DialogResult, which compares equal to MsgBoxResult.Yes because
        ' both enumerations give Yes the same underlying value; No and Cancel both leave the
        ' record alone.
        Dim msgDelete As MsgBoxResult = MessageBox.Show("Are you sure you want to delete this FEW employee record?", "Delete", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If _EmpId = "" OrElse _EmpId Is Nothing Then
            MsgBox("No employee selected")
            Exit Sub
        End If
        If msgDelete = MsgBoxResult.Yes Then
            ' Removes the FEW record, its job roles and its programmes in that order, then closes
            ' the form; the HR record shown at the top is not touched.
            _StaffData.DeleteEmployee(_EmpId)
            _StaffData.DeleteEmployeeJobRoles(_EmpId)
            _StaffData.DeleteEmployeeDfeProgrammes(_EmpId)
            Me.Close()
        End If

    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click

        ' Stays True unless a role or programme save reports failure; as written, both helpers
        ' return True whenever they finish, so failures arrive as exceptions caught below.
        Dim blnSuccess As Boolean = True
        If _EmpId = "" OrElse _EmpId Is Nothing Then
            MsgBox("No employee selected")
            Exit Sub
        End If
        Try
            ' Clears the highlights left by the previous save so only errors from this attempt are
            ' shown.
            ClearErrors()
            If Not UpdateEmployeeRoles() Then
                blnSuccess = False
            End If
            If Not UpdateEmployeeDfeProgrammes() Then
                blnSuccess = False
            End If
            If blnSuccess Then
                ' The employee record is saved even when StaffData returns validation errors; a
                ' non-empty list only changes the message and leaves the fields flagged through
                ' DisplayErrors.
                If UpdateEmployeeData().Count > 0 Then
                    MsgBox("Details saved with errors. Relevant fields have been highlighted. Hover over the exclamation marks for further details.", vbInformation, FORM_TITLE)
                Else
                    MsgBox("Details saved successfully", vbInformation, FORM_TITLE)
                End If
            End If
        Catch ex As Exception
            MsgBox("An error occurred: " & ex.Message)
        End Try

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnRemoveDFEProgramme_Click(sender As Object, e As EventArgs) Handles btnRemoveDFEProgramme.Click
        Try
            ' With nothing selected the click does nothing; otherwise the selected item is the
            ' FEWEmployeeDfeProgramme object placed in the list by DisplayEmployeeDfeProgrammes or
            ' the add button.
            If lstDFEProgrammes.SelectedItem IsNot Nothing Then
                Dim msgDelete As MsgBoxResult = MessageBox.Show("Are you sure you want to delete the selected DFE programme?", "Delete", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Dim dfeProgramme As FEWEmployeeDfeProgramme = CType(lstDFEProgrammes.SelectedItem, FEWEmployeeDfeProgramme)
                If msgDelete = MsgBoxResult.Yes Then
                    ' The programme is deleted from storage at once, and the list is reloaded from
                    ' StaffData only when the delete reports success, so the list mirrors what is
                    ' stored.
                    If DeleteEmployeeDfeProgramme(dfeProgramme) Then
                        DisplayEmployeeDfeProgrammes()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("An error occurred: " & ex.Message)
        End Try
    End Sub

    Private Sub btnAddDFEProgramme_Click(sender As Object, e As EventArgs) Handles btnAddDFEProgramme.Click
        Try
            If cmbDFEProgramme.SelectedIndex <> -1 Then
                ' The combo box holds descriptions, so the chosen text is mapped back to the
                ' programme id through the same list that filled it.
                Dim progDesc As String = UiHelper.GetSelectedItemString(cmbDFEProgramme)
                Dim progId As String = UiHelper.GetIdByDescription(_DfeProgrammes, progDesc)
                Dim dfeProgramme As New FEWEmployeeDfeProgramme
                Dim dfeProgrammes As New List(Of FEWEmployeeDfeProgramme)
                dfeProgramme.variation_id = JSLibrary.HRGlobalVariables.VARIATION_ID
                ' Each new programme gets a fresh map id from the EVENT sequence, so the same
                ' programme added twice becomes two separate rows; nothing here checks for
                ' duplicates.
                dfeProgramme.map_id = JSLibrary.HRDataFunctions.SEQ_ID("", "EVENT")
                dfeProgramme.emp_id = _EmpId
                dfeProgramme.dfe_prog_id = progId
                dfeProgramme.description = progDesc
                dfeProgramme.use_status_id = "A"
                dfeProgramme.note_id = ""
                dfeProgramme.u_version = "!"
                lstDFEProgrammes.Items.Add(dfeProgramme)
                ' Clearing the selection means a second click without a new choice adds nothing,
                ' because the handler requires SelectedIndex other than -1.
                cmbDFEProgramme.SelectedIndex = -1
                ' The whole list, including the new entry, is written straight away rather than
                ' waiting for the update button.
                UpdateEmployeeDfeProgrammes()
            End If
        Catch ex As Exception
            MsgBox("An error occurred: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After a date is picked from the drop-down, the dd/MM/yyyy format is restored, since an
    ''' unchecked picker is given a blank format to hide its value.
    ''' </summary>
    Private Sub dtEmploymentStartDate_CloseUp(sender As Object, e As EventArgs) Handles dtEmploymentStartDate.CloseUp
        dtEmploymentStartDate.Format = DateTimePickerFormat.Custom
        dtEmploymentStartDate.CustomFormat = "dd/MM/yyyy"
    End Sub

    Private Sub dtEmploymentEndDate_CloseUp(sender As Object, e As EventArgs) Handles dtEmploymentEndDate.CloseUp
        dtEmploymentEndDate.Format = DateTimePickerFormat.Custom
        dtEmploymentEndDate.CustomFormat = "dd/MM/yyyy"
    End Sub

    Private Sub dtEmploymentStartDate_ValueChanged(sender As Object, e As EventArgs) Handles dtEmploymentStartDate.ValueChanged
        ' With a checkbox shown, the picker displays dd/MM/yyyy when checked and a single space
        ' when unchecked, so an unset date looks empty even though Value still holds a date.
        ' Without a checkbox, the date is always shown.
        Dim dtpicker As DateTimePicker = CType(sender, DateTimePicker)
        If dtpicker.ShowCheckBox Then
            If dtpicker.Checked = True Then
                dtpicker.Format = DateTimePickerFormat.Custom
                dtpicker.CustomFormat = "dd/MM/yyyy"
                Exit Sub
            End If
            dtpicker.Format = DateTimePickerFormat.Custom
            dtpicker.CustomFormat = " "
            Exit Sub
        End If
        dtpicker.Format = DateTimePickerFormat.Custom
        dtpicker.CustomFormat = "dd/MM/yyyy"
    End Sub

    Private Sub dtEmploymentEndDate_ValueChanged(sender As Object, e As EventArgs) Handles dtEmploymentEndDate.ValueChanged
        ' Same rule as the start-date handler: checked shows dd/MM/yyyy, unchecked shows a blank
        ' format.
        Dim dtpicker As DateTimePicker = CType(sender, DateTimePicker)
        If dtpicker.ShowCheckBox Then
            If dtpicker.Checked = True Then
                dtpicker.Format = DateTimePickerFormat.Custom
                dtpicker.CustomFormat = "dd/MM/yyyy"
                Exit Sub
            End If
            dtpicker.Format = DateTimePickerFormat.Custom
            dtpicker.CustomFormat = " "
            Exit Sub
        End If
        dtpicker.Format = DateTimePickerFormat.Custom
        dtpicker.CustomFormat = "dd/MM/yyyy"
    End Sub

    Private Sub btnRemoveJobRole1_Click(sender As Object, e As EventArgs) Handles btnRemoveJobRole1.Click
        ' Clearing the role raises its SelectedIndexChanged. The sub-role selection is cleared
        ' too, so UpdateEmployeeRoles finds no role id for this slot and leaves it out of the
        ' rewritten set.
        cmbRole1.SelectedIndex = -1
        cmbSubRole1.SelectedIndex = -1
    End Sub

    Private Sub btnRemoveJobRole2_Click(sender As Object, e As EventArgs) Handles btnRemoveJobRole2.Click
        cmbRole2.SelectedIndex = -1
        cmbSubRole2.SelectedIndex = -1
    End Sub

    Private Sub btnRemoveJobRole3_Click(sender As Object, e As EventArgs) Handles btnRemoveJobRole3.Click
        cmbRole3.SelectedIndex = -1
        cmbSubRole3.SelectedIndex = -1
    End Sub

    Private Sub btnRemoveJobRole4_Click(sender As Object, e As EventArgs) Handles btnRemoveJobRole4.Click
        cmbRole4.SelectedIndex = -1
        cmbSubRole4.SelectedIndex = -1
    End Sub

    Private Sub btnRemoveJobRole5_Click(sender As Object, e As EventArgs) Handles btnRemoveJobRole5.Click
        cmbRole5.SelectedIndex = -1
        cmbSubRole5.SelectedIndex = -1
    End Sub

#End Region

#Region "Display Data"

    Private Sub InitialiseCodeLists()
        ' Each list pairs ids with descriptions and is read once per form load; the combo boxes
        ' and all id/description conversions rely on these same instances.
        _DfeProgrammes = _XRefEntities.GetDfeProgrammes()
        _Genders = _XRefEntities.GetGenders()
        _Ethnicities = _XRefEntities.GetEthnicities()
        _HRGenders = _XRefEntities.GetHRGenders()
        _HRDisabilities = _XRefEntities.GetHRDisabilities()
        _HREthnicities = _XRefEntities.GetHREthnicities()
        _Disabilities = _XRefEntities.GetDisabilities()
        _NumberOfContracts = _XRefEntities.GetNumberOfContracts()
        _Roles = _XRefEntities.GetRoles()
        _SubRoles = _XRefEntities.GetSubRoles()
        _JobRoles = _XRefEntities.GetJobRoles()
        _CurrentPositionDurations = _XRefEntities.GetCurrentPositionDurations()
        _FurtherEducationDurations = _XRefEntities.GetFurtherEducationDurations()
        _ReasonsForLeaving = _XRefEntities.GetReasonsForLeaving()
        _ContractTypes = _XRefEntities.GetContractTypes()
        _MainSubjectsTaught = _XRefEntities.GetMainSubjectsTaught()
        _HighestQualificationsTaught = _XRefEntities.GetHighestQualificationsTaught()
        _HighestQualificationsEnglish = _XRefEntities.GetHighestQualificationsEnglish()
        _HighestQualificationsMaths = _XRefEntities.GetHighestQualificationsMaths()
        _HighestTeachingQualifications = _XRefEntities.GetHighestTeachingQualifications()
        _TeacherQualificationsBeingStudied = _XRefEntities.GetTeacherQualificationsBeingStudied()
        _TeacherQualificationFundings = _XRefEntities.GetTeacherQualificationFundings()
        _ProfessionalTeachingStatuses = _XRefEntities.GetProfessionalTeachingStatuses()
        _IndustryExperienceDurations = _XRefEntities.GetIndustryExperienceDurations()
        _CurrentIndustryExperiences = _XRefEntities.GetCurrentIndustryExperiences()
    End Sub

    Private Sub InitialiseComboBoxes()
        UiHelper.InitialiseComboBox(cmbDFEProgramme, _DfeProgrammes)
        UiHelper.InitialiseComboBox(cmbGender, _Genders)
        UiHelper.InitialiseComboBox(cmbEthnicity, _Ethnicities)
        UiHelper.InitialiseComboBox(cmbDisability, _Disabilities)

        ' The main role is picked from the sub-role list, so DisplayEmployeeData and
        ' UpdateEmployeeData both convert main_role through _SubRoles.
        UiHelper.InitialiseComboBox(cmbMainRole, _SubRoles)

        UiHelper.InitialiseComboBox(cmbNumberOfContracts, _NumberOfContracts)
        ' The five role slots share one role list; their sub-role boxes are not filled here,
        ' because FilterSubRoleComboBox fills each one once a role is chosen.
        UiHelper.InitialiseComboBox(cmbRole1, _Roles)
        UiHelper.InitialiseComboBox(cmbRole2, _Roles)
        UiHelper.InitialiseComboBox(cmbRole3, _Roles)
        UiHelper.InitialiseComboBox(cmbRole4, _Roles)
        UiHelper.InitialiseComboBox(cmbRole5, _Roles)
        UiHelper.InitialiseComboBox(cmbCurrentPositionDuration, _CurrentPositionDurations)
        UiHelper.InitialiseComboBox(cmbFurtherEducationDuration, _FurtherEducationDurations)
        UiHelper.InitialiseComboBox(cmbReasonForLeaving, _ReasonsForLeaving)
        UiHelper.InitialiseComboBox(cmbContractType, _ContractTypes)
        UiHelper.InitialiseComboBox(cmbMainSubjectTaught, _MainSubjectsTaught)
        UiHelper.InitialiseComboBox(cmbHighestQualificationTaught, _HighestQualificationsTaught)
        UiHelper.InitialiseComboBox(cmbHighestTeachingQualification, _HighestTeachingQualifications)
        UiHelper.InitialiseComboBox(cmbTeacherQualificationFunding, _TeacherQualificationFundings)
        UiHelper.InitialiseComboBox(cmbProfessionalTeachingStatus, _ProfessionalTeachingStatuses)
        UiHelper.InitialiseComboBox(cmbIndustryExperienceDuration, _IndustryExperienceDurations)
        UiHelper.InitialiseComboBox(cmbCurrentIndustryExperience, _CurrentIndustryExperiences)
        UiHelper.InitialiseComboBox(cmbHighestQualificationEnglish, _HighestQualificationsEnglish)
        UiHelper.InitialiseComboBox(cmbHighestQualificationMaths, _HighestQualificationsMaths)
        UiHelper.InitialiseComboBox(cmbTeacherQualificationBeingStudied, _TeacherQualificationsBeingStudied)
    End Sub

    Private Sub InitialiseDateTimePickers()
        ' Both employment dates start unchecked with a blank format and today's date as a
        ' placeholder value; UpdateEmployeeData reads Checked, so an untouched picker saves an
        ' empty date.
        dtEmploymentStartDate.ShowCheckBox = True
        dtEmploymentStartDate.Checked = False
        dtEmploymentStartDate.Value = Convert.ToDateTime(DateHelper.FormatDateStandard(Date.Now.ToString("yyyy/MM/dd")))
        dtEmploymentStartDate.Format = DateTimePickerFormat.Custom
        dtEmploymentStartDate.CustomFormat = " "
        dtEmploymentStartDate.Checked = False

        dtEmploymentEndDate.ShowCheckBox = True
        dtEmploymentEndDate.Checked = False
        dtEmploymentEndDate.Value = Convert.ToDateTime(DateHelper.FormatDateStandard(Date.Now.ToString("yyyy/MM/dd")))
        dtEmploymentEndDate.Format = DateTimePickerFormat.Custom
        dtEmploymentEndDate.CustomFormat = " "
        dtEmploymentEndDate.Checked = False
    End Sub

    Private Sub FilterSubRoleComboBox(ByVal code As String, ByVal i As Integer)

        ' Removing spaces makes an all-blank code count as no role, and in that case the sub-role
        ' list is left as it was rather than cleared.
        If Replace(code, " ", "") <> "" Then
            Select Case i
                Case 1
                    ' The list is rebuilt with an empty first entry so a sub-role can be left
                    ' unselected. Each allowed sub-role id for this role is then added as its
                    ' description from _SubRoles. A role code with no key in _JobRoles leaves only
                    ' the empty entry.
                    cmbSubRole1.Items.Clear()
                    cmbSubRole1.Text = ""
                    cmbSubRole1.Items.Add("")
                    For Each kvp As KeyValuePair(Of String, List(Of String)) In _JobRoles
                        If kvp.Key = code Then
                            ' We've found the key we want
                            ' Loop through the values associated with this key
                            For Each value As String In kvp.Value
                                cmbSubRole1.Items.Add(UiHelper.GetDescriptionById(_SubRoles, value))
                            Next
                        End If
                    Next
                Case 2
                    ' Same rebuild as slot 1, for the second role/sub-role pair.
                    cmbSubRole2.Items.Clear()
                    cmbSubRole2.Text = ""
                    cmbSubRole2.Items.Add("")
                    For Each kvp As KeyValuePair(Of String, List(Of String)) In _JobRoles
                        If kvp.Key = code Then
                            ' We've found the key we want
                            ' Loop through the values associated with this key
                            For Each value As String In kvp.Value
                                cmbSubRole2.Items.Add(UiHelper.GetDescriptionById(_SubRoles, value))
                            Next
                        End If
                    Next
                Case 3
                    ' Same rebuild as slot 1, for the third role/sub-role pair.
                    cmbSubRole3.Items.Clear()
                    cmbSubRole3.Text = ""
                    cmbSubRole3.Items.Add("")
                    For Each kvp As KeyValuePair(Of String, List(Of String)) In _JobRoles
                        If kvp.Key = code Then
                            ' We've found the key we want
                            ' Loop through the values associated with this key
                            For Each value As String In kvp.Value
                                cmbSubRole3.Items.Add(UiHelper.GetDescriptionById(_SubRoles, value))
                            Next
                        End If
                    Next
                Case 4
                    ' Same rebuild as slot 1, for the fourth role/sub-role pair.
                    cmbSubRole4.Items.Clear()
                    cmbSubRole4.Text = ""
                    cmbSubRole4.Items.Add("")
                    For Each kvp As KeyValuePair(Of String, List(Of String)) In _JobRoles
                        If kvp.Key = code Then
                            ' We've found the key we want
                            ' Loop through the values associated with this key
                            For Each value As String In kvp.Value
                                cmbSubRole4.Items.Add(UiHelper.GetDescriptionById(_SubRoles, value))
                            Next
                        End If
                    Next
                Case 5
                    ' Same rebuild as slot 1, for the fifth role/sub-role pair.
                    cmbSubRole5.Items.Clear()
                    cmbSubRole5.Text = ""
                    cmbSubRole5.Items.Add("")
                    For Each kvp As KeyValuePair(Of String, List(Of String)) In _JobRoles
                        If kvp.Key = code Then
                            ' We've found the key we want
                            ' Loop through the values associated with this key
                            For Each value As String In kvp.Value
                                cmbSubRole5.Items.Add(UiHelper.GetDescriptionById(_SubRoles, value))
                            Next
                        End If
                    Next

            End Select
        End If
    End Sub

    Private Sub DisplayHRRecordData()
        ' Fills the read-only HR fields. Each coded field shows the trimmed id, then " - ", then
        ' its description from the matching HR code list, and is blank when the id is Nothing or
        ' "".
        Dim HRRecord As HRRecordEmployee = _StaffData.GetHRRecord(_EmpId)
        txtFirstName.Text = Trim(HRRecord.forename)
        txtLastName.Text = Trim(HRRecord.surname)
        txtDateOfBirth.Text = Trim(HRRecord.date_birth_formatted)
        txtHRGender.Text = If(HRRecord.sex_id Is Nothing OrElse HRRecord.sex_id = "", "", Trim(HRRecord.sex_id) & " - " & UiHelper.GetDescriptionById(_HRGenders, Trim(HRRecord.sex_id)))
        txtHREthnicity.Text = If(HRRecord.eth_orig_id Is Nothing OrElse HRRecord.eth_orig_id = "", "", Trim(HRRecord.eth_orig_id) & " - " & UiHelper.GetDescriptionById(_HREthnicities, Trim(HRRecord.eth_orig_id)))
        txtHRDisability.Text = If(HRRecord.disability_id Is Nothing OrElse HRRecord.disability_id = "", "", Trim(HRRecord.disability_id) & " - " & UiHelper.GetDescriptionById(_HRDisabilities, Trim(HRRecord.disability_id)))
    End Sub

    Private Sub DisplayEmployeeData()
        ' Each combo box index is found from the stored id and the code list that filled that box,
        ' so each field must use the same list here as in UpdateEmployeeData.
        Dim employee As FEWEmployee = _StaffData.GetEmployee(_EmpId)
        cmbGender.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbGender, employee.gen_id, _Genders)
        cmbEthnicity.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbEthnicity, employee.ethn_id, _Ethnicities)
        cmbDisability.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbDisability, employee.disability, _Disabilities)
        cmbMainRole.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbMainRole, employee.main_role, _SubRoles)
        cmbReasonForLeaving.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbReasonForLeaving, employee.reason_leave, _ReasonsForLeaving)
        cmbMainSubjectTaught.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbMainSubjectTaught, employee.main_subject_taught, _MainSubjectsTaught)
        cmbHighestQualificationTaught.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbHighestQualificationTaught, employee.highest_qual_taught, _HighestQualificationsTaught)
        cmbHighestQualificationEnglish.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbHighestQualificationEnglish, employee.highest_qual_eng, _HighestQualificationsEnglish)
        cmbHighestQualificationMaths.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbHighestQualificationMaths, employee.highest_qual_maths, _HighestQualificationsMaths)
        cmbHighestTeachingQualification.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbHighestTeachingQualification, employee.highest_teaching_qual, _HighestTeachingQualifications)
        cmbTeacherQualificationBeingStudied.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbTeacherQualificationBeingStudied, employee.teacher_qual_studied, _TeacherQualificationsBeingStudied)
        cmbTeacherQualificationFunding.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbTeacherQualificationFunding, employee.teacher_qual_fund, _TeacherQualificationFundings)
        cmbProfessionalTeachingStatus.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbProfessionalTeachingStatus, employee.prof_teaching_status, _ProfessionalTeachingStatuses)
        cmbIndustryExperienceDuration.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbIndustryExperienceDuration, employee.industry_exp_duration, _IndustryExperienceDurations)
        cmbCurrentIndustryExperience.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbCurrentIndustryExperience, employee.curr_industry_exp, _CurrentIndustryExperiences)
        cmbContractType.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbContractType, employee.con_type, _ContractTypes)
        cmbCurrentPositionDuration.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbCurrentPositionDuration, employee.curr_pos_dur, _CurrentPositionDurations)
        cmbFurtherEducationDuration.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbFurtherEducationDuration, employee.fur_edu_dur, _FurtherEducationDurations)
        cmbNumberOfContracts.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbNumberOfContracts, employee.number_contracts, _NumberOfContracts)
        txtCampusIdentifier.Text = Trim(employee.campus_id)
        txtAnnualSalary.Text = Trim(employee.salary)
        txtHourlyRate.Text = Trim(employee.rate)
        txtFullTimeEquivalent.Text = Trim(employee.fte)
        txtWeekContractedHours.Text = Trim(employee.week_con_hours)
        txtWeeksAYearContractedToWork.Text = Trim(employee.weeks_year_con_work)

        ' A start date is treated as present only when DateHelper gives back a non-empty standard
        ' string. The picker then shows it and is checked; otherwise the picker is blanked and
        ' unchecked so a later save writes "".
        If DateHelper.FormatDateStandard(employee.emp_start_date_formatted) <> "" Then
            dtEmploymentStartDate.Format = DateTimePickerFormat.Custom
            dtEmploymentStartDate.CustomFormat = "dd/MM/yyyy"
            dtEmploymentStartDate.Value = Convert.ToDateTime(DateHelper.FormatDateStandard(employee.emp_start_date_formatted))
            dtEmploymentStartDate.Checked = True
        Else
            dtEmploymentStartDate.Format = DateTimePickerFormat.Custom
            dtEmploymentStartDate.CustomFormat = " "
            dtEmploymentStartDate.Checked = False
        End If

        ' Same rule as the start date: a non-empty standard string means shown and checked,
        ' otherwise blank and unchecked.
        If DateHelper.FormatDateStandard(employee.emp_end_date_formatted) <> "" Then
            dtEmploymentEndDate.Format = DateTimePickerFormat.Custom
            dtEmploymentEndDate.CustomFormat = "dd/MM/yyyy"
            dtEmploymentEndDate.Value = Convert.ToDateTime(DateHelper.FormatDateStandard(employee.emp_end_date_formatted))
            dtEmploymentEndDate.Checked = True
        Else
            dtEmploymentEndDate.Format = DateTimePickerFormat.Custom
            dtEmploymentEndDate.CustomFormat = " "
            dtEmploymentEndDate.Checked = False
        End If
        ' Shows when the FEW record was last saved, converted to the UK date-time display.
        lblUpdatedOn.Text = "Last Updated: " & DateHelper.FormatDateTimeUk(employee.updated_on_formatted)
        chkMostSeniorLeader.Checked = DbHelper.GetCheckedState(employee.most_senior_role)
        chkPayRise.Checked = DbHelper.GetCheckedState(employee.pay_rise)
        chkExcludeFromSubmission.Checked = DbHelper.GetCheckedState(employee.exclude_submission)
        chkVerifiedComplete.Checked = DbHelper.GetCheckedState(employee.completion_status)
    End Sub

    Private Sub DisplayEmployeeRoles()
        ' Slots are filled in the order StaffData returns the roles; only the first five get a
        ' slot, and later ones are not shown.
        Dim jobRoles As List(Of FEWEmployeeRole) = _StaffData.GetEmployeeJobRoles(_EmpId)
        Dim jobRoleIndex As Integer = 1
        For Each t In jobRoles
            Select Case jobRoleIndex
                Case 1
                    ' The role must be selected before the sub-role. Selecting it raises
                    ' cmbRole1_SelectedIndexChanged, which refills cmbSubRole1 with that role's
                    ' sub-roles, and the sub-role index is only meaningful against the refilled
                    ' list.
                    cmbRole1.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbRole1, t.role_id, _Roles)
                    ' Both boxes of a slot keep the stored map_id in Tag so UpdateEmployeeRoles
                    ' can write the role back under its existing map id.
                    cmbRole1.Tag = t.map_id
                    cmbSubRole1.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbSubRole1, t.subrole_id, _SubRoles)
                    cmbSubRole1.Tag = t.map_id
                Case 2
                    cmbRole2.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbRole2, t.role_id, _Roles)
                    cmbRole2.Tag = t.map_id
                    cmbSubRole2.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbSubRole2, t.subrole_id, _SubRoles)
                    cmbSubRole2.Tag = t.map_id
                Case 3
                    cmbRole3.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbRole3, t.role_id, _Roles)
                    cmbRole3.Tag = t.map_id
                    cmbSubRole3.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbSubRole3, t.subrole_id, _SubRoles)
                    cmbSubRole3.Tag = t.map_id
                Case 4
                    cmbRole4.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbRole4, t.role_id, _Roles)
                    cmbRole4.Tag = t.map_id
                    cmbSubRole4.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbSubRole4, t.subrole_id, _SubRoles)
                    cmbSubRole4.Tag = t.map_id
                Case 5
                    cmbRole5.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbRole5, t.role_id, _Roles)
                    cmbRole5.Tag = t.map_id
                    cmbSubRole5.SelectedIndex = UiHelper.GetComboBoxSelectedIndex(cmbSubRole5, t.subrole_id, _SubRoles)
                    cmbSubRole5.Tag = t.map_id
            End Select
            jobRoleIndex += 1
        Next
    End Sub

    Private Sub DisplayEmployeeDfeProgrammes()
        ' The list box holds the programme objects themselves; their display text is whatever the
        ' programme type renders.
        Dim dfeProgrammes As List(Of FEWEmployeeDfeProgramme) = _StaffData.GetEmployeeDfeProgrammes(_EmpId)
        ' Clearing first makes this a full reload, which the remove button relies on to drop the
        ' deleted entry.
        lstDFEProgrammes.Items.Clear()
        For Each t In dfeProgrammes
            lstDFEProgrammes.Items.Add(t)
        Next
    End Sub

#End Region

#Region "Update Data"

    Private Function UpdateEmployeeData() As List(Of ErrorObject)
        Try
            ' Builds a complete record from the controls on each save, so every field is written,
            ' including blank ones. Combo boxes go back through their code lists, and text boxes
            ' are stored as typed.
            Dim employee As New FEWEmployee
            employee.variation_id = _VariationId
            employee.emp_id = _EmpId
            employee.u_version = "!"
            employee.campus_id = txtCampusIdentifier.Text
            employee.disability = UiHelper.GetIdByDescription(_Disabilities, UiHelper.GetSelectedItemString(cmbDisability))
            ' Role is always stored blank; the pairs in the role slots are saved separately
            ' through UpdateEmployeeRoles.
            employee.role = ""
            employee.main_role = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbMainRole))
            ' These two flags are stored as "1" for checked and "2" for unchecked, unlike
            ' exclude_submission and completion_status below, which use "1" and "0".
            employee.most_senior_role = If(chkMostSeniorLeader.Checked, "1", "2")
            employee.fte = txtFullTimeEquivalent.Text
            employee.main_subject_taught = UiHelper.GetIdByDescription(_MainSubjectsTaught, UiHelper.GetSelectedItemString(cmbMainSubjectTaught))
            employee.highest_qual_taught = UiHelper.GetIdByDescription(_HighestQualificationsTaught, UiHelper.GetSelectedItemString(cmbHighestQualificationTaught))
            employee.highest_qual_eng = UiHelper.GetIdByDescription(_HighestQualificationsEnglish, UiHelper.GetSelectedItemString(cmbHighestQualificationEnglish))
            employee.highest_qual_maths = UiHelper.GetIdByDescription(_HighestQualificationsMaths, UiHelper.GetSelectedItemString(cmbHighestQualificationMaths))
            employee.highest_teaching_qual = UiHelper.GetIdByDescription(_HighestTeachingQualifications, UiHelper.GetSelectedItemString(cmbHighestTeachingQualification))
            employee.teacher_qual_studied = UiHelper.GetIdByDescription(_TeacherQualificationsBeingStudied, UiHelper.GetSelectedItemString(cmbTeacherQualificationBeingStudied))
            employee.teacher_qual_fund = UiHelper.GetIdByDescription(_TeacherQualificationFundings, UiHelper.GetSelectedItemString(cmbTeacherQualificationFunding))
            employee.prof_teaching_status = UiHelper.GetIdByDescription(_ProfessionalTeachingStatuses, UiHelper.GetSelectedItemString(cmbProfessionalTeachingStatus))
            employee.industry_exp_duration = UiHelper.GetIdByDescription(_IndustryExperienceDurations, UiHelper.GetSelectedItemString(cmbIndustryExperienceDuration))
            employee.curr_industry_exp = UiHelper.GetIdByDescription(_CurrentIndustryExperiences, UiHelper.GetSelectedItemString(cmbCurrentIndustryExperience))
            employee.number_contracts = UiHelper.GetIdByDescription(_NumberOfContracts, UiHelper.GetSelectedItemString(cmbNumberOfContracts))
            employee.salary = txtAnnualSalary.Text
            employee.rate = txtHourlyRate.Text
            employee.week_con_hours = txtWeekContractedHours.Text
            employee.weeks_year_con_work = txtWeeksAYearContractedToWork.Text
            employee.con_type = UiHelper.GetIdByDescription(_ContractTypes, UiHelper.GetSelectedItemString(cmbContractType))
            ' An unchecked picker saves "" whatever its Value holds; a checked one passes its date
            ' string through DateHelper's standard format.
            employee.emp_start_date = If(dtEmploymentStartDate.Checked, DateHelper.FormatDateStandard(dtEmploymentStartDate.Value.ToString()), "")
            employee.curr_pos_dur = UiHelper.GetIdByDescription(_CurrentPositionDurations, UiHelper.GetSelectedItemString(cmbCurrentPositionDuration))
            employee.fur_edu_dur = UiHelper.GetIdByDescription(_FurtherEducationDurations, UiHelper.GetSelectedItemString(cmbFurtherEducationDuration))
            employee.emp_end_date = If(dtEmploymentEndDate.Checked, DateHelper.FormatDateStandard(dtEmploymentEndDate.Value.ToString()), "")
            employee.reason_leave = UiHelper.GetIdByDescription(_ReasonsForLeaving, UiHelper.GetSelectedItemString(cmbReasonForLeaving))
            employee.pay_rise = If(chkPayRise.Checked, "1", "2")
            employee.gen_id = UiHelper.GetIdByDescription(_Genders, UiHelper.GetSelectedItemString(cmbGender))
            employee.ethn_id = UiHelper.GetIdByDescription(_Ethnicities, UiHelper.GetSelectedItemString(cmbEthnicity))
            ' The save time is taken from the local clock as yyyy/MM/dd HH:mm:ss before
            ' conversion, and the same value is shown in the label after saving.
            employee.updated_on = DateHelper.FormatDateTimeStandard(Date.Now.ToString("yyyy/MM/dd HH:mm:ss"))
            employee.exclude_submission = If(chkExcludeFromSubmission.Checked, "1", "0")
            employee.completion_status = If(chkVerifiedComplete.Checked, "1", "0")
            ' StaffData returns a list of error objects; an empty list means the record passed its
            ' checks.
            Dim errors As List(Of ErrorObject) = _StaffData.UpdateEmployee(employee)
            If errors.Count > 0 Then
                DisplayErrors(errors)
            End If
            ' The timestamp label updates even when errors were returned, because the record is
            ' still written.
            lblUpdatedOn.Text = "Last Updated: " & DateHelper.FormatDateTimeUk(employee.updated_on)
            Return errors
        Catch ex As Exception
            ' Rethrowing keeps the original stack trace and lets btnUpdate_Click report the
            ' message.
            Throw
        End Try
    End Function

    Private Function UpdateEmployeeRoles() As Boolean
        Dim employeeRoleOne As FEWEmployeeRole
        Dim employeeRoleTwo As FEWEmployeeRole
        Dim employeeRoleThree As FEWEmployeeRole
        Dim employeeRoleFour As FEWEmployeeRole
        Dim employeeRoleFive As FEWEmployeeRole
        ' Tag holds the map id from DisplayEmployeeRoles, or Nothing for a slot filled since the
        ' form opened, in which case the role is sent without a map id.
        Dim roleMapId As String = cmbRole1.Tag
        Dim roleId As String = UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole1))
        Dim subroleId As String = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbSubRole1))
        ' A slot is saved only when its role maps to a non-empty id; a sub-role without a role is
        ' dropped, while a role without a sub-role is kept with whatever id the blank sub-role
        ' maps to.
        If roleId <> "" Then
            employeeRoleOne = New FEWEmployeeRole
            employeeRoleOne.map_id = roleMapId
            employeeRoleOne.variation_id = _VariationId
            employeeRoleOne.emp_id = _EmpId
            employeeRoleOne.u_version = "!"
            employeeRoleOne.role_id = roleId
            employeeRoleOne.subrole_id = subroleId
        End If

        ' Same build as slot 1; roleMapId, roleId and subroleId are reused for each slot.
        roleMapId = cmbRole2.Tag
        roleId = UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole2))
        subroleId = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbSubRole2))
        If roleId <> "" Then
            employeeRoleTwo = New FEWEmployeeRole
            employeeRoleTwo.map_id = roleMapId
            employeeRoleTwo.variation_id = _VariationId
            employeeRoleTwo.emp_id = _EmpId
            employeeRoleTwo.u_version = "!"
            employeeRoleTwo.role_id = roleId
            employeeRoleTwo.subrole_id = subroleId
        End If

        ' Same build as slot 1, for the third slot.
        roleMapId = cmbRole3.Tag
        roleId = UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole3))
        subroleId = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbSubRole3))
        If roleId <> "" Then
            employeeRoleThree = New FEWEmployeeRole
            employeeRoleThree.map_id = roleMapId
            employeeRoleThree.variation_id = _VariationId
            employeeRoleThree.emp_id = _EmpId
            employeeRoleThree.u_version = "!"
            employeeRoleThree.role_id = roleId
            employeeRoleThree.subrole_id = subroleId
        End If

        ' Same build as slot 1, for the fourth slot.
        roleMapId = cmbRole4.Tag
        roleId = UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole4))
        subroleId = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbSubRole4))
        If roleId <> "" Then
            employeeRoleFour = New FEWEmployeeRole
            employeeRoleFour.map_id = roleMapId
            employeeRoleFour.variation_id = _VariationId
            employeeRoleFour.emp_id = _EmpId
            employeeRoleFour.u_version = "!"
            employeeRoleFour.role_id = roleId
            employeeRoleFour.subrole_id = subroleId
        End If

        ' Same build as slot 1, for the fifth slot.
        roleMapId = cmbRole5.Tag
        roleId = UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole5))
        subroleId = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbSubRole5))
        If roleId <> "" Then
            employeeRoleFive = New FEWEmployeeRole
            employeeRoleFive.map_id = roleMapId
            employeeRoleFive.variation_id = _VariationId
            employeeRoleFive.emp_id = _EmpId
            employeeRoleFive.u_version = "!"
            employeeRoleFive.role_id = roleId
            employeeRoleFive.subrole_id = subroleId
        End If

        ' Filled slots are gathered in slot order, skipping empty ones. For example, roles in
        ' slots 1 and 3 only give a two-item list.
        Dim employeeRoles As New List(Of FEWEmployeeRole)
        If employeeRoleOne IsNot Nothing Then employeeRoles.Add(employeeRoleOne)
        If employeeRoleTwo IsNot Nothing Then employeeRoles.Add(employeeRoleTwo)
        If employeeRoleThree IsNot Nothing Then employeeRoles.Add(employeeRoleThree)
        If employeeRoleFour IsNot Nothing Then employeeRoles.Add(employeeRoleFour)
        If employeeRoleFive IsNot Nothing Then employeeRoles.Add(employeeRoleFive)

        ' All stored roles are deleted first and the gathered set is written back, so a slot
        ' cleared on screen disappears from storage. With no filled slots the employee is left
        ' with no roles.
        _StaffData.DeleteEmployeeJobRoles(_EmpId)
        If employeeRoles.Count > 0 Then
            _StaffData.UpdateEmployeeJobRoles(employeeRoles)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Writes the whole list box back through StaffData. An empty list writes nothing, so removals
    ''' depend on DeleteEmployeeDfeProgramme having already deleted them.
    ''' </summary>
    Private Function UpdateEmployeeDfeProgrammes() As Boolean
        Dim dfeProgrammes As List(Of FEWEmployeeDfeProgramme)
        If lstDFEProgrammes.Items.Count > 0 Then
            dfeProgrammes = New List(Of FEWEmployeeDfeProgramme)
            For Each t In lstDFEProgrammes.Items
                dfeProgrammes.Add(CType(t, FEWEmployeeDfeProgramme))
            Next
            _StaffData.UpdateEmployeeDfeProgrammes(_EmpId, dfeProgrammes)
        End If
        Return True
    End Function

    Private Function DeleteEmployeeDfeProgramme(ByVal dfeProgramme As FEWEmployeeDfeProgramme) As Boolean
        ' Passes through StaffData's result, which decides whether the remove button reloads the
        ' list.
        Return _StaffData.DeleteEmployeeDfeProgramme(dfeProgramme)
    End Function

    Private Sub DisplayErrors(ByVal errors As List(Of ErrorObject))
        If errors.Count > 0 Then
            For Each t In errors
                ' Each error is checked against every control in ErrMap, and any control whose
                ' code list contains the error's code gets its description. For example, code
                ' FE005 matches "FE005,FE006" and flags txtFullTimeEquivalent. Errors with an
                ' empty code flag nothing.
                For Each kvp As KeyValuePair(Of Control, String) In ErrMap
                    If t.Code <> "" Then
                        If kvp.Value.Contains(t.Code) Then
                            Me.ErrProvider.SetError(kvp.Key, t.Description)
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub ClearErrors()
        ' Removes every error icon the provider has set, across all controls.
        ErrProvider.Clear()
    End Sub

#End Region

    ''' <summary>
    ''' Each role box refilters its own sub-role box: the selected description is turned into a role
    ''' id and passed with the slot number. This also runs when DisplayEmployeeRoles or a remove
    ''' button sets the index.
    ''' </summary>
    Private Sub cmbRole1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRole1.SelectedIndexChanged
        FilterSubRoleComboBox(UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole1)), 1)
    End Sub

    Private Sub cmbRole2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRole2.SelectedIndexChanged
        ' Slot 2 version of the role-change refilter.
        FilterSubRoleComboBox(UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole2)), 2)
    End Sub

    Private Sub cmbRole3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRole3.SelectedIndexChanged
        ' Slot 3 version of the role-change refilter.
        FilterSubRoleComboBox(UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole3)), 3)
    End Sub

    Private Sub cmbRole4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRole4.SelectedIndexChanged
        ' Slot 4 version of the role-change refilter.
        FilterSubRoleComboBox(UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole4)), 4)
    End Sub

    Private Sub cmbRole5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRole5.SelectedIndexChanged
        ' Slot 5 version of the role-change refilter.
        FilterSubRoleComboBox(UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole5)), 5)
    End Sub
End Class
