' Stand-in for the Windows behaviour of System.Windows.Forms.BindingSource over a collection that is
' not an IList (frmSummary binds its Dictionary breakdowns, frmSelectQuery its saved queries): Windows binds it as a list of its item
' type, even when it is empty; Mono's BindingSource throws NullReferenceException on an empty one.
' Compiled into 001 off Windows only, as ZalraBex.BindingSource, which VB finds before the import.
Imports System.Collections
Imports System.ComponentModel

Friend Class BindingSource
    Inherits System.Windows.Forms.BindingSource

    Public Sub New(ByVal dataSource As Object, ByVal dataMember As String)
        MyBase.New(AsList(dataSource), dataMember)
    End Sub

    ' A generic collection that is not an IList becomes a BindingList of its item type holding its items.
    Private Shared Function AsList(ByVal dataSource As Object) As Object
        If TypeOf dataSource Is IList OrElse Not TypeOf dataSource Is IEnumerable Then Return dataSource
        Dim enumerable = dataSource.GetType().GetInterfaces().FirstOrDefault(Function(i) i.IsGenericType AndAlso i.GetGenericTypeDefinition() Is GetType(IEnumerable(Of )))
        If enumerable Is Nothing Then Return dataSource
        Dim items = CType(Activator.CreateInstance(GetType(BindingList(Of )).MakeGenericType(enumerable.GetGenericArguments())), IList)
        For Each entry In CType(dataSource, IEnumerable)
            items.Add(entry)
        Next
        Return items
    End Function
End Class
