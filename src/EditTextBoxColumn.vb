''' <summary>
''' Column style of the editable grid columns. What is typed into the cell is written to the
''' bound table at once, not only when the cell is left, so Save (which reads the table) also
''' gets an edit that is still open, e.g. when the Save button is clicked straight after typing.
''' </summary>
Public Class EditTextBoxColumn
    Inherits DataGridTextBoxColumn

    ' The cell being edited and its value when the edit began, put back if the edit is
    ' cancelled (Esc).
    Private m_Source As CurrencyManager
    Private m_Row As Integer
    Private m_Restore As Object

    Public Sub New(ByVal dg As DataGrid)
        MyBase.New()
        AddHandler Me.TextBox.TextChanged, AddressOf TextBox_TextChanged
    End Sub

    Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
        m_Source = source
        m_Row = rowNum
        m_Restore = GetColumnValueAtRow(source, rowNum)
        MyBase.Edit(source, rowNum, bounds, [readOnly], displayText, cellIsVisible)
    End Sub

    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        If Not CType(Me.TextBox, DataGridTextBox).IsInEditOrNavigateMode Then
            SetColumnValueAtRow(m_Source, m_Row, m_Restore)
        End If
        MyBase.Abort(rowNum)
    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The text the grid puts in the box when a cell is entered (navigate mode) is the stored
        ' value already; only text the user types is written.
        If CType(Me.TextBox, DataGridTextBox).IsInEditOrNavigateMode OrElse m_Source Is Nothing Then Return
        Try
            SetColumnValueAtRow(m_Source, m_Row, Me.TextBox.Text)
        Catch ex As Exception
            ' Text that is not yet a value of the column's type (a lone "-" in a number column)
            ' is left to the grid, which commits or refuses it when the cell is left.
        End Try
    End Sub

End Class
