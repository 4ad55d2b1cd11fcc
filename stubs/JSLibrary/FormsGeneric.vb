' Stand-in for the HR desktop library's generic code-table maintenance (JSLibrary.frmGeneric): the
' variation's rows of one table in an editable grid; the changes are written back when it closes.
Imports SqlServer

Namespace JSLibrary

    Public Class frmGeneric
        Inherits Form

        Private ReadOnly mGrid As New DataGridView With {.Dock = DockStyle.Fill}
        Private mEntity As String
        Private mWhere As String
        Private mTable As DataTable

        Public Sub New()
            Size = New Size(900, 600)
            StartPosition = FormStartPosition.CenterParent
            Controls.Add(mGrid)
        End Sub

        ''' <summary>Names the table (entity), an extra SQL condition (where, may be "") and the desktop's form name.</summary>
        Public Sub GetArguments(ByVal moduleList As Object, ByVal entity As String, ByVal where As String, ByVal formName As String)
            mEntity = entity
            mWhere = where
            Text = entity & " (" & formName & ")"
        End Sub

        Private Function Connection() As String
            Return HRGlobalVariables.CONNECTION_STRING("")
        End Function

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Dim sql = "SELECT * FROM " & mEntity & " WHERE VARIATION_ID = ?" & If(String.IsNullOrEmpty(mWhere), "", " AND (" & mWhere & ")")
            mTable = Database.Query(Connection(), sql, HRGlobalVariables.VARIATION_ID())
            mTable.Columns("VARIATION_ID").DefaultValue = HRGlobalVariables.VARIATION_ID()
            mTable.AcceptChanges()
            mGrid.DataSource = mTable
            ' Mono's grid fails sizing columns to their cells before it has rows, and finds columns by exact name.
            mGrid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            mGrid.Columns(mTable.Columns("VARIATION_ID").ColumnName).Visible = False
        End Sub

        ' Writes the added, changed and deleted rows back; rows are known by VARIATION_ID and CODE_ID.
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If mTable Is Nothing Then Return
            mGrid.EndEdit()
            Dim names = mTable.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray()
            For Each row As DataRow In mTable.Rows
                Select Case row.RowState
                    Case DataRowState.Added
                        Database.Execute(Connection(), "INSERT INTO " & mEntity & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", names.Select(Function(n) "?")) & ")",
                                         row.ItemArray)
                    Case DataRowState.Modified
                        Dim values = row.ItemArray.ToList()
                        values.Add(row("VARIATION_ID", DataRowVersion.Original))
                        values.Add(row("CODE_ID", DataRowVersion.Original))
                        Database.Execute(Connection(), "UPDATE " & mEntity & " SET " & String.Join(", ", names.Select(Function(n) n & " = ?")) & " WHERE VARIATION_ID = ? AND CODE_ID = ?",
                                         values.ToArray())
                    Case DataRowState.Deleted
                        Database.Execute(Connection(), "DELETE FROM " & mEntity & " WHERE VARIATION_ID = ? AND CODE_ID = ?",
                                         row("VARIATION_ID", DataRowVersion.Original), row("CODE_ID", DataRowVersion.Original))
                End Select
            Next
            mTable.AcceptChanges()
        End Sub
    End Class

End Namespace
