Imports System.Xml.XPath
Imports HRMS.SmartSearch
Imports JSMessage.Message
Imports HRMS.Entities
Imports System.Data.SqlClient

Partial Public Class XMLCreator
    Implements IDisposable

#Region "Getting Activity"

    ''' <summary>
    ''' Translates an HR activity code into a census post code. The whole string must match, so any
    ''' unlisted code, an empty string or Nothing returns "OPRE".
    ''' </summary>
    Private Function GetPost(ByVal activity As String) As String
        Select Case activity
            Case "1043" '"Attending Post Graduate Degree"
                Return "OPRE"
            Case "1044" '"Unpaid leave/Authorized Leave with DTE/Employer approval"
                Return "OPRE"
            Case "1014" '"Official Secondment (KPM)"
                Return "CTKR"
            Case "1015" '"Self Secondment on Study Leave"
                Return "CTKR"
            Case "1060" '"Attending Professional Course - Montessori"
                Return "OPRE"
            Case "1037" '"Placement"
                Return "CATR"
            Case "1017" '"Temporarily transfereeleased from KPM, the officer will be transfered to other ministries "
                Return "CLNR"
            Case "1016" '"Temporarily released from KPM ,the officer will eventually serve back in MOE at the last served school"
                Return "CLNR"
            Case "1009" ' "Confirmation of Service for Public Services Officer"
                Return "COVR"
            Case "1010" '"Confirmation of Service for Interns"
                Return "OPRE"
            ' GetRoleIdentByActivity also handles the deputing codes 1050 and 1051, so a change
            ' here should be matched there.
            Case "1051" '"Deputing as HM"
                Return "DPHT"
            Case "1050" '"Deputing as HT"
                Return "HDTR"
            Case "1013" '"Released out MOE  on leave without pay for business (Talent Hunt-Not Absorbed)"
                Return "HLTA"
            Case "1039"
                Return "CATR"
            Case "1040", "1041", "1042" '"Deputing as Director"
                Return "CATR"
            Case "1011" '"Deputing as Librarian"
                Return "LIBR"
            Case "1032" '"Deputing as AHT"
                Return "PAHT"
            Case "1047" '"Correction of Court Data"
                Return "OPRE"
            Case "1030" '"Education Award"
                Return "RECP"
            Case "1029" '"Removal of Adverse Data"
                Return "OPRE"
            Case "1018", "1019" '"Report to Other Organizations"
                Return "OPRE"
            Case "1049" '"Extension of Study Leave"
                Return "OPRE"
            Case "1048" '"Extension of Unpaid Leave"
                Return "OPRE"
            Case "1038" '"Placement (Affirmative Action)"
                Return "CATR"
            Case "1027" '"Placement (NADI1M)"
                Return "ADMC"
            Case "1026" '"Placement (Hostel Asrama)"
                Return "FINC"
            Case "1025"
                Return "OPRE"
            Case "1020" '"Placement (Prem,SBT&BBT,Pengkhususan,Excellency,GENIUS)"
                Return "PREM"
            Case "1021"
                Return "ADMC"
            Case "1024"
                Return "ADMC"
            Case "1022", "1023"
                Return "OPRE"
            Case "1061" '"Posting out of Special Education Program"
                Return "OPRE"
            Case "1031" '"Attachment (Kursus Bantu TV dan Radio)"
                Return "ADMC"
            Case "1028" '"Fire Settlement Bank Medan Bangsa"
                Return "OPRE"
            Case "1045", "1046"
                Return "MISC"
            Case "1036" '"Secondment to IPG/INAD due to post-graduate study(M.Ed)"
                Return "OCSU"
            Case "1035" '"Secondment to IAB/IAMd by AMK"
                Return "OADM"
            Case "1034" '"Secondment to MARA (Model Baru)"
                Return "OMAN"
            Case "1033" '"Inspectorate Team (HT)"
                Return "OADM"
            Case "1006" '"PCM/Casual Workers"
                Return "LSEN"
            Case "1007" '"Change of Allowance"
                Return "BILN"
            Case "1001", "1002", "1003", "1005" '"Sub Positions"
                Return "TASS"
            Case "1004"
                Return "LSEN"
            Case "1008"
                Return "TASS"
            ' The appreciation codes 1052 to 1059 map to teacher posts here and to "TCH" in
            ' GetRoleIdentByActivity, so the two lists should stay in step.
            Case "1058", "1056", "1054", "1052", "1053", "1057", "1055", "1059" '"Appreciation"
                Return "TCHR"
            Case "1012" '"Attending Other Courses"
                Return "OTEC"
            Case Else
                Return "OPRE"
        End Select


    End Function

    ''' <summary>
    ''' Maps a staff category to a role group. Any unlisted category, including an empty string or
    ''' Nothing, returns "SUP", the same as the listed support categories.
    ''' </summary>
    Private Function GetRoleIdent(ByVal activitycat As String) As String
        Select Case activitycat
            Case "CAR", "CLE", "CAT", "MTA", "PRE", "FIN", "ASC"
                Return "SUP"
            Case "TAS", "HLT"
                Return "TAS"
            Case "LEA"
                Return "EXH"
            Case "TEA"
                Return "TCH"
            Case Else
                Return "SUP"
        End Select


    End Function

    ''' <summary>
    ''' Derives the role identifier from the activity code alone, apart from GetPost. The post and
    ''' role sets differ: 1004 is "LSEN" in GetPost but "TAS" here. Unlisted codes return "SUP".
    ''' </summary>
    Private Function GetRoleIdentByActivity(ByVal activity As String) As String
        Select Case activity
            Case "1051" '"Deputing as HM"
                Return "DHT"
            Case "1050" '"Deputing as HT"
                Return "HDT"
            Case "1013", "1006", "1007", "1001", "1002", "1003", "1004", "1005", "1008" '"Sub Positions"
                Return "TAS"
            Case "1009", "1010", "1058", "1056", "1054", "1052", "1053", "1057", "1055", "1059" ' "Confirmation of Service for Public Services Officer"
                Return "TCH"
            Case Else
                Return "SUP"
        End Select
    End Function

#End Region

#Region "Getting Contract Type"
    ''' <summary>
    ''' Maps an internal contract code to a census contract type. Unknown or empty codes return
    ''' "SOT", so they are reported the same as code "104".
    ''' </summary>
    Private Function GetConType(ByVal contract As String) As String
        Select Case contract
            Case "101"
                Return "FXT" '"Fixed Term Contract" '
            Case "102"
                Return "PRM" ' "Permanent Contract" 
            Case "103"
                Return "SAG" ' "Settlement Agreement"  '
            Case "104"
                Return "SOT" ' "Short Term Contract"
            Case "105"
                Return "TMP" ' "Temporary Contract" 
            Case Else
                Return "SOT"
        End Select


    End Function

#End Region

End Class
