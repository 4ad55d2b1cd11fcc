' Shows saved queries in a combo box, runs the chosen one and displays its rows in a grid, then
' closes as a dialog that reports the chosen query code. On load, the query list XML is parsed
' into dictionaries, and the combo box is bound to the code-to-name dictionary. Each selection
' change runs refreshGrid, which fetches the rowset by query id. It then calls PopulateGrid, which
' builds a DataTable from the rowset XML and afterwards applies header, visibility and position
' settings from the same XML's schema. The grid's Tag holds the query's settings dictionary, which
' PopulateGrid extends with a primary key column name.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Text.RegularExpressions
Imports JSLibrary.HRGlobalFunctions
Imports JSLibrary.HRDataFunctions
Imports JSMessage
Imports JSDesktopV2
Imports JSLibrary

Public Class frmSelectQuery

    Private JaneEnv As New JaneEnvironment

    ''' <summary>
    ''' Keyed by query code; when the list repeats a code, only its first entry is kept.
    ''' </summary>
    Private queryList As New Dictionary(Of String, QueryItem)
    ''' <summary>
    ''' Maps query code to display name and serves as the combo box's data, so the code becomes
    ''' SelectedValue and the name is what the user sees.
    ''' </summary>
    Private combolist As New Dictionary(Of String, String)

    ''' <summary>
    ''' Empty string means the user chose to run without a query; otherwise it holds the selected
    ''' query code.
    ''' </summary>
    Private _SelectedQuery As String
    Public Property SelectedQuery() As String
        Get
            Return _SelectedQuery
        End Get
        Set(ByVal value As String)
            _SelectedQuery = value
        End Set
    End Property

    ''' <summary>
    ''' Group code, query code and name for one entry of the query list.
    ''' </summary>
    Private Class QueryItem
        Private _groupcode As String
        Public Property GroupCode() As String
            Get
                Return _groupcode
            End Get
            Set(ByVal value As String)
                _groupcode = value
            End Set
        End Property

        Private _querycode As String
        Public Property QueryCode() As String
            Get
                Return _querycode
            End Get
            Set(ByVal value As String)
                _querycode = value
            End Set
        End Property

        Private _queryname As String
        Public Property QueryName() As String
            Get
                Return _queryname
            End Get
            Set(ByVal value As String)
                _queryname = value
            End Set
        End Property
    End Class

    Private Sub frmSelectQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        populateDropdown(JaneEnv.Xml.QueryList("ME", "Q"))

        ' Binding over a dictionary yields KeyValuePair items, so Value (the name) is displayed
        ' and Key (the code) is the selected value.
        Me.cboQuerySelect.DisplayMember = "Value"
        Me.cboQuerySelect.ValueMember = "Key"

        Dim bind As New BindingSource(combolist, Nothing)

        ' Assigning the data source can change the selected index and so already run refreshGrid
        ' for the first item.
        Me.cboQuerySelect.DataSource = bind

        ' A stored SWFCQUERY parameter preselects that query code; without one, the first item is
        ' chosen if the list has any.
        If gGetParameter("UK", "ADM", "SWFCQUERY", "", "") = String.Empty Then
            ' With no saved query the list is empty and nothing is selected.
            If combolist.Count > 0 Then cboQuerySelect.SelectedIndex = 0
        Else
            cboQuerySelect.SelectedValue = gGetParameter("UK", "ADM", "SWFCQUERY", "", "")
        End If


    End Sub


    ''' <summary>
    ''' Reads the QUERY_ITEMS argument as rowset data and walks its nodes. The Do loop handles the
    ''' current node before calling MoveToNext, so the first node is read without moving. If the
    ''' navigator is Nothing, both dictionaries stay empty.
    ''' </summary>
    Private Sub populateDropdown(ByVal xmlResult As String)
        Dim convData As String = gfncGetArgument(xmlResult, "QUERY_ITEMS")
        Dim reader As XPathNavigator = HRGlobalFunctions.GetADODBXMLData(convData, False)

        If Not reader Is Nothing Then

            Do

                If Not queryList.ContainsKey(reader.GetAttribute("QUERY_CODE", String.Empty)) Then
                    queryList.Add(reader.GetAttribute("QUERY_CODE", String.Empty), New QueryItem With {.GroupCode = reader.GetAttribute("GROUP_CODE", String.Empty), .QueryCode = reader.GetAttribute("QUERY_CODE", String.Empty), .QueryName = reader.GetAttribute("QUERY_NAME", String.Empty)})
                End If

                If Not combolist.ContainsKey(reader.GetAttribute("QUERY_CODE", String.Empty)) Then
                    combolist.Add(reader.GetAttribute("QUERY_CODE", String.Empty), reader.GetAttribute("QUERY_NAME", String.Empty))
                End If

            Loop While (reader.MoveToNext())

        End If

    End Sub

    ''' <summary>
    ''' Every selection change reruns the selected query and reloads the grid.
    ''' </summary>
    Private Sub cboQuerySelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboQuerySelect.SelectedIndexChanged
        'cboQuerySelect_SelectedIndexChanged
        
        refreshGrid()


    End Sub

    Private Sub refreshGrid()


        DotNetFunctions.Profile("LoadDataIntoGrid (Start): ", True)
        ' Settings handed to the grid through its Tag. Because queryId is always added here, the
        ' query runs by id and later lookups fill only the keys still missing.
        Dim _customization As New Dictionary(Of String, String)

        _customization.Add("queryId", CStr(cboQuerySelect.SelectedValue))
        _customization.Add("formName", "frmGrid")


        Dim result As String = String.Empty
        If _customization.ContainsKey("queryId") Then
            'Execute a query by id
            result = JaneEnv.Xml.QueryById(_customization("queryId"))
        ElseIf _customization.ContainsKey("fieldId") Then
            'Execute a query by fieldId
            result = JaneEnv.Xml.QueryByEntityWithClause(_customization("entity"), _customization("queryType"), _customization("fieldId"), _customization("queryFunction"), _customization("queryValue"))
        Else
            'Execute a query by entity
            result = JaneEnv.Xml.QueryByEntity(_customization("entity"), _customization("queryType"))
        End If

        ' RequestHasErrors already shows the server's message box, so on failure the user sees
        ' that and then this second message, and the grid keeps its old data.
        If RequestHasErrors(result) Then
            JSMessage.CallHandler.JSMsg(ErrorCode.ErrorCodes.RecordNotFound, "Could not load query", "Query Error", "Query Error", Nothing, Nothing)
            Exit Sub
        End If
        DotNetFunctions.Profile("LoadDataIntoGrid (XMLRequest): ", False)


        ' Missing settings are filled from the result's QUERYREFERENCE, QUERYTYPE and QUERYENTITY
        ' arguments; entity is always needed by PopulateGrid.
        If Not _customization.ContainsKey("queryId") Then
            _customization.Add("queryId", gfncGetArgument(result, "QUERYREFERENCE"))
            Console.WriteLine("queryId: " & _customization("queryId"))
        End If

        If Not _customization.ContainsKey("queryType") Then
            _customization.Add("queryType", gfncGetArgument(result, "QUERYTYPE"))
            Console.WriteLine("queryType: " & _customization("queryType"))
        End If

        If Not _customization.ContainsKey("entity") Then
            _customization.Add("entity", gfncGetArgument(result, "QUERYENTITY"))
            Console.WriteLine("entity: " & _customization("entity"))
        End If
        ' Must be set before PopulateGrid, which reads this Tag to record the primary key.
        Me.grdQuery.Tag = _customization
        ' XML_DATA carries the rowset with both schema and rows, used for the table and for the
        ' column formatting.
        Dim xmlData As String = gfncGetArgument(result, "XML_DATA")

        'set grid data source
        PopulateGrid(grdQuery, _customization("entity"), xmlData)
        DotNetFunctions.Profile("LoadDataIntoGrid (PopulateGrid): ", False)
    End Sub

    ''' <summary>
    ''' A non-empty ERROR argument marks the result as failed. The text is returned through errorMsg
    ''' and shown in a message box unless displayMsg is False.
    ''' </summary>
    Private Function RequestHasErrors(ByVal xmlResult As String, Optional ByVal displayMsg As Boolean = True, Optional ByRef errorMsg As String = "") As Boolean
        errorMsg = gfncGetArgument(xmlResult, "ERROR")
        If Not errorMsg = String.Empty Then
            If displayMsg Then
                MsgBox(errorMsg, MsgBoxStyle.Exclamation, "Error")
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub PopulateGrid(ByVal grid As System.Windows.Forms.DataGridView, _
                            ByVal entity As String, ByVal xmlData As String)
        ' Returns Nothing for empty XML, which clears the grid's data source.
        Dim dt As DataTable = PopulateDataTable(entity, xmlData)
        grid.DataSource = dt

        ' CType throws if the Tag holds something other than a settings dictionary; an empty Tag
        ' gives Nothing and skips the key detection.
        Dim customization As Dictionary(Of String, String) = CType(grid.Tag, Dictionary(Of String, String))
        If customization IsNot Nothing Then
            Dim pk As String = String.Empty
            ' The key column is picked by priority: SEQ_ID, then CODE_ID, then EMP_ID. A grid with
            ' both CODE_ID and EMP_ID gets CODE_ID.
            If grid.Columns.Contains("SEQ_ID") Then
                pk = "SEQ_ID"
            ElseIf grid.Columns.Contains("CODE_ID") Then
                pk = "CODE_ID"
            ElseIf grid.Columns.Contains("EMP_ID") Then
                pk = "EMP_ID"
            End If
            If pk <> String.Empty Then
                If Not customization.ContainsKey("primaryKey") Then
                    customization.Add("primaryKey", String.Empty)
                End If
                customization("primaryKey") = pk
            End If
        End If

        ' Runs after binding, because formatting finds grid columns by the field names the
        ' DataTable created.
        Call GetGridFormat(grid, xmlData)

    End Sub

    ''' <summary>
    ''' Parses rowset XML in a single forward pass: each s:AttributeType adds a column, its nested
    ''' s:datatype sets that column's type, and each z:row adds a row. Schema elements must come
    ''' before rows, since rows find their columns by name. Returns Nothing for an empty string.
    ''' </summary>
    Public Function PopulateDataTable(ByVal strEntity As String, ByRef strXML As String) As DataTable
        'Bind all columns with ASC or DESC to a list for sorting
        Dim lSortBy As List(Of String)

        If strXML = String.Empty Then
            Return Nothing
        End If

        'Read schema to get column name and data type to build a DataTable
        Dim strCurFld As String = String.Empty
        Dim strCurDT As String = String.Empty
        Dim strCurCap As String = String.Empty
        Dim strCurBT As String = String.Empty
        Dim strCurSort As String = String.Empty
        ' Field name to dt:type, used to convert row values. Add throws if two fields with the
        ' same name carry a type.
        Dim htDT As Generic.Dictionary(Of String, String)

        lSortBy = New List(Of String)
        htDT = New Generic.Dictionary(Of String, String)


        ' Using XmlTextReader
        Dim stringReader As New System.IO.StringReader(strXML)
        Dim reader As New XmlTextReader(stringReader)
        ' Keeps the reader from resolving external resources referenced by the XML.
        reader.XmlResolver = Nothing

        Dim dtSchema As New DataTable

        While reader.Read()
            Select Case reader.NodeType

                Case XmlNodeType.Element
                    ' s:datatype follows its s:AttributeType, so the column it types is the last
                    ' one added and strCurFld still holds that column's name.
                    If reader.Name = "s:datatype" Then
                        If reader.HasAttributes = True Then

                            strCurDT = String.Empty

                            While reader.MoveToNextAttribute()
                                If reader.Name = "dt:type" Then
                                    htDT.Add(strCurFld, reader.Value)
                                    strCurDT = reader.Value
                                End If

                            End While

                            If strCurDT = "date" Or strCurDT = "dateTime" Then
                                dtSchema.Columns(dtSchema.Columns.Count - 1).DataType = GetType(Date)
                            ElseIf strCurDT = "float" Or strCurDT = "number" Then
                                ' Numeric fields become Decimal except AGE or names ending in
                                ' ".AGE", which stay Integer: "EMP.AGE" gives Integer and "SALARY"
                                ' gives Decimal.
                                dtSchema.Columns(dtSchema.Columns.Count - 1).DataType = GetType(Integer)
                                If strCurFld <> "AGE" AndAlso Not strCurFld.EndsWith(".AGE") Then
                                    dtSchema.Columns(dtSchema.Columns.Count - 1).DataType = GetType(Decimal)
                                End If
                            ElseIf strCurDT = "bit" OrElse strCurDT = "boolean" Then
                                dtSchema.Columns(dtSchema.Columns.Count - 1).DataType = GetType(Boolean)
                            End If

                        End If
                    End If

                    If reader.Name = "s:AttributeType" Then
                        If reader.HasAttributes = True Then

                            strCurFld = String.Empty
                            strCurBT = String.Empty
                            strCurCap = String.Empty
                            strCurSort = String.Empty
                            While reader.MoveToNextAttribute()
                                If reader.Name = "name" Then
                                    strCurFld = reader.Value
                                    If strCurFld = "VARIATION_ID" OrElse Not strCurFld.EndsWith(".VARIATION_ID") Then
                                        Continue While
                                    End If
                                ElseIf reader.Name = "rs:basetable" Then
                                    strCurBT = reader.Value
                                ElseIf reader.Name = "rs:caption" Then
                                    strCurCap = reader.Value
                                ElseIf reader.Name = "rs:columnposition" Then
                                    strCurBT = reader.Value
                                ElseIf reader.Name = "rs:sorting" Then
                                    strCurSort = reader.Value
                                ElseIf reader.Name = "rs:hidden" Then
                                    If reader.Value = "true" Then
                                    End If
                                End If
                            End While

                            ' Columns start as String; only the datatype branch above changes the
                            ' type.
                            dtSchema.Columns.Add(strCurFld)
                            dtSchema.Columns(strCurFld).Caption = strCurCap

                            ' Empty or "N" means unsorted, "A" means ascending, and any other
                            ' value means descending. FIRST with "A" and LAST with "D" add "FIRST"
                            ' and "LAST DESC".
                            If strCurSort = String.Empty OrElse strCurSort = "N" Then
                            ElseIf strCurSort = "A" Then
                                lSortBy.Add(strCurFld)
                            Else
                                lSortBy.Add(strCurFld & " DESC")
                            End If
                        End If

                    End If

                    ' Each attribute of a row other than rs: ones names a column. Its value goes
                    ' in that column's ordinal slot, and columns with no attribute stay Nothing.
                    If reader.Name = "z:row" Then
                        Dim _strVal As String
                        ' Sized to the columns known so far, which is why all schema must precede
                        ' the rows.
                        Dim aryData(dtSchema.Columns.Count - 1) As Object
                        Dim vOrdinal As Integer = 0
                        While reader.MoveToNextAttribute()
                            _strVal = reader.Value
                            strCurFld = reader.Name

                            If strCurFld.StartsWith("rs:") Then

                            Else
                                vOrdinal = dtSchema.Columns(strCurFld).Ordinal
                                If htDT.ContainsKey(strCurFld) Then

                                    ' Converts by the field's declared type; the DataTable then
                                    ' fits the value to the column type, so a Double in a Decimal
                                    ' column is stored as Decimal.
                                    Select Case htDT(strCurFld)
                                        Case "date", "dateTime"
                                            aryData(vOrdinal) = CType(_strVal, Date)
                                        Case "float", "number", "numeric"
                                            aryData(vOrdinal) = CDbl(_strVal)
                                        Case "integer"
                                            aryData(vOrdinal) = CInt(_strVal)
                                        Case Else
                                            aryData(vOrdinal) = _strVal
                                    End Select
                                Else
                                    aryData(vOrdinal) = _strVal
                                End If
                            End If
                        End While

                        dtSchema.Rows.Add(aryData)

                    End If
            End Select

        End While

        If lSortBy.Count >= 1 Then
            ' The separator gives "FIRST ,LAST DESC", which DataView accepts. The sort applies to
            ' the default view that the bound grid shows.
            dtSchema.DefaultView.Sort = String.Join(" ,", lSortBy.ToArray())
        End If

        stringReader.Dispose()
        reader.Close()

        Return dtSchema
    End Function


    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Returns the chosen query code; the OK result closes the modal dialog.
        SelectedQuery = CStr(cboQuerySelect.SelectedValue)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnNoQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoQuery.Click
        ' Same OK result as Select, so callers tell the two apart only by the empty SelectedQuery.
        SelectedQuery = ""
        Me.DialogResult = DialogResult.OK
    End Sub

#Region "Get XML Grid Format"
    '*********************************************************************************
    'Get the XML Grid Format
    '*********************************************************************************
    Private Sub GetGridFormat(ByVal grid As DataGridView, ByVal xmlData As String)
        ' Schema-only copy of the XML: the Singleline regex removes the whole rs:data block, rows
        ' included, before the formatting is read.
        Dim strXML As String

        'Remove the data and keep the schema information
        strXML = Regex.Replace(xmlData, "<rs:data>.*</rs:data>", String.Empty, RegexOptions.Singleline)

        'Headers
        If Not grid Is Nothing AndAlso Not strXML = String.Empty Then

            ' Rowset attributes such as caption, hidden and columnposition are read in this
            ' namespace.
            Dim ns As String = "urn:schemas-microsoft-com:rowset"
            Dim reader As XPathNavigator = HRGlobalFunctions.GetADODBXMLData(strXML, True)

            If Not reader Is Nothing Then
                Do

                    ' Only s:AttributeType nodes are used; the loop moves across siblings with
                    ' MoveToNext.
                    If reader.Name = "s:AttributeType" Then
                        Dim fieldName As String = reader.GetAttribute("fieldname", ns)
                        Dim vOrdinal As Integer = 0
                        ' Fields without a grid column are skipped; Continue Do goes straight to
                        ' the MoveToNext condition.
                        If grid.Columns.Contains(fieldName) Then vOrdinal = grid.Columns(fieldName).Index Else Continue Do
                        Dim caption As String = reader.GetAttribute("caption", ns)
                        Dim position As String = reader.GetAttribute("columnposition", ns)
                        Dim width As String = reader.GetAttribute("columnwidth", ns)
                        Dim hidden As String = reader.GetAttribute("hidden", ns)
                        Dim grouping As String = reader.GetAttribute("grouping", ns)
                        Dim subtotals As String = reader.GetAttribute("subtotals", ns)

                        If hidden = "true" Then
                            grid.Columns(vOrdinal).Visible = False
                        End If

                        ' Positions at or beyond the column count are ignored, so with 5 columns a
                        ' position of "7" keeps the default order. A non-numeric value makes CDbl
                        ' throw.
                        If position <> String.Empty AndAlso CDbl(position) < grid.Columns.Count Then
                            grid.Columns(vOrdinal).DisplayIndex = CInt(position)
                        End If

                        ' Without a caption, the header is built from the column's current text,
                        ' which is the field name from the DataTable.
                        If caption <> String.Empty Then
                            grid.Columns(vOrdinal).HeaderText = caption
                        Else
                            grid.Columns(vOrdinal).HeaderText = CreateTitleFromField(grid.Columns(vOrdinal).HeaderText)
                        End If
                    End If

                Loop While reader.MoveToNext()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Lowercases the field, turns underscores into spaces and capitalizes each word:
    ''' "EMP_FIRST_NAME" becomes "Emp First Name". The field must be non-empty because sb(0) needs a
    ''' first character.
    ''' </summary>
    Private Function CreateTitleFromField(ByVal field As String) As String
        Dim titleText As String = field.ToLower.Replace("_", " ")

        Dim sb As New Text.StringBuilder(titleText)
        sb(0) = Char.ToUpper(sb(0))
        For i As Integer = 1 To sb.Length - 1
            If Char.IsWhiteSpace(sb(i - 1)) Then
                sb(i) = Char.ToUpper(sb(i))
            End If
        Next
        Return sb.ToString
    End Function
#End Region
End Class
