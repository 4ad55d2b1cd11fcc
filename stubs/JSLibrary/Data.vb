' Stand-in for the HR desktop library's (JSLibrary) global variables and functions, data functions,
' payroll functions, environment and XML requests: everything runs on the database stand-in
' (SqlServer.Database) named by the HR_DATABASE setting.
Imports System.Data.Common
Imports System.Reflection
Imports System.Xml
Imports System.Xml.Linq
Imports System.Xml.XPath
Imports SqlServer

Namespace JSLibrary

    Public Module HRGlobalVariables
        ''' <summary>The user signed in to the desktop (the desktop may set it).</summary>
        Public USER_ID As String = Environment.UserName

        ''' <summary>OLE DB connection string whose Data Source is the HR_DATABASE setting.</summary>
        Public Function CONNECTION_STRING(ByVal database As String) As String
            Return "Provider=SQLOLEDB;Data Source=" & Environment.GetEnvironmentVariable("HR_DATABASE")
        End Function

        ''' <summary>The company (variation) the desktop works in: the HR_VARIATION setting, default "1".</summary>
        Public Function VARIATION_ID() As String
            Dim variation = Environment.GetEnvironmentVariable("HR_VARIATION")
            Return If(String.IsNullOrEmpty(variation), "1", variation)
        End Function
    End Module

    Public Module HRGlobalFunctions
        ''' <summary>The employee selected in the desktop.</summary>
        Public EMP_ID As String = ""

        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
        Public Function GetAssemblyVersion() As String
            Return Assembly.GetCallingAssembly().GetName().Version.ToString()
        End Function

        ''' <summary>Argument strings are a run of &lt;NAME&gt;escaped value&lt;/NAME&gt; elements.</summary>
        Public Sub gsubAddArgument(ByRef arguments As String, ByVal name As String, ByVal value As String)
            arguments &= New XElement(name, If(value, "")).ToString(SaveOptions.DisableFormatting)
        End Sub

        ''' <summary>The value of one argument of an argument string; "" when it is not there.</summary>
        Public Function gfncGetArgument(ByVal arguments As String, ByVal name As String) As String
            Dim element = XElement.Parse("<args>" & arguments & "</args>").Element(name)
            Return If(element Is Nothing, "", element.Value)
        End Function

        ''' <summary>
        ''' A navigator over an ADO XML rowset: on the first z:row, or with schema True on the first
        ''' s:AttributeType; MoveToNext walks its siblings. Nothing when there is no such node.
        ''' </summary>
        Public Function GetADODBXMLData(ByVal xml As String, ByVal schema As Boolean) As XPathNavigator
            Dim navigator = New XPathDocument(New IO.StringReader(xml)).CreateNavigator()
            Dim names As New XmlNamespaceManager(navigator.NameTable)
            names.AddNamespace("s", "uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882")
            names.AddNamespace("z", "#RowsetSchema")
            Return navigator.SelectSingleNode(If(schema, "//s:AttributeType", "//z:row"), names)
        End Function

        ''' <summary>A field's value as text; "" for NULL.</summary>
        Public Function gfncGetValue(ByVal field As ADODB.Field) As String
            Return If(IsDBNull(field.Value), "", CStr(field.Value))
        End Function
    End Module

    Public Module HRDataFunctions

        Private Function Connection() As String
            Return CONNECTION_STRING("")
        End Function

        ''' <summary>The next value of the sequence (prefix, name), kept in ADMSEQ.</summary>
        Public Function SEQ_ID(ByVal prefix As String, ByVal name As String) As String
            If Database.Execute(Connection(), "UPDATE ADMSEQ SET SEQ_VALUE = SEQ_VALUE + 1 WHERE SEQ_PREFIX = ? AND SEQ_NAME = ?", prefix, name) = 0 Then
                Database.Execute(Connection(), "INSERT INTO ADMSEQ (SEQ_PREFIX, SEQ_NAME, SEQ_VALUE) VALUES (?, ?, 1)", prefix, name)
            End If
            Return CStr(Database.Query(Connection(), "SELECT SEQ_VALUE FROM ADMSEQ WHERE SEQ_PREFIX = ? AND SEQ_NAME = ?", prefix, name).Rows(0)(0))
        End Function

        Public Function strNextSeq(ByVal prefix As String, ByVal field As String) As String
            Return SEQ_ID(prefix, field)
        End Function

        ''' <summary>
        ''' Runs the query into rs (made when Nothing), on its first row. True only when the query ran
        ''' and returned at least one row; a failed query leaves rs empty.
        ''' </summary>
        Public Function gfncEnquiryRecordSet(ByVal sql As String, ByRef rs As ADODB.Recordset, Optional ByVal x As String = "") As Boolean
            If rs Is Nothing Then rs = New ADODB.Recordset
            Try
                rs.Load(SqlServer.Database.Query(Connection(), sql))
            Catch ex As Exception
                Console.Error.WriteLine("gfncEnquiryRecordSet: " & ex.Message & " in " & sql)
                rs.Load(New DataTable)
                Return False
            End Try
            Return rs.RecordCount > 0
        End Function

        Public Sub gsubCloseRecordSet(ByVal rs As ADODB.Recordset)
            If rs IsNot Nothing Then rs.Close()
        End Sub

        ''' <summary>The first column of the first row as text; "" when there is none or it is NULL.</summary>
        Public Function gfncGetDataItemFromSQL(ByVal sql As String, ByVal a As String, ByVal b As String) As String
            Dim table = Database.Query(Connection(), sql)
            If table.Rows.Count = 0 OrElse IsDBNull(table.Rows(0)(0)) Then Return ""
            Return CStr(table.Rows(0)(0))
        End Function

        ''' <summary>First column → second column (or "" for a one-column query); the first row of a key wins.</summary>
        Public Function gfncGetDataItemsFromSQL(ByVal sql As String, ByVal a As String, ByVal b As String) As Dictionary(Of String, String)
            Dim items As New Dictionary(Of String, String)
            For Each row As DataRow In Database.Query(Connection(), sql).Rows
                Dim key = If(IsDBNull(row(0)), "", CStr(row(0)))
                If Not items.ContainsKey(key) Then items.Add(key, If(row.Table.Columns.Count < 2 OrElse IsDBNull(row(1)), "", CStr(row(1))))
            Next
            Return items
        End Function

        ''' <summary>One field of the variation's row of table whose keyField is keyValue; Nothing when there is none.</summary>
        Public Function gfncGetDataItem(ByVal table As String, ByVal keyValue As String, ByVal returnField As String, ByVal keyField As String) As String
            Dim result = Database.Query(Connection(), String.Format("SELECT {0} FROM {1} WHERE {2} = ? AND VARIATION_ID = ?", returnField, table, keyField), keyValue, VARIATION_ID())
            If result.Rows.Count = 0 OrElse IsDBNull(result.Rows(0)(0)) Then Return Nothing
            Return CStr(result.Rows(0)(0))
        End Function

        ''' <summary>True when the code is in the variation's code table.</summary>
        Public Function gfncCodeExists(ByVal table As String, ByVal code As String, ByVal a As String, ByVal b As String) As Boolean
            Return CInt(Database.Query(Connection(), String.Format("SELECT COUNT(*) FROM {0} WHERE CODE_ID = ? AND VARIATION_ID = ?", table), code, VARIATION_ID()).Rows(0)(0)) > 0
        End Function

        ''' <summary>The desktop's flags: T, Y, TRUE, YES and non-zero numbers are True.</summary>
        Public Function gfncBoolean(ByVal value As Object) As Boolean
            If value Is Nothing OrElse IsDBNull(value) Then Return False
            If TypeOf value Is Boolean Then Return CBool(value)
            Dim text = Trim(CStr(value)).ToUpperInvariant()
            If IsNumeric(text) Then Return CDbl(text) <> 0
            Return text = "T" OrElse text = "Y" OrElse text = "TRUE" OrElse text = "YES"
        End Function

        ''' <summary>A parameter of the variation kept in ADMPARAM under (scope, module, name); defaultValue when unset.</summary>
        Public Function gGetParameter(ByVal scope As String, ByVal moduleId As String, ByVal name As String, ByVal defaultValue As String, ByVal e As String) As String
            Dim table = Database.Query(Connection(), "SELECT PARAM_VALUE FROM ADMPARAM WHERE VARIATION_ID = ? AND SCOPE_ID = ? AND MODULE_ID = ? AND PARAM_ID = ?", VARIATION_ID(), scope, moduleId, name)
            If table.Rows.Count = 0 OrElse IsDBNull(table.Rows(0)(0)) Then Return defaultValue
            Return CStr(table.Rows(0)(0))
        End Function

        Public Sub gSetParameter(ByVal scope As String, ByVal moduleId As String, ByVal name As String, ByVal value As String)
            If Database.Execute(Connection(), "UPDATE ADMPARAM SET PARAM_VALUE = ? WHERE VARIATION_ID = ? AND SCOPE_ID = ? AND MODULE_ID = ? AND PARAM_ID = ?", value, VARIATION_ID(), scope, moduleId, name) = 0 Then
                Database.Execute(Connection(), "INSERT INTO ADMPARAM (VARIATION_ID, SCOPE_ID, MODULE_ID, PARAM_ID, PARAM_VALUE) VALUES (?, ?, ?, ?, ?)", VARIATION_ID(), scope, moduleId, name, value)
            End If
        End Sub
    End Module

    Public Module HRAccessFunctions
        ''' <summary>Adds the user's own selection on the entity (ADMUSERSEL) to the SQL's condition.</summary>
        Public Sub gsubAddSelection(ByVal entity As String, ByVal user As String, ByRef sql As String)
            For Each row As DataRow In Database.Query(CONNECTION_STRING(""), "SELECT SELECTION FROM ADMUSERSEL WHERE VARIATION_ID = ? AND USER_ID = ? AND ENTITY = ?", VARIATION_ID(), user, entity).Rows
                sql &= " AND (" & CStr(row(0)) & ")"
            Next
        End Sub
    End Module

    Public Module HRPAYFunctions
        ''' <summary>The employee's payroll template (PAYEMPMST).</summary>
        Public Function EMP_TEMPLATE_ID(ByVal empId As String) As String
            Dim table = Database.Query(CONNECTION_STRING(""), "SELECT TEMPLATE_ID FROM PAYEMPMST WHERE VARIATION_ID = ? AND EMP_ID = ?", VARIATION_ID(), empId)
            Return If(table.Rows.Count = 0, Nothing, CStr(table.Rows(0)(0)))
        End Function

        ''' <summary>The template's pay period (YYYYPP) holding the date (PAYPERIODS); Nothing when none does.</summary>
        Public Function gfncGetPeriodFromDate(ByVal templateId As String, ByVal dateText As String) As String
            Dim table = Database.Query(CONNECTION_STRING(""), "SELECT PERIOD_ID FROM PAYPERIODS WHERE VARIATION_ID = ? AND TEMPLATE_ID = ? AND START_DATE <= ? AND END_DATE >= ?", VARIATION_ID(), templateId, CDate(dateText), CDate(dateText))
            Return If(table.Rows.Count = 0, Nothing, CStr(table.Rows(0)(0)))
        End Function
    End Module

    Public Module DBOperations
        ''' <summary>Runs the command (opening its connection when closed) into a DataTable.</summary>
        Public Function [Select](ByVal command As DbCommand) As DataTable
            If command.Connection.State <> ConnectionState.Open Then command.Connection.Open()
            Dim table As New DataTable
            Using reader = command.ExecuteReader()
                table.Load(reader)
            End Using
            Return table
        End Function
    End Module

    Public Module GlobalEnvironment
        Public mobjEnvironment As New DesktopEnvironment
    End Module

    ''' <summary>The desktop's environment: where the database is and the company's settings.</summary>
    Public Class DesktopEnvironment
        Public ReadOnly HREnvironment As New HRSettings

        Public ReadOnly Property ConnectionString As String
            Get
                Return CONNECTION_STRING("")
            End Get
        End Property
    End Class

    Public Class HRSettings
        Private ReadOnly mConfig As New Dictionary(Of String, String) From {{"form-icon", "form-icon.ico"}}

        Public ReadOnly Property CompanyCode As String
            Get
                Return VARIATION_ID()
            End Get
        End Property

        ''' <summary>A desktop setting; "" when it is not set.</summary>
        Public Function Config(ByVal key As String) As String
            Return If(mConfig.ContainsKey(key), mConfig(key), "")
        End Function
    End Class

    ''' <summary>
    ''' A request to the desktop's XML service: StartRequest names it, AddRequestArg adds arguments,
    ''' Request runs it. UPDATES with OPTION SET_ATTACHMENTS stores each ATTACHMENTS item against
    ''' the ACTIVITY record EMP_ID in ADMATTACH.
    ''' </summary>
    Public Class DrarovikXML
        Private ReadOnly mEnvironment As DesktopEnvironment
        Private mRequest As String
        Private mArguments As String

        Public Sub New(ByVal environment As DesktopEnvironment)
            mEnvironment = environment
        End Sub

        Public Sub StartRequest(ByVal request As String)
            mRequest = request
            mArguments = ""
        End Sub

        Public Sub AddRequestArg(ByVal name As String, ByVal value As String)
            gsubAddArgument(mArguments, name, value)
        End Sub

        Public Function Request() As String
            If mRequest <> "UPDATES" OrElse gfncGetArgument(mArguments, "OPTION") <> "SET_ATTACHMENTS" Then
                Throw New NotSupportedException("Request " & mRequest & " " & gfncGetArgument(mArguments, "OPTION"))
            End If
            For Each item In XElement.Parse(gfncGetArgument(mArguments, "ATTACHMENTS")).Elements("item")
                Database.Execute(mEnvironment.ConnectionString, "INSERT INTO ADMATTACH (VARIATION_ID, ACTIVITY, EMP_ID, SEQ_ID, NAME, DESCRIPTION, TYPE_ID, DATA, SOURCE_ID, STATUS_ID, CREATED_ON) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                                 mEnvironment.HREnvironment.CompanyCode, gfncGetArgument(mArguments, "ACTIVITY"), gfncGetArgument(mArguments, "EMP_ID"), SEQ_ID("", "ATTACH"),
                                 CStr(item.Element("name")), CStr(item.Element("description")), CStr(item.Element("type")), CStr(item.Element("data")),
                                 CStr(item.Element("SOURCE_ID")), CStr(item.Element("STATUS_ID")), DateTime.Now)
            Next
            Return ""
        End Function
    End Class

End Namespace
