' Checks one staff member's ContractOrService entries against numbered payment, role and hours
' rules, and adds an SWFCIssues entry to RoleDetails or PaymentsDetails for each failure. For each
' contract it builds a SQL condition from BasePay and ContractStart and resolves a seq id and
' status through GetID and GetStatusId. It then checks the role against the Post code and walks
' every PostLevelDetails to gather the pay, hours and FTE flags that drive the contract-level
' rules. WTEFactor and HoursPerWeek totals span all contracts and are checked once after the loop.
' Any exception ends the employee's remaining checks with a message box.
Imports JSLibrary

Partial Public Class SWFCErrorReport

    ''' <summary>
    ''' The two ByRef flags are only ever set to True here and never reset, so the caller must start
    ''' them as False. Issue keys are "ROLE", "PAY" or "HOUR" plus RoleErrorID, PaymentErrorID or
    ''' HoursErrorID, and each Add is followed by incrementing its counter so the next key differs.
    ''' "HOUR" entries also go into PaymentsDetails.
    ''' </summary>
    Private Sub CheckPaymentAndRoleDetails(ByVal paymentElement As System.Xml.XmlElement, ByVal currentEmpID As String, ByVal staff As System.Xml.XmlElement, ByRef blMoreThanZeroHeadTeachers As Boolean, ByRef blMoreThanZeroSENC As Boolean)

        ' step_no marks how far the checks got and is shown by the Catch. It is never reset
        ' between contracts or posts, so it reports the last marker passed, not which contract
        ' failed.
        Dim step_no As String = "0"
        Dim contractElements As System.Xml.XmlNodeList

        Try

            ' Set total hours/week to zero.
            Dim totalHours As Double = 0.0#
            ' These totals are declared outside the contract loop, so they accumulate over every
            ' contract. For example, WTEFactor values of 0.8 and 0.8 give 1.6, which trips rule
            ' 6530Q after the loop.
            Dim totalFTE As Double = 0.0#

            ' Set WCEstartDateSQL to be blank
            Dim WCEstartDateSQL As String = ""

            ' Set TotalSalary to be zero
            Dim totalSalary As Double = 0.0

            'Set BasePay is Zero or blank indicators
            Dim VariousPayRatesPresent As Boolean = False
            ' Both flags are set inside the contract loop but declared outside it. Once any
            ' contract sets one, it stays True for every later contract and post.
            Dim VariousFTEPresent As Boolean = False

            ' A bare name selects only the direct ContractOrService children, in document order.
            ' With none, the totals stay zero and no issue is raised.
            contractElements = paymentElement.SelectNodes("ContractOrService")

            For Each contractElement As System.Xml.XmlElement In contractElements

                ' get unique id for each contract
                'Get content from the pnlemphst table at once instead of doing through loops at every step

                '***Please Note, only three fields are being fetched - SALARY, PROP_ACT_SALARY and START_DATE for validation at this moment

                Dim WCEstartDate As String = nullCheck(contractElement.SelectSingleNode("ContractStart"))

                ' The condition matches pnlemphst rows whose salary or prop_act_salary equals the
                ' first BasePay text under this contract, with single quotes doubled for the SQL
                ' literal. A start_date match is added only when ContractStart parses. For BasePay
                ' "30000" it ends "= '30000') and IsNull(pnlemphst.start_date, '') = '", then the
                ' date formatted yyyy-MM-dd and a closing quote.
                Dim WCEstartDate_validated As Date = New Date
                If Date.TryParse(WCEstartDate, WCEstartDate_validated) Then
                    WCEstartDateSQL = "(IsNull(pnlemphst.salary, '') = '" & Replace(CStr(nullCheck(contractElement.SelectSingleNode("PostLevelDetails/Payments/BasePay"))), "'", "''") & "' or IsNull(pnlemphst.prop_act_salary, '') = '" & Replace(CStr(nullCheck(contractElement.SelectSingleNode("PostLevelDetails/Payments/BasePay"))), "'", "''") & "') and IsNull(pnlemphst.start_date, '') = '"
                    WCEstartDate_validated = nullCheck(contractElement.SelectSingleNode("ContractStart"))
                    WCEstartDateSQL = WCEstartDateSQL & WCEstartDate_validated.ToString("yyyy-MM-dd") & "'"
                Else
                    ' Without a parseable ContractStart, the condition constrains pay only.
                    WCEstartDateSQL = "(IsNull(pnlemphst.salary, '') = '" & Replace(CStr(nullCheck(contractElement.SelectSingleNode("PostLevelDetails/Payments/BasePay"))), "'", "''") & "' or IsNull(pnlemphst.prop_act_salary, '') = '" & Replace(CStr(nullCheck(contractElement.SelectSingleNode("PostLevelDetails/Payments/BasePay"))), "'", "''") & "')"
                End If
                ' Reset flags for basic pay and FTEs
                Dim errorRaised As Boolean = False
                ' These flags and counters are declared inside the loop, so each contract starts
                ' from False and zero. Unlike the totals above, nothing here carries between
                ' contracts.
                Dim errorHasNoFTE As Boolean = False
                Dim errorHasNoPayFramework As Boolean = False
                Dim hasLDPayRangeMinimum As Boolean = False
                Dim hasLDPayRangeMaximum As Boolean = False
                Dim payEmptyOrZero As Boolean = False
                Dim payNonNumeric As Boolean = False
                Dim dailyRate As Boolean = False
                Dim parsedValue As Double = 0.0
                Dim salaryYes As Integer = 0
                Dim postsWithHours As Integer = 0
                Dim hrsPerWeekNonNumeric As Integer = 0
                Dim FTE As Double = 0.0
                Dim WeeksPerYear As Double = 0.0

                Dim PostDetails As System.Xml.XmlNodeList = contractElement.SelectNodes("PostLevelDetails")
                Dim roleNodes As System.Xml.XmlNodeList = contractElement.SelectNodes("Roles/Role")
                ' The XPath predicate skips RoleIdentifier elements with no text. A Roles block
                ' holding only empty identifiers therefore counts as zero and raises rule 4700.
                Dim RoleCount As Integer = contractElement.SelectNodes("Roles/Role/RoleIdentifier[text()!='']").Count
                Dim roleCode As String = ""
                Dim postCode As String = ""
                ' validEndDate stays True when ContractEnd is missing or unparseable. It goes
                ' False only for a parseable end date before ReferenceDate.
                Dim validEndDate As Boolean = True

                Dim matched As Boolean

                Dim refDate As Date = New Date
                ' After this call, refDate supplies the year for rule 4516Q near the end of the
                ' contract. It is a separate value from ReferenceDate, which the end-date checks
                ' use.
                Helper.SetRefDate(refDate)

                ' The seq id and its status are looked up once per contract, and a Nothing result
                ' becomes "" so GetStatusId always receives a string. Only status "R" or "A" lets
                ' the contract set the pay-rate flags and add to totalSalary.
                Dim contract_seq_id As String = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL)

                contract_seq_id = If(contract_seq_id Is Nothing, "", contract_seq_id)

                Dim contract_status_id As String = GetStatusId(contract_seq_id)

                ' If the RB is not applicable the SWCF will be earlier - this would be an old band
                If Date.TryParse(nullCheck(contractElement.SelectSingleNode("ContractEnd")), New Date) AndAlso
                   (CDate(nullCheck(contractElement.SelectSingleNode("ContractEnd"))) < ReferenceDate) Then validEndDate = False
                Dim WTEFactor As String = nullCheck(contractElement.SelectSingleNode("WTEFactor"))
                Dim ContractStatus = Left(nullCheck(contractElement.SelectSingleNode("ContractStatus")), 1)
                ' ContractType is tested by substring containment in "PRM FXT TMP", and a status
                ' whose first letter is "H" is excluded. The WTEFactor text is checked with
                ' TryParse before the implicit string-to-Double conversion in the addition.
                If "PRM FXT TMP".Contains(nullCheck(contractElement.SelectSingleNode("ContractType"))) And ContractStatus <> "H" Then
                    If Double.TryParse(WTEFactor, parsedValue) Then
                        totalFTE += WTEFactor
                    End If
                End If

                If RoleCount < 1 Then
                    ' Each issue's SeqID comes from a fresh GetID call with the contract's
                    ' condition rather than from contract_seq_id. The name is read through a chain
                    ' of SelectSingleNode calls, so a missing StaffMemberName or GivenNames
                    ' element throws and ends the checks in the Catch.
                    RoleDetails.Add("ROLE" & RoleErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4700", .SWFCitem = "Roles", .UpdateForm = ".frmMPNL010.A"})
                    RoleErrorID += 1
                Else

                    ' Only the first non-empty RoleIdentifier is checked; any later roles on the
                    ' contract are ignored.
                    roleCode = nullCheck(contractElement.SelectNodes("Roles/Role/RoleIdentifier[text()!='']")(0))

                    ' Indexing an empty XmlNodeList returns Nothing instead of throwing, so a
                    ' contract without Post passes Nothing to nullCheck.
                    postCode = nullCheck(contractElement.SelectNodes("Post")(0))

                    ' These lists are matched with String.Contains, which accepts any substring of
                    ' the list text, not only a whole space-separated code. The flag is raised
                    ' only when the end date is not a parsed date before ReferenceDate.
                    If validEndDate = True And "HDTR EXHT".Contains(roleCode) Then
                        blMoreThanZeroHeadTeachers = True
                    End If

                    If validEndDate = True And "SENC".Contains(roleCode) Then
                        blMoreThanZeroSENC = True
                    End If

                    ' One combined test decides rule 4720, so a contract gets at most one 4720
                    ' issue however many clauses match. For most posts the role must appear in
                    ' that post's list, but for LNT and OSP the test is inverted and the role must
                    ' not appear. For example, Post "TCH" with role "ADVT" fails the TCH list and
                    ' raises 4720.
                    If (postCode = "EXH" And Not "EXHT".Contains(roleCode)) Or
                    (postCode = "HDT" And Not "HDTR".Contains(roleCode)) Or
                    (postCode = "DHT" And Not "DPHT".Contains(roleCode)) Or
                    (postCode = "AHT" And Not "ASHT".Contains(roleCode)) Or
                    (postCode = "TCH" And Not "TCHR TNON TPRU TMIS HDPT".Contains(roleCode)) Or
                    (postCode = "TCM" And Not "TCHR TNON TPRU TMIS HDPT".Contains(roleCode)) Or
                    (postCode = "TCU" And Not "TCHR TNON TPRU TMIS HDPT".Contains(roleCode)) Or
                    (postCode = "APP" And Not "TCHR TNON TPRU TMIS".Contains(roleCode)) Or
                    (postCode = "LNT" And "ASHT DPHT EXHT HDTR MISC MUSC PERI SPLY TCHR TMIS TNON TPRU".Contains(roleCode)) Or
                    (postCode = "OSP" And "ASHT DPHT EXHT HDTR MISC MUSC PERI SPLY TCHR TMIS TNON TPRU".Contains(roleCode)) Or
                    (postCode = "AVT" And Not "ADVT".Contains(roleCode)) Or
                    (postCode = "TAS" And Not "TASS HLTA".Contains(roleCode)) Then
                        RoleDetails.Add("ROLE" & RoleErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4720", .SWFCitem = "Roles", .UpdateForm = ".frmMPNL010.A"})
                        RoleErrorID += 1
                    End If

                    ' Rules 4722Q and 4725Q are checked independently of 4720, so one contract can
                    ' raise several role issues. SBP has no entry in the 4720 table but is covered
                    ' here.
                    If (postCode = "LNT" Or postCode = "OSP" Or postCode = "TAS" Or postCode = "SBP") And
                        "CADV HDPT HDHO HDYR INST".Contains(roleCode) Then
                        RoleDetails.Add("ROLE" & RoleErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4722Q", .SWFCitem = "Roles", .UpdateForm = ".frmMPNL010.A"})
                        RoleErrorID += 1
                    End If
                    If (postCode = "LNT" Or postCode = "OSP" Or postCode = "SBP") AndAlso
                        "TASS HLTA".Contains(roleCode) Then
                        RoleDetails.Add("ROLE" & RoleErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4725Q", .SWFCitem = "Roles", .UpdateForm = ".frmMPNL010.A"})
                        RoleErrorID += 1
                    End If
                End If

                ' Both flags need an "R" or "A" status from the history lookup and a PRM, FXT or
                ' TMP contract type. They then enable the salary thresholds for rules 4565Q and
                ' 4575Q in the post loop.
                If contract_status_id = "R" OrElse contract_status_id = "A" Then
                    If "OSP TAS".Contains(nullCheck(contractElement.SelectSingleNode("Post"))) AndAlso "PRM FXT TMP".Contains(nullCheck(contractElement.SelectSingleNode("ContractType"))) Then
                        VariousPayRatesPresent = True
                    End If
                End If

                If contract_status_id = "R" OrElse contract_status_id = "A" Then
                    If "SBP LNT AVT".Contains(nullCheck(contractElement.SelectSingleNode("Post"))) AndAlso "PRM FXT TMP".Contains(nullCheck(contractElement.SelectSingleNode("ContractType"))) Then
                        VariousFTEPresent = True
                    End If
                End If

                For Each PostDetail As System.Xml.XmlElement In PostDetails
                    ' SelectSingleNode returns Nothing when a post has no Payments element, and
                    ' reading InnerText then throws, ending this employee's checks in the Catch.
                    ' Any post with payment text marks the contract as paid for rule 4515 and
                    ' counts toward salaryYes, which raises rule 4555 when above one.
                    If PostDetail.SelectSingleNode("Payments").InnerText <> "" Then
                        errorRaised = True
                        salaryYes += 1
                    End If
                    ' hasLDPayRangeMinimum and hasLDPayRangeMaximum become True only when
                    ' PayRange is "LD" and the value is present. Rules 4523Q
                    ' and 4524Q below fire while they stay False, so a PayRange other than "LD"
                    ' always leaves them False.
                    If nullCheck(PostDetail.SelectSingleNode("Payments/PayRange")) <> "" Then
                        If nullCheck(PostDetail.SelectSingleNode("Payments/PayRange")) = "LD" Then
                            If nullCheck(PostDetail.SelectSingleNode("Payments/PayRangeMinimum")) <> "" Then
                                hasLDPayRangeMinimum = True
                            End If
                            If nullCheck(PostDetail.SelectSingleNode("Payments/PayRangeMaximum")) <> "" Then
                                hasLDPayRangeMaximum = True
                            End If
                        End If
                    End If
                    ' Once any post lacks a PayFramework, this flag stays set for the contract and
                    ' feeds rule 4521Q.
                    If nullCheck(PostDetail.SelectSingleNode("Payments/PayFramework")) = "" Then
                        errorHasNoPayFramework = True
                    End If
                    ' dailyRate is overwritten by every post, so rule 4522Q later sees only the
                    ' last post's PayFramework test.
                    If nullCheck(PostDetail.SelectSingleNode("Payments/PayFramework")) = "2014" Then
                        dailyRate = True
                    Else
                        dailyRate = False
                    End If

                    ' Only an empty BasePay sets payEmptyOrZero, and it is never cleared within
                    ' the contract. Once one post has none, later posts skip the non-numeric test
                    ' and the salary totals, and the flag feeds rule 4540.
                    If nullCheck(PostDetail.SelectSingleNode("Payments/BasePay")) = "" Then
                        payEmptyOrZero = True
                    Else
                        ' All three values must parse before the comparison, and And evaluates
                        ' each TryParse regardless. The BasePay text is converted to a number
                        ' before 0.1 is added. For example, 37 hours and 52 weeks give 10158.72,
                        ' so a BasePay of 10000 (10000.1) raises rule 4545Q.
                        If Double.TryParse(nullCheck(PostDetail.SelectSingleNode("Payments/BasePay")), parsedValue) And
                            Double.TryParse(nullCheck(PostDetail.SelectSingleNode("Hours/HoursPerWeek")), parsedValue) And
                            Double.TryParse(nullCheck(PostDetail.SelectSingleNode("Hours/WeeksPerYear")), parsedValue) Then
                            If CDbl(nullCheck(PostDetail.SelectSingleNode("Payments/BasePay")) + 0.1) <
                                (CDbl(nullCheck(PostDetail.SelectSingleNode("Hours/HoursPerWeek"))) *
                                CDbl(nullCheck(PostDetail.SelectSingleNode("Hours/WeeksPerYear"))) * 5.28) Then
                                PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4545Q", .SWFCitem = "BasePay", .UpdateForm = ".frmMPNL010.A"})
                                PaymentErrorID += 1
                            End If
                        End If
                        'Added 6/4/2017
                        If nullCheck(contractElement.SelectSingleNode("DailyRate")) = "Y" Then
                            errorHasNoFTE = True
                        End If
                    End If

                    step_no = "1"

                    ' This is reached only while neither this nor an earlier post had an empty
                    ' BasePay. A BasePay that fails to parse sets payNonNumeric, which blocks
                    ' salary totals for this and later posts and raises rule 4530 if the end-date
                    ' block runs.
                    If payEmptyOrZero = False Then
                        'with paticular values 
                        If Not Double.TryParse(nullCheck(PostDetail.SelectSingleNode("Payments/BasePay")), parsedValue) Then
                            payNonNumeric = True
                        End If
                    End If
                    ' World Y 17.0 SQL#45537 - Start
                    ' removed the check on Safeguarded salary - no further action required on this field
                    ' Test removed. List of acceptable values: true, TRUE, FALSE, false, 0, 1.
                    matched = "true TRUE FALSE false 0 1".Contains(nullCheck(PostDetail.SelectSingleNode("Payments/SafeguardedSalary")))

                    'UPDATED for SQL#44976 - World Y 17.0
                    If Not Double.TryParse(nullCheck(PostDetail.SelectSingleNode("Hours/HoursPerWeek")), parsedValue) Then
                        ' An empty HoursPerWeek fails TryParse too, so it counts here. Rule 4730
                        ' is raised only when two or more posts in the contract fail.
                        hrsPerWeekNonNumeric += 1
                    Else
                        Dim hrsPerWeek As Double = nullCheck(PostDetail.SelectSingleNode("Hours/HoursPerWeek"))

                    End If

                    ' postsWithHours counts the PostLevelDetails whose HoursPerWeek is non-empty
                    ' and not "0", so it counts posts that have hours. Rule 4740 fires when none
                    ' has hours, including a contract with no PostLevelDetails, and rule 4735
                    ' fires when more than one has. A non-empty value that is not numeric throws
                    ' at the CDbl below and ends this employee's checks in the Catch.
                    If nullCheck(PostDetail.SelectSingleNode("Hours/HoursPerWeek")) <> "" Then
                        If nullCheck(PostDetail.SelectSingleNode("Hours/HoursPerWeek")) <> "0" Then
                            postsWithHours += 1
                        End If
                        ' totalHours spans all contracts. For example, 30 hours in one contract
                        ' and 20 in another give 50, above the 48 limit checked after the loop for
                        ' rule 4745Q.
                        totalHours += CDbl(nullCheck(PostDetail.SelectSingleNode("Hours/HoursPerWeek")))
                    End If
                    step_no = "2"

                    ' 6559 Validation - FTEHrs and WksPerYr cannot be 0

                    If Double.TryParse(nullCheck(PostDetail.SelectSingleNode("Hours/FTEHours")), parsedValue) Then
                        ' FTE and WeeksPerYear keep the last parseable value across posts and stay
                        ' 0 when none parses. A 0 trips rules 4765Q and 4780 below, and 4760
                        ' unless WTEOperator is "C".
                        FTE = nullCheck(PostDetail.SelectSingleNode("Hours/FTEHours"))
                    End If

                    If Double.TryParse(nullCheck(PostDetail.SelectSingleNode("Hours/WeeksPerYear")), parsedValue) Then
                        WeeksPerYear = nullCheck(PostDetail.SelectSingleNode("Hours/WeeksPerYear"))
                    End If

                    ' Rule 4565Q - SWC_TotalFTE

                    'BasePay should be checked only the remaining code is executed.
                    If payEmptyOrZero = False And payNonNumeric = False Then

                        If contract_status_id = "R" OrElse contract_status_id = "A" Then
                            If Double.TryParse(nullCheck(PostDetail.SelectSingleNode("Payments/BasePay")), parsedValue) Then

                                ' totalSalary sums BasePay over every qualifying post of every
                                ' contract. For example, two OSP posts of 30000 each reach 60000
                                ' on the second, which crosses the 50000 threshold for rule 4565Q.
                                totalSalary += CDbl(nullCheck(PostDetail.SelectSingleNode("Payments/BasePay")))

                                ' The Where query is deferred and runs when Any is called. It
                                ' scans all of PaymentsDetails without filtering on EmpID, so once
                                ' any 4565Q entry exists no further one is added.
                                Dim AnyIssue4565Q = PaymentsDetails.Where(Function(paymentIssues) paymentIssues.Value.Rule = "4565Q")

                                If VariousPayRatesPresent = True Then
                                    If Not AnyIssue4565Q.Any Then
                                        If totalSalary >= 50000 Then
                                            PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4565Q", .SWFCitem = "BasePay", .UpdateForm = ".frmMPNL010.A"})
                                            PaymentErrorID += 1
                                        End If
                                    End If
                                End If

                                ' Rule 4575Q - SWC_TotalFTE
                                Dim AnyIssue4575Q = PaymentsDetails.Where(Function(paymentIssues) paymentIssues.Value.Rule = "4575Q")

                                ' Rule 4575Q reuses the same running totalSalary with a threshold
                                ' of 80000. When both flags are set, both rules can fire on the
                                ' same post.
                                If VariousFTEPresent = True Then
                                    If Not AnyIssue4575Q.Any Then
                                        If totalSalary >= 80000 Then
                                            PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4575Q", .SWFCitem = "BasePay", .UpdateForm = ".frmMPNL010.A"})
                                            PaymentErrorID += 1
                                        End If
                                    End If
                                End If

                            End If
                        End If
                    End If
                    Dim AdditionalPayments = PostDetail.SelectNodes("AdditionalPayments/AdditionalPayment")
                    ' Additional payments are checked for every post, whatever the pay flags above
                    ' concluded.
                    CheckAdditionalPayments(AdditionalPayments, currentEmpID, staff)

                Next

                ' Post is matched by substring against the comma-separated list. The separate
                ' non-empty test matters because Contains returns True for an empty string. Rule
                ' 4521Q fires when any post lacked a PayFramework on a contract that is not on a
                ' daily rate and whose end is not a parsed date before ReferenceDate.
                If ("EXH,HDT,DHT,AHT").Contains(nullCheck(contractElement.SelectSingleNode("Post"))) And
                   nullCheck(contractElement.SelectSingleNode("Post")) <> "" And
                   (nullCheck(contractElement.SelectSingleNode("ContractEnd")) = "" Or validEndDate = True) And
                   nullCheck(contractElement.SelectSingleNode("DailyRate")) <> "Y" And errorHasNoPayFramework = True Then
                    PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4521Q", .SWFCitem = "PayFramework", .UpdateForm = ".frmMPNL010.A"})
                    PaymentErrorID += 1
                End If

                ' Rules 4515 to 4540 in this block apply only when ContractEnd parses as a date.
                ' The CDate calls on ContractEnd inside the block rely on this guard.
                If Date.TryParse(nullCheck(contractElement.SelectSingleNode("ContractEnd")), New Date) Then
                    step_no = "7"
                    ' Rule 4515 flags a contract whose end is not before ReferenceDate, which is
                    ' not on a daily rate, and where no post carried any payment text.
                    If validEndDate = True And
                       nullCheck(contractElement.SelectSingleNode("DailyRate")) <> "Y" AndAlso
                       errorRaised = False Then
                        PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4515", .SWFCitem = "Payment", .UpdateForm = ".frmMPNL010.A"})
                        PaymentErrorID += 1
                    End If

                    If Date.TryParse(nullCheck(contractElement.SelectSingleNode("SchoolArrivalDate")), New Date) Then
                        ' The arrival date is compared with a fixed date literal, and dailyRate
                        ' here is the last post's PayFramework test. The Post conditions repeat
                        ' the leadership list with its non-empty guard.
                        If CDate(nullCheck(contractElement.SelectSingleNode("SchoolArrivalDate"))) >=
                           CDate("2014-08-31") And dailyRate = False And
                           (("EXH,HDT,DHT,AHT").Contains(nullCheck(contractElement.SelectSingleNode("Post"))) And
                           nullCheck(contractElement.SelectSingleNode("Post")) <> "") Then
                            PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4522Q", .SWFCitem = "SchoolArrivalDate", .UpdateForm = ".frmMPNL010.A"})
                            PaymentErrorID += 1
                        End If
                    End If

                    ' Rules 4523Q and 4524Q differ only in which LD bound they need. A leadership
                    ' contract ending on or after ReferenceDate raises one issue for each bound
                    ' that no post supplied.
                    If ("EXH,HDT,DHT,AHT").Contains(nullCheck(contractElement.SelectSingleNode("Post"))) And
                       nullCheck(contractElement.SelectSingleNode("Post")) <> "" And
                       (nullCheck(contractElement.SelectSingleNode("ContractEnd")) = "" Or
                        (CDate(nullCheck(contractElement.SelectSingleNode("ContractEnd"))) >= ReferenceDate)) And
                        nullCheck(contractElement.SelectSingleNode("DailyRate")) <> "Y" And
                        hasLDPayRangeMinimum = False Then
                        PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4523Q", .SWFCitem = "PayRangeMinimum", .UpdateForm = ".frmMPNL010.A"})
                        PaymentErrorID += 1
                    End If

                    If ("EXH,HDT,DHT,AHT").Contains(nullCheck(contractElement.SelectSingleNode("Post"))) And
                       nullCheck(contractElement.SelectSingleNode("Post")) <> "" And
                       (nullCheck(contractElement.SelectSingleNode("ContractEnd")) = "" Or
                        (CDate(nullCheck(contractElement.SelectSingleNode("ContractEnd"))) >= ReferenceDate)) And
                        nullCheck(contractElement.SelectSingleNode("DailyRate")) <> "Y" And
                        hasLDPayRangeMaximum = False Then
                        PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4524Q", .SWFCitem = "PayRangeMaximum", .UpdateForm = ".frmMPNL010.A"})
                        PaymentErrorID += 1
                    End If

                    step_no = "9"
                    ' payNonNumeric records a BasePay that failed to parse on a post reached
                    ' before any empty BasePay.
                    If payNonNumeric = True Then
                        PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4530", .SWFCitem = "BasePay", .UpdateForm = ".frmMPNL010.A"})
                        PaymentErrorID += 1
                    End If

                    ' Rule 4540 uses the sticky payEmptyOrZero, so one post with an empty BasePay
                    ' is enough when the end is on or after ReferenceDate and the contract is not
                    ' on a daily rate.
                    If (CDate(nullCheck(contractElement.SelectSingleNode("ContractEnd"))) >= ReferenceDate Or
                       nullCheck(contractElement.SelectSingleNode("ContractEnd")) = "") And
                       nullCheck(contractElement.SelectSingleNode("DailyRate")) <> "Y" And
                       payEmptyOrZero = True Then
                        PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4540", .SWFCitem = "BasePay", .UpdateForm = ".frmMPNL010.A"})
                        PaymentErrorID += 1
                    End If
                End If

                ' These contract-level rules sit outside the end-date block, so they apply whether
                ' or not ContractEnd parses.
                If errorHasNoFTE = True Then
                    PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4550", .SWFCitem = "DailyRate", .UpdateForm = ".frmMPNL010.A"})
                    PaymentErrorID += 1
                End If

                If salaryYes > 1 Then
                    PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4555", .SWFCitem = "Payments", .UpdateForm = ".frmMPNL010.A"})
                    PaymentErrorID += 1
                End If

                If hrsPerWeekNonNumeric > 1 Then
                    PaymentsDetails.Add("HOUR" & HoursErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4730", .SWFCitem = "HoursPerWeek", .UpdateForm = ".frmMPNL010.A"})
                    HoursErrorID += 1
                End If

                If postsWithHours > 1 Then
                    PaymentsDetails.Add("HOUR" & HoursErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4735", .SWFCitem = "HoursPerWeek", .UpdateForm = ".frmMPNL010.A"})
                    HoursErrorID += 1
                End If

                If postsWithHours = 0 Then
                    PaymentsDetails.Add("HOUR" & HoursErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4740", .SWFCitem = "HoursPerWeek", .UpdateForm = ".frmMPNL010.A"})
                    HoursErrorID += 1
                End If

                ' Hours per week can be combined with PRM,FXT & TMP when WTEOperator is "C"

                'Existing code is converted for performance 
                Dim WTEOperator As String = nullCheck(contractElement.SelectNodes("WTEOperator")(0))

                ' For example, an FTEHours of 0.5 raises rule 4760, while 1 does not.
                If (FTE < 1.0 And
                (WTEOperator <> "C")) Then
                    PaymentsDetails.Add("HOUR" & HoursErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4760", .SWFCitem = "FTEHours", .UpdateForm = ".frmMPNL010.A"})
                    HoursErrorID += 1
                End If

                ' Raise Error when FTE is less than 24 or greater than 40
                roleCode = nullCheck(contractElement.SelectNodes("Roles/Role/RoleIdentifier[text()!='']")(0))

                ' The accepted range is 24 to 40 inclusive. For example, 37 passes while 22.5 and
                ' 42 raise rule 4765Q, and a "MIDS" role skips the check entirely.
                If ((FTE < 24.0 Or FTE > 40.0) And
                  roleCode <> "MIDS") Then
                    PaymentsDetails.Add("HOUR" & HoursErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4765Q", .SWFCitem = "FTEHours", .UpdateForm = ".frmMPNL010.A"})
                    HoursErrorID += 1
                End If

                ' A fractional value such as 0.5 is also below the limit and raises rule 4780.
                If WeeksPerYear < 1.0 Then
                    PaymentsDetails.Add("HOUR" & HoursErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4780", .SWFCitem = "WeeksPerYear", .UpdateForm = ".frmMPNL010.A"})
                    HoursErrorID += 1
                End If


                ' 6762 Validation - PayReviewDate cannot be earlier than By 31.08.yyyy
                ' When ContractStart is earlier than 31.08.yyyy (current year - 1) and Post is at a selected list of roles and
                ' ContractType is a selected list of (PRM,FXT,TMP)
                If (Date.TryParse(nullCheck(contractElement.SelectSingleNode("ContractStart")), New Date) And
                    (Date.TryParse(nullCheck(contractElement.SelectSingleNode("PayReviewDate")), New Date) Or
                     nullCheck(contractElement.SelectSingleNode("PayReviewDate")) = "")) Then

                    ' The cutoff is the "31-08-" string joined with the year before refDate's year
                    ' and converted by CDate. With refDate in year Y, rule 4516Q applies only to
                    ' contracts starting before that cutoff in year Y-1.
                    Dim previousContractStartYear As String = Format(refDate.AddYears(-1), "yyyy")
                    ' The outer TryParse tests let the CDate calls here run without checking
                    ' again, and OrElse keeps CDate away from an empty PayReviewDate. Rule 4516Q
                    ' is raised when the review date is empty or not after the cutoff.
                    If (("EXH HDT DHT AHT TCM TCU TCH LDP").Contains(nullCheck(contractElement.SelectSingleNode("Post"))) And
                        nullCheck(contractElement.SelectSingleNode("Post")) <> "" And
                        CDate(nullCheck(contractElement.SelectSingleNode("ContractStart"))) < CDate("31-08-" & previousContractStartYear) And
                        nullCheck(contractElement.SelectSingleNode("DailyRate")) <> "Y" And
                        ("PRM FXT TMP").Contains(nullCheck(contractElement.SelectSingleNode("ContractType"))) And
                        (nullCheck(contractElement.SelectSingleNode("PayReviewDate")) = "" OrElse
                         Not CDate(nullCheck(contractElement.SelectSingleNode("PayReviewDate"))) > CDate("31-08-" & previousContractStartYear))) Then
                        ' Provide error message
                        PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4516Q", .SWFCitem = "PayReviewDate", .UpdateForm = ".frmMPNL010.A"})
                        PaymentErrorID += 1
                    End If
                End If


            Next

            ' After the loop, GetID for these two rules uses whatever WCEstartDateSQL the last
            ' contract built. Rule 6530Q fires when WTEFactor summed over qualifying contracts
            ' exceeds 1.5.
            If totalFTE > 1.5 Then
                PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "6530Q", .SWFCitem = "WTEFactor", .UpdateForm = ".frmMPNL010.A"})
                PaymentErrorID += 1
            End If

            ' The 48-hour limit applies to HoursPerWeek summed over every post of every contract.
            ' This issue carries a different UpdateForm from the others.
            If (totalHours > 48) Then
                PaymentsDetails.Add("HOUR" & HoursErrorID, New SWFCIssues With {.EmpID = currentEmpID, .SeqID = GetID("seq_id", "pnlemphst", currentEmpID, WCEstartDateSQL), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4745Q", .SWFCitem = "HoursPerWeek", .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_Employment_History.PNLEMPHST...A"})
                HoursErrorID += 1
            End If

        Catch ex As Exception
            ' Any exception, such as a missing Payments element or a non-numeric HoursPerWeek
            ' reaching CDbl, skips the rest of this employee's contracts. Issues already added and
            ' flags already set stay in place, and step_no gives the last marker reached.
            MsgBox("Error occurred processing payment data.  Employee: " & currentEmpID & ".  Error message: " & vbNewLine & ex.Message & vbNewLine & "Check: " & step_no)
        End Try

    End Sub

End Class
