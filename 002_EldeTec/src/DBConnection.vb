' Lazily builds the connection string once and shares it across threads using double-checked
' locking.
Imports JSLibrary

Module DBConnection

    'get the OleDB connection
    Private ReadOnly _synclock As New Object
    Private _connection As String = Nothing

    Public Function OLEDB_CONNECTION() As String
        If (_connection Is Nothing) Then
            SyncLock (_synclock)
                ' This is checked again inside the lock so that racing threads fetch the string
                ' only once.
                If (_connection Is Nothing) Then
                    _connection = HRGlobalVariables.CONNECTION_STRING("")
                End If
            End SyncLock
        End If
        Return _connection
    End Function

End Module
