' The rest of BomRepository: reading a BOM row's value by column name, listing a drawing's saved
' parts, and writing a parts grid to a CSV file that Excel opens.
Imports TorviVel.TorviVel

Partial Public Class BomRepository

    ''' <summary>
    ''' ItemNumber comes from the row itself; any other column from the user defined property of
    ''' that name on the row's component, or "" when it has none.
    ''' </summary>
    Private Function GetBomValue(row As Inventor.BOMRow, name As String) As String
        If name = "ItemNumber" Then Return row.ItemNumber
        Return row.ComponentDefinitions.Item(1).GetProperty(CustomFieldCategory, name, "")
    End Function

    Public Async Function GetDrawingPartsList(drawingId As Integer) As Task(Of List(Of AddinSearchPartResult))
        Return Await New DataRepository().SearchPartsAsync(JobNo, drawingId)
    End Function

    ''' <summary>
    ''' Writes the grid's rows, one quoted cell per column, to Bom_[jobNo].csv in the temp folder and
    ''' opens it.
    ''' </summary>
    Public Async Function ExportBomToExcel(grid As DataGridView, jobNo As Integer) As Task
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), $"Bom_{jobNo}.csv")
        Dim lines = From r As DataGridViewRow In grid.Rows
                    Select String.Join(",", From c As DataGridViewCell In r.Cells Select $"""{c.Value}""")
        Await Task.Run(Sub() IO.File.WriteAllLines(path, lines.ToList()))
        Process.Start(path)
    End Function

End Class
