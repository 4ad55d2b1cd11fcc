Imports EldeTec

Public Class FEWReturnTests

    <Fact>
    Public Sub FileNameCarriesTheAcademicYearPair()
        Dim name = StaffReturnHelper.GetFileName("FEW", "2023", "10001234", "01")
        Assert.Matches("^FEW-10001234-2324-\d{8}-\d{6}-01\.xml$", name)
    End Sub

End Class
