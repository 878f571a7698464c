''' <summary>
''' Lists the SpringTable rows whose indices Form1 keeps in WrongGroupRows, and lets the user
''' rewrite the Type of chosen rows. On load it rebuilds a six-column grid from the first six cells
''' of each listed row and tags each grid row with its position in WrongGroupRows. Button1 uses that
''' tag to find the source row, writes the corrected Type to both SpringTable and the grid, and
''' colours the row green. Form1's WrongGroupRows, SpringTable and SpringGroups must be filled
''' before this form loads.
''' </summary>
Public Class SpringErrorsForm
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub springErrors_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each load rebuilds the grid, so reopening the form never duplicates rows or columns.
        errt.Rows.Clear()
        errt.Columns.Clear()

        errt.Columns.Add("Shift", "Shift")
        errt.Columns.Add("Type", "Type")
        errt.Columns.Add("Side", "Side")
        errt.Columns.Add("Node1", "Node1")
        errt.Columns.Add("Node2", "Node2")
        errt.Columns.Add("ToWall", "ToWall")

        ' With no flagged rows, the grid shows only headers.
        If My.Forms.Form1.WrongGroupRows.Count <= 0 Then Exit Sub

        For i As Integer = 0 To My.Forms.Form1.WrongGroupRows.Count - 1
            ' Source cells 0 to 5 fill the columns in the order they were added.
            errt.Rows.Add(My.Forms.Form1.SpringTable.Rows(My.Forms.Form1.WrongGroupRows(i))(0), My.Forms.Form1.SpringTable.Rows(My.Forms.Form1.WrongGroupRows(i))(1), My.Forms.Form1.SpringTable.Rows(My.Forms.Form1.WrongGroupRows(i))(2), My.Forms.Form1.SpringTable.Rows(My.Forms.Form1.WrongGroupRows(i))(3), My.Forms.Form1.SpringTable.Rows(My.Forms.Form1.WrongGroupRows(i))(4), My.Forms.Form1.SpringTable.Rows(My.Forms.Form1.WrongGroupRows(i))(5))
            errt.Rows(errt.Rows.Count - 1).Tag = i
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For i As Integer = 0 To errt.SelectedRows.Count - 1
            ' Each grid row keeps its position in WrongGroupRows as its Tag, which sorting the grid
            ' keeps.
            Dim position As Integer = errt.SelectedRows(i).Tag
            ' Type must split into at least two non-empty parts on backslashes. For "A\B", parts(1)
            ' is "B", which keys SpringGroups, and the result is SpringGroups("B") & "\B".
            Dim parts() As String = My.Forms.Form1.SpringTable.Rows(My.Forms.Form1.WrongGroupRows(position))("Type").ToString.Split("\".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
            Dim corrected As String = My.Forms.Form1.SpringGroups(parts(1)) & "\" & parts(1)
            ' The source row is updated first, so the correction stays after the form closes.
            My.Forms.Form1.SpringTable.Rows(My.Forms.Form1.WrongGroupRows(position))(1) = corrected
            errt.SelectedRows(i).Cells("Type").Value = corrected
            For c As Integer = 0 To errt.Columns.Count - 1
                errt.SelectedRows(i).Cells(c).Style.BackColor = Color.Green
            Next
        Next
        ' Clearing the selection and current cell lets the green colouring show instead of the
        ' selection highlight.
        errt.ClearSelection()
        errt.CurrentCell = Nothing
    End Sub
End Class
