' Checks one staff member's XML record against a fixed series of numbered rules and records every
' rule it breaks as an SWFCIssues entry in the class's StaffDetails collection. CheckStaffDetails
' reads child elements of the given staff element and runs each rule in turn. For each failure it
' adds an entry carrying the employee ID, the first given name, the family name, the rule code,
' the element at fault and an UpdateForm string, then advances the shared StaffErrorID counter.
' The counter is never reset here, so entry names keep rising across calls for different
' employees. Any exception ends the remaining rules for that employee with a message box, and
' entries already added stay in place.
Imports System.Xml
Imports System.Text.RegularExpressions
Imports JSLibrary
Imports JSLibrary.CommonFunctions.CommonFunctions

Partial Public Class SWFCErrorReport

    ''' <summary>
    ''' currentEmpID is only copied into each entry and into the error message. status is read only
    ''' for its "ROLE" entry, and only the exact text "Teacher" turns on the teacher-number rules.
    ''' The rules do not depend on each other's results, so one record can collect several entries,
    ''' for example both 4100Q and 4105Q.
    ''' </summary>
    Private Sub CheckStaffDetails(staffElement As XmlElement, currentEmpID As String, status As Dictionary(Of String, String))
        Try            'Check personal details errors
            ' VB And evaluates both operands, so status("ROLE") is looked up even when a teacher
            ' number is present. A status without a ROLE entry throws there, and the Catch then
            ' skips every later rule for this employee.
            If nullCheck(staffElement.SelectSingleNode("TeacherNumber")) = "" And status("ROLE") = "Teacher" Then    'error 4100
                ' Forename and Surname are read afresh for each entry from the first matching
                ' StaffMemberName/GivenNames/GivenName/PersonGivenName and
                ' StaffMemberName/PersonFamilyName children, because SelectSingleNode returns the
                ' first match. If StaffMemberName or any step of the given-name path is absent,
                ' the next chained call is made on Nothing and throws, and the Catch takes over.
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4100Q",
                .SWFCitem = "TeacherNumber",
                .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                ' Each entry name is "STAFF" followed by the counter. For example, when
                ' StaffErrorID is 3 the entry is "STAFF3" and the counter becomes 4. Dropping an
                ' increment would give the next failing rule the same name as this one.
                StaffErrorID += 1
            End If

            ' 4105 fires when a teacher's number has fewer than 7 or more than 8 characters:
            ' "1234567" and "12345678" pass, "123456" fails. An empty number has length 0, so a
            ' teacher with no number gets 4105Q as well as 4100Q.
            If (nullCheck(staffElement.SelectSingleNode("TeacherNumber")).Length < 7 Or nullCheck(staffElement.SelectSingleNode("TeacherNumber")).Length > 8) And status("ROLE") = "Teacher" Then    'error 4105
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4105Q",
                .SWFCitem = "TeacherNumber",
                .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                StaffErrorID += 1
            End If

            ' Only an empty surname or one holding two spaces in a row fails. "Smith  Jones" gets
            ' 4110, while "Smith Jones" passes.
            If nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")) = "" Or nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")).Contains("  ") Then
                ' The UpdateForm text depends on the rule group. The name, NI number, sex and
                ' birth-date rules carry ".frmMPNL014.A". The teacher-number, ethnicity,
                ' disability, status and NQT rules carry the JSLibrary value.
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4110",
                .SWFCitem = "PersonFamilyName",
                .UpdateForm = ".frmMPNL014.A"})
                StaffErrorID += 1
            End If

            ' This is the same test as 4110, applied only to the first PersonGivenName; any
            ' further GivenName elements are not examined.
            If nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")) = "" Or nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")).Contains("  ") Then
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4120",
                .SWFCitem = "PersonGivenName",
                .UpdateForm = ".frmMPNL014.A"})
                StaffErrorID += 1
            End If

            ' FormerFamilyNames is optional: when it is absent no test runs. When it is present
            ' only a double space fails, so an empty former name raises nothing. The entry reports
            ' PersonFamilyName as its item, the same item as 4110.
            If Not staffElement.SelectSingleNode("FormerFamilyNames") Is Nothing Then
                If nullCheck(staffElement.SelectSingleNode("FormerFamilyNames").SelectSingleNode("PersonFamilyName")).Contains("  ") Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4140",
                .SWFCitem = "PersonFamilyName",
                .UpdateForm = ".frmMPNL014.A"})
                    StaffErrorID += 1
                End If
            End If

            ' A non-empty value of 1 to 8 characters gets 4150 without the other tests, which need
            ' Substring(8, 1) to exist; 4155 needs the same length. Example "AB123456C": "AB" is
            ' alphanumeric, "123456" is numeric, "C" is in A to D, and neither A nor B is barred,
            ' so no 4150. The suffix and the prefix letters are upper-cased for the tests.
            If nullCheck(staffElement.SelectSingleNode("NINumber")) <> "" Then
                ' OrElse stops after the length test, so values shorter than 9 never reach
                ' Substring. The grouped tests use Or, so all of them run once the length is 9 or
                ' more. Only the first nine characters are examined, and anything past the ninth
                ' does not affect 4150. Example: "QA123456C" fails because its first letter Q is
                ' in the barred list.
                If nullCheck(staffElement.SelectSingleNode("NINumber")).Length < 9 OrElse (Not Regex.IsMatch(nullCheck(staffElement.SelectSingleNode("NINumber")).Substring(0, 2), "^[a-zA-Z0-9]+$") Or
                   Not IsNumeric(nullCheck(staffElement.SelectSingleNode("NINumber")).Substring(2, 6)) Or Not "A B C D".Contains(nullCheck(staffElement.SelectSingleNode("NINumber")).Substring(8, 1).ToUpper) Or
                        "D F I Q U V".Contains(nullCheck(staffElement.SelectSingleNode("NINumber")).Substring(0, 1).ToUpper) Or "D F I Q U V".Contains(nullCheck(staffElement.SelectSingleNode("NINumber")).Substring(1, 1).ToUpper)) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4150",
                .SWFCitem = "NINumber",
                .UpdateForm = ".frmMPNL014.A"})
                    StaffErrorID += 1
                End If

                ' Unlike 4150, this prefix is not upper-cased, so the comparison is
                ' case-sensitive. "ZZ123456A" gets 4155 but not 4150, while "zz123456A" passes
                ' both rules. "NT12345XA" gets both, since "12345X" is not numeric and "NT" is
                ' listed.
                If nullCheck(staffElement.SelectSingleNode("NINumber")).Length > 8 AndAlso "GB BG NK KN TN NT ZZ".Contains(nullCheck(staffElement.SelectSingleNode("NINumber")).Substring(0, 2)) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4155",
                .SWFCitem = "NINumber",
                .UpdateForm = ".frmMPNL014.A"})
                    StaffErrorID += 1
                End If
            End If

            ' An empty NI number gets only 4160Q, because the format rules above need a non-empty
            ' value.
            If nullCheck(staffElement.SelectSingleNode("NINumber")) = "" Then
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4160Q",
                .SWFCitem = "NINumber",
                .UpdateForm = ".frmMPNL014.A"})
                StaffErrorID += 1
            End If

            ' Any non-empty Sex value passes; the value is not compared with a list of codes.
            If nullCheck(staffElement.SelectSingleNode("Sex")) = "" Then
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
            .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
            .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
            .Rule = "4180",
            .SWFCitem = "Sex",
            .UpdateForm = ".frmMPNL014.A"})
                StaffErrorID += 1
            End If

            ' The parsed value is discarded; the later blocks repeat the parse and convert with
            ' CDate. An empty or unparsable birth date raises 4190 here and sends the status age
            ' rules below into their no-date branches.
            If Not Date.TryParse(nullCheck(staffElement.SelectSingleNode("PersonBirthDate")), New Date) Then
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4190",
                .SWFCitem = "PersonBirthDate",
                .UpdateForm = ".frmMPNL014.A"})
                StaffErrorID += 1
            End If

            ' Both operands repeat the same parse; the block only needs PersonBirthDate to be a
            ' valid date so that CDate can convert the string.
            If Date.TryParse(nullCheck(staffElement.SelectSingleNode("PersonBirthDate")), New Date) And Date.TryParse(nullCheck(staffElement.SelectSingleNode("PersonBirthDate")), New Date) Then
                ' The birth date is compared with today less the years, so the age counts whole
                ' years to the last birthday. Ages from 13 to 100 inclusive pass.
                If CDate(nullCheck(staffElement.SelectSingleNode("PersonBirthDate"))) > Today.AddYears(-13) Or CDate(nullCheck(staffElement.SelectSingleNode("PersonBirthDate"))) <= Today.AddYears(-101) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                    .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                    .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                    .Rule = "4200",
                    .SWFCitem = "PersonBirthDate",
                    .UpdateForm = ".frmMPNL014.A"})
                    StaffErrorID += 1
                End If
            End If

            ' Ethnicity and, below, Disability only need to be non-empty; their values are not
            ' compared with any list.
            If nullCheck(staffElement.SelectSingleNode("Ethnicity")) = "" Then
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
            .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
            .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
            .Rule = "4220",
            .SWFCitem = "Ethnicity",
            .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                StaffErrorID += 1
            End If

            If nullCheck(staffElement.SelectSingleNode("Disability")) = "" Then
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
        .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
        .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
        .Rule = "4225",
        .SWFCitem = "Disability",
        .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                StaffErrorID += 1
            End If

            ' The value must equal one of the six listed values or be empty (the leading space
            ' gives an empty item): a blank status is written for a null one, and 4228 reports it
            ' missing for a teacher. EYTS, QTLS and HLTAStatus below use the same test.
            If Not " true TRUE false FALSE 1 0".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("QTS"))) Then
                ' Contains on the split array compares whole strings exactly, so "True" or "yes"
                ' fails 4230 while "TRUE" and "1" pass.
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
.Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
.Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
.Rule = "4230",
.SWFCitem = "QTS",
.UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                StaffErrorID += 1
            End If

            If Not " true TRUE false FALSE 1 0".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("EYTS"))) Then
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
.Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
.Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
.Rule = "4231",
.SWFCitem = "EYTS",
.UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                StaffErrorID += 1
            End If

            If Not " true TRUE false FALSE 1 0".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("QTLS"))) Then
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
.Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
.Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
.Rule = "4232",
.SWFCitem = "QTLS",
.UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                StaffErrorID += 1
            End If

            ' With a valid birth date, holding QTS, EYTS or QTLS at an age under 21 raises
            ' 4235Q, 4236Q or 4237Q. Each status is checked on its own.
            If Date.TryParse(nullCheck(staffElement.SelectSingleNode("PersonBirthDate")), New Date) Then
                ' Only "true", "TRUE" and "1" count as holding the status; "false", "0" and empty
                ' do not. A birth date exactly 21 years before today is not later than
                ' Today.AddYears(-21), so a holder whose 21st birthday is today passes. Both
                ' operands of And can be evaluated here because the enclosing TryParse has
                ' succeeded, so CDate has a valid date to convert.
                If "true TRUE 1".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("QTS"))) And CDate(nullCheck(staffElement.SelectSingleNode("PersonBirthDate"))) > Today.AddYears(-21) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                    .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                    .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                    .Rule = "4235Q",
                    .SWFCitem = "QTS",
                    .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If

                ' EYTS and QTLS use the same 21-year bound, and each rule adds its own entry. A
                ' 19-year-old holding all three statuses therefore gets 4235Q, 4236Q and 4237Q.
                If "true TRUE 1".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("EYTS"))) And CDate(nullCheck(staffElement.SelectSingleNode("PersonBirthDate"))) > Today.AddYears(-21) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                    .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                    .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                    .Rule = "4236Q",
                    .SWFCitem = "EYTS",
                    .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If

                If "true TRUE 1".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("QTLS"))) And CDate(nullCheck(staffElement.SelectSingleNode("PersonBirthDate"))) > Today.AddYears(-21) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                    .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                    .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                    .Rule = "4237Q",
                    .SWFCitem = "QTLS",
                    .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If
            Else
                ' Without a usable birth date the age cannot be worked out, so any held status
                ' raises its code here whatever the real age. The same record also carries 4190
                ' from the birth-date rule.
                If "true TRUE 1".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("QTS"))) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                            .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                            .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "4235Q",
                            .SWFCitem = "QTS",
                            .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If

                If "true TRUE 1".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("EYTS"))) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                            .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                            .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "4236Q",
                            .SWFCitem = "EYTS",
                            .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If

                If "true TRUE 1".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("QTLS"))) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                            .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                            .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "4237Q",
                            .SWFCitem = "QTLS",
                            .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If
            End If

            If Not " true TRUE false FALSE 1 0".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("HLTAStatus"))) Then
                StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                    .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                    .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                    .Rule = "4240",
                    .SWFCitem = "HLTAStatus",
                    .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                StaffErrorID += 1
            End If

            If Date.TryParse(nullCheck(staffElement.SelectSingleNode("PersonBirthDate")), New Date) Then
                ' An HLTA holder under 18 gets 4245. The bound works like the 21-year one above,
                ' so a holder who turns 18 today passes. With no valid birth date, the Else branch
                ' raises 4245 for any holder.
                If "true TRUE 1".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("HLTAStatus"))) And CDate(nullCheck(staffElement.SelectSingleNode("PersonBirthDate"))) > Today.AddYears(-18) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                    .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                    .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                    .Rule = "4245",
                    .SWFCitem = "HLTAStatus",
                    .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If
            Else
                If "true TRUE 1".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("HLTAStatus"))) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                    .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                    .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                    .Rule = "4245",
                    .SWFCitem = "HLTAStatus",
                    .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If
            End If

            ' Equals is an exact, case-sensitive comparison, so only "NQT1" and "NQT2" start this
            ' rule; "nqt1" does not. 4260 then needs QTS to be "true", "TRUE" or "1", so a QTS
            ' that is empty or "false" gets it.
            If nullCheck(staffElement.SelectSingleNode("NewlyQualifiedTeacher")).Equals("NQT1") Or nullCheck(staffElement.SelectSingleNode("NewlyQualifiedTeacher")).Equals("NQT2") Then
                If Not "true TRUE 1".Split(" "c).Contains(nullCheck(staffElement.SelectSingleNode("QTS"))) Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4260",
                .SWFCitem = "QTS",
                .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If
            End If

            ' This rule judges QTS through HRDataFunctions.gfncBoolean rather than the "true TRUE
            ' 1" list used by 4260 and the age rules. When that call gives True, an empty
            ' NewlyQualifiedTeacher raises 4260A.
            If HRDataFunctions.gfncBoolean(nullCheck(staffElement.SelectSingleNode("QTS"))) Then
                If nullCheck(staffElement.SelectSingleNode("NewlyQualifiedTeacher")).Equals("") Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                .Rule = "4260A",
                .SWFCitem = "NewlyQualifiedTeacher",
                .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If
            End If

            ' NQT2 and NQT1 are handled in one If/Else, so a value can trigger at most one of
            ' 4265Q and 4270Q. DateStartAge is converted with CInt, so an empty or non-numeric
            ' value throws and goes to the Catch. Because these are the last rules, only the
            ' message box follows.
            If nullCheck(staffElement.SelectSingleNode("NewlyQualifiedTeacher")).Equals("NQT2") Then
                If CInt(nullCheck(staffElement.SelectSingleNode("DateStartAge"))) > 4 Then
                    StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                            .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                            .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "4265Q",
                            .SWFCitem = "NewlyQualifiedTeacher",
                            .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                    StaffErrorID += 1
                End If
            Else
                If nullCheck(staffElement.SelectSingleNode("NewlyQualifiedTeacher")).Equals("NQT1") Then
                    ' NQT1 allows up to 2 and NQT2 up to 4. A DateStartAge of 3 gives 4270Q for
                    ' NQT1 but nothing for NQT2.
                    If CInt(nullCheck(staffElement.SelectSingleNode("DateStartAge"))) > 2 Then
                        StaffDetails.Add("STAFF" & StaffErrorID, New SWFCIssues With {.EmpID = currentEmpID,
                            .Forename = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                            .Surname = nullCheck(staffElement.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                            .Rule = "4270Q",
                            .SWFCitem = "NewlyQualifiedTeacher",
                            .UpdateForm = "JSLibrary.frmRNDGeneric$SWC_HRRecord.PNLEMPMST...A"})
                        StaffErrorID += 1
                    End If
                End If
            End If
        Catch ex As Exception
            ' The message names the employee and shows the exception text. The Sub then returns
            ' normally instead of passing the exception up. Entries added before the failure stay
            ' in StaffDetails, and every later rule for this employee is skipped.
            MsgBox("Error occurred processing staff personal data.  Employee: " & currentEmpID & ".  Error message: " & vbNewLine & ex.Message)
        End Try
    End Sub

End Class
