''' <summary>
''' Copies columns i_ColStart to i_ColEnd cell by cell between two DataGrids bound to DataTables,
''' covering every destination row: rows past the origin's last row get 0, and extra origin rows are
''' ignored.
''' </summary>
Friend NotInheritable Class GridFunctions
    Friend Shared Sub Copy(ByVal i_ColStart As Integer, ByVal i_ColEnd As Integer, _
            ByVal dg_Origin As DataGrid, ByVal dg_Destination As DataGrid)
        ' Both grids must have a DataTable as DataSource, or CType throws.
        Dim dt_Origin As DataTable = CType(dg_Origin.DataSource, DataTable)
        Dim dt_Destination As DataTable = CType(dg_Destination.DataSource, DataTable)
        Dim i_Rows As Integer = dt_Origin.Rows.Count - 1
        Dim i_MaxRows As Integer = dt_Destination.Rows.Count - 1
        Dim i As Integer, j As Integer
        For i = 0 To i_MaxRows
            For j = i_ColStart To i_ColEnd
                If i > i_Rows Then
                    dg_Destination(i, j) = 0
                Else
                    dg_Destination(i, j) = dg_Origin(i, j)
                End If
            Next
        Next
        ' Mono's DataGrid does not repaint cells written through its indexer (Windows does).
        dg_Destination.Invalidate()
        Return
    End Sub
End Class
