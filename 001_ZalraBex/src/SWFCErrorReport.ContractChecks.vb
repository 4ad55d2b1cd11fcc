' Validates each ContractOrService element of one staff member's XML record against a series of
' numbered rules. Each failure is recorded as an SWFCIssues entry, keyed by a running counter, in
' ContractDetails or, for role checks, in RoleDetails. For each contract the method first builds a
' SQL predicate that GetID uses to find the matching pnlemphst seq_id. It then derives valCheck
' (whether the contract was still open at ReferenceDate) and an hours flag, which later checks
' read. Code-list checks go through HRDataFunctions.gfncCodeExists, and pay and role checks are
' delegated to CheckPayRange and CheckRoleIdent. Option Strict Off lets several comparisons and
' assignments convert String to Date implicitly.
Option Strict Off
Imports System.Data.SqlClient
Imports JSLibrary
Imports System.Xml

Partial Public Class SWFCErrorReport

    ''' <summary>
    ''' Takes the element whose ContractOrService children are checked, the employee id used both as
    ''' EmpID and in the seq_id lookup, a Status dictionary of staff-level values, and the staff
    ''' element that supplies the name fields and the QTS, QTLS and EYTS values. Results go only
    ''' into ContractDetails and RoleDetails. Status must hold an "HLTA" key, because the Dictionary
    ''' indexer throws otherwise and the catch then abandons the remaining contracts.
    ''' </summary>
    Private Sub CheckContractDetails(ByVal contractElement As System.Xml.XmlElement, ByVal currentEmpID As String, ByVal Status As Dictionary(Of String, String), ByVal staff As XmlElement)
        ' An exception in any contract ends the loop for this employee. Issues already added for
        ' earlier rules and contracts stay recorded, later ones are skipped, and the error goes to
        ' a message box instead of propagating.
        Try


            ' Holds a SQL WHERE fragment rebuilt for every contract and passed to every GetID
            ' call, so each issue carries the seq_id of the pnlemphst row that matches this
            ' contract.
            Dim contractSeqIDList As String = ""
            ' An empty node list means the loop body never runs, and no issues are recorded for
            ' this employee.
            Dim contractOrServiceList As XmlNodeList = contractElement.SelectNodes("ContractOrService")
            'check contract details for each employee
            For Each contractService As XmlElement In contractOrServiceList
                ' Stays True unless ContractEnd parses as a date earlier than ReferenceDate, so
                ' False marks a contract that had ended by then. Rules 4580, 4585, 4589 and 4605
                ' fire only when it is False, while 4490 needs it True or a blank end.
                Dim valCheck As Boolean = True
                Dim parsedDate As Date
                ' Starts True, so a missing or non-numeric HoursPerWeek never raises 4746Q; only a
                ' parsed value below 0.5 clears it.
                Dim hours As Boolean = True
                Dim contractEndText As String = nullCheck(contractService.SelectSingleNode("ContractEnd"))

                ' TryParse guards the CDate below, which would throw on text that does not parse;
                ' blank or malformed end dates leave valCheck True. The comparison is strict: an
                ' end one day before ReferenceDate sets valCheck False, but an end on
                ' ReferenceDate itself keeps it True.
                If Date.TryParse(contractEndText, parsedDate) Then
                    'If there is,then use the below code for valCheck
                    If CDate(nullCheck(contractService.SelectSingleNode("ContractEnd"))) < ReferenceDate Then
                        valCheck = False
                    End If
                End If

                Dim contractStartText As String = nullCheck(contractService.SelectSingleNode("ContractStart"))


                Dim hoursCountForWarning As Double = 0
                Dim x As Integer = 0

                ' The start_date clause is added only when ContractStart parses; otherwise the
                ' lookup matches on salary and seq_id alone.
                If Date.TryParse(contractStartText, parsedDate) Then
                    ' Single quotes in BasePay and ContractSeqId are doubled so the values stay
                    ' inside their SQL string literals. The start date is rewritten as yyyy-MM-dd
                    ' text to compare with the IsNull-wrapped column. The salary clause also
                    ' accepts rows whose salary is null or zero. Example: BasePay "25000" and
                    ' ContractSeqId "3" produce "(pnlemphst.salary = '25000' or pnlemphst.salary
                    ' is null or pnlemphst.salary=0)" followed by the start_date clause and
                    ' "pnlemphst.seq_id = '3'".
                    contractSeqIDList = "(pnlemphst.salary = '" & Replace(CStr(nullCheck(contractService.SelectSingleNode("PostLevelDetails/Payments/BasePay"))), "'", "''") & "' or pnlemphst.salary is null or pnlemphst.salary=0) and IsNull(pnlemphst.start_date, '') = '" & CDate(nullCheck(contractService.SelectSingleNode("ContractStart"))).ToString("yyyy-MM-dd") & "'" & " and pnlemphst.seq_id = '" & Replace(CStr(nullCheck(contractService.SelectSingleNode("ContractSeqId"))), "'", "''") & "'"
                Else
                    contractSeqIDList = "(pnlemphst.salary= '" & Replace(CStr(nullCheck(contractService.SelectSingleNode("PostLevelDetails/Payments/BasePay"))), "'", "''") & "' or pnlemphst.salary is null or pnlemphst.salary=0) " & " and pnlemphst.seq_id = '" & Replace(CStr(nullCheck(contractService.SelectSingleNode("ContractSeqId"))), "'", "''") & "'"

                End If

                ' Example: "0.25" parses and is below 0.5, so hours becomes False and rule 4746Q
                ' is recorded at the end of the loop. "abc" fails to parse, so only x is
                ' incremented and hours keeps its value. "0.5" sets hours True.
                If Not Double.TryParse(nullCheck(contractService.SelectSingleNode("PostLevelDetails/Hours/HoursPerWeek")), hoursCountForWarning) Then
                    x += 1
                ElseIf CDbl(nullCheck(contractService.SelectSingleNode("PostLevelDetails/Hours/HoursPerWeek"))) < 0.5 Then
                    hours = False
                Else
                    hours = True
                End If
                If Not Double.TryParse(nullCheck(contractService.SelectSingleNode("PostLevelDetails/Hours/HoursPerWeek")), hoursCountForWarning) Then
                    x += 1
                ElseIf CDbl(nullCheck(contractService.SelectSingleNode("PostLevelDetails/Hours/HoursPerWeek"))) < 0.5 Then
                    hours = False
                Else
                    hours = True
                End If


                ' Contains is a substring test on "S L", and an empty string is contained in any
                ' string, so the extra blank test is what catches a missing LASchoolLevel. "S" and
                ' "L" pass, while "X" or "SL" raise 4280.
                If Not "S L".Contains(nullCheck(contractService.SelectSingleNode("LASchoolLevel"))) Or nullCheck(contractService.SelectSingleNode("LASchoolLevel")) = "" Then
                    ' Every issue follows this pattern. It records the employee id, the seq_id
                    ' found by GetID with this contract's predicate, the given and family names
                    ' read through nested staff nodes, the rule code, the XML field and an update
                    ' form string. A missing intermediate name element makes SelectSingleNode
                    ' return Nothing, the next call throws, and the catch handles it. The counter
                    ' is advanced after the Add so the next key differs: with ContractErrorID at 7
                    ' this key is "CON7" and the next is "CON8".
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4280", .SWFCitem = "LASchoolLevel", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If



                ' A blank contract type and one not recognised by gfncCodeExists under PNLCONTYP
                ' both report rule 4310 on ContractType. The ElseIf keeps a blank value from being
                ' looked up.
                If nullCheck(contractService.SelectSingleNode("ContractType")) = "" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4310", .SWFCitem = "ContractType", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                ElseIf Not HRDataFunctions.gfncCodeExists("PNLCONTYP", nullCheck(contractService.SelectSingleNode("ContractType")), "", "") Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4310", .SWFCitem = "ContractType", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If
                ' A blank start raises 4350 here. Every date-based start check below is then
                ' skipped, because Date.TryParse returns False for empty text.
                If nullCheck(contractService.SelectSingleNode("ContractStart")) = "" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4350", .SWFCitem = "ContractStart", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If
                Dim contractStartValue As String = nullCheck(contractService.SelectSingleNode("ContractStart"))
                Dim checkContractStartVal As Date
                ' The block up to its matching End If runs only when ContractStart parses, which
                ' lets the CDate and DateDiff calls inside convert the same text.
                If Date.TryParse(contractStartValue, checkContractStartVal) Then

                    ' The comparison is strict, so a start on ReferenceDate is accepted and any
                    ' later start raises 4355.
                    If CDate(nullCheck(contractService.SelectSingleNode("ContractStart"))) > ReferenceDate Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4355", .SWFCitem = "ContractStart", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If

                    ' DateDiff with DateInterval.Year counts calendar year boundaries crossed, not
                    ' whole years elapsed. A December start and a January ReferenceDate in the
                    ' following year already count as 1, so 4357Q fires once more than 30
                    ' boundaries lie between them. The string argument is converted to Date
                    ' implicitly.
                    If DateDiff(DateInterval.Year, nullCheck(contractService.SelectSingleNode("ContractStart")), ReferenceDate) > 30 Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4357Q", .SWFCitem = "ContractStart", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                    ' Rule 4376 covers open-ended contracts of any type other than PRM that
                    ' started fewer than 27 days before ReferenceDate. Example: a TMP contract
                    ' with no end that started 10 days before gives DateDiff 10 and is flagged,
                    ' while one started 30 days before is not. A start after ReferenceDate gives a
                    ' negative difference and is flagged as well, alongside 4355.
                    If nullCheck(contractService.SelectSingleNode("ContractEnd")) = "" And nullCheck(contractService.SelectSingleNode("ContractType")) <> "PRM" And DateDiff(DateInterval.Day, nullCheck(contractService.SelectSingleNode("ContractStart")), ReferenceDate) < 27 Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4376", .SWFCitem = "ContractEnd", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                    ' The arrival date must parse before the CDate comparison runs. Posts in SUP
                    ' LNT OSP AVT SBP are exempt; for others, an arrival later than the contract
                    ' start raises 4440Q. A blank Post counts as contained in the list, so it is
                    ' exempt too.
                    If Date.TryParse(nullCheck(contractService.SelectSingleNode("SchoolArrivalDate")), parsedDate) Then
                        If Not "SUP LNT OSP AVT SBP".Contains(nullCheck(contractService.SelectSingleNode("Post"))) And CDate(nullCheck(contractService.SelectSingleNode("SchoolArrivalDate"))) > CDate(nullCheck(contractService.SelectSingleNode("ContractStart"))) Then
                            ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4440Q", .SWFCitem = "Post", .UpdateForm = ".frmMPNL010.A"})
                            ContractErrorID += 1
                        End If
                    End If

                    ' Rule 4610 needs all four conditions: a post outside LNT OSP AVT SBP, a
                    ' contract type within PRM FXT TMP, a start after the fixed cutoff literal
                    ' (the string is converted to Date for the comparison), and no Origin. A blank
                    ' ContractType passes the type test, because the substring test accepts the
                    ' empty string. And does not short-circuit, so every operand is evaluated.
                    If Not "LNT OSP AVT SBP".Contains(nullCheck(contractService.SelectSingleNode("Post"))) And _
                       "PRM FXT TMP".Contains(nullCheck(contractService.SelectSingleNode("ContractType"))) And _
                       CDate(nullCheck(contractService.SelectSingleNode("ContractStart"))) > "2009-08-31" _
                       And nullCheck(contractService.SelectSingleNode("Origin")) = "" Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4610", .SWFCitem = "Origin", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If

                ' AndAlso runs the qualification tests only for a non-blank post outside LNT OSP
                ' TAS SBP. Each of QTS, QTLS and EYTS must be one of the listed true, false, 1 or
                ' 0 spellings; a blank or any other value in one of them raises 4228 against the
                ' staff-level update form. These values come from the staff element, so the same
                ' issue is repeated for every qualifying contract of the employee.
                If (Not "LNT OSP TAS SBP".Contains(nullCheck(contractService.SelectSingleNode("Post"))) And nullCheck(contractService.SelectSingleNode("Post")) <> "") AndAlso _
                    ((Not "true TRUE false FALSE 1 0".Contains(nullCheck(staff.SelectSingleNode("QTS"))) Or nullCheck(staff.SelectSingleNode("QTS")) = "") Or _
                     (Not "true TRUE false FALSE 1 0".Contains(nullCheck(staff.SelectSingleNode("QTLS"))) Or nullCheck(staff.SelectSingleNode("QTLS")) = "") Or _
                     (Not "true TRUE false FALSE 1 0".Contains(nullCheck(staff.SelectSingleNode("EYTS"))) Or nullCheck(staff.SelectSingleNode("EYTS")) = "")) Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4228", .SWFCitem = "Post", .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    ContractErrorID += 1
                End If

                'End Date must not be < 1 Sep of prev. year from current
                If Date.TryParse(nullCheck(contractService.SelectSingleNode("ContractEnd")), parsedDate) Then
                    ' The cutoff is built from the machine clock rather than ReferenceDate, so the
                    ' outcome depends on when the report runs: a run in year N gives prevYear N-1.
                    ' How the "01-09-" text is read as a date follows the current culture's date
                    ' conversion.
                    Dim currDate As Date = Date.Now
                    Dim prevYear As String = Format(currDate.AddYears(-1), "yyyy")
                    ' An end date parsed in this branch that falls before the cutoff raises 4360.
                    If CDate(nullCheck(contractService.SelectSingleNode("ContractEnd"))) < (CType("01-09-" & prevYear, Date)) Or nullCheck(contractService.SelectSingleNode("ContractEnd")) = "" Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4360", .SWFCitem = "ContractEnd", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                    ' Any contract type other than FXT, blank included, whose end lies after
                    ' ReferenceDate raises 4377Q.
                    If nullCheck(contractService.SelectSingleNode("ContractType")) <> "FXT" And CDate(nullCheck(contractService.SelectSingleNode("ContractEnd"))) > ReferenceDate Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4377Q", .SWFCitem = "ContractEnd", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                    ' Rule 4385 covers a PRM, FXT or TMP contract on a post outside SUP LNT OSP
                    ' AVT SBP that ended before ReferenceDate with no DestinationCode. Example: an
                    ' FXT contract ending a week before ReferenceDate with a blank destination is
                    ' flagged here. Because valCheck is then False, it also gets 4580 below.
                    If "PRM FXT TMP".Contains(nullCheck(contractService.SelectSingleNode("ContractType"))) And Not "SUP LNT OSP AVT SBP".Contains(nullCheck(contractService.SelectSingleNode("Post"))) And nullCheck(contractService.SelectSingleNode("ContractEnd")) <> "" And CDate(nullCheck(contractService.SelectSingleNode("ContractEnd"))) < ReferenceDate And nullCheck(contractService.SelectSingleNode("DestinationCode")) = "" Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4385", .SWFCitem = "ContractType", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                Else
                    ' This branch runs when ContractEnd does not parse. A non-blank value here is
                    ' therefore malformed and raises 4370. A blank end is accepted except on FXT
                    ' contracts, which raise 4380.
                    If nullCheck(contractService.SelectSingleNode("ContractEnd")) <> "" Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4370", .SWFCitem = "ContractEnd", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If

                    If nullCheck(contractService.SelectSingleNode("ContractType")) = "FXT" And nullCheck(contractService.SelectSingleNode("ContractEnd")) = "" Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4380", .SWFCitem = "ContractType", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If
                ' When the end is blank or does not parse, contractEndDate becomes one year after
                ' today, so open-ended contracts are measured against that horizon rather than
                ' skipped. Example: a parsed start and end 10 days apart give DateDiff 10, below
                ' 27, and raise 4375. An open-ended contract that starts more than a year after
                ' today raises 4400, because its start is later than the substitute end.
                If Date.TryParse(nullCheck(contractService.SelectSingleNode("ContractStart")), parsedDate) Then
                    Dim contractEndDate As Date
                    If nullCheck(contractService.SelectSingleNode("ContractEnd")) <> "" Then
                        If Date.TryParse(nullCheck(contractService.SelectSingleNode("ContractEnd")), parsedDate) Then
                            ' The parsed text is assigned to the Date variable by implicit
                            ' conversion.
                            contractEndDate = nullCheck(contractService.SelectSingleNode("ContractEnd"))
                        Else
                            contractEndDate = Today.AddYears(1)
                        End If
                    Else
                        contractEndDate = Today.AddYears(1)
                    End If

                    If DateDiff(DateInterval.Day, nullCheck(contractService.SelectSingleNode("ContractStart")), contractEndDate) < 27 Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4375", .SWFCitem = "ContractStart", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                    ' Rule 4400 needs the start to be strictly later than the end, real or
                    ' substituted. A same-day contract passes here but gives DateDiff 0, so it has
                    ' already raised 4375 above.
                    If CDate(nullCheck(contractService.SelectSingleNode("ContractStart"))) > contractEndDate Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4400", .SWFCitem = "ContractEnd", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If
                ' A leaving destination recorded on a contract with no end date raises 4390Q.
                If nullCheck(contractService.SelectSingleNode("DestinationCode")) <> "" And nullCheck(contractService.SelectSingleNode("ContractEnd")) = "" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4390Q", .SWFCitem = "DestinationCode", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If
                ' A blank Post and one not recognised under PNLSOC both report 4410 on Post. The
                ' ElseIf keeps a blank value from being looked up.
                If nullCheck(contractService.SelectSingleNode("Post")) = "" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4410", .SWFCitem = "Post", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                ElseIf Not HRDataFunctions.gfncCodeExists("PNLSOC", nullCheck(contractService.SelectSingleNode("Post")), "", "") Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4410", .SWFCitem = "Post", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If

                ' RoleIdentifier is optional: only a non-blank value is looked up under PNLJOBGRP,
                ' and one not recognised there raises 4710.
                If nullCheck(contractService.SelectSingleNode("RoleIdentifier")) <> "" Then
                    If Not HRDataFunctions.gfncCodeExists("PNLJOBGRP", nullCheck(contractService.SelectSingleNode("RoleIdentifier")), "", "") Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4710", .SWFCitem = "RoleIdentifier", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If
                ' CheckRoleIdent runs for every contract. Its second element feeds the HLTA check
                ' below, while its first is read only for the posts listed next. The returned list
                ' needs at least two elements, or the indexing below throws into the catch.
                Dim checkRoleIdentList As List(Of String)
                checkRoleIdentList = CheckRoleIdent(contractService.SelectNodes("Roles/Role"), nullCheck(contractService.SelectSingleNode("Post")))
                ' For EXH, HDT, DHT and AHT posts, an "ERROR" first element is reported to
                ' RoleDetails under a post-specific rule, with its own ROLE key and counter. The
                ' outer test matches substrings, so a Post such as "HDT DHT" passes it, matches no
                ' Case and is reported as "0000".
                If "EXH HDT DHT AHT".Contains(nullCheck(contractService.SelectSingleNode("Post"))) And nullCheck(contractService.SelectSingleNode("Post")) <> "" Then
                    If checkRoleIdentList(0) = "ERROR" Then
                        Dim roleRule As String = Nothing

                        ' Trim is applied only here, so a padded value that passed the untrimmed
                        ' Contains test still matches its case.
                        Select Case nullCheck(contractService.SelectSingleNode("Post")).Trim()
                            Case "EXH"
                                roleRule = "4413"
                            Case "HDT"
                                roleRule = "4414"
                            Case "DHT"
                                roleRule = "4415"
                            Case "AHT"
                                roleRule = "4416"
                            Case Else
                                roleRule = "0000"
                        End Select

                        RoleDetails.Add("ROLE" & RoleErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = roleRule, .SWFCitem = "RoleIdentifier", .UpdateForm = ".frmMPNL010.A"})
                        RoleErrorID += 1
                    End If
                End If
                ' Status("HLTA") is matched as a substring of "0,false,FALSE", so a blank status
                ' also counts. Together with a "TRUE" second element from CheckRoleIdent, it
                ' raises 4417Q in RoleDetails.
                If "0,false,FALSE".Contains(Status("HLTA")) And checkRoleIdentList(1) = "TRUE" Then
                    RoleDetails.Add("ROLE" & RoleErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4417Q", .SWFCitem = "Role", .UpdateForm = ".frmMPNL010.A"})
                    RoleErrorID += 1
                End If

                ' A blank SchoolArrivalDate raises 4420 for every post. The 4430Q check below adds
                ' a second issue when the post is outside the exempt list and LASchoolLevel is
                ' "S".
                If nullCheck(contractService.SelectSingleNode("SchoolArrivalDate")) = "" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4420", .SWFCitem = "Post", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If
                ' Uses the same year-boundary counting as the 4357Q check: 40 or more boundaries
                ' between arrival and ReferenceDate raise 4425Q.
                If Date.TryParse(nullCheck(contractService.SelectSingleNode("SchoolArrivalDate")), parsedDate) Then
                    If DateDiff(DateInterval.Year, CDate(nullCheck(contractService.SelectSingleNode("SchoolArrivalDate"))), ReferenceDate) >= 40 Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4425Q", .SWFCitem = "Post", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If
                If Not "SUP LNT OSP AVT SBP".Contains(nullCheck(contractService.SelectSingleNode("Post"))) And nullCheck(contractService.SelectSingleNode("LASchoolLevel")) = "S" And nullCheck(contractService.SelectSingleNode("SchoolArrivalDate")) = "" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4430Q", .SWFCitem = "Post", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If

                ' CheckPayRange gets all Payments nodes plus Status, the employee id, the post and
                ' the staff element. Its Boolean result is read only by rule 4490, but it is
                ' called for every contract whatever the post.
                Dim PayNodeList As XmlNodeList = contractService.SelectNodes("PostLevelDetails/Payments")
                Dim payCheck As Boolean = CheckPayRange(PayNodeList, Status, currentEmpID, nullCheck(contractService.SelectSingleNode("Post")), staff)

                ' Rule 4490 applies to HDT, DHT and AHT posts that are still open at ReferenceDate
                ' (blank end or valCheck True), are not on a daily rate, and for which
                ' CheckPayRange returned False. The non-blank Post test is needed because the
                ' substring test alone would accept an empty post.
                If (nullCheck(contractService.SelectSingleNode("ContractEnd")) = "" Or valCheck) _
                    And nullCheck(contractService.SelectSingleNode("DailyRate")) <> "Y" _
                    And nullCheck(contractService.SelectSingleNode("Post")) <> "" _
                    And "HDT DHT AHT".Contains(nullCheck(contractService.SelectSingleNode("Post"))) _
                    And Not payCheck Then

                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4490", .SWFCitem = "PayRange", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If

                ' A PRM, FXT or TMP contract, or a blank type through the substring test, marked
                ' with DailyRate "Y" raises 4495Q.
                If "PRM FXT TMP".Contains(nullCheck(contractService.SelectSingleNode("ContractType"))) And nullCheck(contractService.SelectSingleNode("DailyRate")) = "Y" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4495Q", .SWFCitem = "ContractType", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If

                ' A blank DailyRate raises 4570 regardless of contract type or post.
                If nullCheck(contractService.SelectSingleNode("DailyRate")) = "" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4570", .SWFCitem = "DailyRate", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If
                ' A contract that ended before ReferenceDate without a DestinationCode raises
                ' 4580. The same rule number is reused below for a destination not recognised
                ' under PNLDEST; the two cases cannot both occur, since one needs a blank
                ' destination and the other a non-blank one.
                If nullCheck(contractService.SelectSingleNode("DestinationCode")) = "" And nullCheck(contractService.SelectSingleNode("ContractEnd")) <> "" And Not valCheck Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4580", .SWFCitem = "DestinationCode", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If

                Dim leavingReason As String = nullCheck(contractService.SelectSingleNode("LeavingReason"))
                If Not valCheck Then 'only show this error for people who have left the contract for a reason
                    ' AndAlso stops before the substring test when LeavingReason is blank, because
                    ' an empty string is contained in "OTE LET". An ended SBP contract with reason
                    ' OTE or LET raises 4589.
                    If leavingReason <> "" AndAlso nullCheck(contractService.SelectSingleNode("ContractEnd")) <> "" AndAlso "OTE LET".Contains(leavingReason) AndAlso nullCheck(contractService.SelectSingleNode("Post")) = "SBP" Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4589", .SWFCitem = "LeavingReason", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If

                ' Only a non-blank destination is looked up, under PNLDEST.
                If nullCheck(contractService.SelectSingleNode("DestinationCode")) <> "" Then
                    If Not HRDataFunctions.gfncCodeExists("PNLDEST", nullCheck(contractService.SelectSingleNode("DestinationCode")), "", "") Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4580", .SWFCitem = "DestinationCode", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If
                ' An ended contract with no LeavingReason raises 4585. Rule 4585 is reused below
                ' for a reason not recognised under PNLHLEAVE, which needs a non-blank reason, so
                ' the two cases are exclusive.
                If nullCheck(contractService.SelectSingleNode("LeavingReason")) = "" And nullCheck(contractService.SelectSingleNode("ContractEnd")) <> "" And Not valCheck Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4585", .SWFCitem = "LeavingReason", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If
                ' The outer test requires both values to be present, which the inner substring
                ' tests would otherwise accept as blank. Reason OTE or OTT, together with a
                ' destination in the listed set and an end date, raises 4586.
                If nullCheck(contractService.SelectSingleNode("LeavingReason")) <> "" And nullCheck(contractService.SelectSingleNode("DestinationCode")) <> "" Then
                    If "OTE OTT".Contains(nullCheck(contractService.SelectSingleNode("LeavingReason"))) And "NONUKO PUBSEC SELFMP OTHERE".Contains(nullCheck(contractService.SelectSingleNode("DestinationCode"))) And nullCheck(contractService.SelectSingleNode("ContractEnd")) <> "" Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4586", .SWFCitem = "LeavingReason", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If
                If nullCheck(contractService.SelectSingleNode("LeavingReason")) <> "" Then
                    If Not HRDataFunctions.gfncCodeExists("PNLHLEAVE", nullCheck(contractService.SelectSingleNode("LeavingReason")), "", "") Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4585", .SWFCitem = "LeavingReason", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If
                ' Reason NAC must be paired with destination NAPPCH, and a blank destination
                ' counts as a mismatch and raises 4587.
                If nullCheck(contractService.SelectSingleNode("LeavingReason")) = "NAC" And nullCheck(contractService.SelectSingleNode("DestinationCode")) <> "NAPPCH" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4587", .SWFCitem = "LeavingReason", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If
                ' Reason DCS must be paired with destination OTHERR; anything else, blank
                ' included, raises 4588.
                If nullCheck(contractService.SelectSingleNode("LeavingReason")) = "DCS" And nullCheck(contractService.SelectSingleNode("DestinationCode")) <> "OTHERR" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4588", .SWFCitem = "LeavingReason", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If

                ' A non-blank Origin not recognised under PNLSWC400334 raises 4600.
                If nullCheck(contractService.SelectSingleNode("Origin")) <> "" Then
                    If Not HRDataFunctions.gfncCodeExists("PNLSWC400334", nullCheck(contractService.SelectSingleNode("Origin")), "", "") Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4600", .SWFCitem = "Origin", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If
                ' Rule 4605 applies only to contracts ended before ReferenceDate on an SBP post.
                ' The origin must be non-blank and within the listed 1ST codes, and the blank test
                ' runs first because the substring test accepts an empty string.
                Dim origin As String = nullCheck(contractService.SelectSingleNode("Origin"))
                If Not valCheck Then
                    If nullCheck(contractService.SelectSingleNode("Post")) = "SBP" AndAlso origin <> "" AndAlso "1STIMM 1STAFT 1STEBR".Contains(origin) Then
                        ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4605", .SWFCitem = "Origin", .UpdateForm = ".frmMPNL010.A"})
                        ContractErrorID += 1
                    End If
                End If
                ' The hours flag set near the top of the loop is reported last, so a contract with
                ' HoursPerWeek below 0.5 always gets its 4746Q issue after its other contract
                ' issues.
                If Not hours Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues() With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, contractSeqIDList), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4746Q", .SWFCitem = "HoursPerWeek", .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If
            Next
        Catch ex As Exception
            ' The employee id appears at both the start and the end of the message. Nothing is
            ' rethrown, so the method returns normally after the user dismisses the box.
            MsgBox("Error occurred processing contract data.  Employee: " & currentEmpID & ".  Error message: " & vbNewLine & ex.Message _
                & vbNewLine & ". Error stack trace: " & vbNewLine & ex.StackTrace & vbNewLine & "Employee: " & currentEmpID)
        End Try
    End Sub

End Class
