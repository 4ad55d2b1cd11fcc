''' <summary>
''' Builds export file names from collection details and turns a numeric start year into a compact
''' two-year code.
''' </summary>
Public Module StaffReturnHelper

    Public Function GetFileName(collection As String, yearOfCollection As String,
                                ukPrn As String, serialNo As String) As String

        ' The clock is read once so the date and time segments come from the same instant. The
        ' name layout is collection-ukPrn-yearcode-yyyyMMdd-HHmmss-serialNo.xml.
        Dim stamp As DateTime = DateTime.Now
        Return collection & "-" &
            ukPrn & "-" &
            GetYearFileFormat(yearOfCollection) & "-" &
            stamp.ToString("yyyyMMdd") & "-" &
            stamp.ToString("HHmmss") & "-" &
            serialNo &
            ".xml"

    End Function

    Public Function GetYearFileFormat(yearOfCollection As String) As String

        ' For example, "2023" gives "2324". A non-numeric year throws, and a one-character year
        ' makes Substring throw.
        Dim nextYear As String = (Convert.ToInt32(yearOfCollection) + 1).ToString
        Return yearOfCollection.Substring(yearOfCollection.Length - 2) & nextYear.Substring(nextYear.Length - 2)

    End Function

End Module
