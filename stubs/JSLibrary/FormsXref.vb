' Stand-in for the HR desktop library's code lookup control (JSLibrary.DrarovikXref): a code box
' (hrxCODE_ID) beside a list of the codes of its XRef table for the variation.
Imports SqlServer

Namespace JSLibrary

    Public Class DrarovikXref
        Inherits UserControl

        Private ReadOnly mCode As New TextBox With {.Name = "hrxCODE_ID", .Width = 100}
        Private ReadOnly mList As New ComboBox With {.Name = "hrxLIST", .DropDownStyle = ComboBoxStyle.DropDownList}
        Private mCodes As New List(Of String)

        ''' <summary>Raised when the code changes.</summary>
        Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Designer settings of the desktop's lookup; the stand-in looks codes up in XRef only.
        Public Property Entity As String
        Public Property Field As String
        Public Property IgnoreLeavers As Boolean
        Public Property Mandatory As Object
        Public Property Mode As Object
        Public Property Where As Object
        ''' <summary>The code table the codes come from.</summary>
        Public Property XRef As String
        Public Property XRefString As String

        Public Sub New()
            Controls.Add(mCode)
            Controls.Add(mList)
            AddHandler mCode.TextChanged, AddressOf Code_TextChanged
            AddHandler mList.SelectedIndexChanged, AddressOf List_SelectedIndexChanged
        End Sub

        ''' <summary>The picked code.</summary>
        <System.ComponentModel.Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return mCode.Text
            End Get
            Set(value As String)
                mCode.Text = value
            End Set
        End Property

        ' Fills the list with the variation's codes of XRef when the control first shows.
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Dim table = Database.Query(HRGlobalVariables.CONNECTION_STRING(""), "SELECT CODE_ID, DESCRIPTION FROM " & XRef & " WHERE VARIATION_ID = ? ORDER BY CODE_ID", HRGlobalVariables.VARIATION_ID())
            mCodes = New List(Of String)
            mList.Items.Clear()
            For Each row As DataRow In table.Rows
                mCodes.Add(CStr(row("CODE_ID")))
                mList.Items.Add(CStr(row("CODE_ID")) & "  " & If(IsDBNull(row("DESCRIPTION")), "", CStr(row("DESCRIPTION"))))
            Next
            mList.SelectedIndex = mCodes.IndexOf(mCode.Text)
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            mCode.SetBounds(0, 0, 100, mCode.Height)
            mList.SetBounds(106, 0, Math.Max(Width - 106, 60), mList.Height)
        End Sub

        Private Sub Code_TextChanged(sender As Object, e As EventArgs)
            Dim index = mCodes.IndexOf(mCode.Text)
            If index >= 0 AndAlso mList.SelectedIndex <> index Then mList.SelectedIndex = index
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub List_SelectedIndexChanged(sender As Object, e As EventArgs)
            If mList.SelectedIndex >= 0 Then mCode.Text = mCodes(mList.SelectedIndex)
        End Sub
    End Class

End Namespace
