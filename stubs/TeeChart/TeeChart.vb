' Stands in for the interop types of the chart ActiveX control (namespace TeeChart): the series,
' the axes and the legend that its callers (Frm_ReadLog in 001 and 002) use. The series keep their
' points; AxTChart draws them.

Namespace Global.TeeChart

    ''' <summary>A line series: its points, whether it is drawn, and its title in the legend.</summary>
    Public Interface ISeries
        Property Active As Boolean
        Property Title As String
        ReadOnly Property PointValue(ByVal Index As Integer) As Double
        Sub Clear()
        ''' <summary>Appends Count points taken from the two arrays.</summary>
        Function AddArray(ByVal Count As Integer, ByVal YArray As Object, ByVal XArray As Object) As Integer
    End Interface

    Friend Class Series
        Implements ISeries

        Private ReadOnly Owner As Control
        Private ReadOnly X As New List(Of Double)
        Private ReadOnly Y As New List(Of Double)
        Private mActive As Boolean = True
        Private mTitle As String

        Friend Sub New(ByVal owner As Control, ByVal title As String)
            Me.Owner = owner
            mTitle = title
        End Sub

        Public Property Active As Boolean Implements ISeries.Active
            Get
                Return mActive
            End Get
            Set(ByVal value As Boolean)
                mActive = value
                Owner.Invalidate()
            End Set
        End Property

        Public Property Title As String Implements ISeries.Title
            Get
                Return mTitle
            End Get
            Set(ByVal value As String)
                mTitle = value
                Owner.Invalidate()
            End Set
        End Property

        Public ReadOnly Property PointValue(ByVal Index As Integer) As Double Implements ISeries.PointValue
            Get
                Return Y(Index)
            End Get
        End Property

        Friend ReadOnly Property XValue(ByVal Index As Integer) As Double
            Get
                Return X(Index)
            End Get
        End Property

        Friend ReadOnly Property Count As Integer
            Get
                Return Y.Count
            End Get
        End Property

        Public Sub Clear() Implements ISeries.Clear
            X.Clear()
            Y.Clear()
            Owner.Invalidate()
        End Sub

        Public Function AddArray(ByVal Count As Integer, ByVal YArray As Object, ByVal XArray As Object) As Integer Implements ISeries.AddArray
            For i As Integer = 0 To Count - 1
                X.Add(CDbl(XArray(i)))
                Y.Add(CDbl(YArray(i)))
            Next
            Owner.Invalidate()
            Return Count
        End Function
    End Class

    ''' <summary>One axis: its range, and the pixels of the plot that it spans.</summary>
    Public Class IAxis
        Private ReadOnly Owner As Control
        Private ReadOnly Horizontal As Boolean
        Private mMin As Double
        Private mMax As Double

        Friend Sub New(ByVal owner As Control, ByVal horizontal As Boolean, ByVal min As Double, ByVal max As Double)
            Me.Owner = owner
            Me.Horizontal = horizontal
            mMin = min
            mMax = max
        End Sub

        Public ReadOnly Property Minimum As Double
            Get
                Return mMin
            End Get
        End Property

        Public ReadOnly Property Maximum As Double
            Get
                Return mMax
            End Get
        End Property

        Public Sub SetMinMax(ByVal Min As Double, ByVal Max As Double)
            mMin = Min
            mMax = Max
            Owner.Invalidate()
        End Sub

        ''' <summary>The axis value at a pixel of the control (x for the bottom axis, y for the left one).</summary>
        Public Function CalcPosPoint(ByVal Value As Integer) As Double
            Dim r As Rectangle = AxTeeChart.AxTChart.PlotRect(Owner.ClientSize)
            If Horizontal Then
                Return mMin + (Value - r.Left) * (mMax - mMin) / r.Width
            End If
            Return mMax - (Value - r.Top) * (mMax - mMin) / r.Height
        End Function

        ''' <summary>The pixel of an axis value; the inverse of CalcPosPoint.</summary>
        Friend Function CalcPosValue(ByVal Value As Double) As Single
            Dim r As Rectangle = AxTeeChart.AxTChart.PlotRect(Owner.ClientSize)
            If Horizontal Then
                Return CSng(r.Left + (Value - mMin) * r.Width / (mMax - mMin))
            End If
            Return CSng(r.Bottom - (Value - mMin) * r.Height / (mMax - mMin))
        End Function
    End Class

    Public Class IAxes
        Public ReadOnly Left As IAxis
        Public ReadOnly Bottom As IAxis

        Friend Sub New(ByVal owner As Control)
            Left = New IAxis(owner, False, 0, 100)
            Bottom = New IAxis(owner, True, 0, 100)
        End Sub
    End Class

    Public Class ILegend
        Private ReadOnly Owner As Control
        Private mVisible As Boolean = True

        Friend Sub New(ByVal owner As Control)
            Me.Owner = owner
        End Sub

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Owner.Invalidate()
            End Set
        End Property
    End Class

End Namespace
