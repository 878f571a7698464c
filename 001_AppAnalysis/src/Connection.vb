''' <summary>
''' One recorder of an input script: what it records, on which range, and the lines of its output
''' file.
''' </summary>
Public Class Connection
    Public Host As String
    Public Path As String
    Public Name As String
    Public Marks As New List(Of Long)()
    Public Offset As Integer
    Public Length As Integer
    Public Timestamps As New List(Of String)()
    Public IsEnabled As Boolean
    Public Total As Long
    Public Tags As New List(Of String)()
End Class
