' Stand-in for Syncfusion Essential Tools' GradientPanel, ProgressBarAdv and GroupBar (Windows Forms)
' and the BrushInfo they paint with, which no package registry serves. Written from how the ZooRisk
' forms use them: only the members those forms set or call.

Namespace Syncfusion.Drawing

    ''' <summary>
    ''' Direction of a two-colour gradient (same order as LinearGradientMode).
    ''' </summary>
    Public Enum GradientStyle
        Horizontal
        Vertical
        ForwardDiagonal
        BackwardDiagonal
    End Enum

    ''' <summary>
    ''' A gradient from a start colour to an end colour, as a GradientPanel paints it.
    ''' </summary>
    Public Class BrushInfo
        Friend ReadOnly Style As GradientStyle
        Friend ReadOnly StartColor As Color
        Friend ReadOnly EndColor As Color

        Public Sub New(ByVal style As GradientStyle, ByVal startColor As Color, ByVal endColor As Color)
            Me.Style = style
            Me.StartColor = startColor
            Me.EndColor = endColor
        End Sub

        Friend Function CreateBrush(ByVal rect As Rectangle) As Brush
            Return New System.Drawing.Drawing2D.LinearGradientBrush(rect, StartColor, EndColor, CType(Style, System.Drawing.Drawing2D.LinearGradientMode))
        End Function
    End Class

End Namespace

Namespace Syncfusion.Windows.Forms

    Public Enum VisualStyle
        Office2003
    End Enum

End Namespace

