' Checks each additional payment of one employee against a series of rules and records every rule
' that fails as an SWFCIssues entry. CheckAdditionalPayments first reads a parameter that decides
' which update form the issues point to, then gets a reference date, and then runs every test on
' each payment element. Each failure is added to PaymentsDetails under "PAY" plus PaymentErrorID,
' and that counter is then incremented, so later additions in the same run get new keys. The staff
' element supplies the forename and surname for every issue.
Imports System.Xml
Imports System.Xml.XPath

Imports JSMessage.GlobalVars
Imports JSLibrary
Imports JSDesktopV2.Message2

Partial Public Class SWFCErrorReport


#Region "Checks"


#Region "gssRef checks"

#End Region

#Region "LOT0X checks"


#End Region

#Region "LNG0X checks"

#End Region


#Region "PAY0X checks"


#End Region

#Region "Payments checks"

    ''' <summary>
    ''' Perform the additional payments checks
    ''' </summary>
    ''' <param name="addpay">XmlNodeList containing the additional payments details</param>
    ''' <param name="currentEmpId">employee number for the additional payments that are being checked</param>
    Private Sub CheckAdditionalPayments(ByVal addpay As XmlNodeList, ByVal currentEmpId As String, ByVal staff As XmlElement)

        ' Any exception ends the loop for this employee and shows a message box. Issues already
        ' added to PaymentsDetails stay there.
        Try

            Dim money As Decimal

            Dim SQLAddPayFunc As String = ""
            Dim ParamAddPayFuncRequired As String = "PAY"
            Dim ParamAddPayFuncPrompt As String = "SWCCONAP"
            Dim ParamAddPayFuncDefault = ""


            ' Only the first character of the trimmed, upper-cased parameter counts, so "full" and
            ' "F" give the same result.
            Dim ParamAddPayFuncRtn As String = Left(UCase(Trim(HRDataFunctions.gGetParameter(SQLAddPayFunc, ParamAddPayFuncRequired, ParamAddPayFuncPrompt, ParamAddPayFuncDefault, ""))), 1)
            Dim UpdateForm As String

            ' Only a parameter starting with F or A links the issues to the payment form; any
            ' other value, including an empty one, gives "NA".
            If (ParamAddPayFuncRtn <> "F" And ParamAddPayFuncRtn <> "A") Then
                UpdateForm = "NA"
            Else
                UpdateForm = "JSLibrary.frmGrid.PAYEMPINP..frmMPAY017.A"
            End If
            Dim efromdate As Date
            ' efromdate is the reference date that the start-date rule 4834Q uses further down.
            Helper.SetRefDate(efromdate)

            For Each innerNode As XmlElement In addpay

                ' Rule 4810 flags an amount that has no payment type. The name fields are read
                ' from the staff element, not from the payment.
                If nullCheck(innerNode.SelectSingleNode("PaymentType")) = "" And nullCheck(innerNode.SelectSingleNode("PaymentAmount")) <> "" Then
                    PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpId, .SeqID = GetID("seq_id", "PAYEMPINP", currentEmpId, ""), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4810", .SWFCitem = "PaymentType", .UpdateForm = UpdateForm})
                    PaymentErrorID += 1
                End If
                ' When parsing fails, TryParse leaves money at zero, which the two-decimal check
                ' below passes, so the amount is reported once.
                If Not Decimal.TryParse(CType(nullCheck(innerNode.SelectSingleNode("PaymentAmount")), String), money) Then
                    ' An empty PaymentAmount also fails to parse, so it raises 4820 here and can
                    ' raise 4830 below as well. The fourth argument to GetID is an SQL condition
                    ' that matches the rule being reported.
                    PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpId, .SeqID = GetID("seq_id", "PAYEMPINP", currentEmpId, "FLOOR(DEF_VALUE * 100)!= DEF_VALUE * 100"), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4820", .SWFCitem = "PaymentAmount", .UpdateForm = UpdateForm})
                    PaymentErrorID += 1
                End If
                ' Decimal keeps the scale of the parsed text, so "12", "12.5" and "12.50" pass,
                ' while "12.500" is flagged. With no point, IndexOf returns -1 and nothing is
                ' flagged.
                Dim stringpence As String = money.ToString
                Dim pplace As Integer = stringpence.IndexOf(".")
                If pplace >= 0 AndAlso stringpence.Substring(pplace + 1).Length > 2 Then
                    PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpId, .SeqID = GetID("seq_id", "PAYEMPINP", currentEmpId, "FLOOR(DEF_VALUE * 100)!= DEF_VALUE * 100"), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4820", .SWFCitem = "PaymentAmount", .UpdateForm = UpdateForm})
                    PaymentErrorID += 1
                End If


                ' Rule 4830 compares the text itself, so only an empty amount or exactly "0.00" is
                ' caught; "0" or "0.0" is not.
                If nullCheck(innerNode.SelectSingleNode("PaymentType")) <> "" And (nullCheck(innerNode.SelectSingleNode("PaymentAmount")) = "" Or nullCheck(innerNode.SelectSingleNode("PaymentAmount")) = "0.00") Then
                    PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpId, .SeqID = GetID("seq_id", "PAYEMPINP", currentEmpId, "DEF_VALUE=0"), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4830", .SWFCitem = "PaymentAmount", .UpdateForm = UpdateForm})
                    PaymentErrorID += 1
                End If

                Dim amount As Double

                ' If parsing fails, amount stays at zero, so unreadable text never raises 4825Q.
                Double.TryParse(CType(nullCheck(innerNode.SelectSingleNode("PaymentAmount")), String), amount)
                ' An amount of 21000.01 is flagged, but exactly 21000 is not. The SQL condition
                ' puts the parsed value in as DEF_VALUE.
                If amount > 21000 Then
                    PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpId, .SeqID = GetID("seq_id", "PAYEMPINP", currentEmpId, "DEF_VALUE=" & amount), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4825Q", .SWFCitem = "PaymentAmount", .UpdateForm = UpdateForm})
                    PaymentErrorID += 1
                End If

                ' Rule 4833 applies only to type "TL3" and fires when either of its dates is
                ' empty.
                If nullCheck(innerNode.SelectSingleNode("PaymentType")) = "TL3" And (nullCheck(innerNode.SelectSingleNode("PayStartDate")) = "" Or nullCheck(innerNode.SelectSingleNode("PayEndDate")) = "") Then

                    PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpId, .SeqID = GetID("seq_id", "PAYEMPINP", currentEmpId, "(START_DATE IS NULL OR END_DATE IS NULL) AND PAYROLL_ID IN (select CODE_ID from PAYPAYDED where SWC_ID='TL3')"), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4833", .SWFCitem = "PaymentType", .UpdateForm = UpdateForm})
                    PaymentErrorID += 1
                End If
                ' The rules that compare dates run only when the start date parses, so a missing
                ' or unreadable start date skips both 4832 and 4834Q.
                Dim startdatestring As String = nullCheck(innerNode.SelectSingleNode("PayStartDate"))
                Dim startdate As Date = New Date()
                If Date.TryParse(startdatestring, startdate) Then
                    Dim enddatestring As String = nullCheck(innerNode.SelectSingleNode("PayEndDate"))
                    Dim enddate As Date = New Date()

                    If Date.TryParse(enddatestring, enddate) Then
                        ' Rule 4832 needs both dates to parse and the end date to come strictly
                        ' before the start date; equal dates pass.
                        If nullCheck(innerNode.SelectSingleNode("PayEndDate")) <> "" And CType(nullCheck(innerNode.SelectSingleNode("PayEndDate")), Date) < CType(nullCheck(innerNode.SelectSingleNode("PayStartDate")), Date) Then

                            PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpId, .SeqID = GetID("seq_id", "PAYEMPINP", currentEmpId, "NULLIF([START_DATE],'') > NULLIF(END_DATE,'')"), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4832", .SWFCitem = "PayEndDate", .UpdateForm = UpdateForm})
                            PaymentErrorID += 1

                        End If
                    End If
                    ' The year used is one before the reference date's year. For example, a
                    ' reference date in 2024 gives "2023", so any start before 31-08-2023 is
                    ' flagged.
                    Dim lastyear As String = Format(efromdate.AddYears(-1), "yyyy")
                    ' This check does not depend on the end date, so it also runs when the end
                    ' date is empty or cannot be parsed.
                    If CType(nullCheck(innerNode.SelectSingleNode("PayStartDate")), Date) < CDate("31-08-" + lastyear) Then

                        PaymentsDetails.Add("PAY" & PaymentErrorID, New SWFCIssues With {.EmpID = currentEmpId, .SeqID = GetID("seq_id", "PAYEMPINP", currentEmpId, "NULLIF([START_DATE],'') < '" + lastyear + "-08-31'"), .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), .Rule = "4834Q", .SWFCitem = "PayStartDate", .UpdateForm = UpdateForm})
                        PaymentErrorID += 1
                    End If
                End If

            Next
        Catch ex As Exception
            ' The message names the employee, so the user can see which record stopped the checks.
            MsgBox("Error occurred processing additional payments data.  Employee: " & currentEmpId & ".  Error message: " & vbCrLf & ex.Message)
        End Try

    End Sub

#End Region

#End Region

End Class
