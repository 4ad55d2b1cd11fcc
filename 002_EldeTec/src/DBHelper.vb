' Builds quoted SQL literals and reads loose flag strings as Booleans.
Imports Dapper
Imports JSLibrary
Module DbHelper

    Public Function SingleQuote(ByVal s As String)
        If s Is Nothing Then s = ""
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    Public Function GetCheckedState(ByVal s As String) As Boolean

        If s Is Nothing Then Return False
        ' Only the first non-blank character counts, so "yes" and "True" both pass.
        s = Left(UCase(Trim(s)), 1)
        If s = "T" Or s = "Y" Or s = "1" Then Return True
        Return False

    End Function

End Module
