<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives forms from a test: pumps their messages, answers the modal windows they open, and
''' reads what the coredll stand-in writes on the process's standard error.
''' </summary>
Public Module Ui

    ''' <summary>Pumps messages until the condition holds or five seconds pass.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(5)
        While Not condition() AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Return condition()
    End Function

    ''' <summary>
    ''' Runs the action; the first form it opens is handed to answer, then closed if still open.
    ''' </summary>
    Public Sub Answering(ByVal action As Action, ByVal answer As Action(Of Form))
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim opened As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) Not before.Contains(f) AndAlso f.Visible)
                                   If opened Is Nothing Then Return
                                   timer.Stop()
                                   answer(opened)
                                   If opened.Visible Then opened.Close()
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>Whether a message box shows the text (the box keeps it in a private field).</summary>
    Public Function Shows(ByVal box As Form, ByVal text As String) As Boolean
        Dim type As Type = box.GetType()
        Return type.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Any(Function(f) f.FieldType Is GetType(String) AndAlso CStr(f.GetValue(box)) = text)
    End Function

    ''' <summary>A menu item that the form keeps private, by its name.</summary>
    Public Function Menu(ByVal form As Form, ByVal name As String) As MenuItem
        Return DirectCast(form.GetType().GetField("_" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), MenuItem)
    End Function

    ''' <summary>Runs the action with the thread's culture set to a decimal-comma one (de-DE).</summary>
    Public Sub InDecimalCommaCulture(ByVal action As Action)
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            action()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal oldfd As Integer, ByVal newfd As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function creat Lib "libc" (ByVal path As String, ByVal mode As Integer) As Integer

    ''' <summary>Runs the action with native standard error sent to a file, and returns what it wrote.</summary>
    Public Function NativeStandardError(ByVal action As Action) As String
        Dim file As String = IO.Path.GetTempFileName()
        Dim saved As Integer = dup(2)
        Dim target As Integer = creat(file, &H1A4)
        dup2(target, 2)
        close(target)
        Try
            action()
        Finally
            dup2(saved, 2)
            close(saved)
        End Try
        Dim text As String = IO.File.ReadAllText(file)
        IO.File.Delete(file)
        Return text
    End Function

End Module
