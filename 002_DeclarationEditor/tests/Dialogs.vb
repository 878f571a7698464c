''' <summary>
''' Answers the next modal dialog from a timer, since ShowDialog blocks the test until it closes.
''' </summary>
Friend Module Dialogs
    ' Types fileName into the dialog when one is given, then clicks its button labelled answer.
    Public Sub Answer(answer As String, Optional fileName As String = Nothing)
        Dim timer As New Timer()
        timer.Interval = 100
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
                If dialog Is Nothing Then Return
                timer.Dispose()
                Dim controls As IEnumerable(Of Control) = dialog.Controls.Cast(Of Control)()
                If fileName IsNot Nothing Then
                    controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                End If
                controls.OfType(Of Button)().First(Function(b) b.Text = answer).PerformClick()
            End Sub
        timer.Start()
    End Sub
End Module
