Namespace Effects
    Public Class DLEffects

        Public Property PW As Common.DLProjectWrapper

        Public Sub New(pw As Common.DLProjectWrapper)
            Me.PW = pw
        End Sub

        ''' <summary>The colour component percent of the way from value towards target, e.g. 200 to 0 by 50 gives 100.</summary>
        Public Function CalcColorDiff(value As Byte, target As Byte, percent As Integer) As Byte
            Return CByte(Math.Round(value + (CInt(target) - value) * percent / 100))
        End Function

        ''' <summary>A copy of the icon with the number drawn on a round badge in its lower right corner.</summary>
        Public Function embedNumberInIcon(number As Integer, icon As Bitmap, backColor As Color, foreColor As Color) As Bitmap
            Dim result As New Bitmap(icon)
            Dim text As String = If(number > 99, "99+", number.ToString)
            Using g As Graphics = Graphics.FromImage(result),
                  font As New Font("Arial", Math.Max(5.0F, result.Height * 0.4F), FontStyle.Bold, GraphicsUnit.Pixel),
                  back As New SolidBrush(If(backColor.IsEmpty, Color.DarkRed, backColor)), fore As New SolidBrush(If(foreColor.IsEmpty, Color.White, foreColor))
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Dim size As SizeF = g.MeasureString(text, font)
                Dim badge As New RectangleF(result.Width - size.Width - 1, result.Height - size.Height, size.Width + 1, size.Height)
                g.FillEllipse(back, badge)
                g.DrawString(text, font, fore, badge.X + 0.5F, badge.Y)
            End Using
            Return result
        End Function

    End Class
End Namespace
