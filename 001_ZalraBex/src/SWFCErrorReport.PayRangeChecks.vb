' Checks each payment node of one staff member against pay-range rules and records each failure as
' an issue in ContractDetails, keyed "CON" plus ContractErrorID, a counter shared with the rest of
' the class that goes up after every add. For each payment it builds a SQL condition from the base
' pay and, when it parses, the contract start date, which GetID uses to look up the pnlemphst
' seq_id for the issue. Qualification comes from the Status dictionary and the post code passed
' in. The result tells the caller whether any payment has an LD or OT pay range.
Imports JSLibrary.Encryption
Imports JSLibrary.DB
Imports JSLibrary.JSUtils
Imports System.Data.SqlClient
Imports System.Xml

Partial Public Class SWFCErrorReport

    Private Function CheckPayRange(ByVal payments As XmlNodeList, Status As Dictionary(Of String, String), currentempid As String, post As String, staff As XmlElement) As Boolean
        Try
            ' cont is rebuilt for every payment, so each issue's SeqID lookup uses that payment's
            ' own pay and date.
            Dim cont As String = ""
            Dim hasLDOrOTPayRange As Boolean = False
            For Each pay As XmlNode In payments
                Dim ContractStart As String = nullCheck(pay.SelectSingleNode("ContractStart"))
                Dim SDate As Date = Nothing
                ' Only a parseable ContractStart adds the start_date clause. For example,
                ' "2020-09-01" becomes start_date = '2020-09-01', while an empty or unparseable
                ' value leaves the match on salary alone.
                If Date.TryParse(ContractStart, SDate) Then
                    ' Single quotes in BasePay are doubled so the value stays one SQL string
                    ' literal.
                    cont = "isnull(pnlemphst.salary, '') = '" & Replace(CStr(nullCheck(pay.SelectSingleNode("BasePay"))), "'", "''") & "' and isnull(pnlemphst.start_date, '') = '" & CDate(nullCheck(pay.SelectSingleNode("ContractStart"))).ToString("yyyy-MM-dd") & "'"
                Else
                    cont = "IsNull(pnlemphst.salary, '') = '" & Replace(CStr(nullCheck(pay.SelectSingleNode("BasePay"))), "'", "''") & "'"
                End If
                Dim qualified As Boolean = False
                ' Any one of QTS, EYTS or QTLS makes the person qualified. Each value must equal
                ' one of the listed items, such as "1" or "True". A missing key throws and ends in
                ' the Catch.
                If "True true TRUE 1".Split(" "c).Contains(Status("QTS")) Then
                    qualified = True
                ElseIf "True true TRUE 1".Split(" "c).Contains(Status("EYTS")) Then
                    qualified = True
                ElseIf "True true TRUE 1".Split(" "c).Contains(Status("QTLS")) Then
                    qualified = True
                Else
                    qualified = False
                End If
                'QTS false and pay possession  
                If "LD TE TU LP".Split(" "c).Contains(nullCheck(pay.SelectSingleNode("PayRange"))) And qualified = False Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues With {.EmpID = currentempid,
                                                                                      .SeqID = GetID("seq_id", "pnlemphst", currentempid, cont),
                                                                                      .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                                                                                      .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                                                                                      .Rule = "4470Q",
                                                                                      .SWFCitem = "PayRange",
                                                                                      .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If

                ' Rule 4460 flags an empty PayRange. An empty value cannot also trigger 4470Q,
                ' 4480Q or the LD/OT flag, because none of their lists hold an empty item.
                If nullCheck(pay.SelectSingleNode("PayRange")) = "" Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues With {.EmpID = currentempid,
                                                                                      .SeqID = GetID("seq_id", "pnlemphst", currentempid, cont),
                                                                                      .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                                                                                      .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                                                                                      .Rule = "4460",
                                                                                      .SWFCitem = "PayRange",
                                                                                      .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If

                ' Rule 4480Q pairs the posts SUP, LNT, OSP, TAS and SBP with LD, TE, TU, LP or UT.
                ' One payment can raise both 4470Q and 4480Q: an unqualified SUP on LD yields two
                ' issues with consecutive IDs.
                If "SUP LNT OSP TAS SBP".Split(" "c).Contains(post) And "LD TE TU LP UT".Split(" "c).Contains(nullCheck(pay.SelectSingleNode("PayRange"))) Then
                    ContractDetails.Add("CON" & ContractErrorID, New SWFCIssues With {.EmpID = currentempid,
                                                                                      .SeqID = GetID("seq_id", "pnlemphst", currentempid, cont),
                                                                                      .Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")),
                                                                                      .Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")),
                                                                                      .Rule = "4480Q",
                                                                                      .SWFCitem = "PayRange",
                                                                                      .UpdateForm = ".frmMPNL010.A"})
                    ContractErrorID += 1
                End If

                ' Allow Learner driver and work on trial to have one grade only.
                If "LD OT".Split(" "c).Contains(nullCheck(pay.SelectSingleNode("PayRange"))) Then
                    ' The flag is never reset, so one LD or OT payment anywhere in the list makes
                    ' the function return True.
                    hasLDOrOTPayRange = True
                End If
            Next
            Return hasLDOrOTPayRange
        Catch ex As Exception
            ' The error stops the remaining payments, but issues already added for earlier
            ' payments stay in ContractDetails and ContractErrorID keeps its advanced value.
            MsgBox("Error occurred processing payrange data.  Employee: " & currentempid & ".  Error message: " & vbNewLine & ex.Message)
            ' False here reads the same as finding no LD or OT pay range, so the caller cannot
            ' tell the two apart.
            Return False
        End Try

    End Function

End Class
