''' <summary>
''' Every setter turns Nothing into "" and trims, so stored ids never carry surrounding spaces. A
''' property that was never set returns Nothing.
''' </summary>
Public Class FEWEmployeeRole

#Region "Standard properties"

    Private _variation_id As String
    Public Property variation_id() As String
        Get
            Return _variation_id
        End Get
        Set(ByVal value As String)
            ' Trim only touches the ends, so " R 1 " becomes "R 1". Inner spaces and letter case
            ' are kept as given.
            If value Is Nothing Then _variation_id = "" Else _variation_id = Trim(value)
        End Set
    End Property

    Private _map_id As String
    Public Property map_id() As String
        Get
            Return _map_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _map_id = "" Else _map_id = Trim(value)
        End Set
    End Property

    Private _emp_id As String
    Public Property emp_id() As String
        Get
            Return _emp_id
        End Get
        Set(ByVal value As String)
            ' Plain text with no numeric parse, so "042" and "42" remain different ids.
            If value Is Nothing Then _emp_id = "" Else _emp_id = Trim(value)
        End Set
    End Property

    Private _role_id As String
    Public Property role_id() As String
        Get
            Return _role_id
        End Get
        Set(ByVal value As String)
            ' Any trimmed text, including "", is accepted with no lookup against known roles.
            If value Is Nothing Then _role_id = "" Else _role_id = Trim(value)
        End Set
    End Property

    ''' <summary>
    ''' role_id and subrole_id are set independently. Pairing a sub-role with the role_id held on
    ''' FEWSubRole is left to callers.
    ''' </summary>
    Private _subrole_id As String
    Public Property subrole_id() As String
        Get
            Return _subrole_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _subrole_id = "" Else _subrole_id = Trim(value)
        End Set
    End Property

    Private _u_version As String
    Public Property u_version() As String
        Get
            Return _u_version
        End Get
        Set(ByVal value As String)
            ' Text only. The class never compares or changes it after the setter runs.
            If value Is Nothing Then _u_version = "" Else _u_version = Trim(value)
        End Set
    End Property

    Private _note_id As String
    Public Property note_id() As String
        Get
            Return _note_id
        End Get
        Set(ByVal value As String)
            ' Assigning Nothing here stores "", so a cleared note_id and one set to "" look the
            ' same to callers.
            If value Is Nothing Then _note_id = "" Else _note_id = Trim(value)
        End Set
    End Property

    Private _use_status_id As String
    Public Property use_status_id() As String
        Get
            Return _use_status_id
        End Get
        Set(ByVal value As String)
            ' Stored for callers to read, and nothing in this class acts on it. There is no
            ' ToString override here, so a list of these objects shows the type name.
            If value Is Nothing Then _use_status_id = "" Else _use_status_id = Trim(value)
        End Set
    End Property

#End Region


End Class
