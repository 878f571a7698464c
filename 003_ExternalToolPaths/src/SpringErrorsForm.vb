Public Class SpringErrorsForm
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub springErrors_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        errt.Rows.Clear()
        errt.Columns.Clear()

        errt.Columns.Add("Shift", "Shift")
        errt.Columns.Add("Type", "Type")
        errt.Columns.Add("Side", "Side")
        errt.Columns.Add("Node1", "Node1")
        errt.Columns.Add("Node2", "Node2")
        errt.Columns.Add("ToWall", "ToWall")

        If My.Forms.Form1.ak.Count <= 0 Then Exit Sub

        For i As Integer = 0 To My.Forms.Form1.ak.Count - 1
            errt.Rows.Add(My.Forms.Form1.t.Rows(My.Forms.Form1.ak(i))(0), My.Forms.Form1.t.Rows(My.Forms.Form1.ak(i))(1), My.Forms.Form1.t.Rows(My.Forms.Form1.ak(i))(2), My.Forms.Form1.t.Rows(My.Forms.Form1.ak(i))(3), My.Forms.Form1.t.Rows(My.Forms.Form1.ak(i))(4), My.Forms.Form1.t.Rows(My.Forms.Form1.ak(i))(5))
            errt.Rows(errt.Rows.Count - 1).Tag = i
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For i As Integer = 0 To errt.SelectedRows.Count - 1
            ' Each grid row keeps its position in ak as its Tag, which sorting the grid keeps.
            Dim line As Integer = errt.SelectedRows(i).Tag
            ' Type must split into at least two non-empty parts on backslashes. For "A\B", st(1)
            ' is "B", which keys aj, and the result is aj("B") & "\B".
            Dim st() As String = My.Forms.Form1.t.Rows(My.Forms.Form1.ak(line))("Type").ToString.Split("\".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
            Dim sst As String = CStr(My.Forms.Form1.aj(st(1))) & "\" & st(1)
            My.Forms.Form1.t.Rows(My.Forms.Form1.ak(line))(1) = sst
            errt.SelectedRows(i).Cells("Type").Value = sst
            For c As Integer = 0 To errt.Columns.Count - 1
                errt.SelectedRows(i).Cells(c).Style.BackColor = Color.Green
            Next
        Next
        ' Clearing the selection makes the green rows visible, since the selection colour would
        ' otherwise cover them.
        errt.ClearSelection()
        errt.CurrentCell = Nothing
    End Sub
End Class
