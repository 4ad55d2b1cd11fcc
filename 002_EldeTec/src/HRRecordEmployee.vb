''' <summary>
''' Holds one person's record as strings and normalises every value in its setter, so reads return
''' only cleaned values. Text fields store "" for Nothing and otherwise trim surrounding spaces. The
''' date fields hold either a yyyy-MM-dd string or "". Each backing field stays Nothing until its
''' property is first assigned.
''' </summary>
Public Class HRRecordEmployee

#Region "Standard properties"

    Private _date_birth As String

    Public Property date_birth() As String
        Get
            Return _date_birth
        End Get
        Set(ByVal value As String)
            ' Unparsable input, including Nothing, is stored as "". For example, "05/11/1990" is
            ' stored as "1990-11-05".
            _date_birth = FormatDateStandard(value)
        End Set
    End Property

    Private _date_birth_formatted As String
    Public Property date_birth_formatted() As String
        Get
            Return _date_birth_formatted
        End Get
        Set(ByVal value As String)
            ' Uses the same conversion as date_birth, so both properties store yyyy-MM-dd text
            ' rather than different layouts.
            _date_birth_formatted = FormatDateStandard(value)
        End Set
    End Property

    Private _forename As String
    Public Property forename() As String
        Get
            Return _forename
        End Get
        Set(ByVal value As String)
            ' The same Nothing-to-"" and trim rule applies to surname, sex_id, eth_orig_id and
            ' disability_id below.
            If value Is Nothing Then _forename = "" Else _forename = Trim(value)
        End Set
    End Property

    Private _surname As String
    Public Property surname() As String
        Get
            Return _surname
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _surname = "" Else _surname = Trim(value)
        End Set
    End Property

    Private _sex_id As String
    Public Property sex_id() As String
        Get
            Return _sex_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _sex_id = "" Else _sex_id = Trim(value)
        End Set
    End Property

    Private _eth_orig_id As String
    Public Property eth_orig_id() As String
        Get
            Return _eth_orig_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _eth_orig_id = "" Else _eth_orig_id = Trim(value)
        End Set
    End Property

    Private _disability_id As String
    Public Property disability_id() As String
        Get
            Return _disability_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _disability_id = "" Else _disability_id = Trim(value)
        End Set
    End Property

#End Region

End Class
