''' <summary>
''' The code lists the FEW screens show: the FEW lists that DataSync writes, the sub-roles and the
''' HR lists the desktop keeps. Each comes back sorted by description and is never Nothing.
''' </summary>
Public Class XRefEntities
    Private _xrefs As IXRefEntityRepository = New XRefEntityRepository()
    Private _subRoles As ISubRoleRepository = New SubRoleRepository()

    Public Function GetLocations() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLLOCS")
    End Function

    Public Function GetDfeProgrammes() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWDFEPROG")
    End Function

    Public Function GetGenders() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWGEN")
    End Function

    Public Function GetEthnicities() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWETHN")
    End Function

    ''' <summary>
    ''' The HR codes behind PNLEMPMST.sex_id.
    ''' </summary>
    Public Function GetHRGenders() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLSEX")
    End Function

    ''' <summary>
    ''' The HR codes behind PNLEMPA75.disability_id.
    ''' </summary>
    Public Function GetHRDisabilities() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLDISABILITY")
    End Function

    ''' <summary>
    ''' The HR codes behind PNLEMPMST.eth_orig_id.
    ''' </summary>
    Public Function GetHREthnicities() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLETHNIC")
    End Function

    Public Function GetDisabilities() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWDISAB")
    End Function

    Public Function GetNumberOfContracts() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWNUMCONTRACTS")
    End Function

    Public Function GetRoles() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWROL")
    End Function

    Public Function GetSubRoles() As List(Of XRefEntity)
        Return _subRoles.GetAll().Cast(Of XRefEntity)().ToList()
    End Function

    ''' <summary>
    ''' Each role code with the codes of its sub-roles (PNLFEWSUBROLE.role_id).
    ''' </summary>
    Public Function GetJobRoles() As Dictionary(Of String, List(Of String))
        Return _subRoles.GetAll().GroupBy(Function(s) s.role_id).ToDictionary(Function(g) g.Key, Function(g) g.Select(Function(s) s.code_id).ToList())
    End Function

    Public Function GetCurrentPositionDurations() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWPOSDUR")
    End Function

    Public Function GetFurtherEducationDurations() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWFEDUR")
    End Function

    Public Function GetReasonsForLeaving() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWREASONLEAVE")
    End Function

    Public Function GetContractTypes() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWCONTYPE")
    End Function

    Public Function GetMainSubjectsTaught() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWSUBTAUGHT")
    End Function

    Public Function GetHighestQualificationsTaught() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWHIGHQUAL")
    End Function

    Public Function GetHighestQualificationsEnglish() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWHIGHQUALENGLISH")
    End Function

    Public Function GetHighestQualificationsMaths() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWHIGHQUALMATHS")
    End Function

    Public Function GetHighestTeachingQualifications() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWHIGHTEACHQUAL")
    End Function

    ''' <summary>
    ''' No list of its own is synced; the teaching qualification being studied is one of the
    ''' teaching qualifications.
    ''' </summary>
    Public Function GetTeacherQualificationsBeingStudied() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWHIGHTEACHQUAL")
    End Function

    Public Function GetTeacherQualificationFundings() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWQUALFUND")
    End Function

    Public Function GetProfessionalTeachingStatuses() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWTEACHSTATUS")
    End Function

    Public Function GetIndustryExperienceDurations() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWEXPDURATION")
    End Function

    Public Function GetCurrentIndustryExperiences() As List(Of XRefEntity)
        Return _xrefs.GetAll("PNLFEWEXP")
    End Function

End Class
