' Stand-in for SoftwareFX's ChartFX chart control (Windows Forms), which no package registry serves.
' Written from how the ZooRisk forms and modelers use it: a line chart that holds the values they
' write (series by points) and draws one line per series, scaled to its axes, with the point
' labels under the x axis; only the members the project sets or calls.

Namespace SoftwareFX.ChartFX

    ''' <summary>
    ''' OpenData flags. Values opens the values for writing. The callers also pass two numbers:
    ''' 128 appends the opened points after the ones already there (point indexes written until
    ''' CloseData count from the first new point), and 512 starts every value of the opened size
    ''' empty (not drawn until written).
    ''' </summary>
    <Flags()> Public Enum COD
        Values = 1
    End Enum

    ''' <summary>
    ''' ClearData flags. Each of them leaves the chart empty: no series, values or point labels.
    ''' Axes, titles and the other settings stay.
    ''' </summary>
    <Flags()> Public Enum ClearDataFlag
        Data = 1
        Series = 2
        AllData = &H4000000
    End Enum

    ''' <summary>
    ''' Export formats: 4 (Bitmap) puts a picture of the chart on the clipboard.
    ''' </summary>
    Public Enum FileFormat
        Bitmap = 4
    End Enum

    Public Enum Gallery
        Lines
    End Enum

    Public Class AxisTitle
        Private ReadOnly m_Owner As Control
        Private m_Text As String = ""

        Friend Sub New(ByVal owner As Control)
            m_Owner = owner
        End Sub

        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal value As String)
                m_Text = value
                m_Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class LabelsFormat
        Private ReadOnly m_Owner As Control
        Private m_Decimals As Integer = -1

        Friend Sub New(ByVal owner As Control)
            m_Owner = owner
        End Sub

        ''' <summary>Decimals in the axis labels; until set, as many as the label step needs.</summary>
        Public Property Decimals() As Integer
            Get
                Return m_Decimals
            End Get
            Set(ByVal value As Integer)
                m_Decimals = value
                m_Owner.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' An axis. Min and Max fix its ends; while AutoScale is on (the default) the axis also widens
    ''' to take in every value, and an end not set comes from the values alone. Step is the label
    ''' interval, 0 for one chosen from the range.
    ''' </summary>
    Public Class Axis
        Private ReadOnly m_Owner As Control
        Private m_Min As Double = Double.NaN
        Private m_Max As Double = Double.NaN
        Private m_Step As Double
        Private m_AutoScale As Boolean = True
        Private ReadOnly m_Title As AxisTitle
        Private ReadOnly m_LabelsFormat As LabelsFormat

        Friend Sub New(ByVal owner As Control)
            m_Owner = owner
            m_Title = New AxisTitle(owner)
            m_LabelsFormat = New LabelsFormat(owner)
        End Sub

        Public Property Min() As Double
            Get
                Return m_Min
            End Get
            Set(ByVal value As Double)
                m_Min = value
                m_Owner.Invalidate()
            End Set
        End Property

        Public Property Max() As Double
            Get
                Return m_Max
            End Get
            Set(ByVal value As Double)
                m_Max = value
                m_Owner.Invalidate()
            End Set
        End Property

        Public Property [Step]() As Double
            Get
                Return m_Step
            End Get
            Set(ByVal value As Double)
                m_Step = value
                m_Owner.Invalidate()
            End Set
        End Property

        Public Property AutoScale() As Boolean
            Get
                Return m_AutoScale
            End Get
            Set(ByVal value As Boolean)
                m_AutoScale = value
                m_Owner.Invalidate()
            End Set
        End Property

        Public ReadOnly Property Title() As AxisTitle
            Get
                Return m_Title
            End Get
        End Property

        Public ReadOnly Property LabelsFormat() As LabelsFormat
            Get
                Return m_LabelsFormat
            End Get
        End Property

        ''' <summary>The axis ends for values from dataLo to dataHi (NaN when there are none).</summary>
        Friend Sub Range(ByVal dataLo As Double, ByVal dataHi As Double, ByRef lo As Double, ByRef hi As Double)
            lo = Bound(m_Min, dataLo, True)
            hi = Bound(m_Max, dataHi, False)
            If Double.IsNaN(lo) Then lo = If(Double.IsNaN(hi), 0, hi - 1)
            If Double.IsNaN(hi) OrElse hi <= lo Then hi = lo + 1
        End Sub

        Private Function Bound(ByVal setValue As Double, ByVal dataValue As Double, ByVal bool_Lower As Boolean) As Double
            If Double.IsNaN(setValue) Then Return dataValue
            If Not m_AutoScale OrElse Double.IsNaN(dataValue) Then Return setValue
            Return If(bool_Lower, Math.Min(setValue, dataValue), Math.Max(setValue, dataValue))
        End Function
    End Class

    ''' <summary>
    ''' One series: its values, and how its line is drawn. MarkerShape 0 draws no point markers.
    ''' </summary>
    Public Class SeriesAttributes
        Friend ReadOnly Values As New List(Of Double)
        Private ReadOnly m_Owner As Control
        Private m_Color As Color
        Private m_Legend As String = ""
        Private m_LineStyle As System.Drawing.Drawing2D.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Private m_MarkerShape As Integer = 1

        Friend Sub New(ByVal owner As Control, ByVal color As Color)
            m_Owner = owner
            m_Color = color
        End Sub

        Public Property Color() As Color
            Get
                Return m_Color
            End Get
            Set(ByVal value As Color)
                m_Color = value
                m_Owner.Invalidate()
            End Set
        End Property

        Public Property Legend() As String
            Get
                Return m_Legend
            End Get
            Set(ByVal value As String)
                m_Legend = value
                m_Owner.Invalidate()
            End Set
        End Property

        Public Property LineStyle() As System.Drawing.Drawing2D.DashStyle
            Get
                Return m_LineStyle
            End Get
            Set(ByVal value As System.Drawing.Drawing2D.DashStyle)
                m_LineStyle = value
                m_Owner.Invalidate()
            End Set
        End Property

        Public Property MarkerShape() As Integer
            Get
                Return m_MarkerShape
            End Get
            Set(ByVal value As Integer)
                m_MarkerShape = value
                m_Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class LegendBox
        Private ReadOnly m_Owner As Control
        Private m_Width As Integer = 150

        Friend Sub New(ByVal owner As Control)
            m_Owner = owner
        End Sub

        Public Property Width() As Integer
            Get
                Return m_Width
            End Get
            Set(ByVal value As Integer)
                m_Width = value
                m_Owner.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A line chart of series by points. Value(series, point) holds the values, Legend(point) the
    ''' labels under the x axis (the point index where none is set) and SerLeg(series) the text of
    ''' each series in the legend box shown with SerLegBox. Writing past the opened size grows it;
    ''' unwritten values are not drawn.
    ''' </summary>
    Public Class Chart
        Inherits Control

        Private Const COD_AppendPoints As Integer = 128
        Private Const COD_Empty As Integer = 512
        Private Shared ReadOnly s_Palette() As Color = {Color.RoyalBlue, Color.Firebrick, Color.ForestGreen, Color.DarkOrange, Color.Purple, Color.Teal, Color.Goldenrod, Color.SaddleBrown}

        Private ReadOnly m_Series As New List(Of SeriesAttributes)
        Private ReadOnly m_Labels As New List(Of String)
        Private m_Points As Integer
        ' The first point the open values write to: past the old points while appending.
        Private m_Base As Integer
        Private ReadOnly m_AxisX As Axis
        Private ReadOnly m_AxisY As Axis
        Private ReadOnly m_LegendBox As LegendBox
        Private m_Gallery As Gallery
        Private m_PointLabels As Boolean
        Private m_SerLegBox As Boolean
        Private m_ToolBar As ToolStrip

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            m_AxisX = New Axis(Me)
            m_AxisY = New Axis(Me)
            m_LegendBox = New LegendBox(Me)
        End Sub

#Region "Data"

        Public Sub OpenData(ByVal flags As COD, ByVal i_Series As Integer, ByVal i_Points As Integer)
            m_Base = 0
            If (flags And COD_AppendPoints) <> 0 Then
                m_Base = m_Points
                SetSize(Math.Max(i_Series, m_Series.Count), m_Points + i_Points)
            ElseIf i_Series <> 0 OrElse i_Points <> 0 Then
                If (flags And COD_Empty) <> 0 Then
                    For Each s As SeriesAttributes In m_Series
                        s.Values.Clear()
                    Next
                End If
                SetSize(i_Series, i_Points)
            End If
        End Sub

        Public Sub CloseData(ByVal flags As COD)
            m_Base = 0
            Invalidate()
        End Sub

        ''' <summary>Drops the y axis ends that were set, so they come from the values again.</summary>
        Public Sub RecalcScale()
            m_AxisY.Min = Double.NaN
            m_AxisY.Max = Double.NaN
        End Sub

        Public Sub ClearData(ByVal flags As ClearDataFlag)
            m_Series.Clear()
            m_Labels.Clear()
            m_Points = 0
            m_Base = 0
            Invalidate()
        End Sub

        Public Property Value(ByVal i_Series As Integer, ByVal i_Point As Integer) As Double
            Get
                Return m_Series(i_Series).Values(m_Base + i_Point)
            End Get
            Set(ByVal value As Double)
                SetSize(Math.Max(m_Series.Count, i_Series + 1), Math.Max(m_Points, m_Base + i_Point + 1))
                m_Series(i_Series).Values(m_Base + i_Point) = value
            End Set
        End Property

        Public Property Legend(ByVal i_Point As Integer) As String
            Get
                Return m_Labels(m_Base + i_Point)
            End Get
            Set(ByVal value As String)
                SetSize(m_Series.Count, Math.Max(m_Points, m_Base + i_Point + 1))
                m_Labels(m_Base + i_Point) = value
            End Set
        End Property

        Public ReadOnly Property Series(ByVal i_Series As Integer) As SeriesAttributes
            Get
                SetSize(Math.Max(m_Series.Count, i_Series + 1), m_Points)
                Return m_Series(i_Series)
            End Get
        End Property

        Public Property SerLeg(ByVal i_Series As Integer) As String
            Get
                Return Series(i_Series).Legend
            End Get
            Set(ByVal value As String)
                Series(i_Series).Legend = value
            End Set
        End Property

        ' Series beyond i_Series and points beyond i_Points go; new ones start empty.
        Private Sub SetSize(ByVal i_Series As Integer, ByVal i_Points As Integer)
            If m_Series.Count > i_Series Then m_Series.RemoveRange(i_Series, m_Series.Count - i_Series)
            While m_Series.Count < i_Series
                m_Series.Add(New SeriesAttributes(Me, s_Palette(m_Series.Count Mod s_Palette.Length)))
            End While
            For Each s As SeriesAttributes In m_Series
                SetCount(s.Values, i_Points, Double.NaN)
            Next
            SetCount(m_Labels, i_Points, Nothing)
            m_Points = i_Points
        End Sub

        Private Shared Sub SetCount(Of T)(ByVal list As List(Of T), ByVal i_Count As Integer, ByVal empty As T)
            If list.Count > i_Count Then list.RemoveRange(i_Count, list.Count - i_Count)
            While list.Count < i_Count
                list.Add(empty)
            End While
        End Sub

