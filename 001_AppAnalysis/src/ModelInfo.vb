''' <summary>
''' The "model" line of an input script: the number of dimensions and of dofs per node.
''' </summary>
Public Class ModelInfo
    Public Dimensions As Integer
    Public DofCount As Integer
End Class
