<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit makes a new instance of this class for each test, so each test starts in its own empty
''' folder and gets a fresh StructuralModel. Tests run one at a time because they change the
''' process-wide current directory and console.
''' </summary>
Public Class StructuralModelTests
    Implements IDisposable

    Private Const Script As String = "# a wall of one shell, with beams and springs on its edges
model basic -ndm 3 -ndf 6
set L 3.0
node 1 0.0 0.0 0.0
node 2 $L 0.0 0.0;
node 3 $L 0.0 2.0 -mass 1 2 3 0 0 0
node 4 0.0	0.0 2.0
fix 1 1 1 1 0 0 0
fixZ 2.0 0 0 1 0 0 0
element elasticBeamColumn 1 1 2 1 1 1 1 1 1 7
element elasticTimoshenkoBeam 2 2 3 1 1 1 1 1 1 1 1 7
element forceBeamColumn 3 3 4 7 1
element dispBeamColumn 4 4 1 7 1
element ShellMITC4 5 1 2 3 4 10
element woodspr 6 1 3 1 2
rotSpring2Dir 7 2 4 1 2
element zeroLength 8 1 2 -mat 1 -dir 1
recorder Node -file disp.out -time -nodeRange 1 4 -dof 1 2 3 4 5 6 disp
recorder Node -file react.out -nodeRange 1 2 -dof 1 2 3 reaction
recorder Node -file eig.out -nodeRange 1 4 -dof 1 2 3 4 5 6 ""eigen 2""
recorder Element -file forces.out -time -eleRange 6 7 force
recorder Element -file def.out -eleRange 6 6 deformation"

    ''' <summary>
    ''' A random name under the temp path, so no test sees another test's output files.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly startFolder As String = Environment.CurrentDirectory

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' Every relative file name used below resolves inside the test folder, both the ones the
        ' tests write and the CSV and mesh files the model writes.
        Environment.CurrentDirectory = folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The previous directory is put back before the folder is deleted, so the next test does
        ' not start inside a directory that no longer exists.
        Environment.CurrentDirectory = startFolder
        Directory.Delete(folder, True)
    End Sub

    ' Runs action with the console answering from answers, and returns what it printed.
    Private Shared Function Talk(answers As String, action As Action) As String
        Dim printed As New StringWriter()
        Dim oldIn As TextReader = Console.In, oldOut As TextWriter = Console.Out
        Console.SetIn(New StringReader(answers))
        Console.SetOut(printed)
        ' The Finally puts the real console back even when action throws, such as a failing Assert
        ' inside it, so later tests are not left reading from a used-up reader.
        Try
            action()
        Finally
            Console.SetIn(oldIn)
            Console.SetOut(oldOut)
        End Try
        Return printed.ToString()
    End Function

    Private Shared Function Parsed(text As String) As StructuralModel
        Dim model As New StructuralModel()
        ' Splitting on both endings handles either line ending in the Script literal. vbCrLf is
        ' listed first so that a CRLF pair is matched whole and does not leave a stray CR on each
        ' line.
        model.ParseInputLines(New List(Of String)(text.Split({vbCrLf, vbLf}, StringSplitOptions.None)))
        Return model
    End Function

    ' The output files of Script's recorders: two steps of displacements, one of the others.
    Private Shared Sub WriteOutputs()
        ' The counts follow Script's ranges. There are 4 nodes × 6 dofs = 24 values per
        ' displacement and eigen line, 2 nodes × 3 dofs = 6 reactions, and 24 forces for elements
        ' 6 and 7. Each line starts with its time, and the eigen line starts with 0.
        File.WriteAllLines("disp.out", {"0.1 " & Values(24, 0), "0.2 " & Values(24, 100)})
        File.WriteAllText("react.out", "0.1 " & Values(6, 0))
        File.WriteAllText("eig.out", "0 " & Values(24, 0))
        File.WriteAllText("forces.out", "0.1 " & Values(24, 0))
        File.WriteAllText("def.out", "0.1 " & Values(12, 0))
    End Sub

    ' count numbers from start + 1 up, separated by spaces
    Private Shared Function Values(count As Integer, start As Integer) As String
        ' For example, Values(3, 100) gives "101 102 103".
        Return String.Join(" ", Enumerable.Range(start + 1, count))
    End Function

    <Fact>
    Public Sub MainWritesTheCsvFilesAndTheMeshOfTheScriptItAsksFor()
        File.WriteAllText("wall.tcl", Script)
        WriteOutputs()

        ' No args are passed, so Main reads the script name from the console. Script has
        ' recorders, so no recorder prompts run, and the "n" is left for the prompt that
        ' WriteMeshFile reads.
        Dim printed As String = Talk("wall.tcl" & vbLf & "n" & vbLf, Sub() Program.Main({}))

        Assert.Contains("Recorder 1: disp.out 1-4 displacements", printed)
        Assert.True(File.Exists("disp.out.csv"))
        Assert.True(File.Exists("def.out.csv"))
        Assert.Contains("$MeshFormat", File.ReadAllText("wall.msh"))
    End Sub

    <Fact>
    Public Sub ParseReadsNodesFixesElementsVariablesAndRecorders()
        Dim model As StructuralModel = Parsed(Script)

        ' The nodes are keyed by id. Node 2's "$L" becomes 3.0 even with the trailing ";", and
        ' node 4 is read even though its coordinates are split by a tab.
        Assert.Equal(3, model.Settings.Dimensions)
        Assert.Equal(6, model.Settings.DofCount)
        Assert.Equal(3.0, model.Nodes(2).X)
        Assert.Equal(2.0, model.Nodes(3).MassY)
        Assert.Equal({True, True, True, False, False, False}, model.Nodes(1).Restraints)
        ' Node 4 has no fix line. Its Z restraint comes from "fixZ 2.0", which covers the nodes at
        ' z = 2.0, and that is also why node 3 is fixed and node 2 is not.
        Assert.Equal({False, False, True, False, False, False}, model.Nodes(4).Restraints)
        Assert.True(model.Nodes(3).IsFixed)
        Assert.False(model.Nodes(2).IsFixed)

        ' The zeroLength element 8 is not among the keys. rotSpring2Dir is read as element 7 even
        ' though its line does not start with "element".
        Assert.Equal({1, 2, 3, 4, 5, 6, 7}, model.Elements.Keys)
        Assert.Equal({1, 2, 3, 4}, model.Elements(5).NodeIds)
        Assert.Equal("rotSpring2Dir", model.Elements(7).ElementType)
        Assert.Equal({2, 4}, model.Elements(7).NodeIds)

        Dim disp As Recorder = model.Recorders("disp.out")
        ' The script words are mapped: "Node" becomes "node", "disp" becomes "displacements" and
        ' "reaction" becomes "reactions". The quoted "eigen 2" gives Mode 2, and "deformation"
        ' falls back to "unk".
        Assert.Equal({"node", "displacements", "1-4"}, {disp.Kind, disp.Entity, disp.RangeStart & "-" & disp.RangeEnd})
        Assert.Equal({1L, 2L, 3L, 4L, 5L, 6L}, disp.Dofs)
        Assert.True(disp.HasTime)
        Assert.Equal("reactions", model.Recorders("react.out").Entity)
        Assert.Equal(2L, model.Recorders("eig.out").Mode)
        Dim forces As Recorder = model.Recorders("forces.out")
        Assert.Equal({"element", "forces", "6-7"}, {forces.Kind, forces.Entity, forces.RangeStart & "-" & forces.RangeEnd})
        Assert.Equal("unk", model.Recorders("def.out").Entity)

        ' ListRecorders both prints a line per recorder and returns how many there are. The
        ' element recorder forces.out is the fourth one in the script.
        Dim printed As String = Talk("", Sub() Assert.Equal(5L, model.ListRecorders()))
        Assert.Contains("Recorder 4: forces.out 6-7 forces", printed)
    End Sub

    <Fact>
    Public Sub ParseReplacesWholeVariablesAndReadsAnExplicitElementList()
        Dim model As StructuralModel = Parsed("model basic -ndm 3 -ndf 6
set L 3.0
set Lw 5.0
node 1 $L $Lw 0.0
recorder Element -file f.out -time -ele 6 7 force")

        ' "$Lw" keeps its own value 5.0 instead of becoming "$L" with "w" appended, so only whole
        ' variable names are replaced.
        Assert.Equal({3.0, 5.0}, {model.Nodes(1).X, model.Nodes(1).Y})
        ' With "-ele" the ids are kept as the listed strings rather than as a start and end.
        Assert.Equal({"6", "7"}, model.Recorders("f.out").Ids)
    End Sub

    <Fact>
    Public Sub RecordersAddedAtThePromptsSkipAnInvalidType()
        Dim model As New StructuralModel()
        ' The answers fall into four groups, each ending with whether to go on. The second group
        ' has the invalid type 9, so it ends after two answers and adds no recorder. The last
        ' group ends with "n", which stops the prompts. An upper-case "Y" also continues.
        Dim answers As String = Join({"1", "1", "1", "4", "y", "1", "9", "y", "1", "4", "2", "1", "2", "Y", "2", "1", "3", "n"}, vbLf)

        Dim printed As String = Talk(answers, Sub()
                                                  Assert.Equal(0L, model.ListRecorders())
                                                  model.AddRecordersInteractively()
                                              End Sub)

        Assert.Contains("No recorders found!", printed)
        ' The names are made from the answers, and the eigen mode is written with three digits, as
        ' in "002".
        Assert.Equal({"NodeDisplacements.out", "NodeEigenvectors002.out", "ElementForces.out"}, model.Recorders.Keys)
        Dim eigen As Recorder = model.Recorders("NodeEigenvectors002.out")
        Assert.Equal({"eigenvectors", "1-2"}, {eigen.Entity, eigen.RangeStart & "-" & eigen.RangeEnd})
        Assert.Equal(2L, eigen.Mode)
        Assert.Equal(6, eigen.Dofs.Count)
        Dim forces As Recorder = model.Recorders("ElementForces.out")
        Assert.Equal({"element", "forces", "1-3"}, {forces.Kind, forces.Entity, forces.RangeStart & "-" & forces.RangeEnd})
        Assert.Empty(forces.Dofs)
    End Sub

    <Fact>
    Public Sub CsvOfASixDofModelHasAColumnLabelPerValue()
        Dim model As StructuralModel = Parsed(Script)
        WriteOutputs()

        model.ExportRecorderCsv()

        Dim disp() As String = File.ReadAllLines("disp.out.csv")
        ' The header has "Step" and then each node's label, followed by one empty cell for each
        ' further dof, so each node takes six columns.
        Assert.Equal("Step;node 1;;;;;;node 2;;;;;;node 3;;;;;;node 4;;;;;;", disp(0))
        Assert.Equal(";" & String.Concat(Enumerable.Repeat("X;Y;Z;RX;RY;RZ;", 4)), disp(1))
        ' Row 3 is the second output line. It comes after the header, the label row and the 0.1
        ' step, so it holds time 0.2 and the values 101 to 124.
        Assert.Equal("0.2;" & Values(24, 100).Replace(" ", ";") & ";", disp(3))
        Assert.Equal(";PX;PY;PZ;PX;PY;PZ;", File.ReadAllLines("react.out.csv")(1))
        Assert.Equal(File.ReadAllLines("disp.out.csv")(1), File.ReadAllLines("eig.out.csv")(1))
        ' Elements 6 and 7 share the 24 values of forces.out, so each gets twelve columns,
        ' labelled PX to MZ twice.
        Assert.Equal("Step;element 6;;;;;;;;;;;;element 7;;;;;;;;;;;;", File.ReadAllLines("forces.out.csv")(0))
        Assert.Equal(";" & String.Concat(Enumerable.Repeat("PX;PY;PZ;MX;MY;MZ;", 4)), File.ReadAllLines("forces.out.csv")(1))
        ' The "unk" entity of def.out gets an empty label for each of its 12 values, after the
        ' empty Step cell, which makes 13 semicolons.
        Assert.Equal(New String(";"c, 13), File.ReadAllLines("def.out.csv")(1))
    End Sub

    <Fact>
    Public Sub CsvOfAThreeDofModelUsesPlaneLabels()
        Dim model As StructuralModel = Parsed("model basic -ndm 2 -ndf 3
node 1 0.0 0.0
node 2 1.0 0.0
element elasticBeamColumn 1 1 2 1 1 1 1
recorder Node -file d.out -nodeRange 1 2 -dof 1 2 3 disp
recorder Node -file e.out -nodeRange 1 1 -dof 1 2 3 ""eigen 1""
recorder Element -file f.out -eleRange 1 1 force")
        File.WriteAllText("d.out", "1 1 2 3 4 5 6")
        File.WriteAllText("e.out", "1 1 2 3")
        File.WriteAllText("f.out", "1 1 2 3 4 5 6")

        model.ExportRecorderCsv()

        ' A 3-dof plane model labels its dofs X, Y and RZ for nodes, and PX, PY and MZ for element
        ' forces.
        Assert.Equal({"Step;node 1;;;node 2;;;", ";X;Y;RZ;X;Y;RZ;", "1;1;2;3;4;5;6;"}, File.ReadAllLines("d.out.csv"))
        Assert.Equal(";X;Y;RZ;", File.ReadAllLines("e.out.csv")(1))
        Assert.Equal({"Step;element 1;;;;;;", ";PX;PY;MZ;PX;PY;MZ;"}, File.ReadAllLines("f.out.csv").Take(2))
        ' The dof list {1, 2} passed here gives a single label, "X;".
        Assert.Equal("X;", model.FormatDofComponents(2, "eigenvectors", New List(Of Long)({1, 2})))
    End Sub

    <Fact>
    Public Sub MeshHasTheNodesElementsAndADataBlockPerOutputLine()
        Dim model As StructuralModel = Parsed(Script)
        WriteOutputs()
        model.ExportRecorderCsv()
        File.WriteAllLines("extra.txt", {"node 6 7", "0.5 10 20"})

        Dim printed As String = Talk("x" & vbLf & "y" & vbLf & "extra.txt" & vbLf, Sub() model.WriteMeshFile("wall"))

        Dim mesh As String = File.ReadAllText("wall.msh").Replace(vbCrLf, vbLf)
        ' The node coordinates are written with two decimals.
        Assert.Contains("$Nodes" & vbLf & "4" & vbLf & "1 0.00 0.00 0.00" & vbLf & "2 3.00 0.00 0.00" & vbLf, mesh)
        ' Each element line reads id, type, tag count 2, tags 0 and 1, and then its nodes.
        ' Two-node elements get type 1 and the four-node shell gets type 3.
        Assert.Contains("$Elements" & vbLf & "7" & vbLf & "1 1 2 0 1 1 2" & vbLf, mesh)
        Assert.Contains("5 3 2 0 1 1 2 3 4" & vbLf & "6 1 2 0 1 1 3" & vbLf & "7 1 2 0 1 2 4" & vbLf & "$EndElements", mesh)
        ' The displacement block takes the last step, time 0.2. Its integer tags are step 1, 3
        ' components and 4 nodes, and each node gets the first three of its six values: node 2
        ' gets 107 to 109.
        Assert.Contains("""nodedisplacements""" & vbLf & "1" & vbLf & "0.2" & vbLf & "3" & vbLf & "1" & vbLf & "3" & vbLf & "4" & vbLf & "1 101 102 103" & vbLf & "2 107 108 109" & vbLf, mesh)
        Assert.Contains("""nodeeigenvectorsMode : 2""", mesh)
        ' This block is react.out: its six values 1 to 6 give nodes 1 and 2 three each.
        Assert.Contains("1 1 2 3" & vbLf & "2 4 5 6" & vbLf & "$EndNodeData", mesh)
        ' Five blocks: two for the two lines of disp.out, one for the reactions, one for the
        ' eigenvectors and one for the additional info. forces.out gets none, which the printed
        ' message shows.
        Assert.Equal(5, Split(mesh, "$NodeData").Length - 1)
        Assert.Contains("Necessary dofs not found in forces.out", printed)
        ' Ids 6 and 7 in extra.txt are springs 6 (nodes 1 and 3) and 7 (nodes 2 and 4), so each
        ' spring's value, 10 or 20, appears on both of its nodes. The block has time 0.5, step 0,
        ' 1 component and 4 nodes.
        Assert.Contains("""Additional Info""" & vbLf & "1" & vbLf & "0.5" & vbLf & "3" & vbLf & "0" & vbLf & "1" & vbLf & "4" & vbLf & "1 10" & vbLf & "3 10" & vbLf & "2 20" & vbLf & "4 20" & vbLf, mesh)
    End Sub

    <Fact>
    Public Sub MeshAdditionalInfoFromAMissingFileOrAnElementType()
        Dim model As StructuralModel = Parsed(Script)

        ' "Y" asks for additional info, but none.txt does not exist, so wall.msh is written
        ' without that block.
        Dim printed As String = Talk("Y" & vbLf & "none.txt" & vbLf, Sub() model.WriteMeshFile("wall"))
        model.WriteMeshFile("springs", "woodspr")

        Assert.Contains("file does not exists.", printed)
        Assert.DoesNotContain("Additional Info", File.ReadAllText("wall.msh"))
        Dim springs As String = File.ReadAllText("springs.msh").Replace(vbCrLf, vbLf)
        ' Given the element type "woodspr", the block covers only the nodes of spring 6, which are
        ' nodes 1 and 3, at time 0 and step 0.
        Assert.Contains("""Additional Info""" & vbLf & "1" & vbLf & "0" & vbLf & "3" & vbLf & "0" & vbLf & "1" & vbLf & "2" & vbLf & "1 1" & vbLf & "3 2" & vbLf & "$EndNodeData", springs)
    End Sub

    <Fact>
    Public Sub AssignRecorderLinesGivesTheListToTheRecorderOfThatLowerCasePath()
        Dim model As StructuralModel = Parsed("recorder Node -file Disp.out -nodeRange 1 2 -dof 1 2 3 disp")
        Dim lines As New List(Of String)({"0.1 1 2 3"})

        ' The recorder is stored under "Disp.out", but the lookup compares against the lower-case
        ' path, so this call with the original case assigns nothing.
        model.AssignRecorderLines("Disp.out", lines)
        Assert.Empty(model.Recorders("Disp.out").Lines)
        model.AssignRecorderLines("disp.out", lines)

        ' Assert.Same shows that the recorder keeps the list instance that was passed in, not a
        ' copy.
        Assert.Same(lines, model.Recorders("Disp.out").Lines)
    End Sub

    <Fact>
    Public Sub MissingOutputsAndOtherDofCountsWriteNothing()
        Dim model As StructuralModel = Parsed(Script)
        ' Script's output files were never written here, so the export fails while reading them.
        Assert.Throws(Of FileNotFoundException)(Sub() model.ExportRecorderCsv())

        model = Parsed("model basic -ndm 2 -ndf 3" & vbLf & "node 1 0.0 0.0")
        ' A 3-dof model gets only a printed message from WriteMeshFile and no mesh file.
        Dim printed As String = Talk("", Sub() model.WriteMeshFile("plane"))

        Assert.Contains("dof number not supported", printed)
        Assert.False(File.Exists("plane.msh"))
    End Sub
End Class
