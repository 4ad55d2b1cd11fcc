''' <summary>
''' Every setter turns Nothing into "" and trims. Properties that were never set return Nothing.
''' </summary>
Public Class FEWEmployeeDfeProgramme

#Region "Standard properties"

    Private _variation_id As String
    Public Property variation_id() As String
        Get
            Return _variation_id
        End Get
        Set(ByVal value As String)
            ' Trimming means " 7" and "7" are stored alike, while "07" and "7" stay distinct,
            ' since no number parsing happens.
            If value Is Nothing Then _variation_id = "" Else _variation_id = Trim(value)
        End Set
    End Property

    Private _map_id As String
    Public Property map_id() As String
        Get
            Return _map_id
        End Get
        Set(ByVal value As String)
            ' Any trimmed text is accepted. Uniqueness across objects is not checked here.
            If value Is Nothing Then _map_id = "" Else _map_id = Trim(value)
        End Set
    End Property

    Private _emp_id As String
    Public Property emp_id() As String
        Get
            Return _emp_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _emp_id = "" Else _emp_id = Trim(value)
        End Set
    End Property

    Private _dfe_prog_id As String
    Public Property dfe_prog_id() As String
        Get
            Return _dfe_prog_id
        End Get
        Set(ByVal value As String)
            ' Stored independently of description, so changing one never updates the other.
            If value Is Nothing Then _dfe_prog_id = "" Else _dfe_prog_id = Trim(value)
        End Set
    End Property

    Private _description As String
    Public Property description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            ' Also drives ToString below, so this trimmed text is what a list shows for the item.
            If value Is Nothing Then _description = "" Else _description = Trim(value)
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
            ' Held as text. This class never reads it, so it neither hides nor filters items, and
            ' ToString ignores it.
            If value Is Nothing Then _use_status_id = "" Else _use_status_id = Trim(value)
        End Set
    End Property

    ''' <summary>
    ''' A combo or list showing these objects directly displays the description. It shows "" once
    ''' description is set empty, and Nothing before it is set.
    ''' </summary>
    Public Overrides Function ToString() As String
        ' Returns the field as stored, so a description set to "  Maths  " displays as "Maths".
        ' There is no fallback to dfe_prog_id when description is empty.
        Return description
    End Function

#End Region


End Class
