' Tests of 001's jobs that run on the desktop's recordsets and data functions: the census reference
' date and header (Helper.SetRefDate, XMLCreator.HeadUpdates, read through gfncEnquiryRecordSet and
' Find).
Imports ZalraBex

Public Class RecordsetTests

    ''' <summary>
    ''' Each test starts on a freshly deleted database, so the ADMCNTRL rows one test inserts are
    ''' gone before the next test runs.
    ''' </summary>
    Public Sub New()
        TestDatabase.Fresh()
    End Sub

    ''' <summary>
    ''' Stores one census parameter under module PAY, where SetRefDate and HeadUpdates read it.
    ''' </summary>
    Private Shared Sub Control(param As String, value As String)
        TestDatabase.Exec("INSERT INTO ADMCNTRL (VARIATION_ID, MODULE_ID, PARAM_ID, PARAM_VALUE) VALUES ('1', 'PAY', ?, ?)", param, value)
    End Sub

    <Theory>
    <InlineData(Nothing, Nothing, Nothing)>
    <InlineData("2017", "13", "32")>
    Public Sub SetRefDate_FallsBackToThisYearSeventhNovember(year As String, month As String, day As String)
        ' Two cases: no parameters at all, or an impossible date (month 13, day 32); both are
        ' expected to give 7 November of the current year.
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
        ' Takes the first element of that tag name in the filled template.
        Dim text = Function(name As String) doc.GetElementsByTagName(name)(0).InnerText
        Assert.Equal("2025", text("Year"))
        ' Year 2025, month 11 and day 6 from the control rows give 2025-11-06.
        Assert.Equal("2025-11-06", text("ReferenceDate"))
        Assert.Equal("42", text("SerialNo"))
        Assert.Equal("T", text("ContractOrServiceIncluded"))
        Assert.Equal("F", text("AbsencesIncluded"))
        Assert.Equal("Y", text("CurriculumsIncluded"))
        Assert.Equal("N", text("QualificationsIncluded"))
        ' No control row sets Collection; the test expects this fixed text.
        Assert.Equal("School Workforce Census", text("Collection"))
    End Sub

End Class
