''' <summary>
''' Converts date strings into fixed text layouts. FormatDateStandard accepts only a fixed list of
''' patterns and returns a date, while the two date-time formatters accept anything the current
''' culture can parse. Every formatter returns an empty string instead of throwing on unparsable
''' input, so callers test for "" to detect failure.
''' </summary>
Module DateHelper

    Public Function FormatDateStandard(ByVal sdate As String) As String

        Dim formats As String() = {"yyyy-MM-dd", "yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"}
        Dim dt As DateTime

        ' Passing Nothing as the provider uses the current culture, and any time part is dropped.
        ' For example, "31/12/2020 08:15:00" gives "2020-12-31", while "2020-1-5" matches no
        ' pattern and gives "".
        If DateTime.TryParseExact(sdate, formats, Nothing, Globalization.DateTimeStyles.None, dt) Then
            FormatDateStandard = dt.ToString("yyyy-MM-dd")
        Else
            FormatDateStandard = ""
        End If

    End Function

    Public Function FormatDateTimeStandard(ByVal sdatetime As String) As String

        Dim bIsDateConversionSuccessfull As Boolean
        Dim result As DateTime = New DateTime()

        ' Any layout the current culture understands is accepted, so "03/04/2020" is read
        ' day-first or month-first depending on machine settings.
        bIsDateConversionSuccessfull = DateTime.TryParse(sdatetime, result)

        If Not bIsDateConversionSuccessfull Then 'if the conversion is unsuccessful
            FormatDateTimeStandard = ""
        Else
            result = Convert.ToDateTime(sdatetime)
            FormatDateTimeStandard = result.ToString("yyyy-MM-dd HH:mm:ss")
        End If

    End Function

    Public Function FormatDateTimeUk(ByVal sdatetime As String) As String

        Dim bIsDateConversionSuccessfull As Boolean
        Dim result As DateTime = New DateTime()

        bIsDateConversionSuccessfull = DateTime.TryParse(sdatetime, result)

        If Not bIsDateConversionSuccessfull Then 'if the conversion is unsuccessful
            FormatDateTimeUk = ""
        Else
            result = Convert.ToDateTime(sdatetime)
            FormatDateTimeUk = result.ToString("dd/MM/yyyy HH:mm:ss")
        End If

    End Function

    Public Sub CalculateAcademicYearDates(ByVal year As Integer, ByRef startDate As DateTime, ByRef endDate As DateTime)
        Dim nextYear As Integer = year + 1
        startDate = New DateTime(nextYear, 7, 31)
        endDate = New DateTime(year, 8, 1)
    End Sub

End Module
