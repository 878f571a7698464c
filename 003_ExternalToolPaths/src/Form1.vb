''' <summary>
''' The main window: the walls of the mesh, the springs between their nodes, and the check that
''' opens the dialogs.
''' </summary>
Public Class Form1
    'the springs, as typed in the Spring tab
    Public SpringTable As DataTable = StringTable("Shift", "Type", "Side", "Node1", "Node2", "ToWall")
    'the mesh errors of the last check
    Public MeshErrorTable As DataTable = StringTable("Shift", "Type", "Side", "Node1", "Node2", "ToWall", "Status")
    'indexes into SpringTable of the springs whose type names a spring of another group
    Public WrongGroupRows As New List(Of Integer)()
    'spring name -> its group, from the first spring of that name
    Public SpringGroups As New Dictionary(Of String, String)()

    ' String columns that hold "" where nothing was typed, so no cell is DBNull.
    Private Shared Function StringTable(ByVal ParamArray names() As String) As DataTable
        Dim table As New DataTable()
        For Each name As String In names
            table.Columns.Add(name, GetType(String)).DefaultValue = ""
        Next
        Return table
    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        springs.DataSource = SpringTable
    End Sub

    ' Row k of the walls grid, counted from 1, as a wall.
    Private Function WallAt(ByVal k As Integer) As MeshState.WallRecord
        Dim cells As DataGridViewCellCollection = walls.Rows(k - 1).Cells
        Dim w As New MeshState.WallRecord
        w.Index = k
        w.Plane = CStr(cells("Plane").FormattedValue)
        w.X = Val(cells("X").FormattedValue)
        w.Y = Val(cells("Y").FormattedValue)
        w.Z = Val(cells("Z").FormattedValue)
        w.Length1 = Val(cells("Length1").FormattedValue)
        w.Length2 = Val(cells("Length2").FormattedValue)
        w.Divisions1 = CInt(Val(cells("Divisions1").FormattedValue))
        w.Divisions2 = CInt(Val(cells("Divisions2").FormattedValue))
        Return w
    End Function

    'the selected wall is the one Additional nodes searches
    Private Sub walls_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles walls.SelectionChanged, walls.CellValueChanged
        If walls.CurrentRow Is Nothing OrElse walls.CurrentRow.IsNewRow Then Exit Sub
        MeshState.Wall = WallAt(walls.CurrentRow.Index + 1)
    End Sub

    Private Sub decButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles decButton.Click
        Dim dec As New DeclarationEditor.DeclarationForm()
        dec.Show()
    End Sub

    Private Sub nodesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nodesButton.Click
        AdditionalNodesForm.Show()
    End Sub

    Private Sub checkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkButton.Click
        'commit the spring still being typed in the springs grid's new row to SpringTable
        Me.BindingContext(SpringTable).EndCurrentEdit()
        CheckSprings()
    End Sub

    ''' <summary>
    ''' Checks the springs. MeshErrorTable gets each spring with a node that is neither a mesh node
    ''' of a wall nor an additional node ("Not found"), each later spring on the same two nodes as
    ''' an earlier one ("duplWarn"), and a row per missing node; WrongGroupRows gets the springs
    ''' whose "group\name" type has another group than the first spring of that name. Shows the
    ''' dialogs that have rows.
    ''' </summary>
    Public Sub CheckSprings()
        MeshErrorTable.Clear()
        WrongGroupRows.Clear()
        SpringGroups.Clear()

        'wall k holds the nodes offset * k + 1 to offset * k + (n + 1) * (m + 1)
        Dim offset As Integer = CInt(offsetv.Text)
        Dim mesh As New HashSet(Of Long)()
        For k As Integer = 1 To walls.Rows.Count
            If Not walls.Rows(k - 1).IsNewRow Then
                Dim w As MeshState.WallRecord = WallAt(k)
                For n As Integer = 1 To (w.Divisions1 + 1) * (w.Divisions2 + 1)
                    mesh.Add(offset * k + n)
                Next
            End If
        Next
        For Each node As MeshState.NodeRecord In MeshState.Nodes
            If IsNumeric(node.Num) Then mesh.Add(CLng(node.Num))
        Next

        Dim missing As New List(Of String)()
        Dim pairs As New HashSet(Of String)()
        For i As Integer = 0 To SpringTable.Rows.Count - 1
            Dim row As DataRow = SpringTable.Rows(i)
            Dim found As Boolean = True
            For Each n As String In {CStr(row("Node1")), CStr(row("Node2"))}
                If Not (IsNumeric(n) AndAlso mesh.Contains(CLng(n))) Then
                    found = False
                    If Not missing.Contains(n) Then missing.Add(n)
                End If
            Next
            If Not found Then
                MeshErrorTable.Rows.Add(row(0), row(1), row(2), row(3), row(4), row(5), "Not found")
            Else
                'deleting the later ones keeps the first spring on the two nodes
                Dim n1 As Long = CLng(row("Node1")), n2 As Long = CLng(row("Node2"))
                If pairs.Contains(n1 & "-" & n2) Then
                    MeshErrorTable.Rows.Add(row(0), row(1), row(2), row(3), row(4), row(5), "duplWarn")
                End If
                pairs.Add(n1 & "-" & n2)
                pairs.Add(n2 & "-" & n1)
            End If

            Dim parts() As String = CStr(row("Type")).Split("\".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length >= 2 Then
                If Not SpringGroups.ContainsKey(parts(1)) Then
                    SpringGroups.Add(parts(1), parts(0))
                ElseIf SpringGroups(parts(1)) <> parts(0) Then
                    WrongGroupRows.Add(i)
                End If
            End If
        Next
        For Each n As String In missing
            MeshErrorTable.Rows.Add("Not found", "", "", "ND", n, "", "")
        Next

        If MeshErrorTable.Rows.Count > 0 Then DuplicatesForm.Show()
        If WrongGroupRows.Count > 0 Then SpringErrorsForm.Show()
    End Sub
End Class
