' Stand-in for the HR desktop's environment objects (DrarovikEnvironment, JaneEnvironment, under the
' names JSDesktopV2 and LanveRix): they open forms in the running main window and serve the saved
' queries from the database.
Imports System.Text.RegularExpressions
Imports JSLibrary
Imports SqlServer

Namespace JSDesktopV2
    Public Class DrarovikEnvironment
        Public ReadOnly Property Forms As New DesktopForms

        ''' <summary>The parts whose forms the desktop has opened.</summary>
        Public ReadOnly Property ModuleList As List(Of String)
            Get
                Return New List(Of String)(frmMain.Modules)
            End Get
        End Property
    End Class

    Public Class JaneEnvironment
        Inherits DrarovikEnvironment

        ' Typed Object: frmSelectQuery also names QueryByEntity and QueryByEntityWithClause on
        ' branches that never run (it always has a query id), so only the called two exist.
        Public ReadOnly Property Xml As Object = New DesktopXml
    End Class

    Public Class DesktopForms
        Public Sub LaunchDotNetForm(ns As String, className As String, a As Object, b As Object, subtab As String, recordId As String, dataContext As String)
            frmMain.Running.OpenForm(ns, className)
        End Sub

        ''' <summary>Opens the record window of the desktop form for the key in params(1) (params(0) is the mode).</summary>
        Public Sub LaunchVB6Form(name As String, params As String())
            frmMain.Running.OpenRecordWindow(name, frmMain.FormTables(name), params(1))
        End Sub
    End Class

    Public Class DesktopXml
        Private Shared Function Cs() As String
            Return HRGlobalVariables.CONNECTION_STRING("")
        End Function

        ''' <summary>
        ''' QUERY_ITEMS: the saved queries (ADMGRIDH descriptions with an ADMSQL statement) of the
        ''' type asked for, as ADO XML. The stand-in has one user, so every owner sees them all.
        ''' </summary>
        Public Function QueryList(owner As String, type As String) As String
            Dim result As String = ""
            gsubAddArgument(result, "QUERY_ITEMS", AdoXml(Database.Query(Cs(), "SELECT h.CODE_ID AS QUERY_CODE, h.DESCRIPTION AS QUERY_NAME, h.GROUP_CODE AS GROUP_CODE FROM ADMGRIDH h INNER JOIN ADMSQL s ON s.QUERY_ID = h.CODE_ID WHERE h.QUERY_TYPE = ? ORDER BY h.DESCRIPTION", type)))
            Return result
        End Function

        ''' <summary>Runs the saved query's statement: its reference, type, entity and rows (ADO XML), or ERROR with the reason.</summary>
        Public Function QueryById(id As String) As String
            Dim result As String = ""
            Dim saved = Database.Query(Cs(), "SELECT s.STATEMENT, h.QUERY_TYPE FROM ADMSQL s LEFT JOIN ADMGRIDH h ON h.CODE_ID = s.QUERY_ID WHERE s.QUERY_ID = ?", id)
            If saved.Rows.Count = 0 Then
                gsubAddArgument(result, "ERROR", "There is no saved query " & id & ".")
                Return result
            End If
            Dim statement = saved.Rows(0)("STATEMENT").ToString()
            Dim rows As DataTable
            Try
                rows = Database.Query(Cs(), statement)
            Catch ex As Exception
                gsubAddArgument(result, "ERROR", "The saved query " & id & " could not be run: " & ex.Message)
                Return result
            End Try
            gsubAddArgument(result, "QUERYREFERENCE", id)
            gsubAddArgument(result, "QUERYTYPE", saved.Rows(0)("QUERY_TYPE").ToString())
            gsubAddArgument(result, "QUERYENTITY", Regex.Match(statement, "\bFROM\s+\[?(\w+)", RegexOptions.IgnoreCase).Groups(1).Value)
            gsubAddArgument(result, "XML_DATA", AdoXml(rows))
            Return result
        End Function

        ''' <summary>The rows as an ADO recordset saved as ADO XML.</summary>
        Private Shared Function AdoXml(rows As DataTable) As String
            Dim rs As New ADODB.Recordset
            rs.Load(rows)
            Dim stream As New ADODB.Stream
            rs.Save(stream, ADODB.PersistFormatEnum.adPersistXML)
            Return stream.ReadText()
        End Function
    End Class
End Namespace

Namespace LanveRix
    ' The same environment under the desktop's other name.
    Public Class JaneEnvironment
        Inherits JSDesktopV2.JaneEnvironment
    End Class
End Namespace
