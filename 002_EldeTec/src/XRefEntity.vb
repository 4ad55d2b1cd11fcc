''' <summary>
''' Holds one code lookup entry as trimmed strings and is used by UiHelper to fill combo boxes and
''' translate between code_id and description. Every setter maps Nothing to "" and trims, so after
''' assignment a property never holds Nothing or edge spaces. Each field is Nothing until first set,
''' so reads taken before loading can still be Nothing.
''' </summary>
Public Class XRefEntity

#Region "Standard properties"

    Private _variation_id As String
    Public Property variation_id() As String
        Get
            Return _variation_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _variation_id = "" Else _variation_id = Trim(value)
        End Set
    End Property

    Private _code_id As String
    Public Property code_id() As String
        Get
            Return _code_id
        End Get
        Set(ByVal value As String)
            ' Acts as the key for UiHelper's id lookups, which compare it with Equals, so the
            ' comparison is case-sensitive and padding in the searched value causes a miss.
            If value Is Nothing Then _code_id = "" Else _code_id = Trim(value)
        End Set
    End Property

    Private _u_version As String
    Public Property u_version() As String
        Get
            Return _u_version
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _u_version = "" Else _u_version = Trim(value)
        End Set
    End Property

    Private _description As String
    Public Property description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            ' This is the text placed in combo boxes and later matched back to an entry, so two
            ' entries with equal descriptions cannot be told apart there.
            If value Is Nothing Then _description = "" Else _description = Trim(value)
        End Set
    End Property

    Private _note_id As String
    Public Property note_id() As String
        Get
            Return _note_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _note_id = "" Else _note_id = Trim(value)
        End Set
    End Property

    Private _use_status_id As String
    Public Property use_status_id() As String
        Get
            Return _use_status_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _use_status_id = "" Else _use_status_id = Trim(value)
        End Set
    End Property

    Private _entity As String
    Public Property entity() As String
        Get
            Return _entity
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _entity = "" Else _entity = Trim(value)
        End Set
    End Property

#End Region

End Class
