' Shows a read-only staff census summary: SetData copies each value of an SWFCSummary onto a label
' and binds each code tally to a two-column grid. The caller fills the summary first, then passes
' it to SetData. The base-form overrides make the form its own child window and report that
' nothing is saved.
Imports System.Windows.Forms

Public Class frmSummary
    Inherits JSLibrary.frmDrarovikMaint

    Public Property Data As New SWFCSummary
    Public Overrides Function ChildForm() As Form
        Return Me
    End Function
    Public Overrides Function SaveRecord() As Boolean
        ' Nothing is edited here, so saving always reports failure and writes no record.
        Return False
    End Function
    ''' <summary>
    ''' The argument string is ignored; all input arrives through SetData.
    ''' </summary>
    Public Overrides Sub GetArguments(args As String)

    End Sub
    ''' <summary>
    ''' Labels receive a converted copy of each value at call time, so later changes to the summary
    ''' are not shown on them until SetData runs again.
    ''' </summary>
    Public Sub SetData(ByRef data As SWFCSummary)
        lblSubYear.Text = data.SubmissionYear
        lblRefDate.Text = data.ReferenceDate
        lblLEA.Text = data.LEA
        lblEstab.Text = data.Establishment

        lblMales.Text = data.TotalMaleStaff
        lblFemales.Text = data.TotalFemaleStaff
        ' The total also adds other staff, who have no label of their own on this form.
        lblTotalStaff.Text = data.TotalMaleStaff + data.TotalFemaleStaff + data.TotalOtherStaff
        lblStaffOneOpen.Text = data.TotStaffOneCon
        lblStaffTwoOpen.Text = data.TotStaffTwoCon
        lblStaffThreeOpen.Text = data.TotStaffThreeCon
        lblStaffNoOpen.Text = data.TotStaffNoCon

        lblPermCon.Text = data.TotPermCon
        lblFixedCon.Text = data.TotFixedCon
        lblOtherCon.Text = data.TotOtherCon

        lblQTSTRUE.Text = data.QTSTrue
        lblQTSFALSE.Text = data.QTSFalse
        lblQTLSTRUE.Text = data.QTLSTrue
        lblQTLSFALSE.Text = data.QTLSFalse
        lblEYTSTRUE.Text = data.EYTSTrue
        lblEYTSFALSE.Text = data.EYTSFalse
        lblHLTATRUE.Text = data.HLTATrue
        lblHLTAFALSE.Text = data.HLTAFalse

        lblStaffNI.Text = data.NoNINumber
        lblStaffDOB.Text = data.NoDOB
        lblStaffEth.Text = data.NoEthnicity
        lblStaffQTS.Text = data.NoQTS
        lblStaffQTLS.Text = data.NoQTLS
        lblStaffEYTS.Text = data.NoEYTS
        lblStaffHLTA.Text = data.NoHLTA

        lblConNoRoles.Text = data.NoConsNoRole
        lblConNoBP.Text = data.NoConsNoBasePay
        lblConNoBPorDR.Text = data.NoConsNoBaseDayDaily
        lblConZeroHour.Text = data.NoConsZeroHours

        ' Headers are set only after DataSource is assigned, because the grid's columns are
        ' generated by the binding. Indexes 0 and 1 assume each bound item exposes the code first
        ' and the count second. A source with fewer than two columns would fail here.
        With grdEthnicity
            .DataSource = New BindingSource(data.Ethnicity, Nothing)
            .Columns(0).HeaderText = "Code"
            .Columns(1).HeaderText = "Count"
            ' Fill makes the count column take up the grid's remaining width.
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
        With grdQualifications
            .DataSource = New BindingSource(data.Qualification, Nothing)
            .Columns(0).HeaderText = "Code"
            .Columns(1).HeaderText = "Count"
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
        With grdDisability
            .DataSource = New BindingSource(data.Disability, Nothing)
            .Columns(0).HeaderText = "Code"
            .Columns(1).HeaderText = "Count"
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
        With grdTeaStaffSCD
            .DataSource = New BindingSource(data.ConTeaStaffSCD, Nothing)
            .Columns(0).HeaderText = "Code"
            .Columns(1).HeaderText = "Count"
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
        With grdSupStaffSCD
            .DataSource = New BindingSource(data.ConSupStaffSCD, Nothing)
            .Columns(0).HeaderText = "Code"
            .Columns(1).HeaderText = "Count"
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
        With grdPayReviewDates
            .DataSource = New BindingSource(data.PayReviewDates, Nothing)
            .Columns(0).HeaderText = "Code"
            .Columns(1).HeaderText = "Count"
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
        ' A new tally grid needs the same four steps, in the same order.
        With grdAbsences
            .DataSource = New BindingSource(data.Absences, Nothing)
            .Columns(0).HeaderText = "Code"
            .Columns(1).HeaderText = "Count"
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With

    End Sub
End Class
