<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly main As Form1

    Public Sub New()
        ' MeshState is a module, so its nodes and selected wall carry over from earlier tests
        ' unless they are reset here.
        MeshState.Nodes.Clear()
        MeshState.Wall = New MeshState.WallRecord()
        ' The default instance is used because the dialogs reach the main window through My.Forms.
        main = Forms.Form1
        main.Show()
    End Sub

    ' Types three walls with their origin at (1, 2, 3) and four by two divisions of 0.5; the
    ' first becomes the selected wall.
    Private Sub AddWalls()
        ' The columns are plane, origin X Y Z, two lengths and two division counts. Lengths 2 and
        ' 1 over 4 and 2 divisions give steps of 0.5.
        main.walls.Rows.Add("XZ", "1", "2", "3", "2", "1", "4", "2")
        main.walls.Rows.Add("YZ", "1", "2", "3", "2", "1", "4", "2")
        main.walls.Rows.Add("XY", "1", "2", "3", "2", "1", "4", "1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The list is copied first, because closing a form removes it from OpenForms. The closed
        ' default instances are replaced by new ones the next time My.Forms is asked for them.
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
    End Sub

    ' The program's default form instances, as the dialogs reach them.
    Private Shared ReadOnly Property Forms As Global.ExternalToolPaths.My.MyProject.MyForms
        Get
            Return Global.ExternalToolPaths.My.MyProject.Forms
        End Get
    End Property

    Private Shared Function Rows(table As DataTable) As String()
        Return table.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(";", r.ItemArray)).ToArray()
    End Function

    Private Sub SelectWall(k As Integer)
        ' Moving the current cell raises SelectionChanged, which copies that wall into
        ' MeshState.Wall.
        main.walls.CurrentCell = main.walls.Rows(k - 1).Cells(0)
    End Sub

    ' Springs on nodes of wall 1 (1001 to 1015), wall 2 (2001 to 2015), an additional node and
    ' nodes that are not in the mesh, then the check.
    Private Sub TypeSpringsAndCheck()
        AddWalls()
        Dim extra As New MeshState.NodeRecord
        extra.Num = "24"
        MeshState.Nodes.Add(extra)
        ' Springs 1 and 5 repeat the node pair of spring 0 in reverse order. Node 9999 is in no
        ' wall, and node 2016 is one past wall 2's (4 + 1) × (2 + 1) = 15 nodes. Spring 1's "hd\a"
        ' gives group "a" a type other than "scr".
        main.SpringTable.Rows.Add("0", "scr\a", "bottom", "1001", "1002", "1")
        main.SpringTable.Rows.Add("0", "hd\a", "bottom", "1002", "1001", "1")
        main.SpringTable.Rows.Add("1", "scr\b", "top", "1001", "9999", "1")
        main.SpringTable.Rows.Add("2", "scr\b", "top", "24", "2015", "2")
        main.SpringTable.Rows.Add("3", "x", "left", "2016", "9999", "2")
        main.SpringTable.Rows.Add("0", "scr\a", "bottom", "1002", "1001", "1")
        main.CheckSprings()
    End Sub

    <Fact>
    Public Sub TheMainWindowPicksAWallAndOpensTheDialogs()
        AddWalls()
        SelectWall(2)
        Assert.Equal({"2", "YZ", "1", "3", "1", "4", "2"}, {CStr(MeshState.Wall.Index), MeshState.Wall.Plane, CStr(MeshState.Wall.X), CStr(MeshState.Wall.Z), CStr(MeshState.Wall.Length2), CStr(MeshState.Wall.Divisions1), CStr(MeshState.Wall.Divisions2)})

        main.decButton.PerformClick()
        main.nodesButton.PerformClick()
        main.checkButton.PerformClick()

        ' With no springs, Check opens neither error dialog.
        Assert.Equal({"Form1", "DeclarationForm", "AdditionalNodesForm"}, Application.OpenForms.Cast(Of Form)().Select(Function(f) f.GetType().Name))
    End Sub

    <Fact>
    Public Sub CheckFindsMissingNodesDuplicatesAndTypesOfAnotherGroup()
        TypeSpringsAndCheck()

        ' Missing nodes are listed once each, in the order they are first met, after the spring
        ' rows.
        Assert.Equal({"0;hd\a;bottom;1002;1001;1;duplWarn",
                      "1;scr\b;top;1001;9999;1;Not found",
                      "3;x;left;2016;9999;2;Not found",
                      "0;scr\a;bottom;1002;1001;1;duplWarn",
                      "Not found;;;ND;9999;;",
                      "Not found;;;ND;2016;;"}, Rows(main.MeshErrorTable))
        ' The type "x" has no "\", so it takes no part in the group check.
        Assert.Equal({1}, main.WrongGroupRows)
        Assert.Equal("scr", main.SpringGroups("b"))
        Assert.True(Forms.DuplicatesForm.Visible)
        Assert.True(Forms.SpringErrorsForm.Visible)
    End Sub

    ' The springs grid keeps a row being typed pending in the form's binding until the user moves
    ' to another row; Check takes it, and Delete not found then removes it.
    <Fact>
    Public Sub CheckTakesTheSpringStillBeingTyped()
        AddWalls()
        Dim cm As CurrencyManager = CType(main.BindingContext(main.SpringTable), CurrencyManager)
        'entering the new row, the grid adds a pending row to SpringTable's binding
        main.springs.CurrentCell = main.springs.Rows(main.springs.NewRowIndex).Cells(1)
        ' Before the check, this pending row lives only in the binding and is not yet in
        ' SpringTable.Rows.
        Dim typed As DataRowView = CType(cm.Current, DataRowView)
        Dim cells() As String = {"0", "grpA\scr1", "bottom", "1001", "9999", "1"}
        For c As Integer = 0 To cells.Length - 1
            typed(c) = cells(c)
        Next

        main.checkButton.PerformClick()
        Assert.Contains("0;grpA\scr1;bottom;1001;9999;1;Not found", Rows(main.MeshErrorTable))

        Forms.DuplicatesForm.Button2.PerformClick()
        Assert.Equal(0, main.SpringTable.Rows.Count)
    End Sub

    <Fact>
    Public Sub MeshErrorsCountAndDeleteNotFoundSpringsThenCheckAgain()
        TypeSpringsAndCheck()
        Dim errors As DuplicatesForm = Forms.DuplicatesForm
        ' Four spring rows (two duplicates, two not found) and two missing nodes.
        Assert.Equal({"4", "2"}, {errors.numspr.Text, errors.nodenotf.Text})

        'sorted by status, the grid's rows no longer stand in MeshErrorTable's order
        errors.DuplicateGrid.Sort(errors.DuplicateGrid.Columns(6), ComponentModel.ListSortDirection.Ascending)
        ' Deleting removes springs 2 and 4 even after the sort. The form closes itself, and the
        ' default instance that the check creates again shows only the two duplicates.
        errors.Button2.PerformClick()

        Assert.True(errors.IsDisposed)
        Assert.Equal(4, main.SpringTable.Rows.Count)
        Assert.Equal({"2", "0"}, {Forms.DuplicatesForm.numspr.Text, Forms.DuplicatesForm.nodenotf.Text})
    End Sub

    <Fact>
    Public Sub MeshErrorsDeleteDuplicatesOnlyWhenTheUserSaysYes()
        TypeSpringsAndCheck()

        ' The confirmation is answered before the click that shows it. "No" keeps all six springs.
        Answer("No")
        Forms.DuplicatesForm.Button3.PerformClick()
        Assert.Equal(6, main.SpringTable.Rows.Count)

        Answer("Yes")
        Forms.DuplicatesForm.Button3.PerformClick()
        ' Springs 1 and 5, the later ones on the pair 1001 and 1002, are removed. The first spring
        ' of that pair stays.
        Assert.Equal({"0;scr\a;bottom;1001;1002;1", "1;scr\b;top;1001;9999;1", "2;scr\b;top;24;2015;2", "3;x;left;2016;9999;2"}, Rows(main.SpringTable))
        Assert.DoesNotContain("duplWarn", String.Join(" ", Rows(main.MeshErrorTable)))
    End Sub

    <Fact>
    Public Sub SpringErrorsCorrectTheSelectedTypeToItsGroup()
        TypeSpringsAndCheck()
        Forms.SpringErrorsForm.Close()
        ' Spring 6 gives "b" a type other than "scr", so the check lists springs 1 and 6.
        main.SpringTable.Rows.Add("4", "ang\b", "top", "2001", "2002", "2")
        main.CheckSprings()
        Dim errors As SpringErrorsForm = Forms.SpringErrorsForm
        'sorted by Shift from the highest, the grid shows SpringTable's row 6 before row 1
        errors.errt.Sort(errors.errt.Columns("Shift"), ComponentModel.ListSortDirection.Descending)
        errors.errt.ClearSelection()
        errors.errt.Rows(1).Selected = True

        errors.Button1.PerformClick()

        ' The selected grid row is corrected through its own spring, row 1, from "hd\a" to
        ' "scr\a". Spring 6 is left as it was.
        Assert.Equal({"scr\a", "ang\b"}, {main.SpringTable.Rows(1)("Type"), main.SpringTable.Rows(6)("Type")})
        Assert.Equal("scr\a", errors.errt.Rows(1).Cells("Type").Value)
    End Sub

    <Fact>
    Public Sub SearchFindsTheNodeOnEachSideAndMapsEachPlane()
        Dim nodes As AdditionalNodesForm = Forms.AdditionalNodesForm
        nodes.Show()
        Dim found As New List(Of String)
        Dim search = Sub(wall As Integer, side As String, shift As Integer)
                         If wall > 0 Then SelectWall(wall)
                         nodes.nside.SelectedItem = side
                         nodes.nshift.Value = shift
                         nodes.Button3.PerformClick()
                         found.Add(nodes.coord.Text)
                     End Sub

        search(0, "bottom", 0)
        AddWalls()
        search(1, "bottom", 3)
        search(1, "top", 3)
        search(1, "left", 1)
        search(1, "right", 1)
        search(2, "bottom", 2)
        search(3, "bottom", 2)

        ' Each result is number, x, y and z. For wall 1 bottom, shift 3 gives node 1000 + 3 + 1 =
        ' 1004 at x = 1 + 3 × 0.5 = 2.5, and top adds two rows of 5 to give 1014 at z = 3 + 1.
        ' Left and right at shift 1 give 1006 and 1010 at z = 3.5. Wall 2 in the YZ plane moves y
        ' to 3, and wall 3 in the XY plane moves x to 2.
        Assert.Equal({"Select a wall in the Spring tab", "1004_2.5_2_3", "1014_2.5_2_4", "1006_1_2_3.5", "1010_3_2_3.5", "2003_1_3_3", "3003_2_2_3"}, found)
    End Sub

    <Fact>
    Public Sub AdditionalNodesAreCopiedDeletedHighlightedAndKept()
        AddWalls()
        Dim nodes As AdditionalNodesForm = Forms.AdditionalNodesForm
        nodes.Show()
        nodes.nshift.Value = 3
        nodes.Button3.PerformClick()
        nodes.AddCopyButton.PerformClick()
        nodes.AddCopyButton.PerformClick()
        nodes.Button2.PerformClick()
        ' The first row keeps the default colour, and the two copies are grey.
        Assert.Equal({Drawing.Color.Empty, Drawing.Color.LightGray, Drawing.Color.LightGray}, nodes.nodes.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.DefaultCellStyle.BackColor))

        nodes.nodes.ClearSelection()
        nodes.nodes.Rows(2).Selected = True
        nodes.Button4.PerformClick()
        nodes.Button1.PerformClick()

        ' After row 2 is deleted and Button1 is clicked, MeshState.Nodes holds the heading line
        ' and one node.
        Assert.Equal({"node,nset=base", "14 2.5 2 3"}, MeshState.Nodes.Select(Function(n) If(IsNumeric(n.Num), n.Num & " " & n.X & " " & n.Y & " " & n.Z, n.Num)))
        Forms.AdditionalNodesForm.Show()
        ' The reopened form shows the two rows that were kept in MeshState.Nodes.
        Assert.Equal(2, Forms.AdditionalNodesForm.nodes.Rows.Count)
    End Sub
End Class
