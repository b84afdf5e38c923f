Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The library's images. The drawings are not part of the code: each is a blank placeholder of
    ''' its own colour, made once, so that a page shows which state it is in.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private ReadOnly Images As New Global.System.Collections.Generic.Dictionary(Of String, Global.System.Drawing.Bitmap)

        Private Function Placeholder(ByVal name As String, ByVal colour As Global.System.Drawing.Color) As Global.System.Drawing.Bitmap
            If Not Images.ContainsKey(name) Then
                Dim b As New Global.System.Drawing.Bitmap(24, 24)
                Using g As Global.System.Drawing.Graphics = Global.System.Drawing.Graphics.FromImage(b)
                    g.Clear(colour)
                End Using
                Images(name) = b
            End If
            Return Images(name)
        End Function

        Friend ReadOnly Property 开关_合() As Global.System.Drawing.Bitmap
            Get
                Return Placeholder("开关_合", Global.System.Drawing.Color.Red)
            End Get
        End Property

        Friend ReadOnly Property 开关_断() As Global.System.Drawing.Bitmap
            Get
                Return Placeholder("开关_断", Global.System.Drawing.Color.Green)
            End Get
        End Property

        Friend ReadOnly Property LED亮() As Global.System.Drawing.Bitmap
            Get
                Return Placeholder("LED亮", Global.System.Drawing.Color.Red)
            End Get
        End Property

        Friend ReadOnly Property Green_Ulight() As Global.System.Drawing.Bitmap
            Get
                Return Placeholder("Green_Ulight", Global.System.Drawing.Color.DimGray)
            End Get
        End Property
    End Module
End Namespace
