''' <summary>
''' Skeleton for a lookup-data synchronisation job. A derived class supplies Initialise, Process and
''' one function per category that returns (operation, entity) pairs, and the base class turns such
''' lists into DataSyncRepo calls. Construction creates the shared DataSyncRepo in _sync and then
''' runs Initialise. Callers start the work with Sync, which only runs Process. Every category
''' function yields XRefEntity pairs except SubRole, which yields FEWSubRole pairs and so fits
''' SyncSubRole instead of SyncXref.
''' </summary>
Friend MustInherit Class DataSyncBase
    Protected _sync As DataSyncRepo
    ''' <summary>
    ''' Each entry, when invoked, returns a batch in the shape SyncXref accepts, so category
    ''' functions can be stored here and run later.
    ''' </summary>
    Protected _xref_funcs As New List(Of Func(Of List(Of Tuple(Of DB_OPERATION, XRefEntity))))
    Protected _clear_entities As New List(Of String)

    Protected MustOverride Sub Process()
    Protected MustOverride Sub Initialise()
    Protected MustOverride Function Role() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function SubRole() As List(Of Tuple(Of DB_OPERATION, FEWSubRole))
    Protected MustOverride Function Gender() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function Ethnicity() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function Disability() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function NumberOfContracts() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function CurrentPositionDuration() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function FurtherEducationDuration() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function ReasonForLeaving() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function ContractType() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function MainSubjectTaught() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function HighestQualificationTaught() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function HighestQualificationEnglish() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function HighestQualificationMaths() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function HighestTeachingQualification() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function TeacherQualificationFunding() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function ProfessionalTeachingStatus() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function IndustryExperienceDuration() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function CurrentIndustryExperience() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
    Protected MustOverride Function DfeProgramme() As List(Of Tuple(Of DB_OPERATION, XRefEntity))

    Public Sub New()
        _sync = New DataSyncRepo
        ' Initialise runs inside the base constructor, before the derived class's own field
        ' initialisers and constructor body, so it can rely on _sync but not on anything the
        ' derived class sets up itself.
        Initialise()
    End Sub


    ''' <summary>
    ''' Selects which DataSyncRepo method SyncXref and SyncSubRole call for each pair.
    ''' </summary>
    Public Enum DB_OPERATION
        Add
        Update
        Delete
    End Enum

    Public Sub Sync()
        Process()
    End Sub

    Protected Sub SyncXref(xrefs As List(Of Tuple(Of DB_OPERATION, XRefEntity)))
        ' Pairs are applied one at a time in list order, so an Add followed by a Delete for the
        ' same entity ends with the Delete; an empty list makes no repository calls.
        For Each row In xrefs
            Select Case row.Item1
                Case DB_OPERATION.Add
                    _sync.XRefEntity_Add(row.Item2)
                Case DB_OPERATION.Update
                    _sync.XRefEntity_Update(row.Item2)
                Case DB_OPERATION.Delete
                    _sync.XRefEntity_Delete(row.Item2)
            End Select
        Next
    End Sub

    Protected Sub SyncSubRole(subroles As List(Of Tuple(Of DB_OPERATION, FEWSubRole)))
        For Each row In subroles
            Select Case row.Item1
                Case DB_OPERATION.Add
                    _sync.SubRole_Add(row.Item2)
                Case DB_OPERATION.Update
                    _sync.SubRole_Update(row.Item2)
                Case DB_OPERATION.Delete
                    _sync.SubRole_Delete(row.Item2)
            End Select
        Next
    End Sub
End Class
