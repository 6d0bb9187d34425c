Imports System.Drawing.Drawing2D

Namespace Global.DFish.Draw

    ''' <summary>
    ''' Draws text with a soft drop shadow beneath it. The shadow is black at <see cref="Alpha"/>
    ''' opacity, spread over a few pixels and offset to the lower right by about a twelfth of the
    ''' font size, so it grows with the text; the caller lowers Alpha for larger text so that the
    ''' wider shadow does not get heavier.
    ''' </summary>
    Public Class TextShadow

        ''' <summary>Opacity of the shadow, 0 (none) to 255.</summary>
        Public Property Alpha As Integer = 128

        ''' <summary>Draws the shadow of <paramref name="text"/> and then the text itself at <paramref name="point"/>, laid out by <paramref name="format"/>.</summary>
        Public Sub Draw(g As Graphics, text As String, font As Font, brush As Brush, point As PointF, format As StringFormat)
            Dim offset As Single = Math.Max(1.0F, font.Size / 12.0F)
            Dim spread As Single = offset / 2.0F
            ' Nine faint copies around the offset point: where they overlap, in the middle of the
            ' strokes, the shadow builds up to about Alpha, and its edge fades out.
            Using shadow As New SolidBrush(Color.FromArgb(Math.Max(1, Alpha \ 4), Color.Black))
                For dx As Integer = -1 To 1
                    For dy As Integer = -1 To 1
                        g.DrawString(text, font, shadow, New PointF(point.X + offset + dx * spread, point.Y + offset + dy * spread), format)
                    Next
                Next
            End Using
            g.DrawString(text, font, brush, point, format)
        End Sub

    End Class

End Namespace
