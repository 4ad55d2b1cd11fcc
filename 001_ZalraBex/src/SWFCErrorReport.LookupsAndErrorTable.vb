' Helpers for the SWFC error report that turn XML staff data into HR database lookups and write
' the issues found to PNLEMPSWCERR. XML reads go through nullCheck, so a missing node becomes an
' empty string rather than an error. Database reads build SQL text, double single quotes in
' employee ids, and pass the text to gfncGetDataItemFromSQL. UpdateErrorTable takes the dictionary
' of SWFCIssues and uses GetEntity to turn the first three characters of each key into a table
' name.
Imports System.Data.OleDb
Imports System.Xml
Imports JSLibrary.HRDataFunctions
Imports JSLibrary.HRGlobalVariables
Imports JSLibrary.GlobalEnvironment


Partial Public Class SWFCErrorReport



    ''' <summary>
    ''' Returns the ID of the record of TYPE that matches the where clause.
    ''' </summary>
    ''' <param name="idfield">The Id field.</param>
    ''' <param name="entity">The name of the entity.</param>
    ''' <param name="empid">The current employee id.</param>
    ''' <param name="whereclause">The where clause to filter the database query.</param>
    ''' <returns>An id of the record of 'TYPE' that matches the where clause</returns>
    Private Function GetID(ByVal idfield As String, ByVal entity As String, ByVal empid As String, _
                           ByVal whereclause As String) As String
        ' Any failure while building or running the query returns Nothing instead of an empty
        ' string.
        Try

            Dim ID As String = ""
            Dim tableName As String = ""

            ' Entity may carry more than one word after the table name; only the first word is
            ' used to qualify the id and emp_id columns. For example, idfield "SEQ_ID" with an
            ' entity starting "PNLEMPHST " selects PNLEMPHST.SEQ_ID.
            If entity.Contains(" ") Then
                tableName = entity.Split(" ")(0)
            Else
                tableName = entity
            End If

            ID = tableName & "." & idfield

            ' The employee id has its quotes doubled, but whereclause is appended as given, so
            ' callers must pass valid SQL there.
            Dim sql As String = "select " & ID & " FROM " & entity & " WHERE " & tableName & ".emp_id = '" & Replace(empid, "'", "''") & "' AND " & _
            whereclause

            If gfncGetDataItemFromSQL(sql, "", "") = "" Then
            End If

            Return gfncGetDataItemFromSQL(sql, "", "")
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Value type holding an employee's id, NI number and location; ListContainsStaffMember
    ''' compares only NINumber and Location.
    ''' </summary>
    Structure StaffMember
        Private _EmpId As String
        Private _NINumber As String
        Private _Location As String
        Public Property EmpId() As String
            Get
                Return _EmpId
            End Get

            Set(ByVal value As String)
                _EmpId = value
            End Set
        End Property

        Public Property NINumber() As String
            Get
                Return _NINumber
            End Get

            Set(ByVal value As String)
                _NINumber = value
            End Set
        End Property


        Public Property Location() As String
            Get
                Return _Location
            End Get

            Set(ByVal value As String)
                _Location = value
            End Set
        End Property


    End Structure

    Private Function GetStatusId(ByVal seqId As String) As String
        ' All spaces are removed from the sequence id before the PNLEMPHST lookup, and from the
        ' status found; a non-string or missing result becomes "".
        Dim statusId As String = TryCast(gfncGetDataItem("PNLEMPHST", Replace(seqId, " ", "", 1, -1, CompareMethod.Binary), "STATUS_ID", "SEQ_ID"), String)
        If statusId Is Nothing Then
            statusId = ""
        End If
        statusId = Replace(statusId, " ", "", 1, -1, CompareMethod.Binary)
        Return statusId
    End Function

    ''' <summary>
    ''' Returns the element's InnerText, or "" when the node is Nothing, so callers can compare the
    ''' result directly with codes.
    ''' </summary>
    Private Function nullCheck(ByVal value As XmlElement)
        If value Is Nothing Then
            Return ""
        End If

        If IsDBNull(value) Then
            Return ""
        End If

        Return value.InnerText
    End Function

    Private Function CheckNodeExists(ByVal node As XmlNode) As Boolean
        If node Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns two items: the matched post code, or "ERROR" if no role fits the post, and
    ''' "TRUE"/"FALSE" for whether any role is HLTA. For example, post "DHT" with roles DPHT and
    ''' HLTA gives ["DHT", "TRUE"]. HLTA is tested only after a role fails the post match, and any
    ''' exception returns Nothing.
    ''' </summary>
    Private Function CheckRoleIdent(ByVal roles As XmlNodeList, ByVal post As String) As List(Of String)
        Try
            Dim idfound As String = "ERROR"
            Dim checkHLTA As String = "FALSE"
            Dim returnList As New List(Of String)

            For Each role As XmlElement In roles
                If post = "EXH" And nullCheck(role.SelectSingleNode("RoleIdentifier")) = "EXHT" Then
                    idfound = "EXH"
                ElseIf post = "HDT" And nullCheck(role.SelectSingleNode("RoleIdentifier")) = "HDTR" Then
                    idfound = "HDT"
                ElseIf post = "DHT" And nullCheck(role.SelectSingleNode("RoleIdentifier")) = "DPHT" Then
                    idfound = "DHT"
                ElseIf post = "AHT" And nullCheck(role.SelectSingleNode("RoleIdentifier")) = "ASHT" Then
                    idfound = "AHT"
                ElseIf nullCheck(role.SelectSingleNode("RoleIdentifier")) = "HLTA" Then
                    checkHLTA = "TRUE"
                End If
            Next
            returnList.Add(idfound)
            returnList.Add(checkHLTA)
            Return returnList
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Any child whose Post is in teacherPosts makes the result "Teacher"; otherwise, including a
    ''' contract with no children or an exception, the result is "Support".
    ''' </summary>
    Private Function GetPostType(ByVal contract As XmlElement) As String
        Try
            Dim typeFound As New List(Of String)
            Dim teacherPosts As New List(Of String) From {"EXH", "HDT", "DHT", "AHT", "TCH", "TCM", "TCU", "LDP", "AVT"}
            For Each post As XmlElement In contract
                If teacherPosts.Contains(nullCheck(post.SelectSingleNode("Post"))) Then
                    If Not typeFound.Contains("Teacher") Then
                        typeFound.Add("Teacher")
                    End If
                Else
                    If Not typeFound.Contains("Support") Then
                        typeFound.Add("Support")
                    End If
                End If
            Next
            If typeFound.Contains("Teacher") Then
                Return "Teacher"
            Else
                Return "Support"
            End If
        Catch ex As Exception
            Return "Support"
        End Try
    End Function


    Private Function GetCurrentEmpID(ByVal staff As XmlElement) As String
        ' Reads the empid child of the staff element, or "" when it is absent.
        Return nullCheck(staff.SelectSingleNode("empid"))
    End Function

    Private Function GetEmployeeLocation(ByVal empId As String) As String
        ' Location comes from the employee master row for the current VARIATION_ID only.
        Dim sql As String = String.Format("SELECT loc_id FROM pnlempmst WHERE emp_id = '{0}' AND variation_id = '{1}'", Replace(empId, "'", "''"), VARIATION_ID)
        Return gfncGetDataItemFromSQL(sql, "", "")
    End Function

    ''' <summary>
    ''' Scans the whole list and matches on NINumber and Location together, so the same person at
    ''' two locations counts as two members; an empty list gives False.
    ''' </summary>
    Private Function ListContainsStaffMember(ByVal staffMember As StaffMember, ByVal staffMembers As List(Of StaffMember)) As Boolean
        Dim result As Boolean = False
        For Each thisStaffMember As StaffMember In staffMembers
            If thisStaffMember.NINumber.Equals(staffMember.NINumber) AndAlso _
                thisStaffMember.Location.Equals(staffMember.Location) Then
                result = True
            End If
        Next
        Return result
    End Function

    Private Sub UpdateErrorTable(ByVal items As Dictionary(Of String, SWFCIssues))
        Dim objCon As New OleDbConnection(mobjEnvironment.connectionString)

        ' The time and date are taken once, so every row in one insert shares the same REPORT_DATE
        ' and TIME_STAMP.
        Dim currentTime As String = ((String.Format("{0:HH:mm:ss}", DateTime.Now)))
        Dim currentDate As String = (String.Format("{0:MM/dd/yy}", DateTime.Now))

        Dim sqlInsert As String
        sqlInsert = "INSERT INTO PNLEMPSWCERR (VARIATION_ID, EMP_ID, SEQ_ID, U_VERSION, TRN_SEQ_ID, REPORT_DATE, TIME_STAMP, ENTITY_NAME, SWC_ITEM, SWC_RULE, NOTE_ID) VALUES "


        For Each item As KeyValuePair(Of String, SWFCIssues) In items
            ' Each row gets a fresh SEQ_ID from strNextSeq, U_VERSION "!", an ENTITY_NAME from the
            ' key prefix, and an empty NOTE_ID.
            sqlInsert += String.Format("('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', '{7}', '{8}', '{9}', ''), ", mobjEnvironment.HREnvironment.CompanyCode,
                                    Replace(item.Value.EmpID, "'", "''"), strNextSeq("PNL", "SEQ_ID"), "!", Replace(item.Value.SeqID, "'", "''"), currentDate, currentTime, GetEntity(item.Key.Substring(0, 3)),
                                    Replace(item.Value.SWFCitem, "'", "''"), Replace(item.Value.Rule, "'", "''"), "")

        Next

        ' Each row ends in "), ". Trimming drops the final space, and cutting two characters from
        ' the untrimmed length removes the last comma, leaving the closing parenthesis.
        sqlInsert = sqlInsert.Trim().Substring(0, sqlInsert.Length - 2)

        Dim cmd = New OleDbCommand(sqlInsert, objCon)

        ' The connection is opened before the Try, and the Finally block closes it even when the
        ' insert fails.
        cmd.Connection.Open()
        Try
            cmd.ExecuteNonQuery()
        Finally
            cmd.Connection.Close()
        End Try

    End Sub

    Private Function SetupDataAdapter(ByVal strInsertCom As String) As OleDbDataAdapter

        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter

        ' The select is filtered by the company code through a positional parameter; neither
        ' command is given a connection here.
        da.SelectCommand = New OleDbCommand("select * from PNLEMPSWCERR where VARIATION_ID = ?")
        da.SelectCommand.Parameters.Add("@VARIATION_ID", OleDbType.VarChar, 10, "VARIATION_ID").Value = mobjEnvironment.HREnvironment.CompanyCode

        da.InsertCommand = New OleDbCommand(strInsertCom)

        Return da
    End Function

    ''' <summary>
    ''' Maps an issue key prefix to the HR table it concerns; GEN, VAC and any unknown prefix give
    ''' "".
    ''' </summary>
    Private Function GetEntity(ByVal ent As String) As String
        Select Case ent
            Case "CON"
                Return "PNLEMPHST"
            Case "STA", "PAY", "ROL"
                Return "PNLEMPMST"
            Case "ABS"
                Return "PNLEMPABS"
            Case "CUR"
                Return "PNLEMPCURR"
            Case "QUA"
                Return "PNLEMPQUA"
            Case "GEN", "VAC"
                Return ""
            Case Else
                Return ""
        End Select
    End Function

End Class
