' Reads a whitespace-separated structural-analysis command script into node, element and recorder
' tables. It then turns the result files those recorders name into CSV tables and a Gmsh 2.2 ASCII
' mesh file with per-step node data. ParseInputLines calls Reset and then fills Settings, Nodes,
' Elements and Recorders, the shared state the other methods read, so recorders added before a
' parse are lost. A recorder's raw output lines reach Lines through ExportRecorderCsv or
' AssignRecorderLines, and WriteMeshFile reads them from there, so one of those has to run before
' it. AddRecordersInteractively and ListRecorders extend and show the recorder table from the
' console, and BuildRecorderHeader uses FormatDofComponents to label CSV columns.
Imports System.IO


''' <summary>
''' Holds one parsed model as public tables keyed by id or path; callers read and change them
''' directly, and ParseInputLines replaces their content through Reset.
''' </summary>
Public Class StructuralModel
    ''' <summary>
    ''' Model size from the model command; DofCount sets how many fix flags are read, which labels
    ''' FormatDofComponents and BuildRecorderHeader produce, and whether WriteMeshFile writes
    ''' anything.
    ''' </summary>
    Public Settings As New ModelInfo
    ''' <summary>
    ''' Nodes by integer id; Add on a repeated id throws, so an input that gives a node id twice
    ''' stops parsing.
    ''' </summary>
    Public Nodes As New Dictionary(Of Integer, Node)()
    ''' <summary>
    ''' Elements by integer id, each holding its type token and its connected node ids in input
    ''' order.
    ''' </summary>
    Public Elements As New Dictionary(Of Integer, Element)()
    Public NodeLabels As New Dictionary(Of Integer, String)()
    Public ElementLabels As New Dictionary(Of Integer, String)()
    ''' <summary>
    ''' Recorders keyed by Path, the output file name; BuildRecorderHeader looks them up by that
    ''' key, and a second recorder with the same path throws on Add.
    ''' </summary>
    Public Recorders As New Dictionary(Of String, Recorder)()

    ''' <summary>
    ''' Replaces Settings with a fresh ModelInfo and empties all five tables, label tables included,
    ''' so nothing from a previous parse survives.
    ''' </summary>
    Public Sub Reset()
        Settings = New ModelInfo()
        Nodes.Clear()
        Elements.Clear()
        NodeLabels.Clear()
        ElementLabels.Clear()
        Recorders.Clear()
    End Sub

    ''' <summary>
    ''' Turns script lines into model tables in six passes over a private copy: drop comments and
    ''' blanks, cut each line at its first ';', turn tabs into spaces, collect numeric set
    ''' variables, substitute them, then dispatch on each line's first token. Malformed numbers,
    ''' missing tokens, repeated ids and references to undefined nodes throw and end the parse with
    ''' the tables partly filled.
    ''' </summary>
    Public Sub ParseInputLines(lines As List(Of String))
        Dim variables As Dictionary(Of String, Double)
        Dim cleaned As New List(Of String)

        ' Keeps a line when it is non-empty, does not start with '#' and is not made of spaces
        ' alone; a '#' after leading spaces is kept, but such a line matches no command below and
        ' is ignored.
        For i = 0 To lines.Count - 1
            'copy file into comments-free string
            If lines(i).Length > 0 Then
                If lines(i)(0).ToString.Length >= 1 Then
                    If Not lines(i)(0).ToString.Substring(0, 1) = "#" And Not lines(i).Length = 0 And Not lines(i).Trim(" "c).Length = 0 Then
                        cleaned.Add(lines(i))
                    End If
                End If
            End If
        Next
        ' Everything from the first ';' on is dropped, so 'node 1 0 0 0; # end' becomes 'node 1 0
        ' 0 0' and a second command after the ';' is lost; a line starting with ';' becomes empty
        ' and is skipped later.
        For j = 0 To cleaned.Count - 1
            If cleaned(j).Contains(";") Then
                'commands seem to contain a ";" at the end - remove
                Dim pos As Integer = cleaned(j).IndexOf(";")
                cleaned(j) = cleaned(j).Remove(pos, cleaned(j).Length - pos)
            End If
        Next
        'replace multisplace  characters
        For j = 0 To cleaned.Count - 1
            ' Tabs become spaces because every later split uses the space character alone; runs of
            ' spaces are harmless since empty entries are removed.
            cleaned(j) = cleaned(j).Replace(vbTab, " ")
        Next

        ' The reset comes after cleaning and before any table is filled, so a new parse discards
        ' the previous model, console-added recorders included.
        Reset()

        ' Maps '$name' to its value so the substitution pass can match tokens written as $name in
        ' the script.
        variables = New Dictionary(Of String, Double)()
        For j = 0 To cleaned.Count - 1
            'get the partition of the current line
            Dim partition() As String = cleaned(j).Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
            If partition.Length > 2 Then
                ' The keyword matches in any case, but a value starting with '[expr' is skipped,
                ' so computed variables stay as literal $name tokens in the lines that use them.
                If partition(0).ToLower() = "set" And Not partition(2) = "[expr" Then
                    Try
                        ' CDbl throws on a non-numeric value and Add throws on a name already
                        ' present; both are swallowed, so 'set b $a' is ignored, and with 'set L
                        ' 3.5' followed by 'set L 4' every $L becomes 3.5.
                        variables.Add("$" & partition(1), CDbl(partition(2)))
                    Catch ex As System.Exception

                    End Try

                End If
            End If
        Next

        'foreach line replace vars with values
        For j = 0 To cleaned.Count - 1
            'get the partition of the current line
            Dim partition() As String = cleaned(j).Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)

            'Move to next line if this is not an recognized command
            If partition.Length > 0 Then
                ' All set lines were collected before this pass, so a variable is replaced even on
                ' lines above its definition; with 'set L 3.5', 'node 2 $L 0 0' becomes 'node 2
                ' 3.5 0 0'.
                For k = 0 To partition.Length() - 1
                    If variables.ContainsKey(partition(k)) Then
                        ' Only whole tokens are replaced, so a name inside a longer token stays.
                        ' The value is formatted with the current culture, the same culture the
                        ' later Double.Parse calls use.
                        partition(k) = CStr(variables(partition(k)))
                        ' The line is rebuilt with single spaces after each replacement; later
                        ' passes split it again, so the spacing change does not affect parsing.
                        cleaned(j) = String.Join(" ", partition)
                    End If
                Next

            End If
        Next

        'foreach line
        For j = 0 To cleaned.Count - 1
            If Not String.IsNullOrEmpty(cleaned(j)) Then
                'get the partition of the current line
                Dim partition() As String = cleaned(j).Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)

                'Move to next line if this is not an recognized command
                If partition.Length > 0 Then
                    'Basic model
                    If (partition(0) = "model") Then
                        ' Reads fixed positions, so 'model basic -ndm 3 -ndf 6' gives Dimensions 3
                        ' and DofCount 6; the option names are not checked, and a line with fewer
                        ' than six tokens throws.
                        Settings.Dimensions = partition(3)
                        Settings.DofCount = partition(5)
                    End If

                    'Node
                    If (partition(0) = "node") Then
                        Dim tmpNode As Node

                        ' Five or more tokens mean an id with X, Y and Z, and the node starts free
                        ' with six cleared restraint flags; shorter lines take the two-coordinate
                        ' branch below.
                        If partition.Length >= 5 Then
                            tmpNode = New Node
                            tmpNode.Id = partition(1)
                            tmpNode.X = Double.Parse(partition(2))
                            tmpNode.Y = Double.Parse(partition(3))
                            tmpNode.Z = Double.Parse(partition(4))
                            tmpNode.IsFixed = False
                            tmpNode.Restraints(0) = False
                            tmpNode.Restraints(1) = False
                            tmpNode.Restraints(2) = False
                            tmpNode.Restraints(3) = False
                            tmpNode.Restraints(4) = False
                            tmpNode.Restraints(5) = False
                            If partition.Length >= 6 Then
                                ' '-mass' at token 5 must be followed by six values, as in 'node 3
                                ' 0 0 0 -mass 1 1 1 0 0 0'; fewer values throw on the missing
                                ' index.
                                If partition(5) = "-mass" Then
                                    tmpNode.MassX = partition(6)
                                    tmpNode.MassY = partition(7)
                                    tmpNode.MassZ = partition(8)
                                    tmpNode.MassRX = partition(9)
                                    tmpNode.MassRY = partition(10)
                                    tmpNode.MassRZ = partition(11)
                                End If
                            End If

                            ' Add throws on a repeated id, keeping the first node and ending the
                            ' parse.
                            Nodes.Add(tmpNode.Id, tmpNode)
                        Else
                            ' A 'node id x y' line sets only Id, X and Y; Z, IsFixed and
                            ' Restraints keep the defaults of a new Node, and a line with fewer
                            ' than four tokens throws.
                            tmpNode = New Node
                            tmpNode.Id = partition(1)
                            tmpNode.X = Double.Parse(partition(2))
                            tmpNode.Y = Double.Parse(partition(3))
                            Nodes.Add(tmpNode.Id, tmpNode)
                        End If
                    End If

                    'Fix
                    If (partition(0) = "fix") Then
                        ' With DofCount 6, 'fix 4 1 1 1 0 0 0' reads tokens 2 to 7 into Restraints
                        ' 0 to 5, here setting the first three. IsFixed turns true as soon as one
                        ' flag is read, even when all are 0, and flags are only set to true here,
                        ' so repeated fix lines combine. The node must come from an earlier line
                        ' or Item throws.
                        Dim nodeId As Integer = partition(1)
                        For p = 2 To Settings.DofCount + 1
                            Nodes.Item(nodeId).IsFixed = True
                            If CInt(partition(p)) = 1 Then
                                Nodes.Item(nodeId).Restraints(p - 2) = True
                            End If
                        Next
                    End If

                    'FixZ
                    If (partition(0) = "fixZ") Then
                        ' Applies the flags from token 2 on to each already parsed node whose Z
                        ' equals the value exactly, so 'fixZ 0.0 1 1 1 1 1 1' fixes the nodes at Z
                        ' = 0; nodes defined on later lines are not affected.
                        Dim z As Double = partition(1)
                        For Each kvp As KeyValuePair(Of Integer, Node) In Nodes
                            If kvp.Value.Z = z Then
                                kvp.Value.IsFixed = True
                                For p = 2 To Settings.DofCount + 1
                                    If CInt(partition(p)) = 1 Then
                                        Nodes.Item(kvp.Key).Restraints(p - 2) = True
                                    End If
                                Next
                            End If
                        Next
                    End If

                    'Element
                    If (partition(0) = "element" Or partition(0) = "rotSpring2Dir") Then
                        ' Line-type elements take the id from token 2 and the two end nodes from
                        ' tokens 3 and 4, so 'element elasticBeamColumn 7 1 2 ...' connects nodes
                        ' 1 and 2; section and material tokens after them are not read.
                        If (partition(1) = "elasticBeamColumn") Then
                            Dim tmpElm As New Element()
                            tmpElm.Id = partition(2)
                            tmpElm.ElementType = partition(1)
                            tmpElm.NodeIds.Add(partition(3))
                            tmpElm.NodeIds.Add(partition(4))

                            Elements.Add(tmpElm.Id, tmpElm)
                        ElseIf (partition(1) = "elasticTimoshenkoBeam") Then
                            Dim tmpElm As New Element()
                            tmpElm.Id = partition(2)
                            tmpElm.ElementType = partition(1)
                            tmpElm.NodeIds.Add(partition(3))
                            tmpElm.NodeIds.Add(partition(4))

                            Elements.Add(tmpElm.Id, tmpElm)
                        ElseIf (partition(1) = "forceBeamColumn") Then
                            Dim tmpElm As New Element()
                            tmpElm.Id = partition(2)
                            tmpElm.ElementType = partition(1)
                            tmpElm.NodeIds.Add(partition(3))
                            tmpElm.NodeIds.Add(partition(4))

                            Elements.Add(tmpElm.Id, tmpElm)
                        ElseIf (partition(1) = "dispBeamColumn") Then
                            Dim tmpElm As New Element()
                            tmpElm.Id = partition(2)
                            tmpElm.ElementType = partition(1)
                            tmpElm.NodeIds.Add(partition(3))
                            tmpElm.NodeIds.Add(partition(4))

                            Elements.Add(tmpElm.Id, tmpElm)
                        ElseIf (partition(1) = "ShellMITC4") Then
                            ' The shell branch reads four corner nodes from tokens 3 to 6 in input
                            ' order, which WriteMeshFile writes unchanged as one quadrangle.
                            Dim tmpElm As New Element()
                            tmpElm.Id = partition(2)
                            tmpElm.ElementType = partition(1)
                            tmpElm.NodeIds.Add(partition(3))
                            tmpElm.NodeIds.Add(partition(4))
                            tmpElm.NodeIds.Add(partition(5))
                            tmpElm.NodeIds.Add(partition(6))

                            Elements.Add(tmpElm.Id, tmpElm)
                        ElseIf (partition(1) = "woodspr") Then
                            Dim tmpElm As New Element()
                            tmpElm.Id = partition(2)
                            tmpElm.ElementType = partition(1)
                            tmpElm.NodeIds.Add(partition(3))
                            tmpElm.NodeIds.Add(partition(4))

                            Elements.Add(tmpElm.Id, tmpElm)
                        ElseIf (partition(0) = "rotSpring2Dir") Then
                            Dim tmpElm As New Element()
                            tmpElm.Id = partition(1)
                            tmpElm.ElementType = partition(0)
                            tmpElm.NodeIds.Add(partition(2))
                            tmpElm.NodeIds.Add(partition(3))

                            Elements.Add(tmpElm.Id, tmpElm)
                        End If
                    End If

                    'Recorder
                    If (partition(0) = "recorder") Then
                        'node recorder
                        If partition(1).ToUpper() = "NODE" Then
                            Dim tmpRec As New Recorder()
                            tmpRec.Kind = "node"
                            tmpRec.Path = partition(3)

                            ' Marker ends up as the index of the last -dof or -nodeRange option
                            ' found and bounds the id list read after -node.
                            Dim marker As Integer = 0

                            'get dof
                            For k = 0 To partition.Length - 1
                                ' Every numeric token after -dof up to the end of the line is
                                ' collected, skipping words, so numbers of options written after
                                ' -dof, such as a later -nodeRange pair, are added to Dofs as
                                ' well.
                                If partition(k).ToLower = "-dof" Then
                                    marker = k
                                    For m = k + 1 To partition.Length - 1
                                        If Not IsNumeric(partition(m)) Then

                                        Else
                                            tmpRec.Dofs.Add(partition(m))
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next

                            'get noderange
                            For k = 0 To partition.Length - 1
                                ' Option names are compared in lower case, so '-nodeRange'
                                ' matches; the two following tokens must be integers or CInt
                                ' throws, and a -nodeRange after -dof replaces marker.
                                If partition(k).ToLower = "-noderange" Then
                                    marker = k
                                    ' RangeStart and RangeEnd hold the first and last id of the range;
                                    ' both ends are used inclusively.
                                    tmpRec.RangeStart = CInt(partition(k + 1))
                                    tmpRec.RangeEnd = CInt(partition(k + 2))
                                    Exit For
                                End If
                            Next

                            'if dof does not exist then use different marker
                            If marker = 0 Then marker = partition.Length

                            'get node
                            For k = 0 To partition.Length - 1
                                ' Ids are the tokens between -node and marker; when -node comes
                                ' after marker the loop count is below 1 and no ids are added.
                                If partition(k).ToLower = "-node" Then
                                    For m = 1 To marker - k - 1
                                        tmpRec.Ids.Add(partition(k + m))
                                    Next
                                ElseIf partition(k).ToLower = "-time" Then
                                    tmpRec.HasTime = True
                                End If
                            Next

                            'get dataentity
                            If partition(partition.Length - 1).ToLower = "disp" Then
                                ' The response type is the last token. An eigenvector recorder
                                ' instead ends with a quoted pair such as "eigen 2", and its
                                ' second token gives the mode in Mode once the closing quote is
                                ' removed.
                                tmpRec.Entity = "displacements"
                            ElseIf partition(partition.Length - 1).ToLower = "accel" Then
                                tmpRec.Entity = "accelerations"
                            ElseIf partition(partition.Length - 1).ToLower = "reaction" Then
                                tmpRec.Entity = "reactions"
                            ElseIf partition(partition.Length - 2).ToLower.StartsWith("""eigen") Then
                                tmpRec.Entity = "eigenvectors"
                                tmpRec.Mode = partition(partition.Length - 1).TrimEnd(""""c)
                            Else
                                ' Any other ending gives 'unk', for which FormatDofComponents
                                ' writes empty label cells.
                                tmpRec.Entity = "unk"
                            End If

                            ' Keyed by path, so a second recorder writing to the same file throws
                            ' here.
                            Recorders.Add(tmpRec.Path, tmpRec)

                        ElseIf partition(1).ToUpper() = "ELEMENT" Then
                            ' Element recorders take the same token-3 path; 'recorder Element
                            ' -file F.out -time -eleRange 1 5 force' gives range 1 to 5, HasTime
                            ' and Entity forces, and Dofs stays empty.
                            Dim tmpRec As New Recorder()
                            tmpRec.Kind = "element"
                            tmpRec.Path = partition(3)

                            Dim marker As Integer = 0
                            'get elerange
                            For k = 0 To partition.Length - 1
                                ' RangeStart and RangeEnd are the first and last element id, both
                                ' inclusive.
                                If partition(k).ToLower = "-elerange" Then
                                    marker = k
                                    tmpRec.RangeStart = CInt(partition(k + 1))
                                    tmpRec.RangeEnd = CInt(partition(k + 2))
                                    Exit For
                                End If
                            Next

                            'get  optionals     

                            For k = 0 To partition.Length - 1
                                If partition(k).ToLower = "-time" Then
                                    tmpRec.HasTime = True
                                ElseIf partition(k).ToLower = "-ele" Then
                                    ' The ids run up to the response word, the last token.
                                    For m = 1 To partition.Length - k - 2
                                        tmpRec.Ids.Add(partition(k + m))
                                    Next
                                End If
                            Next

                            'get dataentity
                            If partition(partition.Length - 1).ToLower = "force" Then
                                tmpRec.Entity = "forces"
                            Else
                                tmpRec.Entity = "unk"
                            End If

                            Recorders.Add(tmpRec.Path, tmpRec)
                        End If
                    End If

                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds one ';'-terminated column label per requested dof, matching the data columns of one
    ''' node. Displacements, accelerations and eigenvectors give X, Y, Z, RX, RY, RZ, reactions give
    ''' PX, PY, PZ, MX, MY, MZ, and any other entity an empty cell per dof. With dofCount 6,
    ''' reactions and dofs {1, 2, 6} the result is 'PX;PY;MZ;'.
    ''' </summary>
    Public Function FormatDofComponents(dofCount As Integer, entity As String, dofs As List(Of Long)) As String
        Dim result As String = ""
        ' In a six-dof model dofs 1 to 5 are matched one by one, and any other value, 0 included,
        ' takes the last branch and is labelled as the Z rotation.
        If dofCount = 6 Then
            'model is 3D
            For Each dof As Integer In dofs
                If dof = 1 Then 'X
                    If entity = "displacements" Then
                        result = result + "X;"
                    ElseIf entity = "accelerations" Then
                        result = result + "X;"
                    ElseIf entity = "eigenvectors" Then
                        result = result + "X;"
                    ElseIf entity = "reactions" Then
                        result = result + "PX;"
                    Else
                        result = result + ";"
                    End If
                ElseIf dof = 2 Then 'Y
                    If entity = "displacements" Then
                        result = result + "Y;"
                    ElseIf entity = "accelerations" Then
                        result = result + "Y;"
                    ElseIf entity = "eigenvectors" Then
                        result = result + "Y;"
                    ElseIf entity = "reactions" Then
                        result = result + "PY;"
                    Else
                        result = result + ";"
                    End If
                ElseIf dof = 3 Then 'Z
                    If entity = "displacements" Then
                        result = result + "Z;"
                    ElseIf entity = "accelerations" Then
                        result = result + "Z;"
                    ElseIf entity = "eigenvectors" Then
                        result = result + "Z;"
                    ElseIf entity = "reactions" Then
                        result = result + "PZ;"
                    Else
                        result = result + ";"
                    End If
                ElseIf dof = 4 Then 'X rot
                    If entity = "displacements" Then
                        result = result + "RX;"
                    ElseIf entity = "accelerations" Then
                        result = result + "RX;"
                    ElseIf entity = "eigenvectors" Then
                        result = result + "RX;"
                    ElseIf entity = "reactions" Then
                        result = result + "MX;"
                    Else
                        result = result + ";"
                    End If
                ElseIf dof = 5 Then 'Y rot
                    If entity = "displacements" Then
                        result = result + "RY;"
                    ElseIf entity = "accelerations" Then
                        result = result + "RY;"
                    ElseIf entity = "eigenvectors" Then
                        result = result + "RY;"
                    ElseIf entity = "reactions" Then
                        result = result + "MY;"
                    Else
                        result = result + ";"
                    End If
                Else 'Z rot
                    If entity = "displacements" Then
                        result = result + "RZ;"
                    ElseIf entity = "accelerations" Then
                        result = result + "RZ;"
                    ElseIf entity = "eigenvectors" Then
                        result = result + "RZ;"
                    ElseIf entity = "reactions" Then
                        result = result + "MZ;"
                    Else
                        result = result + ";"
                    End If
                End If
            Next

        ElseIf dofCount = 3 Then
            'model is 2D
            For Each dof As Integer In dofs
                ' In a three-dof model dof 3 is the in-plane rotation, labelled RZ or MZ; values
                ' other than 1, 2 and 3 add no label.
                If dof = 1 Then 'X
                    If entity = "displacements" Then
                        result = result + "X;"
                    ElseIf entity = "accelerations" Then
                        result = result + "X;"
                    ElseIf entity = "eigenvectors" Then
                        result = result + "X;"
                    ElseIf entity = "reactions" Then
                        result = result + "PX;"
                    Else
                        result = result + ";"
                    End If
                ElseIf dof = 2 Then 'Y
                    If entity = "displacements" Then
                        result = result + "Y;"
                    ElseIf entity = "accelerations" Then
                        result = result + "Y;"
                    ElseIf entity = "eigenvectors" Then
                        result = result + "Y;"
                    ElseIf entity = "reactions" Then
                        result = result + "PY;"
                    Else
                        result = result + ";"
                    End If
                ElseIf dof = 3 Then 'Z rot
                    If entity = "displacements" Then
                        result = result + "RZ;"
                    ElseIf entity = "accelerations" Then
                        result = result + "RZ;"
                    ElseIf entity = "eigenvectors" Then
                        result = result + "RZ;"
                    ElseIf entity = "reactions" Then
                        result = result + "MZ;"
                    Else
                        result = result + ";"
                    End If
                End If
            Next
        Else
            ' For any other dof count one label is written whatever the dofs list holds.
            If entity = "displacements" Then
                result = result + "X;"
            ElseIf entity = "accelerations" Then
                result = result + "X;"
            ElseIf entity = "eigenvectors" Then
                result = result + "X;"
            ElseIf entity = "reactions" Then
                result = result + "PX;"
            Else
                result = result + ";"
            End If

        End If

        Return result
    End Function

    ''' <summary>
    ''' Builds the two CSV header rows for one recorder: the first names each node or element once
    ''' and pads with ';' across its columns, the second labels every column, and both open with one
    ''' cell for the step column. An unknown name returns just a line break. A node recorder over 1
    ''' to 2 with Dofs 1, 2, 3 in a six-dof model gives 'Step;node 1;;;node 2;;;' over
    ''' ';X;Y;Z;X;Y;Z;'.
    ''' </summary>
    Public Function BuildRecorderHeader(recorderName As String) As String
        Dim header As String = ""
        Dim components As String = ""
        If Recorders.ContainsKey(recorderName) Then
            Dim rec As Recorder = Recorders(recorderName)
            header = "Step;"
            components = ";"
            Dim separators As String = ""
            Dim labels As String = ""

            If rec.Kind = "node" Then
                ' One separator per dof, so a node's name cell plus the empty cells after it span
                ' as many columns as its labels.
                For k = 1 To rec.Dofs.Count
                    separators = separators + ";"
                Next
                labels = FormatDofComponents(Settings.DofCount, rec.Entity, rec.Dofs)
                ' The range is inclusive, and ids absent from Nodes get no columns.
                For nodeId = rec.RangeStart To rec.RangeEnd
                    If Nodes.ContainsKey(nodeId) Then
                        header = header & rec.Kind & " " & nodeId & separators
                        components = components & labels
                    End If
                Next
            Else
                ' Elements are sized by node count: a two-node element gets one block per end
                ' node, a four-node element four blocks.
                For elemId = rec.RangeStart To rec.RangeEnd
                    If Elements.ContainsKey(elemId) Then
                        ' Six dofs give 12 columns per two-node element, labelled PX to MZ for
                        ' each end when the entity is forces; three dofs give 6 columns and any
                        ' other count 2.
                        If Elements(elemId).NodeIds.Count = 2 Then
                            If Settings.DofCount = 6 Then
                                separators = ";;;;;;"
                                If rec.Entity = "forces" Then
                                    labels = "PX;PY;PZ;MX;MY;MZ;"
                                Else
                                    labels = ";;;;;;"
                                End If
                                separators = separators & separators
                                labels = labels & labels

                            ElseIf Settings.DofCount = 3 Then
                                separators = ";;;"
                                If rec.Entity = "forces" Then
                                    labels = "PX;PY;MZ;"
                                Else
                                    labels = ";;;"
                                End If
                                separators = separators & separators
                                labels = labels & labels

                            Else
                                separators = ";"
                                If rec.Entity = "forces" Then
                                    labels = "P;"
                                Else
                                    labels = ";"
                                End If
                                separators = separators & separators
                                labels = labels & labels
                            End If
                        ElseIf Elements(elemId).NodeIds.Count = 4 Then
                            ' Four-node elements get 24 columns of six-label blocks regardless of
                            ' DofCount.
                            separators = ";;;;;;"
                            If rec.Entity = "forces" Then
                                labels = "PX;PY;PZ;MX;MY;MZ;"
                            Else
                                labels = ";;;;;;"
                            End If
                            separators = separators & separators & separators & separators
                            labels = labels & labels & labels & labels
                        End If
                        ' An element with neither two nor four nodes reuses the separators and
                        ' labels left by the previous element, or empty strings if none came
                        ' before.
                        header = header & rec.Kind & " " & elemId & separators
                        components = components & labels
                    End If

                Next

            End If

        End If
        Return header & vbNewLine & components

    End Function

    ''' <summary>
    ''' Attaches raw output lines to the first recorder whose lower-cased Path equals recorderName,
    ''' so a name containing capitals matches nothing; the list object itself is stored, so later
    ''' changes by the caller show in Lines, and without a match no recorder changes.
    ''' </summary>
    Public Sub AssignRecorderLines(recorderName As String, ByRef lines As List(Of String))
        For Each rec As Recorder In Recorders.Values
            If rec.Path.ToLower = recorderName Then
                rec.Lines = lines
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes fileName &amp; '.msh' in Gmsh 2.2 ASCII layout: nodes, elements, one $NodeData block
    ''' per output line of each recorder with dofs 1, 2 and 3, then optional extra data. Recorder
    ''' Lines must already be filled by ExportRecorderCsv or AssignRecorderLines. With elementType
    ''' Nothing the user is asked for an extra data file; otherwise a block marking the end nodes of
    ''' elements of that type is written.
    ''' </summary>
    Public Sub WriteMeshFile(fileName As String, Optional elementType As String = Nothing)
        If Settings.DofCount = 6 Then
            Using writer As New IO.StreamWriter(fileName & ".msh")

                Dim header As String
                'saves a line as string for usage
                Dim line As String

                'intro
                header = "$MeshFormat" + vbNewLine _
                    + "2.2 0 8" + vbNewLine _
                    + "$EndMeshFormat"
                ' '2.2 0 8' declares format version 2.2, ASCII content and 8-byte reals.
                writer.WriteLine(header)

                'nodes
                writer.WriteLine("$Nodes")
                ' The format needs the count before the node lines.
                writer.WriteLine(Nodes.Count)

                For Each nodeId As Integer In Nodes.Keys
                    If Settings.DofCount = 6 Then
                        ' The F format takes its number of decimals from the current culture, so
                        ' coordinates in the file are rounded.
                        writer.WriteLine(String.Format("{0} {1:F} {2:F} {3:F}", nodeId, Nodes(nodeId).X, Nodes(nodeId).Y, Nodes(nodeId).Z))
                    ElseIf Settings.DofCount = 3 Then
                        writer.WriteLine(String.Format("{0} {1:F} {2:F}", nodeId, Nodes(nodeId).X, Nodes(nodeId).Y))
                    Else
                        writer.WriteLine(String.Format("{0} {1:F}", nodeId, Nodes(nodeId).X))
                    End If
                Next
                writer.WriteLine("$EndNodes")
                writer.WriteLine("$Elements")
                writer.WriteLine(Elements.Count)

                For Each elemId As Integer In Elements.Keys
                    If Elements(elemId).ElementType = "elasticBeamColumn" Then
                        ' Line-type elements are written as format type 1, a two-node line, with
                        ' two tags, 0 and 1, then the node ids; {1:D} needs the ids to be
                        ' integers.
                        writer.WriteLine(String.Format("{0} 1 2 0 1 {1:D} {2:D}", elemId, Elements(elemId).NodeIds(0), Elements(elemId).NodeIds(1)))
                    ElseIf Elements(elemId).ElementType = "elasticTimoshenkoBeam" Then
                        writer.WriteLine(String.Format("{0} 1 2 0 1 {1:D} {2:D}", elemId, Elements(elemId).NodeIds(0), Elements(elemId).NodeIds(1)))
                    ElseIf Elements(elemId).ElementType = "forceBeamColumn" Then
                        writer.WriteLine(String.Format("{0} 1 2 0 1 {1:D} {2:D}", elemId, Elements(elemId).NodeIds(0), Elements(elemId).NodeIds(1)))
                    ElseIf Elements(elemId).ElementType = "dispBeamColumn" Then
                        writer.WriteLine(String.Format("{0} 1 2 0 1 {1:D} {2:D}", elemId, Elements(elemId).NodeIds(0), Elements(elemId).NodeIds(1)))
                    ElseIf Elements(elemId).ElementType = "rotSpring2Dir" Or Elements(elemId).ElementType = "woodspr" Then
                        writer.WriteLine(String.Format("{0} 1 2 0 1 {1:D} {2:D}", elemId, Elements(elemId).NodeIds(0), Elements(elemId).NodeIds(1)))
                    ElseIf Elements(elemId).ElementType = "ShellMITC4" Then
                        ' Shells are written as type 3, a four-node quadrangle, with the corners
                        ' in input order.
                        writer.WriteLine(String.Format("{0} 3 2 0 1 {1:D} {2:D} {3:D} {4:D}", elemId, Elements(elemId).NodeIds(0), Elements(elemId).NodeIds(1), Elements(elemId).NodeIds(2), Elements(elemId).NodeIds(3)))
                    End If
                Next
                writer.WriteLine("$EndElements")

                Dim c1, c2, c3, idx, valuesPerNode As Long


                For Each rec As Recorder In Recorders.Values
                    ' List.Find returns the matching value itself, or 0 when absent, so c1, c2 and
                    ' c3 are 1, 2 and 3 when present and 0 otherwise, serving as presence flags
                    ' and as column offsets.
                    c1 = rec.Dofs.Find(Function(value As Integer) value = 1)
                    c2 = rec.Dofs.Find(Function(value As Integer) value = 2)
                    c3 = rec.Dofs.Find(Function(value As Integer) value = 3)
                    ' The number of dofs a recorder writes sets the stride between nodes within
                    ' one output line.
                    valuesPerNode = rec.Dofs.Count
                    ' Recorders lacking any of dofs 1 to 3, which includes element recorders as
                    ' parsed since their Dofs stay empty, get no data and only a console message.
                    If c1 > 0 And c2 > 0 And c3 > 0 Then
                        ' Each output line is one time step and becomes its own $NodeData block,
                        ' with the step index i as its first integer tag.
                        For i As Integer = 0 To rec.Lines.Count - 1
                            line = rec.Lines.Item(i)

                            idx = 0

                            Dim partition() As String = line.Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)


                            writer.WriteLine("$NodeData")
                            If rec.Entity <> "eigenvectors" Then
                                ' The single string tag joins kind and entity without a space, as
                                ' in 'nodedisplacements'; eigenvector blocks add the mode, as in
                                ' 'nodeeigenvectorsMode : 2'.
                                writer.WriteLine(1 & vbCrLf & """" & rec.Kind & rec.Entity & """")
                            Else
                                writer.WriteLine(1 & vbCrLf & """" & rec.Kind & rec.Entity & "Mode : " & rec.Mode & """")
                            End If

                            ' The first column of the line becomes the block's single real tag.
                            writer.WriteLine(1 & vbCrLf & partition(0))

                            ' The node count has to precede the values, so nodes present in the
                            ' range are counted in a separate pass first.
                            For nodeId As Integer = rec.RangeStart To rec.RangeEnd
                                If Nodes.ContainsKey(nodeId) Then idx += 1
                            Next

                            ' Three integer tags follow: the step index, 3 components per node and
                            ' the number of node lines.
                            writer.WriteLine(3 & vbCrLf & i & vbCrLf & 3 & vbCrLf & idx)

                            idx = 0
                            For nodeId As Integer = rec.RangeStart To rec.RangeEnd
                                If Nodes.ContainsKey(nodeId) Then
                                    ' Column 0 of each output line is the time, followed by
                                    ' valuesPerNode values per node in Dofs order, so dof d of the
                                    ' idx-th node sits at column idx * valuesPerNode + d. With
                                    ' valuesPerNode = 6, the second node's X, Y and Z are columns 7,
                                    ' 8 and 9. This holds only while Dofs begins 1, 2, 3.
                                    writer.WriteLine(nodeId & " " _
                                                & partition(idx * valuesPerNode + c1) & " " _
                                                & partition(idx * valuesPerNode + c2) & " " _
                                                & partition(idx * valuesPerNode + c3))
                                    idx += 1
                                End If
                            Next

                            writer.WriteLine("$EndNodeData")
                        Next
                    Else
                        Console.WriteLine("Necessary dofs not found in " & rec.Path)
                    End If
                Next

                'check if there is an additional data file
                If elementType Is Nothing Then

                    ' Only y, n, Y or N end this prompt; other answers ask again.
                    Do
                        Console.WriteLine("Load additional info? y/n")
                        line = Console.ReadLine()
                    Loop Until line = "n" Or line = "y" Or line = "N" Or line = "Y"
                    If line = "y" Or line = "Y" Then
                        'try to read it
                        Console.Write("input file name: ")
                        line = Console.ReadLine
                        ' The extra file holds a header line, a kind word followed by element ids,
                        ' then one row per step: a leading value used as the real tag and one
                        ' value per header id.
                        If File.Exists(line) Then
                            Dim extraLines As List(Of String) = New List(Of String)

                            ' The header is read apart before the remaining rows are collected,
                            ' and the reader is closed before any of them is written.
                            Dim sr As New System.IO.StreamReader(line)
                            ' test that there is a line to read
                            If sr.Peek <> -1 Then
                                Dim headerLine As String = sr.ReadLine
                                Dim dataLine As String
                                Do While sr.Peek <> -1
                                    extraLines.Add(sr.ReadLine())
                                Loop
                                sr.Close()

                                'for each line check which node or element
                                Dim ids() As String = headerLine.Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                                Dim id As Integer
                                ' Header ids present in Elements are counted first because the
                                ' entry count precedes the values; a non-numeric id makes CInt
                                ' throw.
                                Dim known As Integer = ids.Skip(1).Count(Function(value As String) Elements.ContainsKey(CInt(value)))
                                ' With elements 5 and 7 present, header 'node 5 7' and row '0.5
                                ' 1.5 2.5' give 4 entries, both end nodes of element 5 with 1.5
                                ' and of element 7 with 2.5; under 'element 5 7' the same row
                                ' gives '5 1.5' and '7 2.5'.
                                For row = 0 To extraLines.Count - 1
                                    If ids(0) = "node" Then
                                        writer.WriteLine("$NodeData")
                                    Else
                                        writer.WriteLine("$ElementData")
                                    End If
                                    dataLine = extraLines(row)
                                    Dim values() As String = dataLine.Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                                    ' Each row gets one string tag, its first value as the real
                                    ' tag, and three integer tags: row index, 1 component and the
                                    ' entry count.
                                    writer.WriteLine(1 & vbCrLf & """Additional Info""")
                                    writer.WriteLine(1 & vbCrLf & values(0))
                                    If ids(0) = "node" Then
                                        writer.WriteLine(3 & vbCrLf & row & vbCrLf & 1 & vbCrLf & 2 * known)
                                    Else
                                        writer.WriteLine(3 & vbCrLf & row & vbCrLf & 1 & vbCrLf & known)
                                    End If
                                    For col = 1 To ids.Length - 1
                                        ' Ids are looked up as elements even under a "node" header.
                                        ' Each value is then written to both end nodes of that
                                        ' element, which is why 2 * known entries are declared. Ids
                                        ' that are not in Elements are skipped and not counted.
                                        id = ids(col)
                                        If Elements.ContainsKey(id) Then
                                            If ids(0) = "node" Then
                                                writer.WriteLine(Elements(id).NodeIds(0) & " " & values(col))
                                                writer.WriteLine(Elements(id).NodeIds(1) & " " & values(col))
                                            Else
                                                writer.WriteLine(id & " " & values(col))
                                            End If

                                        End If
                                    Next
                                    If ids(0) = "node" Then
                                        writer.WriteLine("$EndNodeData")
                                    Else
                                        writer.WriteLine("$EndElementData")
                                    End If
                                Next

                            Else
                                ' A file without lines closes the reader and writes no extra
                                ' block.
                                sr.Close()
                                Console.WriteLine("Error reading the file. Empty file maybe?")
                            End If

                        Else
                            Console.WriteLine("file does not exists.")
                        End If
                    End If
                Else
                    ' Marker block: the first node of each matching element gets value 1 and the
                    ' second value 2, and a node shared by several such elements is listed once
                    ' per element.
                    writer.WriteLine("$NodeData")
                    writer.WriteLine(1 & vbCrLf & """Additional Info""")
                    writer.WriteLine(1 & vbCrLf & "0")
                    ' Matching elements are counted first because the entry count precedes the
                    ' values.
                    Dim count As Integer = 0
                    For Each elem As Element In Elements.Values
                        If elem.ElementType = elementType Then count += 1
                    Next
                    writer.WriteLine(3 & vbCrLf & "0" & vbCrLf & 1 & vbCrLf & 2 * count)
                    For Each elem As Element In Elements.Values
                        If elem.ElementType = elementType Then
                            writer.WriteLine(elem.NodeIds(0) & " " & 1)
                            writer.WriteLine(elem.NodeIds(1) & " " & 2)
                        End If
                    Next
                    writer.WriteLine("$EndNodeData")
                End If

                Console.WriteLine("Done.")
                'clean up
            End Using
        Else
            ' Models with another dof count get no file at all.
            Console.WriteLine("dof number not supported")
        End If

    End Sub

    ''' <summary>
    ''' Prints each recorder with a 1-based position, its path, id range and entity, and returns the
    ''' recorder count, 0 when the table is empty.
    ''' </summary>
    Public Function ListRecorders() As Long
        If Not Recorders.Count = 0 Then
            Dim index As Long = 0
            For Each rec As Recorder In Recorders.Values
                index += 1
                Console.WriteLine(String.Format("Recorder {0}: {1} {2}-{3} {4}", index, rec.Path, rec.RangeStart, rec.RangeEnd, rec.Entity))
            Next
        Else
            Console.WriteLine("No recorders found!")
        End If
        Return Recorders.Count
    End Function

    ''' <summary>
    ''' Builds recorders from console answers until the user answers n. A node recorder gets a path
    ''' from its type, such as 'NodeDisplacements.out', a range and six dofs; an element recorder
    ''' uses 'ElementForces.out' and the forces entity. Non-numeric mode or range answers throw, and
    ''' a path already in Recorders throws on Add, so a second element recorder ends the loop with
    ''' an exception.
    ''' </summary>
    Public Sub AddRecordersInteractively()
        Dim again As Boolean = True
        Dim answer As String

        Do
            Dim rec As New Recorder
            Console.WriteLine("New recorder: Entity? 1-node 2-element")
            answer = Console.ReadLine
            ' Answers other than 1 or 2 add no recorder and go on to the prompt below.
            If answer = "1" Then 'node recorders
                rec.Path = "Node"
                rec.Kind = "node"
                Console.WriteLine("Node Recorder: Type? 1-displ 2-accel 3-reactions 4-eigenv")
                answer = Console.ReadLine
                If answer = "1" Then
                    rec.Path = rec.Path & "Displacements.out"
                    rec.Entity = "displacements"
                ElseIf answer = "2" Then
                    rec.Path = rec.Path & "Accelerations.out"
                    rec.Entity = "accelerations"
                ElseIf answer = "3" Then
                    rec.Path = rec.Path & "Reactions.out"
                    rec.Entity = "reactions"
                ElseIf answer = "4" Then
                    rec.Entity = "eigenvectors"
                    Console.WriteLine("NodeEigenvector Recorder: Mode?")
                    ' The answer is converted to Long implicitly, so non-numeric text throws; mode
                    ' 2 gives 'NodeEigenvectors002.out', since D3 pads to three digits.
                    Dim mode As Long = Console.ReadLine
                    rec.Mode = mode
                    rec.Path = rec.Path & String.Format("Eigenvectors{0:D3}.out", mode)
                Else
                    ' An unknown type jumps to the continue prompt, dropping this recorder.
                    GoTo askAgain
                End If
                Console.WriteLine("Node Recorder: start?")
                ' Range answers are converted implicitly, and the range is read inclusively by
                ' BuildRecorderHeader and WriteMeshFile.
                rec.RangeStart = Console.ReadLine
                Console.WriteLine("Node Recorder: end?")
                rec.RangeEnd = Console.ReadLine

                ' Dofs 1 to 6 are listed, so WriteMeshFile finds dofs 1 to 3 and steps six values
                ' per node.
                rec.Dofs.AddRange({1, 2, 3, 4, 5, 6})
                Recorders.Add(rec.Path, rec)

            ElseIf answer = "2" Then 'elem recorders
                rec.Path = "ElementForces.out"
                rec.Kind = "element"
                rec.Entity = "forces"
                Console.WriteLine("ElementForces Recorder: start?")
                rec.RangeStart = Console.ReadLine
                Console.WriteLine("ElementForces Recorder: end?")
                rec.RangeEnd = Console.ReadLine

                Recorders.Add(rec.Path, rec)
            End If

askAgain:
            Do
                Console.WriteLine("add another record? y/n")
                answer = Console.ReadLine
            Loop Until answer = "n" Or answer = "y" Or answer = "N" Or answer = "Y"
            ' Only n or N stops the loop; y or Y builds another recorder.
            If answer = "n" Or answer = "N" Then again = False

        Loop While again
    End Sub

    ''' <summary>
    ''' For each recorder, reads its output file and keeps the raw lines in Lines, which
    ''' WriteMeshFile reads. Then writes path &amp; ".csv" with the header and each line's
    ''' whitespace-separated values joined by ';'. A missing output file throws and stops the
    ''' remaining recorders.
    ''' </summary>
    Public Sub ExportRecorderCsv()
        Dim text As String

        For Each rec As Recorder In Recorders.Values
            Dim lines As New List(Of String)
            ' The path is opened as given, so a bare file name is looked for in the current
            ' directory.
            Dim reader As New IO.StreamReader(rec.Path)
            While reader.Peek() <> -1
                lines.Add(reader.ReadLine())
            End While
            reader.Close()
            rec.Lines = lines

            ' The header is looked up under the recorder's own key, so the lookup finds this
            ' recorder.
            text = BuildRecorderHeader(rec.Path)
            Dim writer As New IO.StreamWriter(rec.Path & ".csv")
            writer.WriteLine(text)

            ' Each value is followed by ';', so '0.1 0.002 -0.001' becomes '0.1;0.002;-0.001;' and
            ' the first value lands under the Step cell.
            For Each rawLine As String In lines
                text = ""
                Dim parts = rawLine.Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)

                For Each part In parts
                    text = text + part + ";"
                Next
                writer.WriteLine(text)
            Next

            writer.Close()
        Next
    End Sub

End Class