Namespace Syncfusion.Windows.Forms.Tools

    ''' <summary>
    ''' A panel that paints its BackgroundColor gradient and, unless BorderStyle is None, a one-pixel
    ''' border in BorderColor.
    ''' </summary>
    Public Class GradientPanel
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize

        Private m_Background As Syncfusion.Drawing.BrushInfo
        Private m_BorderColor As Color = Color.Black
        Private m_BorderStyle As System.Windows.Forms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Public Sub New()
            ResizeRedraw = True
            DoubleBuffered = True
        End Sub

        Public Property BackgroundColor() As Syncfusion.Drawing.BrushInfo
            Get
                Return m_Background
            End Get
            Set(ByVal value As Syncfusion.Drawing.BrushInfo)
                m_Background = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor() As Color
            Get
                Return m_BorderColor
            End Get
            Set(ByVal value As Color)
                m_BorderColor = value
                Invalidate()
            End Set
        End Property

        Public Shadows Property BorderStyle() As System.Windows.Forms.BorderStyle
            Get
                Return m_BorderStyle
            End Get
            Set(ByVal value As System.Windows.Forms.BorderStyle)
                m_BorderStyle = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If m_Background Is Nothing OrElse ClientSize.Width = 0 OrElse ClientSize.Height = 0 Then
                MyBase.OnPaintBackground(e)
                Return
            End If
            Using b As Brush = m_Background.CreateBrush(ClientRectangle)
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_BorderStyle <> System.Windows.Forms.BorderStyle.None Then
                Using p As New Pen(m_BorderColor)
                    e.Graphics.DrawRectangle(p, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
                End Using
            End If
        End Sub
    End Class

    Public Enum ProgressBarStyles
        Gradient
    End Enum

    Public Enum ProgressBarTextStyles
        Custom
    End Enum

    ''' <summary>
    ''' Raised on every change of ProgressBarAdv.Value. Text starts as the percentage; a handler that
    ''' sets Handled makes the bar show its Text instead.
    ''' </summary>
    Public Class ProgressBarValueChangedEventArgs
        Inherits EventArgs

        Private m_Text As String
        Private m_Handled As Boolean

        Friend Sub New(ByVal text As String)
            m_Text = text
        End Sub

        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal value As String)
                m_Text = value
            End Set
        End Property

        Public Property Handled() As Boolean
            Get
                Return m_Handled
            End Get
            Set(ByVal value As Boolean)
                m_Handled = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A progress bar filled from GradientStartColor to GradientEndColor up to Value out of Maximum,
    ''' with the text its ValueChanged handlers give it. It redraws at once on each change, so it
    ''' moves while a long run holds the UI thread.
    ''' </summary>
    Public Class ProgressBarAdv
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private m_Value As Integer
        Private m_Maximum As Integer = 100
        Private m_BarText As String = ""
        Private m_BorderColor As Color = Color.Black
        Private m_FontColor As Color = SystemColors.ControlText
        Private m_GradientStartColor As Color = Color.White
        Private m_GradientEndColor As Color = SystemColors.Highlight

        Public Event ValueChanged(ByVal sender As Object, ByVal e As ProgressBarValueChangedEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Value() As Integer
            Get
                Return m_Value
            End Get
            Set(ByVal value As Integer)
                If value = m_Value Then Return
                m_Value = value
                Dim str_Percent As String = CStr(CInt(100 * m_Value / Math.Max(1, m_Maximum))) & " %"
                Dim e As New ProgressBarValueChangedEventArgs(str_Percent)
                RaiseEvent ValueChanged(Me, e)
                m_BarText = If(e.Handled, e.Text, str_Percent)
                Refresh()
            End Set
        End Property

        Public Property Maximum() As Integer
            Get
                Return m_Maximum
            End Get
            Set(ByVal value As Integer)
                m_Maximum = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor() As Color
            Get
                Return m_BorderColor
            End Get
            Set(ByVal value As Color)
                m_BorderColor = value
                Invalidate()
            End Set
        End Property

        Public Property FontColor() As Color
            Get
                Return m_FontColor
            End Get
            Set(ByVal value As Color)
                m_FontColor = value
                Invalidate()
            End Set
        End Property

        Public Property GradientStartColor() As Color
            Get
                Return m_GradientStartColor
            End Get
            Set(ByVal value As Color)
                m_GradientStartColor = value
                Invalidate()
            End Set
        End Property

        Public Property GradientEndColor() As Color
            Get
                Return m_GradientEndColor
            End Get
            Set(ByVal value As Color)
                m_GradientEndColor = value
                Invalidate()
            End Set
        End Property

        ' Gradient is the only style; the text is always the one ValueChanged gives. The designer
        ' settings below belong to the tube, segment, multi-colour, image and waiting looks, which
        ' the project never selects: they are kept but not drawn.
        Public Property ProgressStyle As ProgressBarStyles
        Public Property TextStyle As ProgressBarTextStyles
        Public Property [Step] As Integer = 1
        Public Property BackGradientStartColor As Color
        Public Property BackGradientEndColor As Color
        Public Property BackMultipleColors As Color()
        Public Property BackSegments As Boolean
        Public Property BackTubeStartColor As Color
        Public Property BackTubeEndColor As Color
        Public Property TubeStartColor As Color
        Public Property TubeEndColor As Color
        Public Property MultipleColors As Color()
        Public Property SegmentWidth As Integer
        Public Property ForegroundImage As Image
        Public Property CustomWaitingRender As Boolean
        Public Property WaitingGradientWidth As Integer
        Public Property ThemesEnabled As Boolean

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim rect As Rectangle = ClientRectangle
            g.Clear(BackColor)
            Dim i_Width As Integer = CInt(rect.Width * Math.Max(0, Math.Min(m_Value, m_Maximum)) / Math.Max(1, m_Maximum))
            If i_Width > 0 AndAlso rect.Height > 0 Then
                Dim bar As New Rectangle(0, 0, i_Width, rect.Height)
                Using b As New System.Drawing.Drawing2D.LinearGradientBrush(rect, m_GradientStartColor, m_GradientEndColor, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
                    g.FillRectangle(b, bar)
                End Using
            End If
            TextRenderer.DrawText(g, m_BarText, Font, rect, m_FontColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Using p As New Pen(m_BorderColor)
                g.DrawRectangle(p, 0, 0, rect.Width - 1, rect.Height - 1)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' One page of a GroupBar: a header showing Text, and the Client control shown under it.
    ''' </summary>
    Public Class GroupBarItem
        Friend ReadOnly Header As New Button
        Private m_Client As Control

        Public Sub New()
            Header.FlatStyle = FlatStyle.Flat
            Header.TextAlign = ContentAlignment.MiddleLeft
        End Sub

        Public Property Text() As String
            Get
                Return Header.Text
            End Get
            Set(ByVal value As String)
                Header.Text = value
            End Set
        End Property

        Public Property Client() As Control
            Get
                Return m_Client
            End Get
            Set(ByVal value As Control)
                m_Client = value
                If Header.Parent IsNot Nothing Then Header.Parent.PerformLayout()
            End Set
        End Property
    End Class

    Public Class GroupBarItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of GroupBarItem)

        Private ReadOnly m_Owner As GroupBar

        Friend Sub New(ByVal owner As GroupBar)
            m_Owner = owner
        End Sub

        Public Sub AddRange(ByVal items() As GroupBarItem)
            For Each item As GroupBarItem In items
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As GroupBarItem)
            MyBase.InsertItem(index, item)
            m_Owner.AddHeader(item)
        End Sub
    End Class

    ''' <summary>
    ''' A stack of headers, one per item; the selected item's Client fills the space under its
    ''' header, the other clients are hidden. Clicking a header selects its item. SelectedItem is the
    ''' index of the item shown.
    ''' </summary>
    Public Class GroupBar
        Inherits Control

        Private ReadOnly m_Items As GroupBarItemCollection
        Private m_Selected As Integer

        Public Sub New()
            m_Items = New GroupBarItemCollection(Me)
        End Sub

        Public ReadOnly Property GroupBarItems() As GroupBarItemCollection
            Get
                Return m_Items
            End Get
        End Property

        Public Property SelectedItem() As Integer
            Get
                Return m_Selected
            End Get
            Set(ByVal value As Integer)
                m_Selected = value
                PerformLayout()
            End Set
        End Property

        ' The headers are always stacked above and below the shown client, without animation, in
        ' one look: these designer settings are kept only.
        Public Property StackedMode As Boolean
        Public Property AnimatedSelection As Boolean
        Public Property VisualStyle As Syncfusion.Windows.Forms.VisualStyle

        Friend Sub AddHeader(ByVal item As GroupBarItem)
            AddHandler item.Header.Click, Sub(sender As Object, e As EventArgs) SelectedItem = m_Items.IndexOf(item)
            Controls.Add(item.Header)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim i_HeaderHeight As Integer = Font.Height + 10
            Dim i_ClientHeight As Integer = Math.Max(0, ClientSize.Height - m_Items.Count * i_HeaderHeight)
            Dim y As Integer = 0
            For i As Integer = 0 To m_Items.Count - 1
                Dim item As GroupBarItem = m_Items(i)
                item.Header.SetBounds(0, y, ClientSize.Width, i_HeaderHeight)
                y += i_HeaderHeight
                If item.Client IsNot Nothing Then
                    item.Client.Visible = (i = m_Selected)
                    If i = m_Selected Then
                        item.Client.SetBounds(0, y, ClientSize.Width, i_ClientHeight)
                        y += i_ClientHeight
                    End If
                End If
            Next
        End Sub
    End Class

End Namespace
