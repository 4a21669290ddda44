''' <summary>
''' Column style of the risk category cutoff columns. The cell the population falls in is
''' marked in its text: a leading "*" in the risk results (dg_RiskResults_Highlight), painted in
''' the colour of the column's category (red critical, orange endangered, yellow vulnerable,
''' green low risk, by the column's MappingName C, E, V, LR), and "( )" round the current-N
''' range in the space and risk report, painted green. The text is shown as stored.
''' </summary>
Public Class RiskTextBoxColumn
    Inherits DataGridTextBoxColumn

    Public Sub New(ByVal dg As DataGrid)
        MyBase.New()
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
        Dim str_Text As String = Convert.ToString(GetColumnValueAtRow(source, rowNum))
        If str_Text.StartsWith("*") Then
            Select Case MappingName
                Case "C" : backBrush = Brushes.Red
                Case "E" : backBrush = Brushes.Orange
                Case "V" : backBrush = Brushes.Yellow
                Case "LR" : backBrush = Brushes.LimeGreen
            End Select
        ElseIf str_Text.StartsWith("(") And str_Text.EndsWith(")") Then
            backBrush = Brushes.LimeGreen
        End If
        MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
    End Sub

End Class
