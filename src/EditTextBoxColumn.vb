''' <summary>
''' Column style of the editable grid columns. What is typed into the cell is written to the
''' bound table at once, not only when the cell is left, so Save (which reads the table) also
''' gets an edit that is still open, e.g. when the Save button is clicked straight after typing.
''' </summary>
Public Class EditTextBoxColumn
    Inherits DataGridTextBoxColumn

    Private m_Grid As DataGrid
    ' The cell's value when its edit began, put back if the edit is cancelled (Esc).
    Private m_Restore As Object

    Public Sub New(ByVal dg As DataGrid)
        MyBase.New()
        m_Grid = dg
        AddHandler Me.TextBox.TextChanged, AddressOf TextBox_TextChanged
    End Sub

    Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
        m_Restore = GetColumnValueAtRow(source, rowNum)
        Console.WriteLine("EDIT " & rowNum & " restore=" & Convert.ToString(m_Restore))
        MyBase.Edit(source, rowNum, bounds, [readOnly], displayText, cellIsVisible)
    End Sub

    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        Console.WriteLine("ABORT " & rowNum)
        SetColumnValueAtRow(CType(m_Grid.BindingContext(m_Grid.DataSource, m_Grid.DataMember), CurrencyManager), rowNum, m_Restore)
        MyBase.Abort(rowNum)
    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The text the grid puts in the box when a cell is entered (navigate mode) is the stored
        ' value already; only text the user types is written.
        If CType(Me.TextBox, DataGridTextBox).IsInEditOrNavigateMode Then Return
        If m_Grid.DataSource Is Nothing Then Return
        Try
            Dim cm As CurrencyManager = CType(m_Grid.BindingContext(m_Grid.DataSource, m_Grid.DataMember), CurrencyManager)
            SetColumnValueAtRow(cm, m_Grid.CurrentCell.RowNumber, Me.TextBox.Text)
        Catch ex As Exception
            ' Text that is not yet a value of the column's type (a lone "-" in a number column)
            ' is left to the grid, which commits or refuses it when the cell is left.
        End Try
    End Sub

End Class
