' Builds the XML data for a report from payroll/HR tables and supplies the helpers around it.
' XMLSync.GenerateSWFC runs one query per table, filtered by the current variation ID. It loads
' the results into a DataSet with each employee's related rows nested under the master row. It
' then passes that XML through an XSL stylesheet. XMLCreator's nested SummaryReportBuilder
' assembles a separate report document element by element. Helper provides location-list
' formatting for SQL and output, and works out the reference date from control parameters.
Imports ADODB
Imports System.Xml
Imports System.Xml.Xsl
Imports JSLibrary

Partial Public Class XMLCreator
    Implements IDisposable

    Private disposedValue As Boolean

    ''' <summary>
    ''' Maps a salary grade code to a two-letter pay range code. Both "L" and "T" give "LD", and any
    ''' code not listed, including Nothing, falls through to "OT", the same as the lettered grades.
    ''' </summary>
    Private Function GetPayRange(salgrade As String) As String
        Select Case salgrade
            Case "A", "B", "C", "D", "E", "F", "G", "H", "SAL"
                Return "OT"

            Case "L"
                Return "LD"

            Case "MPS"
                Return "TE"

            Case "T"
                Return "LD"

            Case "UPS"
                Return "TU"

            Case "UQT"
                Return "UT"

            Case Else
                Return "OT"
        End Select
    End Function


    ''' <summary>
    ''' Splits the value on "." into whole and fractional parts and rounds the fraction to 0, 0.5 or
    ''' the next whole number. Values under 1 never return 0: 0.3 gives 0.5 and 0.8 gives 1. For
    ''' larger values, 2.1 gives 2, 2.3 gives 2.5 and 2.8 gives 3.
    ''' </summary>
    Private Function RoundToNearestHalf(ByVal duration As Decimal) As Decimal
        ' A whole number has no "." to split on, so ".0" is appended to give the Split call a
        ' second element.
        If CStr(duration).IndexOf(".") = -1 Then
            duration = CStr(duration) & ".0"
        End If
        Dim nums As Decimal()
        Dim numst As String() = Split(CStr(duration), ".")
        nums = Array.ConvertAll(numst, Function(str) Decimal.Parse(str))

        ' The fractional digits are re-read as "0." plus the digits, so "2.5" yields 0.5 rather
        ' than the 5 the plain parse produced.
        nums(1) = CDec("0." & numst(1))

        If nums(0) = 0 Then
            If nums(1) < 0.75 Then
                Return 0.5
            Else
                Return 1
            End If

        Else
            If nums(1) < 0.25 Then
                nums(1) = 0
            End If
            If nums(1) >= 0.25 And nums(1) < 0.75 Then
                nums(1) = 0.5
            End If
            If nums(1) >= 0.75 Then
                nums(0) = nums(0) + 1
                nums(1) = 0
            End If
            Return nums(0) + nums(1)
        End If
    End Function

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If

        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    ''' <summary>
    ''' Builds an XML report whose root element is "SWFCReport", created in the constructor. Nodes
    ''' are then added under the root or under an element fetched with GetNode.
    ''' </summary>
    Public Class SummaryReportBuilder
        Private _Report As XmlDocument
        Public Property Report As XmlDocument
            Get
                Return _Report
            End Get
            Set(value As XmlDocument)
                _Report = value
            End Set
        End Property
        Public Sub New()
            Report = New XmlDocument
            Dim node As XmlElement = Report.CreateElement("SWFCReport")
            Report.AppendChild(node)

        End Sub

        ''' <summary>
        ''' Creates an element named name and appends it to parent, or to the root when no parent is
        ''' given. The text and the "ID" attribute are set only when value and index are passed, so
        ''' an element can later be found by that ID through GetNode.
        ''' </summary>
        Public Sub AddNode(name As String, Optional value As String = Nothing, Optional parent As XmlElement = Nothing, Optional index As String = Nothing)

            Dim child As XmlElement = Report.CreateElement(name)
            If value IsNot Nothing Then child.InnerText = value
            If index IsNot Nothing Then child.SetAttribute("ID", index)
            If parent Is Nothing Then parent = Report.FirstChild
            parent.AppendChild(child)

        End Sub

        Public Function GetNode(node As String, Optional index As String = Nothing) As XmlElement

            Dim nodes As XmlNodeList = Report.GetElementsByTagName(node)
            If index IsNot Nothing Then
                For Each e As XmlElement In nodes
                    If e.GetAttribute("ID") = index Then Return e
                Next
            End If

            ' If index is given but no element has that ID, this still returns the first element
            ' with the tag. If there is no element with that tag, it returns Nothing.
            Return CType(nodes(0), XmlElement)

        End Function

    End Class

