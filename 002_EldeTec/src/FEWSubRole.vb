''' <summary>
''' Adds a single role_id string to XRefEntity, which like the inherited fields turns Nothing into
''' "" and is trimmed.
''' </summary>
Public Class FEWSubRole
    Inherits XRefEntity

#Region "Standard properties"

    Private _role_id As String
    Public Property role_id() As String
        Get
            Return _role_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _role_id = "" Else _role_id = Trim(value)
        End Set
    End Property

#End Region

End Class
