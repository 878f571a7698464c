''' <summary>
''' One "node" line of an input script, with its restraints and masses.
''' </summary>
Public Class Node
    Public Id As Integer
    Public X As Double
    Public Y As Double
    Public Z As Double
    Public IsFixed As Boolean
    Public Restraints(5) As Boolean
    Public MassX As Double
    Public MassY As Double
    Public MassZ As Double
    Public MassRX As Double
    Public MassRY As Double
    Public MassRZ As Double
End Class