End Class

Public Class XMLSync
    ''' <summary>
    ''' Returns the transformed document, or Nothing when the employee master query fails. The other
    ''' six queries are run regardless, and their success is not checked.
    ''' </summary>
    Public Shared Function GenerateSWFC(template As XmlDocument) As XmlDocument
        Dim xmlResult As New XmlDocument
        Dim tmplt As New XmlDocument
        Dim rsabs As New Recordset
        Dim rsL1 As New Recordset
        Dim rsL1x As New Recordset
        Dim rsCC As New Recordset
        Dim rsQU As New Recordset
        Dim rsET As New Recordset
        Dim rsHst As New Recordset
        Dim strsql As String = String.Format("select * from PNLEMPMST where pnlempmst.variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim strsql2 As String = String.Format("select * from PNLEMPMSTX where pnlempmstx.variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim strsqlabs As String = String.Format("Select * from PNLEMPABS where pnlempabs.variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim strsqlcc As String = String.Format("Select * from PNLEMPCURR where pnlempcurr.variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim strsqlqu As String = String.Format("Select * from PNLEMPQUA where pnlempqua.variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim strsqlet As String = String.Format("Select * from PNLETHNIC where pnlethnic.variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim strsqlHst As String = String.Format("Select * from PNLEMPHST where pnlemphst.variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)


        HRDataFunctions.gfncEnquiryRecordSet(strsqlabs, rsabs, "")
        HRDataFunctions.gfncEnquiryRecordSet(strsqlqu, rsQU, "")
        HRDataFunctions.gfncEnquiryRecordSet(strsqlet, rsET, "")
        HRDataFunctions.gfncEnquiryRecordSet(strsqlcc, rsCC, "")
        HRDataFunctions.gfncEnquiryRecordSet(strsql2, rsL1x, "")
        HRDataFunctions.gfncEnquiryRecordSet(strsqlHst, rsHst, "")

        ' Only the master table's query decides whether any XML is produced.
        If HRDataFunctions.gfncEnquiryRecordSet(strsql, rsL1, "") Then
            Dim ds = New DataSet("SWFCDataSet")

            ' convertRStoDataTable returns a new unnamed table, so the name given here is
            ' replaced. That is why each table is renamed right after it is added to the DataSet.
            Dim dtL1 As New DataTable("PNLEMPMST")
            dtL1 = XMLSync.convertRStoDataTable(rsL1)

            Dim dtL1x As New DataTable("PNLEMPMSTX")
            dtL1x = XMLSync.convertRStoDataTable(rsL1x)


            Dim dtabs As New DataTable("PNLEMPABS")
            dtabs = XMLSync.convertRStoDataTable(rsabs)

            Dim dtqu As New DataTable("PNLEMPQUA")
            dtqu = XMLSync.convertRStoDataTable(rsQU)

            Dim dtet As New DataTable("PNLETHNIC")
            dtet = XMLSync.convertRStoDataTable(rsET)

            Dim dtCC As New DataTable("PNLEMPCURR")
            dtCC = XMLSync.convertRStoDataTable(rsCC)

            Dim dtHst As New DataTable("PNLEMPHST")
            dtHst = XMLSync.convertRStoDataTable(rsHst)

            ds.Tables.Add(dtL1)
            ds.Tables.Item(ds.Tables.Count - 1).TableName = "PNLEMPMST"
            ds.Tables.Add(dtL1x)
            ds.Tables.Item(ds.Tables.Count - 1).TableName = "PNLEMPMSTX"
            ds.Tables.Add(dtabs)
            ds.Tables.Item(ds.Tables.Count - 1).TableName = "PNLEMPABS"
            ds.Tables.Add(dtqu)
            ds.Tables.Item(ds.Tables.Count - 1).TableName = "PNLEMPQUA"
            ds.Tables.Add(dtet)
            ds.Tables.Item(ds.Tables.Count - 1).TableName = "PNLETHNIC"
            ds.Tables.Add(dtCC)
            ds.Tables.Item(ds.Tables.Count - 1).TableName = "PNLEMPCURR"
            ds.Tables.Add(dtHst)
            ds.Tables.Item(ds.Tables.Count - 1).TableName = "PNLEMPHST"

            ' Every relation links on EMP_ID with createConstraints False, so no unique or foreign
            ' key constraints are added to the tables. Nested relations make the absence,
            ' qualification, curriculum and history rows appear inside each employee's element in
            ' the DataSet XML. HRRecord is not nested, so the extra master rows stay at the top
            ' level.
            ds.Relations.Add("HRRecord", ds.Tables("PNLEMPMST").Columns("EMP_ID"), ds.Tables("PNLEMPMSTX").Columns("EMP_ID"), False)
            Dim rel1 = ds.Relations.Add("Absences", ds.Tables("PNLEMPMST").Columns("EMP_ID"), ds.Tables("PNLEMPABS").Columns("EMP_ID"), False)
            rel1.Nested = True
            Dim rel2 = ds.Relations.Add("Qualifications", ds.Tables("PNLEMPMST").Columns("EMP_ID"), ds.Tables("PNLEMPQUA").Columns("EMP_ID"), False)
            rel2.Nested = True
            Dim rel3 = ds.Relations.Add("Curriculum", ds.Tables("PNLEMPMST").Columns("EMP_ID"), ds.Tables("PNLEMPCURR").Columns("EMP_ID"), False)
            rel3.Nested = True
            Dim rel4 = ds.Relations.Add("Employment", ds.Tables("PNLEMPMST").Columns("EMP_ID"), ds.Tables("PNLEMPHST").Columns("EMP_ID"), False)
            rel4.Nested = True


            ' XmlDataDocument exposes the DataSet with its nested relations as an XML document,
            ' which is the input the stylesheet sees.
            Dim xmlDoc1 = New XmlDataDocument(ds)
            ' A copy of the intermediate XML is written to disk, and any failure to write it is
            ' ignored so that the transform still runs.
            Try : xmlDoc1.Save("C:\temp\myTemplate.xml") : Catch ex As Exception : End Try

            Dim xsl As XslTransform = New XslTransform
            ' The stylesheet is read from the application's base directory, so it has to be
            ' deployed alongside the executable.
            xsl.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "temp.xsl"))
            Dim resdoc As XmlDocument = New XmlDocument
            resdoc.Load(xsl.Transform(xmlDoc1, Nothing))

            Return resdoc
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' OleDbDataAdapter.Fill accepts an ADODB Recordset and copies its rows and columns into the
    ''' DataTable.
    ''' </summary>
    Public Shared Function convertRStoDataTable(myRS As Recordset) As System.Data.DataTable
        ' Just a Quick proc to convert from ADODB to ADONET
        Dim dadapter As New OleDb.OleDbDataAdapter
        Dim myDT As New DataTable
        dadapter.Fill(myDT, myRS)
        Return myDT
    End Function

End Class

''' <summary>
''' Holds one absence record. FirstDay is kept internally as a string produced by CStr and parsed
''' back with CDate on each read, while LastDay is kept and returned as a plain string.
''' </summary>
Public Class AbsDates
    Public Sub New()

    End Sub

    Private _abscode As String
    Public Property AbsCode() As String
        Get
            Return _abscode
        End Get
        Set(Value As String)
            _abscode = Value
        End Set
    End Property

    Private _emp_id As String
    Public Property Emp_ID() As String
        Get
            Return _emp_id
        End Get
        Set(Value As String)
            _emp_id = Value
        End Set
    End Property

    Private _firstday As String
    Public Property FirstDay() As Date
        Get
            Return CDate(_firstday)
        End Get
        Set(Value As Date)
            _firstday = CStr(Value)
        End Set
    End Property

    Private _lastday As String
    Public Property LastDay As String
        Get
            Return _lastday
        End Get
        Set(ByVal Value As String)
            _lastday = Value
        End Set
    End Property

End Class

''' <summary>
''' Plain holder that pairs a code and its description with a second code value.
''' </summary>
Public Class GeneralChecker
    Public Sub New()

    End Sub

    Private _codeid As String

    Public Property CodeID() As String
        Get
            Return _codeid
        End Get
        Set(Value As String)
            _codeid = Value
        End Set
    End Property

    Private _description As String

    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(Value As String)
            _description = Value
        End Set
    End Property

    Private _swccodeid As String

    Public Property SWCCodeID() As String
        Get
            Return _swccodeid
        End Get
        Set(Value As String)
            _swccodeid = Value
        End Set
    End Property

End Class

Public Class Helper

    ''' <summary>
    ''' Turns a comma-separated location list into a single label by replacing commas with
    ''' underscores. For example, "North,South" gives "North_South". Results over 50 characters are
    ''' cut to 50 and followed by "..". A value without commas is returned unchanged whatever its
    ''' length.
    ''' </summary>
    Public Shared Function GetLocationForOutput(locations As String) As String
        Dim location As String
        If locations.Contains(",") Then
            location = locations.Replace(",", "_")
            If location.Length > 50 Then location = location.Substring(0, 50) & ".."
        Else
            location = locations
        End If
        Return location
    End Function

    ''' <summary>
    ''' Builds an SQL IN clause from a comma-separated list. Each item is trimmed and quoted, and
    ''' any single quotes inside it are doubled. For example, "A, B" gives " IN ( 'A','B') ".
    ''' </summary>
    Public Shared Function LocationIn(locations As String) As String
        Dim location As String = " IN ( "
        If locations.Contains(",") Then
            Dim locationsarray As String() = locations.Split(",")
            For Each loc As String In locationsarray
                location &= "'" & loc.Trim.Replace("'", "''") & "',"
            Next
            ' Drops the comma left after the last quoted item.
            location = location.Substring(0, location.Length - 1)
        Else
            location &= "'" & locations.Trim.Replace("'", "''") & "'"
        End If
        location &= ") "
        Return location
    End Function

    ''' <summary>
    ''' Returns True when any trimmed entry of the comma-separated list equals the trimmed location.
    ''' The comparison is case-sensitive, and the loop checks every entry even after a match.
    ''' </summary>
    Public Shared Function LocationMatch(locations As String, location As String) As Boolean
        Dim bln As Boolean = False
        Dim loc As String() = locations.Split(",")
        For l As Integer = 0 To loc.Length - 1
            If loc(l).Trim = location.Trim Then
                bln = True
            End If
        Next
        Return bln
    End Function

    ''' <summary>
    ''' Sets ref to a date built from the SWCYEAR, SWCMONTH and SWCDATE control parameters for the
    ''' current variation. The same recordset is reused for each query. A parameter whose query
    ''' fails or whose value cannot be read stays "" and is replaced by a default.
    ''' </summary>
    Public Shared Sub SetRefDate(ByRef ref As Date)
        Dim rs As New ADODB.Recordset
        Dim strsql As String, SWC_Yr As String = "", SWC_Mth As String = "", SWC_Day As String = ""
        strsql = "select * from ADMCNTRL where VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID & "' and PARAM_ID = 'SWCYEAR'"
        If HRDataFunctions.gfncEnquiryRecordSet(strsql, rs, "") Then
            Try
                SWC_Yr = rs.Fields("param_value").Value
            Catch ex As Exception

            End Try

        End If
        strsql = "select * from ADMCNTRL where VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID & "' and PARAM_ID = 'SWCMONTH'"
        If HRDataFunctions.gfncEnquiryRecordSet(strsql, rs, "") Then
            Try
                SWC_Mth = rs.Fields("param_value").Value
            Catch ex As Exception

            End Try

        End If
        strsql = "select * from ADMCNTRL where VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID & "' and PARAM_ID = 'SWCDATE'"
        If HRDataFunctions.gfncEnquiryRecordSet(strsql, rs, "") Then
            Try
                SWC_Day = rs.Fields("param_value").Value
            Catch ex As Exception

            End Try

        End If

        ' Defaults: a year outside 2018–2099 becomes the current year, a bad month becomes "11",
        ' and a day outside the month's length becomes "07". For example, year 2023, month 2 and
        ' day 30 exceed February's 28 days, so the result is 2023-02-07.
        If IsNumeric(SWC_Yr) Then
            If CInt(SWC_Yr) < 2018 Or CInt(SWC_Yr) > 2099 Then SWC_Yr = ""
        Else
            SWC_Yr = ""
        End If
        If SWC_Yr = "" Then SWC_Yr = Now.Year
        If IsNumeric(SWC_Mth) Then
            If CInt(SWC_Mth) < 1 Or CInt(SWC_Mth) > 12 Then SWC_Mth = ""
        Else
            SWC_Mth = ""
        End If
        If SWC_Mth = "" Then SWC_Mth = "11"
        If IsNumeric(SWC_Day) Then
            ' The day check uses the year and month already validated above, so those two must be
            ' settled before it runs.
            If CInt(SWC_Day) < 1 Or CInt(SWC_Day) > Date.DaysInMonth(SWC_Yr, SWC_Mth) Then SWC_Day = ""
        Else
            SWC_Day = ""
        End If
        If SWC_Day = "" Then SWC_Day = "07"

        ' Formatting the parsed date as yyyy-MM-dd and parsing it again keeps only the date part,
        ' with no time of day.
        ref = CDate(CDate(SWC_Yr & "-" & SWC_Mth & "-" & SWC_Day).ToString("yyyy-MM-dd"))
    End Sub

End Class
