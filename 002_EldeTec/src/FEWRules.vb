''' <summary>
''' The text of each FE check and the element of the return it concerns.
''' </summary>
Public Class FEWRules

    Private Shared ReadOnly Descriptions As New Dictionary(Of String, String) From {
        {"FE001", "An annual salary or an hourly rate is required"},
        {"FE002", "The campus identifier is required"},
        {"FE003", "The employment end date is before the employment start date"},
        {"FE004", "The employment start date is required"},
        {"FE005", "The full time equivalent must be between 0.01 and 1.5"},
        {"FE006", "The full time equivalent must be a number"},
        {"FE007", "The last updated date is not a valid date"},
        {"FE008", "Weekly contracted hours are required for a permanent or fixed term contract"},
        {"FE009", "Weeks a year contracted to work are required for a permanent or fixed term contract"},
        {"FE010", "Weeks a year contracted to work must not be more than 52"},
        {"FE011", "The main role is required"}
    }

    ''' <summary>
    ''' FE007 has no element: the update date is not in the return.
    ''' </summary>
    Private Shared ReadOnly ReportItems As New Dictionary(Of String, String) From {
        {"FE001", "AnnualSalary/HourlyRate"},
        {"FE002", "CampusID"},
        {"FE003", "EmploymentEndDate"},
        {"FE004", "EmploymentStartDate"},
        {"FE005", "FTE"},
        {"FE006", "FTE"},
        {"FE008", "WeekContractedHours"},
        {"FE009", "WeeksAYearContractedToWork"},
        {"FE010", "WeeksAYearContractedToWork"},
        {"FE011", "MainRole"}
    }

    Public Shared Function GetDescription(ByVal code As String) As String
        Return If(code IsNot Nothing AndAlso Descriptions.ContainsKey(code), Descriptions(code), "")
    End Function

    ''' <summary>
    ''' "" for a code with no element or an unknown code.
    ''' </summary>
    Public Shared Function GetReportItem(ByVal code As String) As String
        Return If(code IsNot Nothing AndAlso ReportItems.ContainsKey(code), ReportItems(code), "")
    End Function

End Class
