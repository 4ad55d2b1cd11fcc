''' <summary>
''' Plain data holder with no behaviour of its own: a text year, a reference date, two identifying
''' strings, integer tallies and nine string-to-string dictionaries, all as public read-write
''' properties that other code fills and reads.
''' </summary>
Public Class SWFCSummary
    ''' <summary>
    ''' Held as a String, so no numeric range or format is enforced here.
    ''' </summary>
    Public Property SubmissionYear As String
    Public Property ReferenceDate As Date
    Public Property LEA As String
    Public Property Establishment As String
    Public Property TotalFemaleStaff As Integer
    Public Property TotalMaleStaff As Integer
    Public Property TotalOtherStaff As Integer

    ''' <summary>
    ''' Integer tallies start at zero until set, so a zero cannot tell "none counted" from "never
    ''' filled".
    ''' </summary>
    Public Property TotStaffOneCon As Integer
    Public Property TotStaffTwoCon As Integer
    Public Property TotStaffThreeCon As Integer
    Public Property TotStaffNoCon As Integer
    Public Property TotPermCon As Integer
    Public Property TotFixedCon As Integer
    Public Property TotOtherCon As Integer

    Public Property QTSTrue As Integer
    Public Property QTSFalse As Integer
    Public Property QTLSTrue As Integer
    Public Property QTLSFalse As Integer
    Public Property EYTSTrue As Integer
    Public Property EYTSFalse As Integer
    Public Property HLTATrue As Integer
    Public Property HLTAFalse As Integer

    Public Property NoNINumber As Integer
    Public Property NoDOB As Integer
    Public Property NoEthnicity As Integer
    Public Property NoQTS As Integer
    Public Property NoQTLS As Integer
    Public Property NoEYTS As Integer
    Public Property NoHLTA As Integer
    Public Property NoConsNoRole As Integer
    Public Property NoConsNoBasePay As Integer
    Public Property NoConsNoBaseDayDaily As Integer
    Public Property NoConsZeroHours As Integer

    ''' <summary>
    ''' Each dictionary is created with the object, so it starts empty rather than Nothing, but a
    ''' setter can still replace it; calling Add with a duplicate key throws.
    ''' </summary>
    Public Property Ethnicity As New Dictionary(Of String, String)
    Public Property Disability As New Dictionary(Of String, String)
    Public Property Absences As New Dictionary(Of String, String)
    Public Property ConTeaStaffSCD As New Dictionary(Of String, String)
    Public Property ConSupStaffSCD As New Dictionary(Of String, String)
    Public Property PayReviewDates As New Dictionary(Of String, String)
    Public Property Vacancies As New Dictionary(Of String, String)
    Public Property Occasionals As New Dictionary(Of String, String)
    Public Property Qualification As New Dictionary(Of String, String)

End Class
