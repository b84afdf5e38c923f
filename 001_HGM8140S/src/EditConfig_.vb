Namespace UserControl
    ''' <summary>
    ''' One numeric setting: caption, value box with its unit, range text, and for VType_BarCharge a
    ''' track bar. CValue is the raw integer, the shown value times CNTScale; it stays as set until
    ''' the user edits the box or moves the bar.
    ''' </summary>
    Public Class EditConfig_
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' A numeric setting row that shows the raw integer CValue in the box divided by CNTScale,
        ''' and on the optional track bar as the raw value itself. ShowValue pushes the value to
        ''' both controls, clamped to their ranges, and raises the Showing flag so the box's change
        ''' event does not write back. An edit in the box is multiplied by the scale to give the raw
        ''' value again, and moving the bar sets the box, which then takes the same path. Arrange
        ''' places the controls left to right from the caption's right edge, and setting a range or
        ''' the scale shows the value again.
        ''' </summary>
        Public Enum CVType
            VType_Num
            VType_BarCharge
        End Enum

        Private LabelName As New Label With {.AutoSize = False, .Width = 130, .Top = 6}
        ''' <summary>
        ''' The maximum starts at 65535, the largest 16-bit word, until CNumMax replaces it.
        ''' </summary>
        Private WithEvents Num As New NumericUpDown With {.Width = 70, .Top = 3, .Maximum = 65535}
        Private LabelUnit As New Label With {.AutoSize = True, .Top = 6}
        Private WithEvents Track As New TrackBar With {.AutoSize = False, .Height = 24, .Width = 150, .TickStyle = TickStyle.None, .Visible = False}
        Private LabelRange As New Label With {.AutoSize = True, .Top = 6}
        ''' <summary>
        ''' Clamping in ShowValue changes only what is shown: with a box maximum of 200 and scale
        ''' 10, a CValue of 2305 shows 200.0 but stays 2305 until the user edits.
        ''' </summary>
        Private _Value As Long
        Private _Scale As Long = 1
        Private _NumRightMove, _RangeRightMove As Long
        Private _ViewStyle As CVType
        ''' <summary>
        ''' True only while ShowValue sets the controls, so Num_ValueChanged ignores those changes.
        ''' </summary>
        Private Showing As Boolean

        Public Sub New()
            Controls.AddRange(New Control() {LabelName, Num, LabelUnit, Track, LabelRange})
            Size = New Size(560, 28)
            Arrange()
        End Sub

        Public Property CName As String
            Get
                Return LabelName.Text
            End Get
            Set(ByVal value As String)
                LabelName.Text = value
            End Set
        End Property

        Public Property CUnit As String
            Get
                Return LabelUnit.Text
            End Get
            Set(ByVal value As String)
                LabelUnit.Text = value
            End Set
        End Property

        Public Property CRange As String
            Get
                Return LabelRange.Text
            End Get
            Set(ByVal value As String)
                LabelRange.Text = value
            End Set
        End Property

        Public Property CView As String

        Public Property CNTScale As Long
            Get
                Return _Scale
            End Get
            Set(ByVal value As Long)
                _Scale = value
                ShowValue()
            End Set
        End Property

        Public Property CNumIncrement As Double
            Get
                Return Num.Increment
            End Get
            Set(ByVal value As Double)
                Num.Increment = CDec(value)
            End Set
        End Property

        Public Property CNumMax As Double
            Get
                Return Num.Maximum
            End Get
            Set(ByVal value As Double)
                Num.Maximum = CDec(value)
                ShowValue()
            End Set
        End Property

        Public Property CNumMin As Double
            Get
                Return Num.Minimum
            End Get
            Set(ByVal value As Double)
                Num.Minimum = CDec(value)
                ShowValue()
            End Set
        End Property

        Public Property CNumPoint As Integer
            Get
                Return Num.DecimalPlaces
            End Get
            Set(ByVal value As Integer)
                Num.DecimalPlaces = value
            End Set
        End Property

        Public Property CTrackMax As Double
            Get
                Return Track.Maximum
            End Get
            Set(ByVal value As Double)
                ' CInt rounds the Double to the bar's whole-number range.
                Track.Maximum = CInt(value)
                ShowValue()
            End Set
        End Property

        Public Property CTrackMin As Double
            Get
                Return Track.Minimum
            End Get
            Set(ByVal value As Double)
                Track.Minimum = CInt(value)
                ShowValue()
            End Set
        End Property

        Public Property CNumRightMove As Long
            Get
                Return _NumRightMove
            End Get
            Set(ByVal value As Long)
                _NumRightMove = value
                Arrange()
            End Set
        End Property

        Public Property CRangeRightMove As Long
            Get
                Return _RangeRightMove
            End Get
            Set(ByVal value As Long)
                _RangeRightMove = value
                Arrange()
            End Set
        End Property

        Public Property CViewStyle As CVType
            Get
                Return _ViewStyle
            End Get
            Set(ByVal value As CVType)
                _ViewStyle = value
                Track.Visible = (value = CVType.VType_BarCharge)
                Arrange()
            End Set
        End Property

        Public Property CValue As Long
            Get
                Return _Value
            End Get
            Set(ByVal value As Long)
                _Value = value
                ShowValue()
            End Set
        End Property

        Private Sub Arrange()
            Num.Left = LabelName.Right + CInt(_NumRightMove)
            LabelUnit.Left = Num.Right + 3
            ' The 45-pixel gap leaves room for the unit label between the box and the bar.
            Track.Left = Num.Right + 45
            Track.Top = 2
            ' With the bar shown, the range text follows its right edge; otherwise it starts where
            ' the bar would begin.
            LabelRange.Left = If(_ViewStyle = CVType.VType_BarCharge, Track.Right, Track.Left) + 5 + CInt(_RangeRightMove)
        End Sub

        ''' <summary>Shows CValue in the box and on the bar, each kept within its range.</summary>
        Private Sub ShowValue()
            Showing = True
            ' NumericUpDown throws on a value outside Minimum to Maximum, hence the clamp; 2305
            ' with scale 10 shows 230.5, and a scale of 0 makes the Decimal division throw.
            Num.Value = Math.Min(Num.Maximum, Math.Max(Num.Minimum, CDec(_Value) / _Scale))
            ' The bar uses the unscaled value, so CTrackMin and CTrackMax are given in raw units.
            Track.Value = CInt(Math.Min(Track.Maximum, Math.Max(Track.Minimum, _Value)))
            Showing = False
        End Sub

        Private Sub Num_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Num.ValueChanged
            If Showing Then Exit Sub
            ' 230.5 with scale 10 gives 2305; ShowValue then clamps the bar to the new raw value.
            _Value = CLng(Num.Value * _Scale)
            ShowValue()
        End Sub

        Private Sub Track_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Track.Scroll
            ' Bar position 150 with scale 10 sets the box to 15.0; unless the box already showed
            ' that, its ValueChanged runs with Showing false and stores 150 as the raw value.
            Num.Value = Math.Min(Num.Maximum, Math.Max(Num.Minimum, CDec(Track.Value) / _Scale))
        End Sub
    End Class
End Namespace
