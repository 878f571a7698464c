''' <summary>
''' What the main window and its dialogs share while the program runs: the additional nodes and
''' the wall selected in the Spring tab.
''' </summary>
Module MeshState
    Public Class NodeRecord
        Public Num As String
        Public X As Double
        Public Y As Double
        Public Z As Double
    End Class

    Public Class WallRecord
        ' Index counts the walls from 1; 0 means that no wall is selected.
        Public Index As Integer
        Public Plane As String
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public Length1 As Double
        Public Length2 As Double
        Public Divisions1 As Integer
        Public Divisions2 As Integer
    End Class

    Public Nodes As New List(Of NodeRecord)()
    Public Wall As New WallRecord()
End Module
