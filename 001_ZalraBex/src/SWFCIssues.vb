''' <summary>
''' Holds one SWFC issue found for an employee: the employee and history sequence ids, the name, the
''' SWFC item and the rule it broke, plus an update form value. Each field is a plain string with no
''' validation. UpdateErrorTable reads EmpID, SeqID, SWFCitem and Rule to build one row of
''' PNLEMPSWCERR, doubling any single quotes in them.
''' </summary>
Public Class SWFCIssues

#Region "Variables"
    Private _empid As String
    Private _seqid As String
    Private _forename As String
    Private _surname As String
    Private _swfcitem As String
    Private _rule As String
    Private _updateform As String
#End Region

#Region "Properties"
    Public Property EmpID() As String
        Get
            Return _empid
        End Get
        Set(ByVal value As String)
            _empid = value
        End Set
    End Property

    Public Property SeqID() As String
        Get
            Return _seqid
        End Get
        Set(ByVal value As String)
            _seqid = value
        End Set
    End Property

    Public Property Forename() As String
        Get
            Return _forename
        End Get
        Set(ByVal value As String)
            _forename = value
        End Set
    End Property

    Public Property Surname() As String
        Get
            Return _surname
        End Get
        Set(ByVal value As String)
            _surname = value
        End Set
    End Property

    Public Property SWFCitem() As String
        Get
            Return _swfcitem
        End Get
        Set(ByVal value As String)
            _swfcitem = value
        End Set
    End Property

    Public Property Rule() As String
        Get
            Return _rule
        End Get
        Set(ByVal value As String)
            _rule = value
        End Set
    End Property

    Public Property UpdateForm() As String
        Get
            Return _updateform
        End Get
        Set(ByVal value As String)
            _updateform = value
        End Set
    End Property
#End Region

End Class
