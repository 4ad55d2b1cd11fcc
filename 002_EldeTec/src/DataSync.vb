Imports JSLibrary

''' <summary>
''' Fills the further-education workforce lookup lists. Every entry uses DB_OPERATION.Add with
''' use_status_id "A", so each run writes all codes as active and depends on Process clearing the
''' lists first.
''' </summary>
Friend Class DataSync
    Inherits EldeTec.DataSyncBase


    ''' <summary>
    ''' Left empty; the lists are built in Initialise.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Order matters here. Every entry below is a DB_OPERATION.Add, and nothing in this class
    ''' updates or removes a row, so the deletes are the only step that stops a second run from
    ''' sending Add operations for codes an earlier run already wrote. All twenty lists are deleted
    ''' before any list is written. Process does nothing to put rows back if a later write throws,
    ''' so a failure part-way leaves the remaining lists as this run cleared them until Process runs
    ''' again.
    ''' </summary>
    Protected Overrides Sub Process()
        ' _clear_entities has to name every entity written below, including PNLFEWSUBROLE, which
        ' the xref loop never touches. An entity that is written but not listed here would get Add
        ' operations on each run for codes already written by an earlier run.
        For Each entity As String In _clear_entities
            ' Entities are deleted in the order Initialise added them: PNLFEWROL, then
            ' PNLFEWSUBROLE, then the other eighteen in the same order as _xref_funcs. Each string
            ' is passed to _sync.DeleteAll unchanged, so a typo in _clear_entities clears a
            ' different list from the one its function writes. No exception is caught in this
            ' loop. A delete that throws ends Process before any list is written, and the entities
            ' after it in _clear_entities are not cleared in this run.
            _sync.DeleteAll(entity)
        Next

        ' Each function is called here, not in Initialise, so every run builds new lists and
        ' tuples and nothing from one run carries into the next. Lists are written in the order of
        ' _xref_funcs.
        For Each fnc In _xref_funcs
            ' fnc() invokes the stored delegate, so the lookup function runs only at this point.
            ' Its newly built list goes straight to SyncXref and is not kept anywhere in this
            ' class. Role is called first, so PNLFEWROL is the first list written, and
            ' DfeProgramme is the last. Across the nineteen calls, 198 XRefEntity rows are passed
            ' per run, from 2 for PNLFEWNUMCONTRACTS up to 63 for PNLFEWSUBTAUGHT. Nothing is
            ' caught here either. If a function or SyncXref throws, the lists after it and the
            ' sub-roles stay cleared but unwritten.
            SyncXref(fnc())
        Next

        ' Sub-roles stay out of the loop because FEWSubRole carries a role_id that XRefEntity
        ' lacks, so they go through SyncSubRole rather than SyncXref. Because this runs after the
        ' loop, every role code "1" to "5" that a sub-role names has already been written to
        ' PNLFEWROL in this run.
        SyncSubRole(SubRole())
    End Sub

    ''' <summary>
    ''' Pairs each lookup function with the entity that Process clears before writing.
    ''' </summary>
    Protected Overrides Sub Initialise()
        ' Process reads both lists, so this has to run first; if either list is still Nothing, the
        ' For Each in Process throws. A new lookup needs an entry here and a matching entity
        ' string in _clear_entities.
        _xref_funcs = New List(Of Func(Of List(Of Tuple(Of DB_OPERATION, XRefEntity))))
        ' Only the function is stored, not its result. The list it returns is built each time
        ' Process calls it.
        _xref_funcs.Add(AddressOf Role)
        ' AddressOf turns each method into the Func type that _xref_funcs holds. Only a
        ' parameterless function returning List(Of Tuple(Of DB_OPERATION, XRefEntity)) compiles
        ' here, so SubRole, whose tuples hold FEWSubRole, cannot be added. MainSubjectTaught is
        ' second in the write order and supplies 63 rows for PNLFEWSUBTAUGHT, the longest of the
        ' nineteen lists.
        _xref_funcs.Add(AddressOf MainSubjectTaught)
        ' Third in the write order: seven rows for PNLFEWFEDUR. Nothing checks _xref_funcs for
        ' repeats. Adding the same function twice would send its Add rows twice after a single
        ' delete of its entity.
        _xref_funcs.Add(AddressOf FurtherEducationDuration)
        ' Fourth: five rows for PNLFEWPOSDUR. It is written straight after PNLFEWFEDUR, whose
        ' first five codes and descriptions it shares.
        _xref_funcs.Add(AddressOf CurrentPositionDuration)
        ' Fifth: four rows for PNLFEWGEN, codes 1 to 4 with none missing.
        _xref_funcs.Add(AddressOf Gender)
        ' Sixth: twenty rows for PNLFEWETHN, made up of codes 31 to 48 plus 98 and 99.
        _xref_funcs.Add(AddressOf Ethnicity)
        ' Seventh: three rows for PNLFEWDISAB.
        _xref_funcs.Add(AddressOf Disability)
        ' Eighth: two rows for PNLFEWNUMCONTRACTS, the shortest list in the class.
        _xref_funcs.Add(AddressOf NumberOfContracts)
        ' Ninth: eleven rows for PNLFEWREASONLEAVE, codes 1 to 11 with none missing.
        _xref_funcs.Add(AddressOf ReasonForLeaving)
        ' Tenth: five rows for PNLFEWCONTYPE.
        _xref_funcs.Add(AddressOf ContractType)
        ' Eleventh: ten rows for PNLFEWHIGHQUAL. The next two functions write the separate English
        ' and maths lists, whose entity names begin with this one's, but each list is written
        ' under its own string.
        _xref_funcs.Add(AddressOf HighestQualificationTaught)
        ' Twelfth: eleven rows for PNLFEWHIGHQUALENGLISH.
        _xref_funcs.Add(AddressOf HighestQualificationEnglish)
        ' Thirteenth: eleven rows for PNLFEWHIGHQUALMATHS. The rows come from their own literal
        ' list, and nothing here derives them from the English list.
        _xref_funcs.Add(AddressOf HighestQualificationMaths)
        ' Fourteenth: nine rows for PNLFEWHIGHTEACHQUAL.
        _xref_funcs.Add(AddressOf HighestTeachingQualification)
        ' Fifteenth: three rows for PNLFEWQUALFUND.
        _xref_funcs.Add(AddressOf TeacherQualificationFunding)
        ' Sixteenth: eight rows for PNLFEWTEACHSTATUS.
        _xref_funcs.Add(AddressOf ProfessionalTeachingStatus)
        ' Seventeenth: eight rows for PNLFEWEXPDURATION.
        _xref_funcs.Add(AddressOf IndustryExperienceDuration)
        ' Eighteenth: four rows for PNLFEWEXP. Its entity name is a prefix of the previous list's,
        ' yet the two are written, and cleared, under separate strings.
        _xref_funcs.Add(AddressOf CurrentIndustryExperience)
        ' Last in the write order. SubRole still runs after this, outside the loop.
        _xref_funcs.Add(AddressOf DfeProgramme)

        ' There are twenty entities here against nineteen functions above. The extra one is
        ' PNLFEWSUBROLE, which SubRole fills. Each string must match the .entity value used in its
        ' function character for character, or the delete and the write land on different lists.
        _clear_entities = New List(Of String)
        ' First in the clear order, paired with Role, the first entry in _xref_funcs. The role
        ' list is cleared one step before the sub-role list whose role_id values name its codes.
        _clear_entities.Add("PNLFEWROL")
        ' Cleared here even though SubRole, not _xref_funcs, writes this entity.
        _clear_entities.Add("PNLFEWSUBROLE")
        ' Paired with MainSubjectTaught. From here to the end, this list runs in the same order as
        ' _xref_funcs, one position behind it because of the extra PNLFEWSUBROLE entry. A missing
        ' or extra line therefore shows as a break between the two sequences.
        _clear_entities.Add("PNLFEWSUBTAUGHT")
        ' Paired with FurtherEducationDuration.
        _clear_entities.Add("PNLFEWFEDUR")
        ' Paired with CurrentPositionDuration.
        _clear_entities.Add("PNLFEWPOSDUR")
        ' Paired with Gender.
        _clear_entities.Add("PNLFEWGEN")
        ' Paired with Ethnicity.
        _clear_entities.Add("PNLFEWETHN")
        ' Paired with Disability.
        _clear_entities.Add("PNLFEWDISAB")
        ' Paired with NumberOfContracts.
        _clear_entities.Add("PNLFEWNUMCONTRACTS")
        ' Paired with ReasonForLeaving.
        _clear_entities.Add("PNLFEWREASONLEAVE")
        ' Paired with ContractType.
        _clear_entities.Add("PNLFEWCONTYPE")
        ' Paired with HighestQualificationTaught. This string is a prefix of the next two entries,
        ' yet each of the three lists gets its own string and its own DeleteAll call.
        _clear_entities.Add("PNLFEWHIGHQUAL")
        ' Paired with HighestQualificationEnglish.
        _clear_entities.Add("PNLFEWHIGHQUALENGLISH")
        ' Paired with HighestQualificationMaths.
        _clear_entities.Add("PNLFEWHIGHQUALMATHS")
        ' Paired with HighestTeachingQualification. Compare TEACHQUAL here with TEACHSTATUS two
        ' lines down, which belongs to ProfessionalTeachingStatus.
        _clear_entities.Add("PNLFEWHIGHTEACHQUAL")
        ' Paired with TeacherQualificationFunding.
        _clear_entities.Add("PNLFEWQUALFUND")
        ' Paired with ProfessionalTeachingStatus.
        _clear_entities.Add("PNLFEWTEACHSTATUS")
        ' Paired with IndustryExperienceDuration.
        _clear_entities.Add("PNLFEWEXPDURATION")
        ' Paired with CurrentIndustryExperience. PNLFEWEXPDURATION on the line above starts with
        ' these same letters, but this is a separate list that needs its own entry.
        _clear_entities.Add("PNLFEWEXP")
        ' Paired with DfeProgramme, the last function in _xref_funcs, so both lists end on the
        ' same entity.
        _clear_entities.Add("PNLFEWDFEPROG")
    End Sub

    ''' <summary>
    ''' These codes are the parents named by SubRole's role_id. Changing a code here breaks every
    ''' sub-role that uses the old value.
    ''' </summary>
    Protected Overrides Function Role() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Five rows, codes "1" to "5" with none missing, listed in code order. Each call builds
        ' new XRefEntity objects through object initialisers. Tuple.Create infers Tuple(Of
        ' DB_OPERATION, XRefEntity) from its two arguments, which is the element type the
        ' collection initializer needs. Sub-roles point at a role by role_id, not by text, so
        ' editing a description here leaves them attached. The text "Teacher" for code 3 also
        ' appears as sub-role "21" under role "3". They are rows in different entities, so the
        ' repeated text does not clash.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWROL", .code_id = "1", .description = "Senior Leader", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWROL", .code_id = "2", .description = "Manager", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWROL", .code_id = "3", .description = "Teacher", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWROL", .code_id = "4", .description = "Support", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWROL", .code_id = "5", .description = "Administration", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Sub-roles of the five role codes in Role: "1" Senior Leader, "2" Manager, "3" Teacher, "4"
    ''' Support and "5" Administration. code_id is unique across all roles, not per role, and runs
    ''' from 1 to 67 with none missing. That is 10 under role 1, 6 under role 2, 7 under role 3, 20
    ''' under role 4 and 24 under role 5, which makes 67. Entries are grouped by role rather than by
    ''' code. "10" Vice-Principal comes second under role 1, "40" to "42" come before "30", "67"
    ''' Sports Coach ends the role 4 group, and role 5 starts at "60" before going back to "43". Any
    ''' role_id used here must exist as a code_id in Role.
    ''' </summary>
    Protected Overrides Function SubRole() As List(Of Tuple(Of DB_OPERATION, FEWSubRole))
        ' Each row sets code_id, description, role_id and use_status_id but no entity value, so
        ' nothing in these rows names PNLFEWSUBROLE. The link to that string exists only in
        ' Process, which clears it and then passes this list to SyncSubRole. role_id is written in
        ' the same plain string form as Role's code_id, with no leading zeros. Worked check: "21"
        ' Teacher has role_id "3", and code "3" in Role is Teacher. Descriptions are unique within
        ' this list: "Head Teacher" (6), "Executive Head Teacher" (5) and "Principal/ Head
        ' Teacher" (8) are three separate rows.
        Return New List(Of Tuple(Of DB_OPERATION, FEWSubRole)) From {
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "1", .description = "Assistant Head", .role_id = "1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "10", .description = "Vice-Principal", .role_id = "1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "2", .description = "Assistant Principal", .role_id = "1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "3", .description = "CEO", .role_id = "1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "4", .description = "Director", .role_id = "1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "5", .description = "Executive Head Teacher", .role_id = "1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "6", .description = "Head Teacher", .role_id = "1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "7", .description = "Managing Director", .role_id = "1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "8", .description = "Principal/ Head Teacher", .role_id = "1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "9", .description = "Senior Manager", .role_id = "1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "11", .description = "Curriculum Lead", .role_id = "2", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "12", .description = "Faculty Lead", .role_id = "2", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "13", .description = "Functional Manager", .role_id = "2", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "14", .description = "Head of Department", .role_id = "2", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "15", .description = "Programme Lead", .role_id = "2", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "16", .description = "Quality Assurance Manager", .role_id = "2", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "17", .description = "Advanced Practitioner", .role_id = "3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "18", .description = "Instructor", .role_id = "3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "19", .description = "Lecturer", .role_id = "3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "20", .description = "Practitioner", .role_id = "3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "21", .description = "Teacher", .role_id = "3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "22", .description = "Trainer", .role_id = "3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "23", .description = "Tutor", .role_id = "3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "24", .description = "Assessor", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "25", .description = "Behaviour Specialist", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "26", .description = "Bilingual Support Assistant", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "27", .description = "Careers Advisor", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "28", .description = "Counsellor", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "29", .description = "Cover Supervisor", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "40", .description = "Teaching Assistant", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "41", .description = "Technician", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "42", .description = "Therapist", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "30", .description = "Education Welfare Officer", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "31", .description = "Higher Level Teaching Assistant", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "32", .description = "Language Support", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "33", .description = "Learning Facilitator", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "34", .description = "Learning Mentor", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "35", .description = "Learning Support", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "36", .description = "Learning Support Assistant (SEN)", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "37", .description = "Librarian", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "38", .description = "Pastoral Support", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "39", .description = "SEN Co-ordinator", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "67", .description = "Sports Coach", .role_id = "4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "60", .description = "Office Manager", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "61", .description = "Payroll Administrator", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "62", .description = "Programme Recruitment", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "63", .description = "Receptionist", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "64", .description = "Secretary", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "65", .description = "Technology Support", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "66", .description = "Legal", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "50", .description = "Data Analyst", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "51", .description = "DSL and Safeguarding Officer", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "52", .description = "Employer Engagement", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "53", .description = "Examinations Administrator", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "54", .description = "External Grants and Funding", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "55", .description = "Finance Officer", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "56", .description = "Human Resources (HR)", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "57", .description = "ICT Network Manager", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "58", .description = "Information Services (MIS)", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "59", .description = "Marketing Administrator", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "43", .description = "Administrator", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "44", .description = "Admissions", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "45", .description = "Apprenticeships Administrator", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "46", .description = "Bursar", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "47", .description = "Business Manager", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "48", .description = "Clerk", .role_id = "5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New FEWSubRole With {.code_id = "49", .description = "Communication Support", .role_id = "5", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Subject codes are not contiguous: 11, 37, 39, 40, 43, 52, 55 and 57 are absent. List order
    ''' is not code order either: 63 and 68 follow 29, 64 and 69 to 71 sit among the vocational
    ''' subjects, and "59" Other is placed last. code_id is a string, so sorting it as text would
    ''' put "10" before "2".
    ''' </summary>
    Protected Overrides Function MainSubjectTaught() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' 63 rows spanning codes 1 to 71. Several subjects have both a general and a specific
        ' code, so the code carries the distinction. "Science" is 48, while Biology, Chemistry and
        ' Physics are 5, 6 and 25. "Mathematics" is 20 and "Functional Skills (Maths)" is 60.
        ' "English" is 13, "Functional Skills (English)" is 62 and ESOL is 56. The three
        ' Functional Skills rows run 60 Maths, 61 IT and 62 English, which is code order, not the
        ' alphabet.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "1", .description = "Ancient Languages", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "2", .description = "Archaeology", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "3", .description = "Astronomy", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "4", .description = "Art and Design, History of Art", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "5", .description = "Biology", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "6", .description = "Chemistry", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "7", .description = "Citizenship studies", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "8", .description = "Classical studies", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "9", .description = "Computer science", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "10", .description = "Dance, drama and theatre", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "12", .description = "Electronics", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "13", .description = "English", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "14", .description = "Environmental science", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "15", .description = "Film and media studies", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "16", .description = "Food preparation and nutrition", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "17", .description = "Geography", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "18", .description = "Geology", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "19", .description = "History", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "20", .description = "Mathematics", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "21", .description = "Modern foreign languages", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "22", .description = "Music", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "23", .description = "Physical education", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "24", .description = "Philosophy", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "25", .description = "Physics", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "26", .description = "Politics", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "27", .description = "Psychology", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "28", .description = "Religious studies", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "29", .description = "Sociology", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "63", .description = "Economics", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "68", .description = "Design Technology", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "30", .description = "Accounting and Finance", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "31", .description = "Agriculture and Horticulture", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "32", .description = "Animal Care", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "33", .description = "Business Management and Administration", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "34", .description = "Catering and Hospitality", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "35", .description = "Construction, Planning and the Built Environment", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "36", .description = "Crafts, Creative Arts and Design", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "38", .description = "Digital / ICT", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "41", .description = "Environmental Conservation", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "42", .description = "Hair, Beauty and Aesthetics", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "44", .description = "Law and Legal Services", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "45", .description = "Media, Broadcast and Production", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "46", .description = "Performing Arts", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "47", .description = "Retail and Commercial Enterprise", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "48", .description = "Science", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "49", .description = "Sport, Leisure and Recreation", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "50", .description = "Transport and Logistics", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "51", .description = "Travel and Tourism", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "64", .description = "Public Services", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "69", .description = "Engineering and Manufacturing", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "70", .description = "Education, Training and Childcare", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "71", .description = "Health and Care Services", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "53", .description = "Life Skills (and Independence)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "54", .description = "Preparation for Work (and Work Skills)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "56", .description = "ESOL", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "58", .description = "Family Learning", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "60", .description = "Functional Skills (Maths)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "61", .description = "Functional Skills (IT)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "62", .description = "Functional Skills (English)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "65", .description = "SEND (Sensory)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "66", .description = "SEND (Communication)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "67", .description = "SEND (Supported Learning)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWSUBTAUGHT", .code_id = "59", .description = "Other", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Bands are in whole years with the upper bound excluded. For example, 3.9 years falls in "1
    ''' to less than 4 years" (code 2), and exactly 4 years falls in code 3. Code 6 is unused, and
    ''' the two not-known answers are 7 and 8.
    ''' </summary>
    Protected Overrides Function FurtherEducationDuration() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Seven rows. The two not-known descriptions differ in capitalisation within this one
        ' list: code 7 reads "Not known" and code 8 reads "Not Known", and both are followed by an
        ' en dash. Worked example: 0.5 years gives code 1, 10 years gives code 3 because 10 is
        ' below 11, and 15 years gives code 4.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWFEDUR", .code_id = "1", .description = "Less than one year", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWFEDUR", .code_id = "2", .description = "1 to less than 4 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWFEDUR", .code_id = "3", .description = "4 to less than 11 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWFEDUR", .code_id = "4", .description = "11 to less than 21 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWFEDUR", .code_id = "5", .description = "Over 21 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWFEDUR", .code_id = "7", .description = "Not known – Employee chose not to disclose", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWFEDUR", .code_id = "8", .description = "Not Known – Unable to find answer", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' The same five bands and codes as PNLFEWFEDUR, but with no not-known answers. Codes 7 and 8
    ''' are not valid for this entity.
    ''' </summary>
    Protected Overrides Function CurrentPositionDuration() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Five rows, codes 1 to 5 in order, with descriptions identical to the first five of
        ' PNLFEWFEDUR. The same length of time therefore yields the same code in both: 10.5 years
        ' in post is code 3 here, and 10.5 years in further education is code 3 there.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWPOSDUR", .code_id = "1", .description = "Less than one year", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWPOSDUR", .code_id = "2", .description = "1 to less than 4 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWPOSDUR", .code_id = "3", .description = "4 to less than 11 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWPOSDUR", .code_id = "4", .description = "11 to less than 21 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWPOSDUR", .code_id = "5", .description = "Over 21 years", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Code 4 records a refusal to answer, which is separate from 3.
    ''' </summary>
    Protected Overrides Function Gender() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Four rows, codes 1 to 4 in order. "Prefer not to say" is code 4 here, code 3 in
        ' PNLFEWDISAB and part of code 99 in PNLFEWETHN, so a refusal has no shared code across
        ' lists.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWGEN", .code_id = "1", .description = "Male", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWGEN", .code_id = "2", .description = "Female", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWGEN", .code_id = "3", .description = "Identifies in another way", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWGEN", .code_id = "4", .description = "Prefer not to say", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Codes start at 31 rather than 1. "Roma" (48) sits after 33 in list order, not at the end of
    ''' the numbered run. 98 is the catch-all group and 99 is the not-provided answer, leaving 49 to
    ''' 97 unused.
    ''' </summary>
    Protected Overrides Function Ethnicity() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Twenty rows: every code from 31 to 48 (eighteen codes) plus 98 and 99. Codes 1 to 30 are
        ' not used in this entity. Every code here has two digits, so sorting code_id as text
        ' gives the same order as sorting it as a number, unlike PNLFEWSUBTAUGHT. Either sort
        ' moves Roma from fourth place to just after 47 and before 98.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "31", .description = "English, Welsh, Scottish, Northern Irish or British", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "32", .description = "Irish", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "33", .description = "Gypsy or Irish Traveller", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "48", .description = "Roma", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "34", .description = "Any Other White background", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "35", .description = "White and Black Caribbean", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "36", .description = "White and Black African", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "37", .description = "White and Asian", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "38", .description = "Any Other Mixed or Multiple background", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "39", .description = "Indian", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "40", .description = "Pakistani", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "41", .description = "Bangladeshi", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "42", .description = "Chinese", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "43", .description = "Any other Asian background", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "44", .description = "African background", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "45", .description = "Caribbean", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "46", .description = "Any other Black, Black British or Caribbean background", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "47", .description = "Arab", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "98", .description = "Any other ethnic group", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWETHN", .code_id = "99", .description = "Not provided / Prefer not to say", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Code 3 records a refusal to answer, which is separate from 2 (No).
    ''' </summary>
    Protected Overrides Function Disability() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Three rows, codes 1 to 3 in order. "Yes" and "No" are codes 1 and 2 here and in
        ' PNLFEWEXP, but "No" is code 3 in PNLFEWQUALFUND, so the same text maps to different
        ' codes depending on the entity.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDISAB", .code_id = "1", .description = "Yes", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDISAB", .code_id = "2", .description = "No", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDISAB", .code_id = "3", .description = "Prefer not to say", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Two codes only: 1 for a single contract and 2 for any larger number.
    ''' </summary>
    Protected Overrides Function NumberOfContracts() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Two rows, the shortest list written. A count of 1 maps to code 1 and a count of 3 maps
        ' to code 2. There is no row for a count of zero.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWNUMCONTRACTS", .code_id = "1", .description = "One", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWNUMCONTRACTS", .code_id = "2", .description = "More than one", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Codes 1 to 5 are the resignation variants and 6 to 11 are the other reasons. "Other" is 11,
    ''' not the 10 that several other lists use for Other.
    ''' </summary>
    Protected Overrides Function ReasonForLeaving() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Eleven rows, codes 1 to 11 in order with none missing. The separators differ within the
        ' list. The resignation rows put a spaced hyphen after "Resignation", while the two
        ' redundancy rows, 8 and 9, use an en dash. Matching on the text before the separator
        ' therefore has to allow for both characters.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "1", .description = "Resignation - job change outside of education", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "2", .description = "Resignation - job change within FE sector", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "3", .description = "Resignation - job change within education but not FE", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "4", .description = "Resignation - career break", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "5", .description = "Resignation - other", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "6", .description = "End of Contract", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "7", .description = "Retirement", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "8", .description = "Redundancy – voluntary", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "9", .description = "Redundancy – compulsory", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "10", .description = "Deceased", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWREASONLEAVE", .code_id = "11", .description = "Other", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' "Other" is 5 here, not 10 as in the qualification and teaching-status lists.
    ''' </summary>
    Protected Overrides Function ContractType() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Five rows, codes 1 to 5 in order with none missing. "Variable hours" (3) and "Zero
        ' hours" (4) are separate codes and cannot be swapped for each other.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWCONTYPE", .code_id = "1", .description = "Permanent", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWCONTYPE", .code_id = "2", .description = "Fixed term", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWCONTYPE", .code_id = "3", .description = "Variable hours", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWCONTYPE", .code_id = "4", .description = "Zero hours", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWCONTYPE", .code_id = "5", .description = "Other", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Codes 1 to 8 equal the level number, but "Entry level" is 9 and "Other" is 10. Comparing
    ''' codes as numbers therefore does not rank qualifications: Entry level (9) would come out
    ''' above Level 8.
    ''' </summary>
    Protected Overrides Function HighestQualificationTaught() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Ten rows, codes 1 to 10 in code order. Unlike PNLFEWHIGHQUALENGLISH and
        ' PNLFEWHIGHQUALMATHS, this list has Level 1 and Entry level but no None (11) and no
        ' not-known rows (13, 14). A value of 11, valid in those two lists, has no row here. Code
        ' 10 means Other in all three.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUAL", .code_id = "1", .description = "Level 1", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUAL", .code_id = "2", .description = "Level 2", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUAL", .code_id = "3", .description = "Level 3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUAL", .code_id = "4", .description = "Level 4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUAL", .code_id = "5", .description = "Level 5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUAL", .code_id = "6", .description = "Level 6", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUAL", .code_id = "7", .description = "Level 7", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUAL", .code_id = "8", .description = "Level 8", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUAL", .code_id = "9", .description = "Entry level", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUAL", .code_id = "10", .description = "Other", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Starts at Level 2, so codes 1, 9 and 12 are unused. Code 10 is Other, 11 is None, and 13 and
    ''' 14 are the two not-known answers.
    ''' </summary>
    Protected Overrides Function HighestQualificationEnglish() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Eleven rows. The two not-known texts use different separators: code 13 has an en dash
        ' after "Not Known" and code 14 has a hyphen. Code 10 Other matches PNLFEWHIGHQUAL, and
        ' Level 2 to Level 8 keep their level numbers as codes, so a Level 3 answer is code 3 in
        ' both lists.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "2", .description = "Level 2", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "3", .description = "Level 3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "4", .description = "Level 4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "5", .description = "Level 5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "6", .description = "Level 6", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "7", .description = "Level 7", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "8", .description = "Level 8", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "10", .description = "Other", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "11", .description = "None", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "13", .description = "Not Known – Employee chose not to disclose", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALENGLISH", .code_id = "14", .description = "Not Known - Unable to find answer", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' The same codes and descriptions as HighestQualificationEnglish, under their own entity.
    ''' </summary>
    Protected Overrides Function HighestQualificationMaths() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Eleven rows that differ from the English list only in the entity string, down to the en
        ' dash in code 13 and the hyphen in code 14. The two lists are separate literals with
        ' nothing shared between them. An edit to one has to be repeated in the other to keep them
        ' alike.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "2", .description = "Level 2", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "3", .description = "Level 3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "4", .description = "Level 4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "5", .description = "Level 5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "6", .description = "Level 6", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "7", .description = "Level 7", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "8", .description = "Level 8", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "10", .description = "Other", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "11", .description = "None", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "13", .description = "Not Known – Employee chose not to disclose", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHQUALMATHS", .code_id = "14", .description = "Not Known - Unable to find answer", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Starts at Level 3, and codes 1, 2, 9 and 12 are unused. Code 13 here means "None, but
    ''' working towards a teacher training qualification". In PNLFEWHIGHQUALENGLISH,
    ''' PNLFEWHIGHQUALMATHS and PNLFEWTEACHSTATUS, code 13 is a not-known answer. A code only has a
    ''' meaning together with its entity.
    ''' </summary>
    Protected Overrides Function HighestTeachingQualification() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Nine rows: Level 3 to Level 8 as codes 3 to 8, then 10 Other, 11 None and 13. There is
        ' no code 14 and no not-known answer at all in this list, unlike the English, maths and
        ' teaching-status lists, which each end with two not-known rows.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHTEACHQUAL", .code_id = "3", .description = "Level 3", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHTEACHQUAL", .code_id = "4", .description = "Level 4", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHTEACHQUAL", .code_id = "5", .description = "Level 5", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHTEACHQUAL", .code_id = "6", .description = "Level 6", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHTEACHQUAL", .code_id = "7", .description = "Level 7", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHTEACHQUAL", .code_id = "8", .description = "Level 8", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHTEACHQUAL", .code_id = "10", .description = "Other", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHTEACHQUAL", .code_id = "11", .description = "None", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWHIGHTEACHQUAL", .code_id = "13", .description = "None, but working towards a teacher training qualification", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Three answers only. The apostrophes in the descriptions are part of the stored text.
    ''' </summary>
    Protected Overrides Function TeacherQualificationFunding() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Three rows, codes 1 to 3 in order. Inside a double-quoted Visual Basic string literal an
        ' apostrophe is an ordinary character and does not start a comment. Only a double quote
        ' inside the text would need doubling.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWQUALFUND", .code_id = "1", .description = "Yes, we're paying for all of it", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWQUALFUND", .code_id = "2", .description = "Yes, we're paying for some of it", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWQUALFUND", .code_id = "3", .description = "No", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Codes 5 to 9 and 12 are unused. Codes 10, 11, 13 and 14 follow the same layout as the
    ''' English and maths lists: Other, None, then the two not-known answers.
    ''' </summary>
    Protected Overrides Function ProfessionalTeachingStatus() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Eight rows. Both not-known rows here use an en dash after "Not Known". In the English
        ' and maths lists, code 14 uses a hyphen, so the same code 14 carries slightly different
        ' text across those entities.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWTEACHSTATUS", .code_id = "1", .description = "QTS", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWTEACHSTATUS", .code_id = "2", .description = "QTLS", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWTEACHSTATUS", .code_id = "3", .description = "Advanced teacher status", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWTEACHSTATUS", .code_id = "4", .description = "Chartered teacher status", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWTEACHSTATUS", .code_id = "10", .description = "Other", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWTEACHSTATUS", .code_id = "11", .description = "None", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWTEACHSTATUS", .code_id = "13", .description = "Not Known – Employee chose not to disclose", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWTEACHSTATUS", .code_id = "14", .description = "Not Known – Unable to find answer", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' These bands use inclusive wording ("1 to 3 years", "4 to 10 years"), while PNLFEWFEDUR uses
    ''' "less than". Codes 1 to 5 line up by position, but the texts differ, so descriptions cannot
    ''' be copied between the two. Code 6 means no industry experience and 7 is unused. The
    ''' not-known answers are 8 and 9, one higher than the 7 and 8 used in PNLFEWFEDUR.
    ''' </summary>
    Protected Overrides Function IndustryExperienceDuration() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Eight rows. Worked example: 2 years is code 2 here. 4 years is code 3 here and also code
        ' 3 in PNLFEWFEDUR, under "4 to less than 11 years". Code 8 begins "Not known" and code 9
        ' begins "Not Known", and both use an en dash.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXPDURATION", .code_id = "1", .description = "Less than one year", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXPDURATION", .code_id = "2", .description = "1 to 3 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXPDURATION", .code_id = "3", .description = "4 to 10 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXPDURATION", .code_id = "4", .description = "11 to 20 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXPDURATION", .code_id = "5", .description = "Over 20 years", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXPDURATION", .code_id = "6", .description = "They haven't had industry experience", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXPDURATION", .code_id = "8", .description = "Not known – Employee chose not to disclose", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXPDURATION", .code_id = "9", .description = "Not Known – Unable to find answer", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Code 3 is unused, and the not-known answers are 4 and 5. The "Not known" texts vary across
    ''' lists in capitalisation and in hyphen versus en dash ("Not known-", "Not Known -", "Not
    ''' Known –"). Matching entries on description instead of code_id will miss some of them.
    ''' </summary>
    Protected Overrides Function CurrentIndustryExperience() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Four rows. The text for code 4 has a hyphen with no space before it, "Not known-", while
        ' code 5 uses a spaced en dash. This list has no "Prefer not to say" row, so the only
        ' non-answer codes are 4 and 5.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXP", .code_id = "1", .description = "Yes", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXP", .code_id = "2", .description = "No", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXP", .code_id = "4", .description = "Not known- Employee chose not to disclose", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWEXP", .code_id = "5", .description = "Not known – Unable to find answer", .use_status_id = "A"})
        }
    End Function

    ''' <summary>
    ''' Codes 8 and 9 are unused, and "10" None and "11" Not known follow code 7. The description
    ''' for code 7 is a full sentence and is written exactly as it stands.
    ''' </summary>
    Protected Overrides Function DfeProgramme() As List(Of Tuple(Of DB_OPERATION, XRefEntity))
        ' Nine rows. The None and not-known codes differ from the qualification lists. Here 10 is
        ' None and 11 is Not known, while in PNLFEWHIGHQUALENGLISH and PNLFEWHIGHQUALMATHS 10 is
        ' Other and 11 is None. This list has no Other row and one not-known answer instead of
        ' two. As the last function in _xref_funcs, it is the final XRefEntity list written before
        ' SubRole.
        Return New List(Of Tuple(Of DB_OPERATION, XRefEntity)) From {
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDFEPROG", .code_id = "1", .description = "Taking Teaching Further (TTF)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDFEPROG", .code_id = "2", .description = "Mentor Training Programme (either as a mentor or mentee)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDFEPROG", .code_id = "3", .description = "Teach in FE Platform", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDFEPROG", .code_id = "4", .description = "Bursaries for FE Teacher Training", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDFEPROG", .code_id = "5", .description = "T Level Professional Development", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDFEPROG", .code_id = "6", .description = "Strategic Development Fund (SDF)/ Local Skills Improvement Fund (LSIF)", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDFEPROG", .code_id = "7", .description = "A targeted retention and/or recruitment financial incentive. For example: An early career, joiner, or retention incentive, targeted salary uplift (consolidated) or a targeted non-consolidated payment", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDFEPROG", .code_id = "10", .description = "None", .use_status_id = "A"}),
            Tuple.Create(DB_OPERATION.Add, New XRefEntity With {.entity = "PNLFEWDFEPROG", .code_id = "11", .description = "Not known", .use_status_id = "A"})
        }
    End Function

End Class
