Namespace UserControl
    ''' <summary>
    ''' One numeric setting: caption, value box, unit and range text, and for VType_BarCharge a track
    ''' bar. CValue is the raw integer, the shown value times CNTScale.
    ''' </summary>
    Public Class EditConfig_
        Inherits System.Windows.Forms.UserControl

        Public Enum CVType
            VType_Num
            VType_BarCharge
        End Enum

        Public Property CName As String
        Public Property CNTScale As Long = 1
        Public Property CNumIncrement As Double = 1
        Public Property CNumMax As Double = 65535
        Public Property CNumMin As Double
        Public Property CNumPoint As Integer
        Public Property CNumRightMove As Long
        Public Property CRange As String
        Public Property CRangeRightMove As Long
        Public Property CTrackMax As Double
        Public Property CTrackMin As Double
        Public Property CUnit As String
        Public Property CValue As Long
        Public Property CView As String
        Public Property CViewStyle As CVType
    End Class
End Namespace
