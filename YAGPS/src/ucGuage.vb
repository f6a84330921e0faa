''' <summary>
''' Draws a speed gauge made of a satellite-count image, a yellow needle and the speed as text.
''' Setting Speed repaints the gauge. Paint passes the speed to Draw, which gets the needle tip from
''' GetXY, and GetXY turns the speed into degrees through GetAngle. The needle always ends at the
''' dial centre (230, 230).
''' </summary>
Public Class ucGuage
    Private _Speed As Double = 0.0#
    Public Property Speed() As Double
        Get
            Return _Speed
        End Get
        Set(ByVal value As Double)
            _Speed = value
            picGuage.Refresh()
        End Set
    End Property

    Private _SatCount As Integer = 0
    Public Property SatCount() As Integer
        Get
            Return _SatCount
        End Get
        Set(ByVal value As Integer)
            ' There is no repaint here, so a new count shows only at the next paint, such as when
            ' Speed is next set.
            _SatCount = value
        End Set
    End Property

    Private Sub picGuage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picGuage.Paint
        Draw(e.Graphics, Speed)

    End Sub

    Private Sub Draw(ByVal objG As Graphics, ByVal Speed As Double)
        Select Case SatCount
            Case 0
                objG.DrawImage(My.Resources.sat_0, 301, 194)
            Case 1
                objG.DrawImage(My.Resources.sat_1, 301, 194)
            Case 2
                objG.DrawImage(My.Resources.sat_2, 301, 194)
            Case 3
                objG.DrawImage(My.Resources.sat_3, 301, 194)
            Case 4
                objG.DrawImage(My.Resources.sat_4, 301, 194)
            Case 5
                objG.DrawImage(My.Resources.sat_5, 301, 194)
            Case 6
                objG.DrawImage(My.Resources.sat_6, 301, 194)
            Case 7
                objG.DrawImage(My.Resources.sat_7, 301, 194)
            ' Counts of 8 or more, and negative counts, show sat_8.
            Case Else
                objG.DrawImage(My.Resources.sat_8, 301, 194)
        End Select
        Dim P1 As Point = GetXY(Speed)
        Dim myPen As New Pen(Color.Yellow, 10)
        objG.DrawLine(myPen, P1.X, P1.Y, 230, 230)
        Dim myText As String
        Dim myBrush As Brush = New SolidBrush(Color.Yellow)
        Dim mySz As SizeF
        ' The format gives at least two integer digits and one decimal: 7 gives "07.0" and 123.4
        ' gives "123.4".
        myText = Speed.ToString("0#.0")
        mySz = objG.MeasureString(myText, Me.Font)
        Dim X As Double = 235 - mySz.Width / 2
        objG.DrawString(myText, Me.Font, myBrush, CType(X, Single), 350)
        myPen.Dispose()
        myBrush.Dispose()
    End Sub

    Private Function GetXY(ByVal Speed As Double) As Point
        Dim Angle As Double = GetAngle(Speed)
        ' Angle is in degrees clockwise from straight down on screen, since this works out to X =
        ' 230 − 170·sin(Angle) and Y = 230 + 170·cos(Angle). Example: speed 100 gives 138°, which
        ' gives a tip at (116, 104).
        Dim Angle2 As Double = 180 - Angle
        Angle2 = Angle2 * (2 * Math.PI / 360)
        Dim R As Double
        Dim myPoint As Point
        Dim X As Double
        Dim Y As Double
        Dim X2 As Double = 230
        Dim Y2 As Double = 230
        R = 170
        X = X2 - R * Math.Sin(Angle2)
        Y = Y2 - R * Math.Cos(Angle2)
        myPoint = New Point(CType(X, Integer), CType(Y, Integer))
        Return myPoint

    End Function

    Private Function GetAngle(ByVal Speed As Double) As Double
        Const SpeedMin As Double = 0.0#
        Const SpeedMax As Double = 200.0#
        Dim AngleMin As Double = 31.0#
        Dim AngleMax As Double = 245.0#
        Dim Angle As Double
        ' Maps 0–200 linearly onto 31°–245°, at 1.07° per unit; the result is not clamped, so 250
        ' gives 298.5°.
        Angle = (AngleMax - AngleMin) / (SpeedMax - SpeedMin) * Speed + AngleMin
        Return Angle

    End Function
End Class
