' Shared helpers: a linear rescaling between two ranges, a lookup from color names to KML hex
' strings, and the error reporter that every catch block in these classes calls.
Imports Microsoft.Win32.Registry
Imports Microsoft.WindowsCE.Forms

Module modUtil

    ''' <summary>
    ''' Fits the line through (SourceMin, TargetMin) and (SourceMax, TargetMax) and evaluates it at
    ''' X, with no clamping. Map(5, 0, 10, 0, 100) gives 50, and Map(15, 0, 10, 0, 100) gives 150.
    ''' Equal source bounds divide by zero in Double arithmetic, which gives infinity or NaN rather
    ''' than an exception.
    ''' </summary>
    Public Function Map(ByVal X As Double, ByVal SourceMin As Double, ByVal SourceMax As Double, ByVal TargetMin As Double, ByVal TargetMax As Double) As Double
        Try
            Dim m As Double = (TargetMax - TargetMin) / (SourceMax - SourceMin)
            Dim n As Double = TargetMin - (m * SourceMin)
            Dim Y As Double = (m * X) + n

            Return Y
        Catch ex As Exception
            PushLog("Error in modUtil.Map: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Lower-casing makes the match case-insensitive, so the stored default "Pink" hits the pink
    ''' case. Unknown names return the same value as pink, and a Nothing name throws on ToLower.
    ''' </summary>
    Public Function ColorName2RGB(ByVal ColorName As String) As String
        ColorName = ColorName.ToLower
        Select Case ColorName
            Case "red"
                Return "7f0000ff"
            Case "pink"
                Return "7f963eff"
            Case "blue"
                Return "7fff0000"
            Case "black"
                Return "7f000000"
            Case "yellow"
                Return "7f00ffff"
            Case "brown"
                Return "7f1e69d2"
            Case "green"
                Return "7f00ff00"
            Case "white"
                Return "7fffffff"
            Case Else
                Return "7f963eff"
        End Select
    End Function

    ''' <summary>
    ''' Shows every message in a modal message box, so each caught error halts the user until the
    ''' box is dismissed.
    ''' </summary>
    Public Sub PushLog(ByVal Msg As String, Optional ByVal isDebug As Boolean = False)
        MsgBox(Msg)
    End Sub

End Module
