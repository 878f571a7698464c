''' <summary>
''' One element of an input script: its id, its type and the ids of its nodes.
''' </summary>
Public Class Element
    Public Id As Integer
    Public ElementType As String
    Public NodeIds As New List(Of Integer)()
End Class
