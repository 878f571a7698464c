''' <summary>
''' Reads an input script and the output files of its recorders, then writes a CSV file per
''' recorder and a mesh file named after the script.
''' </summary>
Module Program
    Sub Main(args As String())
        Dim scriptFile As String
        If args.Length > 0 Then
            scriptFile = args(0)
        Else
            Console.Write("input file name: ")
            scriptFile = Console.ReadLine()
        End If

        Dim model As New StructuralModel()
        model.ParseInputLines(New List(Of String)(IO.File.ReadAllLines(scriptFile)))
        If model.ListRecorders() = 0 Then model.AddRecordersInteractively()
        model.ExportRecorderCsv()
        model.WriteMeshFile(IO.Path.GetFileNameWithoutExtension(scriptFile))
    End Sub
End Module
