''' <summary>
''' One rule over an item of type T: Check returns an ErrorObject, while Run gets the error list
''' ByRef, so it may append to it or replace it.
''' </summary>
Public Interface IFEWCheck(Of T)

    Sub Run(item As T, ByRef errors As List(Of ErrorObject))

    Function Check(item As T) As ErrorObject

End Interface
