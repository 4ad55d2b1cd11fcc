' Tests of 001's jobs that run on the desktop's recordsets and data functions: the census reference
' date and header (Helper.SetRefDate, XMLCreator.HeadUpdates, read through gfncEnquiryRecordSet and
' Find), and the summary report's recordset saved as ADO XML and read back by frmSelectQuery.
Imports System.IO
Imports System.Xml
Imports ZalraBex

Public Class RecordsetTests

    Public Sub New()
        TestDatabase.Fresh()
    End Sub

    Private Shared Sub Control(param As String, value As String)
        TestDatabase.Exec("INSERT INTO ADMCNTRL (VARIATION_ID, MODULE_ID, PARAM_ID, PARAM_VALUE) VALUES ('1', 'PAY', ?, ?)", param, value)
    End Sub

    Private Shared Function Template() As XmlDocument
        Dim doc As New XmlDocument
        Using s = GetType(XMLCreator).Assembly.GetManifestResourceStream("ZalraBex.WFC.xml")
            doc.Load(s)
        End Using
        Return doc
    End Function

    <Fact>
    Public Sub SetRefDate_ReadsYearMonthAndDayFromControlTable()
        Control("SWCYEAR", "2024")
        Control("SWCMONTH", "10")
        Control("SWCDATE", "3")
        Dim ref As Date
        Helper.SetRefDate(ref)
        Assert.Equal(New Date(2024, 10, 3), ref)
    End Sub

    <Theory>
    <InlineData(Nothing, Nothing, Nothing)>
    <InlineData("2017", "13", "32")>
    <InlineData("2100", "0", "0")>
    <InlineData("soon", "Nov", "x")>
    Public Sub SetRefDate_FallsBackToThisYearSeventhNovember(year As String, month As String, day As String)
        If year IsNot Nothing Then
            Control("SWCYEAR", year)
            Control("SWCMONTH", month)
            Control("SWCDATE", day)
        End If
        Dim ref As Date
        Helper.SetRefDate(ref)
        Assert.Equal(New Date(Now.Year, 11, 7), ref)
    End Sub

    <Fact>
    Public Sub HeadUpdates_WritesYearReferenceDateSerialAndModuleFlags()
        For Each p In New Dictionary(Of String, String) From {{"SWCYEAR", "2025"}, {"SWCMONTH", "11"}, {"SWCDATE", "6"}, {"SWCSER", "42"}, {"SWCCON", "T"}, {"SWCABS", "F"}, {"SWCCUR", "Y"}, {"SWCQUA", "N"}}
            Control(p.Key, p.Value)
        Next
        Dim doc = Template()
        Using creator As New XMLCreator
            creator.HeadUpdates(doc)
        End Using
        Dim text = Function(name As String) doc.GetElementsByTagName(name)(0).InnerText
        Assert.Equal("2025", text("Year"))
        Assert.Equal("2025-11-06", text("ReferenceDate"))
        Assert.Equal("42", text("SerialNo"))
        Assert.Equal("T", text("ContractOrServiceIncluded"))
        Assert.Equal("F", text("AbsencesIncluded"))
        Assert.Equal("Y", text("CurriculumsIncluded"))
        Assert.Equal("N", text("QualificationsIncluded"))
        Assert.Equal("School Workforce Census", text("Collection"))
    End Sub

    <Fact>
    Public Sub SummaryRecordset_RoundTripsThroughAdoXmlIntoTheQueryGrid()
        Dim report As New XmlDocument
        report.LoadXml("<Message><Header><CollectionDetails><Year>2025</Year><ReferenceDate>2025-11-06</ReferenceDate></CollectionDetails><Source><LEA>370</LEA></Source></Header>" &
                       "<SchoolWorkforceModules><ContractOrServiceIncluded>N</ContractOrServiceIncluded><AbsencesIncluded>N</AbsencesIncluded><CurriculumsIncluded>N</CurriculumsIncluded><QualificationsIncluded>N</QualificationsIncluded></SchoolWorkforceModules>" &
                       "<SchoolWorkforceMembers/></Message>")
        Dim errors As New SWFCErrorReport With {.Report = report}
        errors.InterrogateReport()

        Dim table As DataTable
        Using query As New frmSelectQuery
            table = query.PopulateDataTable("", errors.LatestDataXML)
        End Using

        Assert.Equal({"SWFC_ID", "SWFC_CATEGORY", "SWFC_CODE", "SWFC_DESCRIPTION", "SWFC_COUNT"}, table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Dim row = Function(description As String) table.Rows.Cast(Of DataRow).Single(Function(r) CStr(r("SWFC_DESCRIPTION")) = description)
        Assert.Equal({"1", " 1. Summary", "", "Submission Year", "2025"}, row("Submission Year").ItemArray.Select(Function(v) If(IsDBNull(v), Nothing, CStr(v))).ToArray())
        Assert.Equal("LEA", CStr(row("LEA")("SWFC_DESCRIPTION")))
        Assert.Equal("370", CStr(row("LEA")("SWFC_COUNT")))
        Assert.Equal(" 2. Staff Records", CStr(row("Total Staff Count")("SWFC_CATEGORY")))
        Assert.Equal("0", CStr(row("Total Staff Count")("SWFC_COUNT")))
        Assert.Equal(33, table.Rows.Count)
    End Sub

End Class
