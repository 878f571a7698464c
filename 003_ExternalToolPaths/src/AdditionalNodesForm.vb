''' <summary>
''' Edits the extra node list kept in MeshState.Nodes through the nodes grid. Load fills the grid
''' from that list, and OK writes the grid back. Search works out one node on an edge of the wall
''' chosen in MeshState.Wall and keeps it in nod, along with nodnum, c1, c2 and d3. Add copy then
''' puts a renumbered copy of that node into the grid, so Search has to run first. Other buttons
''' delete a row or shade duplicate numbers, and the check box keeps the form on top.
''' </summary>
Public Class AdditionalNodesForm

    Private nodnum As Integer = 0 'number of selected node
    Dim c1, c2, d3 As Double 'coordinates of the node
    Dim nod As New MeshState.NodeRecord 'saved node for copy

    ''' <summary>
    ''' Rows with an empty Num are skipped; text rows such as header lines are loaded along with
    ''' their coordinate fields.
    ''' </summary>
    Private Sub anodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nside.SelectedIndex = 0
        Dim i As Integer
        If MeshState.Nodes.Count > 0 Then
            For i = 0 To MeshState.Nodes.Count - 1
                If MeshState.Nodes(i).Num <> "" Then
                    nodes.Rows.Add(MeshState.Nodes(i).Num, MeshState.Nodes(i).X, MeshState.Nodes(i).Y, MeshState.Nodes(i).Z)
                End If
            Next i
        Else
            ' With no saved nodes the grid starts with only a header line and no coordinates.
            nodes.Rows.Add("node,nset=base")
        End If
    End Sub
    'search button
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Index 0 means no wall is selected; the else branch then clears nod.Num so Add copy does
        ' nothing.
        If MeshState.Wall.Index <> 0 Then
            Dim pl, n, m As Integer
            Dim l1, l2 As Double
            Dim coor1, coor2 As Double
            pl = MeshState.Wall.Index
            n = MeshState.Wall.Divisions1
            m = MeshState.Wall.Divisions2
            l1 = MeshState.Wall.Length1
            l2 = MeshState.Wall.Length2
            ' coor1 and coor2 are the wall's in-plane origin axes, and d3 is its fixed
            ' out-of-plane coordinate.
            Select Case MeshState.Wall.Plane
                Case "XZ"
                    coor1 = MeshState.Wall.X
                    coor2 = MeshState.Wall.Z
                    d3 = MeshState.Wall.Y
                Case "YZ"
                    coor1 = MeshState.Wall.Y
                    coor2 = MeshState.Wall.Z
                    d3 = MeshState.Wall.X
                Case "XY"
                    coor1 = MeshState.Wall.X
                    coor2 = MeshState.Wall.Y
                    d3 = MeshState.Wall.Z
            End Select
            ' The wall's nodes are numbered from offset × index + 1, with n + 1 nodes in each row
            ' and m + 1 rows, and nshift is the step along the chosen edge. With offset 1000, wall
            ' 2, n = 4, m = 3: bottom with shift 2 gives 2003; top with shift 2 gives 2000 + 15 +
            ' 3 = 2018; left with shift 1 gives 2006; right with shift 1 gives 2010. CInt throws
            ' if the offset text is not a number.
            If nside.Text = "bottom" Then
                nodnum = CInt(CInt(My.Forms.Form1.offsetv.Text) * pl + (n + 1) * 0 + nshift.Value + 1)
                c1 = coor1 + (l1 / n) * nshift.Value
                c2 = coor2
            ElseIf nside.Text = "top" Then
                nodnum = CInt(CInt(My.Forms.Form1.offsetv.Text) * pl + (n + 1) * m + nshift.Value + 1)
                c1 = coor1 + (l1 / n) * nshift.Value
                c2 = coor2 + l2
            ElseIf nside.Text = "left" Then
                nodnum = CInt(CInt(My.Forms.Form1.offsetv.Text) * pl + (n + 1) * nshift.Value + 1)
                c1 = coor1
                c2 = coor2 + (l2 / m) * nshift.Value
            ElseIf nside.Text = "right" Then
                nodnum = CInt(CInt(My.Forms.Form1.offsetv.Text) * pl + (n + 1) * nshift.Value + n + 1)
                c1 = coor1 + l1
                c2 = coor2 + (l2 / m) * nshift.Value
            End If
            nod.Num = CStr(nodnum) 'save for copy
            ' Puts the in-plane and out-of-plane values back into X, Y, Z order. For XZ that is c1
            ' as X, d3 as Y and c2 as Z, shown as num_X_Y_Z.
            If MeshState.Wall.Plane = "XZ" Then
                coord.Text = nodnum & "_" & c1 & "_" & d3 & "_" & c2
                nod.Num = CStr(nodnum)
                nod.X = c1
                nod.Y = d3
                nod.Z = c2
            End If
            If MeshState.Wall.Plane = "YZ" Then
                coord.Text = nodnum & "_" & d3 & "_" & c1 & "_" & c2
                nod.Num = CStr(nodnum)
                nod.X = d3
                nod.Y = c1
                nod.Z = c2
            End If
            If MeshState.Wall.Plane = "XY" Then
                coord.Text = nodnum & "_" & c1 & "_" & c2 & "_" & d3
                nod.Num = CStr(nodnum)
                nod.X = c1
                nod.Y = c2
                nod.Z = d3
            End If
        Else
            nod.Num = ""
            coord.Text = "Select a wall in the Spring tab"
        End If
    End Sub
    'add copy button
    Private Sub AddCopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddCopyButton.Click
        ' Drops the offset × index base and adds index × 10 instead: 2004 with offset 1000 and
        ' wall 2 becomes 4 + 20 = 24. Without a node found by Search there is nothing to copy.
        If nod.Num = "" Then Exit Sub
        nodes.Rows.Add(CInt(nod.Num) - CInt(My.Forms.Form1.offsetv.Text) * MeshState.Wall.Index + MeshState.Wall.Index * 10, nod.X, nod.Y, nod.Z)
    End Sub
    Private Sub ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' With no rows in the grid the saved list is left empty.
        MeshState.Nodes.Clear()
        If nodes.Rows.Count > 0 Then
            For k As Integer = 0 To nodes.Rows.Count - 1
                Dim mynode As New MeshState.NodeRecord
                ' A non-numeric Num, such as a header line, is stored as text only. Its X, Y and Z
                ' keep their defaults and the coordinate cells are not read.
                If IsNumeric(nodes.Rows(k).Cells("Num").Value) = False Then
                    mynode.Num = CStr(nodes.Rows(k).Cells("Num").Value)
                Else
                    mynode.Num = CStr(nodes.Rows(k).Cells("Num").Value)
                    mynode.X = CDbl(nodes.Rows(k).Cells("X").Value)
                    mynode.Y = CDbl(nodes.Rows(k).Cells("Y").Value)
                    mynode.Z = CDbl(nodes.Rows(k).Cells("Z").Value)
                End If
                MeshState.Nodes.Add(mynode)
            Next k
        End If
        ' Closing here is what ends the form, after the list has been rebuilt.
        Me.Close()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If nodes.SelectedRows.Count > 0 Then
            ' Only the first selected row is removed, even when several are selected.
            nodes.Rows.RemoveAt(nodes.SelectedRows.Item(0).Index)
        End If
    End Sub

    'highlight duplicates
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Each numeric Num is checked against every other numeric row, so both rows of a matching
        ' pair turn gray. Text rows are ignored, and the loop never clears a color it set before.
        For i As Integer = 0 To nodes.Rows.Count - 1
            Dim row1 As String = CStr(nodes.Rows(i).Cells(0).Value)
            If IsNumeric(nodes.Rows(i).Cells(0).Value) = True Then
                For j As Integer = 0 To nodes.Rows.Count - 1
                    If (j <> i And IsNumeric(nodes.Rows(j).Cells(0).Value) = True) Then
                        If row1 = nodes.Rows(j).Cells(0).Value Then
                            nodes.Rows(j).DefaultCellStyle.BackColor = System.Drawing.Color.LightGray
                        End If
                    End If
                Next
            End If
        Next i
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' TopMost keeps the form above other windows while it is checked.
        If (CheckBox1.Checked = True) Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If
    End Sub
End Class
