' Edits a table of two-node spring element declarations and writes them out as keyword blocks.
' Picking a spring kind in sprtype fills the entry fields with that kind's preset number,
' element-set tag, property and state-variable counts, and a DOF sequence. ConvertDirection
' derives that sequence from the plane chosen in planesel, and changing the plane re-runs the same
' handler so the sequence stays current. The add button copies these fields into a new row of
' dectab. The grid can be saved to and reloaded from a semicolon-separated text file whose field
' order matches the grid's column order. The write button turns every row into a declaration
' block, with the coordinate count inferred from the length of the DOF sequence.
Partial Public Class DeclarationForm
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here. The load handler adds these names to sprtype in declaration order, so
    ''' each member's value equals its item index, and the selection handler compares SelectedIndex
    ''' against it directly. Reordering or inserting members shifts every preset onto a different
    ''' list entry.
    ''' </summary>
    Enum SpringKind
        SingleScrew
        ReservedSlot1
        SingleHoldDown
        SingleAngleBracket
        CompositeScrew
        CompositeHoldDown
        CompositeAngleBracket
        ReservedSlot7
        DiagonalLightFrame
        LumpedContact
        LinearSpring
        ReservedSlot11
    End Enum

    ''' <summary>
    ''' The "directions" of the spring
    ''' </summary>
    ''' <param name="direction">Directions in format RXZ (xz-plane)</param>
    ''' <param name="advanced">Decides if it is a 2 DOF (normal) or 3 DOF (advanced) spring</param>
    ''' <returns>A string of the directions of the spring</returns>
    Public Function ConvertDirection(ByVal direction As String, Optional ByVal advanced As Boolean = False) As String
        Dim out As String = ""
        direction = direction.Trim()
        If advanced = False Then

            ' In the 2 DOF path a multi-character input must start with R, so "XZ" returns "err".
            ' Single letters skip this check.
            If direction.Length > 1 And direction.Substring(0, 1) <> "R" Then
                'lead "R" eller lengd < 2
                Return "err"
            End If

            ' Each test is an exact, independent match. Input that passes the check above but
            ' matches none of them, such as "R" or "RW", returns an empty string. For example " RY
            ' " trims to "RY" and gives "5".
            If direction = "X" Then
                out = "1"
            End If
            If direction = "Y" Then
                out = "2"
            End If
            If direction = "Z" Then
                out = "3"
            End If
            If direction = "RX" Then
                out = "4"
            End If
            If direction = "RY" Then
                out = "5"
            End If
            If direction = "RZ" Then
                out = "6"
            End If
            Return out
        Else

            ' The 3 DOF path accepts only the three plane names and lists three DOF numbers, for
            ' example "YZ" gives "3,1,2". Any other input, including a single letter such as "X",
            ' gives "err".
            If direction = "XZ" Then
                out = "3,2,1"
            ElseIf direction = "YZ" Then
                out = "3,1,2"
            ElseIf direction = "XY" Then
                out = "2,3,1"
            Else
                out = "err"
            End If

            Return out
        End If
    End Function

    Private Sub sprtype_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles sprtype.SelectedIndexChanged
        ' Reset first because only SingleScrew sets a nonzero IntProps. Without this, a 1 would
        ' carry over to the next type picked.
        intpropsnum.Value = 0
        ' Every branch sets the same fields. The single kinds use the 2 DOF conversion and expect
        ' a single-axis plane entry. The composite, slot 7, slot 11, contact and linear kinds use
        ' the 3 DOF conversion and expect a two-letter plane. A mismatch puts "err" in dofs, which
        ' the add button rejects. With no selection (index -1) no branch runs.
        If sprtype.SelectedIndex = SpringKind.SingleScrew Then
            unum.Text = "100"
            elsette.Text = "scr"
            propsnum.Value = 12
            svarsnum.Value = 12
            intpropsnum.Value = 1
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), False)
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.ReservedSlot1 Then
            unum.Text = "200"
            elsette.Text = "scr"
            propsnum.Value = 16
            svarsnum.Value = 23
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), False)
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.SingleHoldDown Then
            unum.Text = "400"
            elsette.Text = "hd"
            propsnum.Value = 20
            svarsnum.Value = 22
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), False)
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.SingleAngleBracket Then
            unum.Text = "800"
            elsette.Text = "ang"
            propsnum.Value = 18
            svarsnum.Value = 23
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), False)
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.ReservedSlot11 Then
            unum.Text = "8000"
            elsette.Text = "scr"
            propsnum.Value = 37
            svarsnum.Value = 53
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), True)
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.CompositeScrew Then
            unum.Text = "1000"
            elsette.Text = "scr"
            propsnum.Value = 37
            svarsnum.Value = 53
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), True)
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.CompositeAngleBracket Then
            unum.Text = "3000"
            elsette.Text = "ang"
            propsnum.Value = 44
            svarsnum.Value = 52
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), True)
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.ReservedSlot7 Then
            unum.Text = "4000"
            elsette.Text = "xrad"
            propsnum.Value = 44
            svarsnum.Value = 52
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), True)
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.CompositeHoldDown Then
            unum.Text = "2000"
            elsette.Text = "gap"
            propsnum.Value = 44
            svarsnum.Value = 52
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), True)
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.DiagonalLightFrame Then
            unum.Text = "5000"
            elsette.Text = "diag"
            propsnum.Value = 20
            svarsnum.Value = 35
            ' DiagonalLightFrame ignores the plane selection and uses this fixed sequence.
            dofs.Text = "1,3"
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.LumpedContact Then
            unum.Text = "6000"
            elsette.Text = "cont"
            propsnum.Value = 4
            svarsnum.Value = 34
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), True)
            notet.Text = sprtype.SelectedItem.ToString
        ElseIf sprtype.SelectedIndex = SpringKind.LinearSpring Then
            unum.Text = "7000"
            elsette.Text = "lin"
            propsnum.Value = 3
            svarsnum.Value = 14
            dofs.Text = ConvertDirection(CType(planesel.SelectedItem, String), True)
            notet.Text = sprtype.SelectedItem.ToString
        End If
    End Sub


    Private Sub closeButt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles closeButt.Click
        Me.Close()
    End Sub

    Private Sub addButt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles addButt.Click
        ' Only the literal "err" is blocked, so an empty DOF sequence from the 2 DOF conversion is
        ' still added. Values are passed in the column order that the save, open and write
        ' handlers rely on.
        If dofs.Text = "err" Then MsgBox("Error in spring direction settings") : Exit Sub
        dectab.Rows.Add(unum.Text, elsette.Text, propsnum.Value, svarsnum.Value, dofs.Text, notet.Text, intpropsnum.Value)
    End Sub

    Private Sub delButt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles delButt.Click
        If dectab.SelectedRows.Count > 0 Then
            ' Only the first selected row is removed, even when several rows are selected.
            dectab.Rows.RemoveAt(dectab.SelectedRows(0).Index)
        End If
    End Sub

    Private Sub openButt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles openButt.Click
        ' Clearing FileName first means a cancelled dialog shows up as an empty name instead of
        ' reusing the previous path. The save and write handlers use the same pattern.
        opendec.FileName = ""
        opendec.ShowDialog()
        If opendec.FileName = "" Then Exit Sub
        ' The True argument lets the reader detect the encoding from a byte order mark. Loaded
        ' rows are appended after any rows already in the grid rather than replacing them.
        Dim SR As New IO.StreamReader(opendec.FileName, True)
        Do While SR.Peek <> -1
            Dim arr() As String
            ' Fields map to columns by position, in the order the save handler writes them:
            ' Unumber, Elset, Props, Svars, DOFseq, Note, IProps. The empty field after the last
            ' ";" is dropped, so a row gets no more values than there are columns.
            arr = SR.ReadLine.Split(";".ToCharArray)
            ' ReDim Preserve pads short lines with Nothing and cuts long ones, so Rows.Add always
            ' receives exactly one value per column.
            ReDim Preserve arr(dectab.ColumnCount - 1)
            dectab.Rows.Add(arr)
        Loop
        SR.Close()
    End Sub

    Private Sub saveButt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles saveButt.Click
        savedec.FileName = ""
        savedec.ShowDialog()
        If savedec.FileName = "" Then Exit Sub
        ' False overwrites an existing file instead of appending to it.
        Dim writer As New IO.StreamWriter(savedec.FileName, False)
        For row As Integer = 0 To dectab.Rows.Count - 1
            Dim line As String = ""
            For col As Integer = 0 To dectab.ColumnCount - 1
                ' Every field, including the last, is followed by ";", so a seven-column row
                ' yields seven separators. An empty cell concatenates as an empty string.
                line &= dectab.Rows(row).Cells(col).Value & ";"
            Next
            writer.WriteLine(line)
        Next
        writer.Close()
    End Sub

    Private Sub writebutt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles writebutt.Click
        writedec.FileName = ""
        writedec.ShowDialog()
        If writedec.FileName = "" Then Exit Sub
        ' Using closes the file even if writing a row throws.
        Using writer As New IO.StreamWriter(writedec.FileName, False)
            For row As Integer = 0 To dectab.Rows.Count - 1
                ' The coordinate count depends only on the length of the DOF text, not on its
                ' contents.
                Dim coordinates As String = "3"
                ' Worked numbers: "5" has one character and sets 1, "1,3" has three and sets 2.
                ' "3,2,1" has five characters and keeps 3.
                If dectab.Rows(row).Cells("DOFseq").Value.ToString.Length <= 3 Then coordinates = "2"
                If dectab.Rows(row).Cells("DOFseq").Value.ToString.Length <= 1 Then coordinates = "1"
                ' Each row becomes a four-line block: a ** comment line holding the note, the
                ' keyword line, the DOF sequence, and a closing ** line.
                writer.WriteLine("** " & dectab.Rows(row).Cells("Note").Value)
                ' With the SingleScrew defaults and direction "X" this gives: *USER
                ' ELEMENT,TYPE=U100,NODES=2,COORDINATES=1,PROPERTIES=12,IPROPERTIES=1,VARIABLES=12
                writer.WriteLine("*USER ELEMENT,TYPE=U" & dectab.Rows(row).Cells("Unumber").Value & ",NODES=2,COORDINATES=" & coordinates & ",PROPERTIES=" & dectab.Rows(row).Cells("Props").Value & ",IPROPERTIES=" & dectab.Rows(row).Cells("IProps").Value & ",VARIABLES=" & dectab.Rows(row).Cells("Svars").Value)
                writer.WriteLine(dectab.Rows(row).Cells("DOFseq").Value)
                writer.WriteLine("**")
            Next
        End Using

    End Sub

    Private Sub declaration_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Setting the plane index can raise planesel's handler, which re-runs the spring handler
        ' before sprtype is filled below.
        planesel.SelectedIndex = 0


        ' The list is cleared and refilled from the enum names so its order matches the SpringKind
        ' values.
        sprtype.Items.Clear()
        For Each n As String In [Enum].GetNames(GetType(SpringKind))
            sprtype.Items.Add(n)
        Next
    End Sub

    Private Sub planesel_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles planesel.SelectedIndexChanged
        ' Re-running the spring handler recomputes dofs for the new plane. It also resets every
        ' other field to the selected kind's presets, which discards manual edits.
        sprtype_SelectedIndexChanged(Me, EventArgs.Empty)
    End Sub
End Class
