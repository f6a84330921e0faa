''' <summary>
''' Draws a picture button from one resource image that holds side-by-side frames, each as wide as
''' the control: normal, held down and disabled. Mouse down and mouse up set the state and repaint.
''' Paint shifts the image left to show the matching frame, and a click raises OnFinger. ResName
''' must name a Bitmap resource, which is looked up again on each paint.
''' </summary>
Public Class RoundButton

    Public Event OnFinger()
    Private Enum MyState
        Normal = 0
        Click = 1
    End Enum

    Private Property MState As MyState
    Private _ResName As String

    Public Property ResName() As String
        Get
            Return _ResName
        End Get
        Set(ByVal value As String)
            _ResName = value
        End Set
    End Property
    
    Private Sub picButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picButton.Click
        RaiseEvent OnFinger()

    End Sub

    Private Sub picButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picButton.MouseDown
        MState = MyState.Click
        picButton.Refresh()

    End Sub

    Private Sub picButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picButton.MouseUp
        MState = MyState.Normal
        picButton.Refresh()

    End Sub

    Private Sub picButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picButton.Paint
        Dim x As Integer = 0
        If Me.Enabled Then
            Select Case MState
                Case MyState.Normal
                    x = 0
                Case MyState.Click
                    ' Example: a 60-pixel-wide control draws the image at x = -60, so pixels
                    ' 60–119 of the image, the second frame, fill the control.
                    x = -Me.Width
                Case Else
                    x = -Me.Width * 2
            End Select
        Else
            x = -Me.Width * 2
        End If
        ' The image is read from resources on every paint and is never cached, so it is disposed
        ' once drawn.
        Using Strip As Bitmap = GetImage()
            e.Graphics.DrawImage(Strip, x, 0)
        End Using
    End Sub

    Private Function GetImage() As Bitmap
        Dim myobj As Object
        Dim myres As New System.Resources.ResourceManager("YAGPS.Resources", System.Reflection.Assembly.GetExecutingAssembly)
        myobj = myres.GetObject(ResName)
        ' A new ResourceManager is created on each call, and if the resource named by ResName is
        ' not a Bitmap, DirectCast throws.
        Return DirectCast(myobj, Bitmap)

    End Function

    Private Sub RoundButton_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        picButton.Refresh()

    End Sub
End Class
