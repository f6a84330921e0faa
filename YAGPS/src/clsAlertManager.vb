Public Class clsAlertManager
    Private _Speed As Double

    Public Declare Function PlaySound Lib "coredll.dll" (ByVal _
    pszSound As String, ByVal hMod As IntPtr, ByVal sf As SoundEnum) As Boolean

    ''' <summary>
    ''' The alert plays only when Speed crosses SpeedAlert upward. With a limit of 50, setting 40
    ''' and then 50 plays it once. Staying at or above the limit, or falling below it, plays
    ''' nothing.
    ''' </summary>
    Public Property Speed() As Double
        Get
            Return _Speed
        End Get
        Set(ByVal value As Double)
            'Coming into Alert
            If value >= Glob.MobileSettings.SpeedAlert And _Speed < Glob.MobileSettings.SpeedAlert Then
                PlaySound("1.wav")
            End If

            _Speed = value
        End Set
    End Property

    Private Sub PlaySound(ByVal SoundFile)
        Try
            Dim AppPath As String
            AppPath = IO.Path.Combine(Glob.MobileSettings.AppPath, "Sounds")
            AppPath = IO.Path.Combine(AppPath, Glob.MobileSettings.SoundLanguage)
            ' The file name is prefixed with the first letter of SoundLanguage, so "1.wav" is
            ' looked up as Sounds\<language>\<letter>1.wav. An empty SoundLanguage makes Substring
            ' throw, and the Catch logs it.
            AppPath = IO.Path.Combine(AppPath, Glob.MobileSettings.SoundLanguage.Substring(0, 1) & SoundFile)
            ' SND_ASYNC returns without waiting for the sound to finish.
            clsAlertManager.PlaySound(AppPath, IntPtr.Zero, SoundEnum.SND_ASYNC)
        Catch ex As Exception
            PushLog("Error in clsAlertManager.PlaySound: " & ex.Message, False)
        End Try
    End Sub

End Class