#End Region

#Region "Settings"

        Public ReadOnly Property AxisX() As Axis
            Get
                Return m_AxisX
            End Get
        End Property

        Public ReadOnly Property AxisY() As Axis
            Get
                Return m_AxisY
            End Get
        End Property

        ''' <summary>Lines is the only chart type.</summary>
        Public Property Gallery() As Gallery
            Get
                Return m_Gallery
            End Get
            Set(ByVal value As Gallery)
                m_Gallery = value
            End Set
        End Property

        ''' <summary>Writes each value beside its point.</summary>
        Public Property PointLabels() As Boolean
            Get
                Return m_PointLabels
            End Get
            Set(ByVal value As Boolean)
                m_PointLabels = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Shows the series legend box, SerLegBoxObj.Width wide, at the right.</summary>
        Public Property SerLegBox() As Boolean
            Get
                Return m_SerLegBox
            End Get
            Set(ByVal value As Boolean)
                m_SerLegBox = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property SerLegBoxObj() As LegendBox
            Get
                Return m_LegendBox
            End Get
        End Property

        ''' <summary>Shows a tool bar above the chart whose one button copies the chart picture.</summary>
        Public Property ToolBar() As Boolean
            Get
                Return m_ToolBar IsNot Nothing AndAlso m_ToolBar.Visible
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso m_ToolBar Is Nothing Then
                    m_ToolBar = New ToolStrip
                    m_ToolBar.Items.Add("Copy", Nothing, Sub(sender As Object, e As EventArgs) Export(FileFormat.Bitmap))
                    Controls.Add(m_ToolBar)
                End If
                If m_ToolBar IsNot Nothing Then m_ToolBar.Visible = value
                Invalidate()
            End Set
        End Property

#End Region

#Region "Drawing"

        ''' <summary>Puts a picture of the chart on the clipboard (the one format the project uses).</summary>
        Public Sub Export(ByVal format As FileFormat)
            Dim bmp As New Bitmap(Math.Max(1, ClientSize.Width), Math.Max(1, ClientSize.Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                Draw(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            Clipboard.SetImage(bmp)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim rect As Rectangle = ClientRectangle
            If ToolBar Then
                rect.Y += m_ToolBar.Height
                rect.Height -= m_ToolBar.Height
            End If
            Draw(e.Graphics, rect)
        End Sub

        Private Sub Draw(ByVal g As Graphics, ByVal area As Rectangle)
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, area)
            End Using
            Dim i_TextHeight As Integer = Font.Height
            Dim i_LegendWidth As Integer = If(m_SerLegBox, m_LegendBox.Width + 10, 0)
            Dim plot As New Rectangle(area.X + 3 * i_TextHeight + 40, area.Y + i_TextHeight, _
                                      area.Width - 3 * i_TextHeight - 55 - i_LegendWidth, area.Height - 4 * i_TextHeight - 10)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return

            '*** Axis ranges: x over the point indexes, y over the values written
            Dim dataLo As Double = Double.NaN, dataHi As Double = Double.NaN
            For Each s As SeriesAttributes In m_Series
                For Each v As Double In s.Values
                    If Not Double.IsNaN(v) Then
                        If Double.IsNaN(dataLo) OrElse v < dataLo Then dataLo = v
                        If Double.IsNaN(dataHi) OrElse v > dataHi Then dataHi = v
                    End If
                Next
            Next
            Dim xLo, xHi, yLo, yHi As Double
            m_AxisX.Range(If(m_Points > 0, 0, Double.NaN), If(m_Points > 0, m_Points - 1, Double.NaN), xLo, xHi)
            m_AxisY.Range(dataLo, dataHi, yLo, yHi)
            Dim yStep As Double = m_AxisY.Step
            If yStep <= 0 Then
                yStep = NiceStep((yHi - yLo) / 8)
                yLo = Math.Floor(yLo / yStep + 0.000001) * yStep
                yHi = Math.Ceiling(yHi / yStep - 0.000001) * yStep
                If yHi <= yLo Then yHi = yLo + yStep
            End If

            Dim toX As Func(Of Double, Single) = Function(x As Double) CSng(plot.Left + (x - xLo) / (xHi - xLo) * plot.Width)
            Dim toY As Func(Of Double, Single) = Function(y As Double) CSng(plot.Bottom - (y - yLo) / (yHi - yLo) * plot.Height)

            '*** Y grid and labels
            Dim i_Decimals As Integer = m_AxisY.LabelsFormat.Decimals
            If i_Decimals < 0 Then i_Decimals = Math.Max(0, CInt(Math.Ceiling(-Math.Log10(yStep) - 0.000001)))
            Dim n As Integer = CInt(Math.Floor((yHi - yLo) / yStep + 0.000001))
            For i As Integer = 0 To n
                Dim y As Double = yLo + i * yStep
                Dim py As Single = toY(y)
                g.DrawLine(Pens.Gainsboro, plot.Left, py, plot.Right, py)
                Dim str_Label As String = y.ToString("N" & i_Decimals)
                Dim sz As SizeF = g.MeasureString(str_Label, Font)
                g.DrawString(str_Label, Font, Brushes.Black, plot.Left - sz.Width - 3, py - sz.Height / 2)
            Next

            '*** X labels at the points, thinned out so they do not overlap
            If m_Points > 0 Then
                Dim i_Every As Integer = Math.Max(1, CInt(Math.Ceiling(m_Points * g.MeasureString("0000", Font).Width / plot.Width)))
                For i As Integer = 0 To m_Points - 1 Step i_Every
                    Dim px As Single = toX(i)
                    If px < plot.Left - 1 OrElse px > plot.Right + 1 Then Continue For
                    Dim str_Label As String = If(m_Labels(i), CStr(i))
                    Dim sz As SizeF = g.MeasureString(str_Label, Font)
                    g.DrawLine(Pens.Black, px, plot.Bottom, px, plot.Bottom + 3)
                    g.DrawString(str_Label, Font, Brushes.Black, px - sz.Width / 2, plot.Bottom + 4)
                Next
            End If
            g.DrawRectangle(Pens.Black, plot)

            '*** Axis titles
            If m_AxisX.Title.Text <> "" Then
                Dim sz As SizeF = g.MeasureString(m_AxisX.Title.Text, Font)
                g.DrawString(m_AxisX.Title.Text, Font, Brushes.Black, plot.Left + (plot.Width - sz.Width) / 2, plot.Bottom + i_TextHeight + 10)
            End If
            If m_AxisY.Title.Text <> "" Then
                Dim sz As SizeF = g.MeasureString(m_AxisY.Title.Text, Font)
                Dim state As System.Drawing.Drawing2D.GraphicsState = g.Save()
                g.TranslateTransform(area.X + 2, plot.Top + (plot.Height + sz.Width) / 2)
                g.RotateTransform(-90)
                g.DrawString(m_AxisY.Title.Text, Font, Brushes.Black, 0, 0)
                g.Restore(state)
            End If

            '*** One line per series over its written points
            Dim clip As System.Drawing.Drawing2D.GraphicsState = g.Save()
            g.SetClip(Rectangle.Inflate(plot, 1, 1))
            For Each s As SeriesAttributes In m_Series
                Using p As New Pen(s.Color, 1.5F)
                    p.DashStyle = s.LineStyle
                    Dim line As New List(Of PointF)
                    For i As Integer = 0 To s.Values.Count
                        If i < s.Values.Count AndAlso Not Double.IsNaN(s.Values(i)) Then
                            line.Add(New PointF(toX(i), toY(s.Values(i))))
                        Else
                            If line.Count > 1 Then g.DrawLines(p, line.ToArray())
                            line.Clear()
                        End If
                    Next
                End Using
                If s.MarkerShape <> 0 OrElse m_PointLabels Then
                    Using b As New SolidBrush(s.Color)
                        For i As Integer = 0 To s.Values.Count - 1
                            If Double.IsNaN(s.Values(i)) Then Continue For
                            Dim px As Single = toX(i), py As Single = toY(s.Values(i))
                            If s.MarkerShape <> 0 Then g.FillRectangle(b, px - 2, py - 2, 5, 5)
                            If m_PointLabels Then g.DrawString(CStr(s.Values(i)), Font, Brushes.Black, px + 2, py - i_TextHeight - 2)
                        Next
                    End Using
                End If
            Next
            g.Restore(clip)

            '*** Legend box: a line in each series' colour and its text
            If m_SerLegBox Then
                Dim box As New Rectangle(plot.Right + 10, plot.Top, m_LegendBox.Width, Math.Min(plot.Height, m_Series.Count * (i_TextHeight + 4) + 6))
                g.DrawRectangle(Pens.Black, box)
                For i As Integer = 0 To m_Series.Count - 1
                    Dim y As Integer = box.Top + 4 + i * (i_TextHeight + 4)
                    If y + i_TextHeight > box.Bottom Then Exit For
                    Using p As New Pen(m_Series(i).Color, 2)
                        p.DashStyle = m_Series(i).LineStyle
                        g.DrawLine(p, box.Left + 4, y + i_TextHeight \ 2, box.Left + 24, y + i_TextHeight \ 2)
                    End Using
                    g.DrawString(m_Series(i).Legend, Font, Brushes.Black, New RectangleF(box.Left + 28, y, box.Width - 30, i_TextHeight + 2))
                Next
            End If
        End Sub

        ' A step of 1, 2 or 5 times a power of ten, at least rough.
        Private Shared Function NiceStep(ByVal rough As Double) As Double
            If rough <= 0 OrElse Double.IsNaN(rough) OrElse Double.IsInfinity(rough) Then Return 1
            Dim pow As Double = Math.Pow(10, Math.Floor(Math.Log10(rough)))
            For Each f As Double In New Double() {1, 2, 5, 10}
                If f * pow >= rough Then Return f * pow
            Next
            Return 10 * pow
        End Function

#End Region

    End Class

End Namespace
