''' <summary>
''' One recorder of an input script: what it records, on which range, and the lines of its output
''' file.
''' </summary>
Public Class Recorder
    Public Kind As String
    Public Path As String
    Public Entity As String
    Public Dofs As New List(Of Long)()
    Public RangeStart As Integer
    Public RangeEnd As Integer
    Public Ids As New List(Of String)()
    Public HasTime As Boolean
    Public Mode As Long
    Public Lines As New List(Of String)()
End Class
