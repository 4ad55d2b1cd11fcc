' Stand-in for the ADO COM library (ADODB): a disconnected Recordset over a DataTable, its Fields,
' a text Stream and the enums, with the members the parts call.
Imports System.Collections
Imports System.ComponentModel
Imports System.Xml

<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("JSLibrary")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("JSDesktopV2")>

Namespace ADODB

    Public Enum DataTypeEnum
        adInteger = 3
        adVarChar = 200
    End Enum

    Public Enum FieldAttributeEnum
        adFldUpdatable = 4
    End Enum

    Public Enum PersistFormatEnum
        adPersistXML = 1
    End Enum

    Public Enum SearchDirectionEnum
        adSearchForward = 1
    End Enum

    ''' <summary>
    ''' Rows live in a DataTable; the cursor is a row index (Count = EOF). IListSource hands the
    ''' rows to data adapters (the OLE DB stand-in's Fill(DataTable, recordset)).
    ''' </summary>
    Public Class Recordset
        Implements IListSource

        Friend Table As New DataTable
        Friend Position As Integer

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                Return Fields(index)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return Position >= Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return Position < 0 OrElse Table.Rows.Count = 0
            End Get
        End Property

        ''' <summary>
        ''' This always gives the number of rows, whereas ADO gives -1 for a cursor that cannot
        ''' count its rows.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                Return Table.Rows.Count
            End Get
        End Property

        ''' <summary>Replaces the rows and columns with a query's result, on its first row.</summary>
        Friend Sub Load(ByVal data As DataTable)
            Table = data
            Position = 0
        End Sub

        ''' <summary>
        ''' This Open takes no source or connection and only moves to the first row, whereas ADO's
        ''' Open runs the recordset's Source.
        ''' </summary>
        Public Sub Open()
            Position = 0
        End Sub

        ''' <summary>
        ''' Close here clears the rows and leaves the recordset usable, whereas in ADO, reading a
        ''' closed recordset raises an error.
        ''' </summary>
        Public Sub Close()
            Table.Rows.Clear()
            Position = 0
        End Sub

        Public Sub MoveFirst()
            Position = 0
        End Sub

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Position += 1
        End Sub

        ''' <summary>
        ''' Criteria in ADO's form (emp_id = 'X') is also a DataTable filter expression. The search
        ''' starts skip rows after the current one; no match leaves the cursor at EOF.
        ''' </summary>
        Public Sub Find(ByVal criteria As String, Optional ByVal skipRecords As Integer = 0, Optional ByVal searchDirection As SearchDirectionEnum = SearchDirectionEnum.adSearchForward)
            ' searchDirection is ignored and the search always runs forward, whereas ADO searches
            ' back when given adSearchBackward.
            Dim matches As New HashSet(Of DataRow)(Table.Select(criteria))
            Position += skipRecords
            While Not EOF AndAlso Not matches.Contains(Table.Rows(Position))
                Position += 1
            End While
        End Sub

        Public Sub AddNew()
            Table.Rows.Add(Table.NewRow())
            Position = Table.Rows.Count - 1
        End Sub

        Public Sub Update()
            Table.AcceptChanges()
        End Sub

        ''' <summary>Writes the ADO XML rowset: schema (s:AttributeType, s:datatype) then one z:row per row.</summary>
        Public Sub Save(ByVal destination As Stream, ByVal persistFormat As PersistFormatEnum)
            Const S As String = "uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"
            Const DT As String = "uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"
            Const RS As String = "urn:schemas-microsoft-com:rowset"
            Const Z As String = "#RowsetSchema"
            ' persistFormat is ignored and the XML rowset is always written, whereas ADO also
            ' saves in its binary ADTG format and accepts a file name as the destination.
            Dim text As New IO.StringWriter
            Dim settings As New XmlWriterSettings With {.Indent = True, .IndentChars = vbTab, .NewLineChars = vbCrLf, .OmitXmlDeclaration = True}
            Using w = XmlWriter.Create(text, settings)
                w.WriteStartElement("xml")
                w.WriteAttributeString("xmlns", "s", Nothing, S)
                w.WriteAttributeString("xmlns", "dt", Nothing, DT)
                w.WriteAttributeString("xmlns", "rs", Nothing, RS)
                w.WriteAttributeString("xmlns", "z", Nothing, Z)
                w.WriteStartElement("s", "Schema", S)
                w.WriteAttributeString("id", "RowsetSchema")
                w.WriteStartElement("s", "ElementType", S)
                w.WriteAttributeString("name", "row")
                w.WriteAttributeString("content", "eltOnly")
                For Each column As DataColumn In Table.Columns
                    w.WriteStartElement("s", "AttributeType", S)
                    w.WriteAttributeString("name", column.ColumnName)
                    w.WriteAttributeString("rs", "number", RS, CStr(column.Ordinal + 1))
                    w.WriteStartElement("s", "datatype", S)
                    w.WriteAttributeString("dt", "type", DT, XmlTypeName(column.DataType))
                    If column.MaxLength > 0 Then w.WriteAttributeString("dt", "maxLength", DT, CStr(column.MaxLength))
                    w.WriteEndElement()
                    w.WriteEndElement()
                Next
                w.WriteStartElement("s", "extends", S)
                w.WriteAttributeString("type", "rs:rowbase")
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteStartElement("rs", "data", RS)
                For Each row As DataRow In Table.Rows
                    w.WriteStartElement("z", "row", Z)
                    For Each column As DataColumn In Table.Columns
                        If Not row.IsNull(column) Then w.WriteAttributeString(column.ColumnName, XmlValue(row(column)))
                    Next
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteEndElement()
            End Using
            destination.Text = text.ToString()
        End Sub

        Private Shared Function XmlTypeName(ByVal type As Type) As String
            Select Case Type.GetTypeCode(type)
                Case TypeCode.Int16, TypeCode.Int32, TypeCode.Byte : Return "int"
                Case TypeCode.Int64 : Return "i8"
                Case TypeCode.Double, TypeCode.Single : Return "float"
                Case TypeCode.Decimal : Return "number"
                Case TypeCode.DateTime : Return "dateTime"
                Case TypeCode.Boolean : Return "boolean"
                Case Else : Return "string"
            End Select
        End Function

        Private Shared Function XmlValue(ByVal value As Object) As String
            If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-ddTHH:mm:ss")
            Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private ReadOnly Property ContainsListCollection As Boolean Implements IListSource.ContainsListCollection
            Get
                Return False
            End Get
        End Property

        Private Function GetList() As IList Implements IListSource.GetList
            Return Table.DefaultView
        End Function
    End Class

    Public Class Fields
        Implements IEnumerable

        Private ReadOnly mRecordset As Recordset

        Friend Sub New(ByVal recordset As Recordset)
            mRecordset = recordset
        End Sub

        ''' <summary>By column name (first match, any case) or by 0-based position.</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                Dim columns = mRecordset.Table.Columns
                Dim column As DataColumn
                If TypeOf index Is String Then
                    column = columns.Cast(Of DataColumn)().FirstOrDefault(Function(c) String.Equals(c.ColumnName, CStr(index), StringComparison.OrdinalIgnoreCase))
                Else
                    column = If(CInt(index) >= 0 AndAlso CInt(index) < columns.Count, columns(CInt(index)), Nothing)
                End If
                If column Is Nothing Then Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                Return New Field(mRecordset, column)
            End Get
        End Property

        Public Sub Append(ByVal name As String, ByVal type As DataTypeEnum, ByVal definedSize As Integer, ByVal attrib As FieldAttributeEnum)
            If mRecordset.Table.Columns.Contains(name) Then Throw New InvalidOperationException("Object is already in collection. Cannot append.")
            ' attrib is ignored and any type other than adInteger becomes a string column, whereas
            ' ADO keeps the declared type and attributes.
            Dim column = mRecordset.Table.Columns.Add(name, If(type = DataTypeEnum.adInteger, GetType(Integer), GetType(String)))
            If type = DataTypeEnum.adVarChar Then column.MaxLength = definedSize
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mRecordset.Table.Columns.Cast(Of DataColumn)().Select(Function(c) New Field(mRecordset, c)).GetEnumerator()
        End Function
    End Class

    Public Class Field
        Private ReadOnly mRecordset As Recordset
        Private ReadOnly mColumn As DataColumn

        Friend Sub New(ByVal recordset As Recordset, ByVal column As DataColumn)
            mRecordset = recordset
            mColumn = column
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mColumn.ColumnName
            End Get
        End Property

        ''' <summary>The current row's value; DBNull.Value for SQL NULL.</summary>
        Public Property Value As Object
            Get
                Return CurrentRow()(mColumn)
            End Get
            Set(ByVal v As Object)
                CurrentRow()(mColumn) = If(v Is Nothing, DBNull.Value, v)
            End Set
        End Property

        Private Function CurrentRow() As DataRow
            If mRecordset.EOF OrElse mRecordset.BOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Return mRecordset.Table.Rows(mRecordset.Position)
        End Function
    End Class

    ''' <summary>A text stream: Recordset.Save writes into it, ReadText gives the text back.</summary>
    Public Class Stream
        Friend Text As String = ""

        Public Function ReadText() As String
            Return Text
        End Function
    End Class

End Namespace
