''' <summary>
''' Entry point that creates the shared Glob state, then shows the main form modally.
''' </summary>
Friend Module modMain
    Public Glob As clsGlob
    Sub Main()
        Glob = New clsGlob

        Dim frm As New frmMain
        frm.ShowDialog()
    End Sub

End Module
