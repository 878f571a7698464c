<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets a new, shown form and its own temporary folder for the files that are saved and
''' written.
''' </summary>
Public Class DeclarationFormTests
    Implements IDisposable

    Private ReadOnly form As New DeclarationForm()
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(folder)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        Directory.Delete(folder, True)
    End Sub

    Private Function Defaults() As String()
        ' The seven default fields, in the same order as the expected arrays below.
        Return {form.unum.Text, form.elsette.Text, CStr(form.propsnum.Value), CStr(form.intpropsnum.Value), CStr(form.svarsnum.Value), form.dofs.Text, form.notet.Text}
    End Function

    Private Shared Function Cells(grid As DataGridView) As String()
        ' Each row's cells are joined with ";". An empty cell gives "" through CStr.
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(";", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray()
    End Function

    ' Adds a row of the given type, with the directions picked before it.
    Private Sub AddRow(kind As DeclarationForm.SpringKind, direction As String)
        ' The direction is picked first because choosing the type derives its dofs from the
        ' direction that is already selected.
        form.planesel.SelectedItem = direction
        form.sprtype.SelectedIndex = kind
        form.addButt.PerformClick()
    End Sub

    <Fact>
    Public Sub PickingATypeFillsItsDefaults()
        form.sprtype.SelectedIndex = DeclarationForm.SpringKind.SingleScrew
        Assert.Equal({"100", "scr", "12", "1", "12", "1", "SingleScrew"}, Defaults())

        form.planesel.SelectedItem = "XZ"
        form.sprtype.SelectedIndex = DeclarationForm.SpringKind.CompositeHoldDown
        ' With XZ picked, the hold-down's dofs become "3,2,1". The diagonal type below gets "1,3"
        ' under the same plane.
        Assert.Equal({"2000", "gap", "44", "0", "52", "3,2,1", "CompositeHoldDown"}, Defaults())

        form.sprtype.SelectedIndex = DeclarationForm.SpringKind.LinearSpring
        Assert.Equal({"7000", "lin", "3", "0", "14", "3,2,1", "LinearSpring"}, Defaults())

        form.sprtype.SelectedIndex = DeclarationForm.SpringKind.DiagonalLightFrame
        Assert.Equal({"5000", "diag", "20", "0", "35", "1,3", "DiagonalLightFrame"}, Defaults())
    End Sub

    <Fact>
    Public Sub ChangingThePlaneRederivesTheDofs()
        form.sprtype.SelectedIndex = DeclarationForm.SpringKind.SingleHoldDown
        form.planesel.SelectedItem = "RY"
        Assert.Equal("5", form.dofs.Text)
        form.planesel.SelectedItem = "YZ"
        ' The same hold-down gets "5" for RY but "err" for the YZ plane.
        Assert.Equal("err", form.dofs.Text)

        ' Spaces are trimmed, an unknown direction gives "", and with True a two-letter plane maps
        ' to three dofs while a single letter gives "err".
        Assert.Equal({"3", "6", "", "3,1,2", "2,3,1", "err"},
                     {form.ConvertDirection(" Z "), form.ConvertDirection("RZ"), form.ConvertDirection("Q"),
                      form.ConvertDirection("YZ", True), form.ConvertDirection("XY", True), form.ConvertDirection("X", True)})
    End Sub

    <Fact>
    Public Sub AddAndDeleteRowsButRefuseAnErrorDirection()
        AddRow(DeclarationForm.SpringKind.SingleScrew, "X")
        AddRow(DeclarationForm.SpringKind.SingleAngleBracket, "Z")
        ' A row holds number, set, properties, variables, dofs, note and integer properties, in
        ' that order.
        Assert.Equal({"100;scr;12;12;1;SingleScrew;1", "800;ang;18;23;3;SingleAngleBracket;0"}, Cells(form.dectab))

        form.dectab.ClearSelection()
        form.dectab.Rows(0).Selected = True
        form.delButt.PerformClick()
        Assert.Equal({"800;ang;18;23;3;SingleAngleBracket;0"}, Cells(form.dectab))

        ' The dialog has to be answered before the click, because the error message blocks the
        ' click until it closes. The XZ screw gets "err" dofs and is not added.
        Answer("OK")
        AddRow(DeclarationForm.SpringKind.SingleScrew, "XZ")
        Assert.Equal(1, form.dectab.Rows.Count)
    End Sub

    <Fact>
    Public Sub SaveOpenAndWriteTheDeclarations()
        AddRow(DeclarationForm.SpringKind.SingleScrew, "X")
        AddRow(DeclarationForm.SpringKind.CompositeHoldDown, "XZ")
        Dim saved As String = Path.Combine(folder, "walls.dec")
        Dim written As String = Path.Combine(folder, "walls.inp")

        ' Each Answer is queued just before the click whose file dialog it fills in.
        Answer("Save", saved)
        form.saveButt.PerformClick()
        Answer("Save", written)
        form.writebutt.PerformClick()
        Dim reopened As New DeclarationForm()
        reopened.Show()
        Answer("Open", saved)
        reopened.openButt.PerformClick()
        Dim reopenedRows() As String = Cells(reopened.dectab)
        reopened.Close()

        ' The saved file keeps the grid's cells, each followed by ";". The written file gets four
        ' lines per row: the name, the element line, the dofs and "**".
        Assert.Equal({"100;scr;12;12;1;SingleScrew;1;", "2000;gap;44;52;3,2,1;CompositeHoldDown;0;"}, File.ReadAllLines(saved))
        ' A second form opening the saved file shows the same rows as the form that saved it.
        Assert.Equal(Cells(form.dectab), reopenedRows)
        Assert.Equal({"** SingleScrew", "*USER ELEMENT,TYPE=U100,NODES=2,COORDINATES=1,PROPERTIES=12,IPROPERTIES=1,VARIABLES=12", "1", "**",
                      "** CompositeHoldDown", "*USER ELEMENT,TYPE=U2000,NODES=2,COORDINATES=3,PROPERTIES=44,IPROPERTIES=0,VARIABLES=52", "3,2,1", "**"},
                     File.ReadAllLines(written))

        ' a cancelled second write leaves the written file as it was
        AddRow(DeclarationForm.SpringKind.LinearSpring, "XZ")
        Answer("Cancel")
        form.writebutt.PerformClick()
        ' Still the eight lines of the first write; the third row was not written.
        Assert.Equal(8, File.ReadAllLines(written).Length)
    End Sub
End Class
