Public Class DuplicatesForm
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub duplicates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DuplicateGrid.DataSource = Form1.MeshErrorTable
        Dim springCount As Integer = 0, notFoundCount As Integer = 0
        For i = 0 To DuplicateGrid.Rows.Count - 1
            ' Rows with "ND" in column 3 are not counted as springs.
            If DuplicateGrid.Rows(i).Cells(3).Value <> "ND" Then springCount += 1
            If DuplicateGrid.Rows(i).Cells(0).Value = "Not found" Then notFoundCount += 1
        Next
        numspr.Text = springCount
        nodenotf.Text = notFoundCount
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        For i = 0 To Form1.MeshErrorTable.Rows.Count - 1
            ' The status is read from MeshErrorTable itself, since a sorted grid no longer keeps
            ' its row order.
            If Form1.MeshErrorTable.Rows(i)(6).contains("Not found") Then
                For j = 0 To Form1.SpringTable.Rows.Count - 1
                    ' A SpringTable row matches when its first six columns equal those of
                    ' MeshErrorTable row i.
                    If Form1.MeshErrorTable.Rows(i)(0) = Form1.SpringTable.Rows(j)(0) And Form1.MeshErrorTable.Rows(i)(1) = Form1.SpringTable.Rows(j)(1) And Form1.MeshErrorTable.Rows(i)(2) = Form1.SpringTable.Rows(j)(2) And Form1.MeshErrorTable.Rows(i)(3) = Form1.SpringTable.Rows(j)(3) And Form1.MeshErrorTable.Rows(i)(4) = Form1.SpringTable.Rows(j)(4) And Form1.MeshErrorTable.Rows(i)(5) = Form1.SpringTable.Rows(j)(5) Then
                        Form1.SpringTable.Rows.RemoveAt(j)
                        ' Stop after the first match, so only one SpringTable row is removed for
                        ' each flagged row. The loop bound was fixed before RemoveAt shortened
                        ' SpringTable, so going on could index past its end.
                        Exit For
                    End If
                Next
            End If
        Next
        Me.Close()
        Form1.CheckSprings()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim d As DialogResult = MessageBox.Show("Are you sure? Overlapped springs can be correct.", "Be careful!", MessageBoxButtons.YesNo)
        ' Any answer but Yes leaves SpringTable unchanged.
        If d = DialogResult.Yes Then
            For i = 0 To Form1.MeshErrorTable.Rows.Count - 1
                If Form1.MeshErrorTable.Rows(i)(6).contains("duplWarn") Then
                    For j = 0 To Form1.SpringTable.Rows.Count - 1
                        If Form1.MeshErrorTable.Rows(i)(0) = Form1.SpringTable.Rows(j)(0) And Form1.MeshErrorTable.Rows(i)(1) = Form1.SpringTable.Rows(j)(1) And Form1.MeshErrorTable.Rows(i)(2) = Form1.SpringTable.Rows(j)(2) And Form1.MeshErrorTable.Rows(i)(3) = Form1.SpringTable.Rows(j)(3) And Form1.MeshErrorTable.Rows(i)(4) = Form1.SpringTable.Rows(j)(4) And Form1.MeshErrorTable.Rows(i)(5) = Form1.SpringTable.Rows(j)(5) Then
                            Form1.SpringTable.Rows.RemoveAt(j)
                            Exit For
                        End If
                    Next
                End If
            Next
            Me.Close()
            Form1.CheckSprings()
        End If
    End Sub

End Class
