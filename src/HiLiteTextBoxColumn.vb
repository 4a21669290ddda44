''' <summary>
''' Column style of the result columns, painted in light blue.
''' </summary>
Public Class HiLiteTextBoxColumn
    Inherits DataGridTextBoxColumn

    Public Sub New(ByVal dg As DataGrid)
        MyBase.New()
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
        MyBase.Paint(g, bounds, source, rowNum, Brushes.LightBlue, foreBrush, alignToRight)
    End Sub

End Class
