''' <summary>
''' Draws a speed needle and its value on picGuage. Setting Speed stores the value and refreshes the
''' picture box, whose Paint handler calls Draw. Draw turns the speed into an angle with GetAngle
''' and the angle into a needle tip with GetXY, then draws a yellow line from the tip to the centre
''' and the speed text below it. Speeds outside 0 to 200 are not clamped, so they swing the needle
''' past the ends of the arc.
''' </summary>
Public Class ucGuage


    Private _Speed As Double = 0
    Public Property Speed() As Double
        Get
            Return _Speed
        End Get
        Set(ByVal value As Double)
            _Speed = value
            ' Refresh repaints at once, so each new speed shows before the setter returns.
            picGuage.Refresh()
        End Set
    End Property
    Private Sub picGuage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picGuage.Paint
        Draw(e.Graphics, Speed)
    End Sub

    Private Sub Draw(ByVal objG As Graphics, ByVal Speed As Double)

        Dim ptXY As Point = GetXY(Speed)
        Dim Pen As Pen = New Pen(Color.Yellow, 10)
        ' The centre (230, 230) and radius assume the 460 by 460 size set by frmMain.
        objG.DrawLine(Pen, ptXY.X, ptXY.Y, 230, 230)

        Dim Brush As Brush = New SolidBrush(Color.Yellow)
        Dim szStringSize As SizeF = objG.MeasureString(Speed.ToString, Me.Font)
        ' The text is centred on x 235, five pixels right of the needle's centre, at y 350 below
        ' it.
        Dim dX As Double = 235 - szStringSize.Width / 2
        objG.DrawString(Speed.ToString, Me.Font, Brush, CSng(dX), 350)
        Pen.Dispose()
        Brush.Dispose()

    End Sub
    Private Function GetXY(ByVal Speed As Double) As Point
        Dim AngleInDeg As Double = GetAngle(Speed)
        ' Speed 200 gives 245 degrees and an inverse of -65, which puts the tip upper right at
        ' (384, 158).
        Dim Inverse As Double = 180 - AngleInDeg
        Dim InRads As Double = Inverse * (Math.PI / 180)

        Dim R As Double = 170
        Dim Cx As Double = 230
        Dim Cy As Double = 230

        ' Angle 180 points straight up and 31 lands lower left, at (142, 376).
        Dim X As Double = Cx - R * Math.Sin(InRads)
        Dim Y As Double = Cy - R * Math.Cos(InRads)
        Dim P As Point = New Point(CInt(X), CInt(Y))

        Return P
    End Function
    Private Function GetAngle(ByVal Speed As Double) As Double
        Dim StartVal As Double = 31
        Dim StopVal As Double = 245

        ' Maps speed 0 to 200 onto 31 to 245 degrees, 1.07 degrees per unit; speed 100 gives 138
        ' degrees.
        Dim Angle As Double = (StopVal - StartVal) / 200 * Speed + StartVal

        Return Angle
    End Function

End Class
