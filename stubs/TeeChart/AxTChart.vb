' Stands in for the chart ActiveX control's Windows Forms wrapper (AxTeeChart.AxTChart). It keeps
' the points of its series and draws the active ones as plain lines, with the axis ranges and, when
' the legend is visible, the series titles. Its state comes from its callers, so OcxState is only
' kept.

Imports System.ComponentModel
Imports TeeChart

Namespace Global.AxTeeChart

    Public Class ITChartEvents_OnMouseDownEvent
        Public Button As MouseButtons
        Public Shift As Keys
        Public x As Integer
        Public y As Integer

        Public Sub New(ByVal button As MouseButtons, ByVal shift As Keys, ByVal x As Integer, ByVal y As Integer)
            Me.Button = button
            Me.Shift = shift
            Me.x = x
            Me.y = y
        End Sub
    End Class

    Public Delegate Sub ITChartEvents_OnMouseDownEventHandler(ByVal sender As Object, ByVal e As ITChartEvents_OnMouseDownEvent)

    Public Class AxTChart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Colors() As Color = {Color.Red, Color.Green, Color.Goldenrod, Color.Blue}
        Private ReadOnly SeriesList As New List(Of Series)
        Private ReadOnly mAxis As IAxes
        Private ReadOnly mLegend As ILegend

        ''' <summary>Raised for a mouse button pressed on the chart, with the pixel clicked.</summary>
        Public Shadows Event OnMouseDown As ITChartEvents_OnMouseDownEventHandler
        ''' <summary>Raised after each drawing of the chart.</summary>
        Public Event OnAfterDraw As EventHandler

        Public Sub New()
            mAxis = New IAxes(Me)
            mLegend = New ILegend(Me)
            BackColor = Color.White
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>The state the designer saved for the control; kept as given.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property OcxState As AxHost.State

        ''' <summary>Series SeriesIndex, made (and the ones before it) the first time it is asked for.</summary>
        Public Function Series(ByVal SeriesIndex As Integer) As ISeries
            Do While SeriesList.Count <= SeriesIndex
                SeriesList.Add(New Series(Me, "Series" & SeriesList.Count))
            Loop
            Return SeriesList(SeriesIndex)
        End Function

        Public ReadOnly Property Axis As IAxes
            Get
                Return mAxis
            End Get
        End Property

        Public ReadOnly Property Legend As ILegend
            Get
                Return mLegend
            End Get
        End Property

        ''' <summary>The plot area inside a control of the given size: margins for the axis labels and the legend.</summary>
        Friend Shared Function PlotRect(ByVal size As Size) As Rectangle
            Return New Rectangle(50, 10, Math.Max(1, size.Width - 50 - 140), Math.Max(1, size.Height - 10 - 25))
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Sub AxTChart_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
            RaiseEvent OnMouseDown(Me, New ITChartEvents_OnMouseDownEvent(e.Button, ModifierKeys, e.X, e.Y))
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim r As Rectangle = PlotRect(ClientSize)
            Dim l As IAxis = mAxis.Left, b As IAxis = mAxis.Bottom
            g.DrawRectangle(Pens.Black, r)
            ' Axis labels: the ends and the middle of each range.
            For k As Integer = 0 To 2
                Dim v As Double = l.Minimum + (l.Maximum - l.Minimum) * k / 2
                g.DrawString(Format(v, "0.#"), Font, Brushes.Black, 2, l.CalcPosValue(v) - 6)
                v = b.Minimum + (b.Maximum - b.Minimum) * k / 2
                g.DrawString(Format(v, "0.#"), Font, Brushes.Black, b.CalcPosValue(v) - 10, r.Bottom + 4)
            Next
            g.SetClip(r)
            For Each s As Series In SeriesList
                If s.Active AndAlso s.Count > 1 Then
                    Dim pts(s.Count - 1) As PointF
                    For i As Integer = 0 To s.Count - 1
                        pts(i) = New PointF(b.CalcPosValue(s.XValue(i)), l.CalcPosValue(s.PointValue(i)))
                    Next
                    Using p As New Pen(Colors(SeriesList.IndexOf(s) Mod Colors.Length), 2)
                        g.DrawLines(p, pts)
                    End Using
                End If
            Next
            g.ResetClip()
            If mLegend.Visible Then
                Dim y As Integer = r.Top
                For Each s As Series In SeriesList
                    If s.Active Then
                        Using br As New SolidBrush(Colors(SeriesList.IndexOf(s) Mod Colors.Length))
                            g.FillRectangle(br, r.Right + 8, y + 4, 16, 4)
                        End Using
                        g.DrawString(s.Title, Font, Brushes.Black, r.Right + 28, y)
                        y += 18
                    End If
                Next
            End If
            RaiseEvent OnAfterDraw(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
