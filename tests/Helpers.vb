Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches the program as it joins itself: the default form instances, private handlers and
''' fields, and its settings file beside the runner.
''' </summary>
Module Helpers

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Function Mon() As frm_Monitor
        Return Global.BodyScanV2.My.MyProject.Forms.frm_Monitor
    End Function

    Function CallPrivate(target As Object, name As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Try
            Return t.GetMethod(name, Flags).Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Function Field(target As Object, name As String) As Object
        Dim f = target.GetType().GetField(name, Flags)
        If f IsNot Nothing Then Return f.GetValue(target)
        Return target.GetType().GetProperty(name, Flags).GetValue(target)
    End Function

    Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, Flags).SetValue(target, value)
    End Sub

    ''' <summary>Handlers take (sender, e); this calls one with a plain EventArgs.</summary>
    Sub Click(target As Object, handler As String)
        CallPrivate(target, handler, target, EventArgs.Empty)
    End Sub

    ReadOnly Property Folder As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    ''' <summary>Writes the test's own BodyScan.ini beside the program.</summary>
    Sub WriteIni(ParamArray lines() As String)
        File.WriteAllLines(Path.Combine(Folder, "BodyScan.ini"), lines)
    End Sub

    Function ReadIni() As String
        Return File.ReadAllText(Path.Combine(Folder, "BodyScan.ini"))
    End Function

    ''' <summary>Processes window messages, and with them the timers, until done or 20 s pass.</summary>
    Function Pump(done As Func(Of Boolean)) As Boolean
        Dim until As Date = Now.AddSeconds(20)
        Do
            Application.DoEvents()
            If done() Then Return True
            Thread.Sleep(10)
        Loop While Now < until
        Return False
    End Function

    ''' <summary>A frame with every pixel at depth, as the scanner delivers it.</summary>
    Function Frame(depth As Short) As Short()
        Dim f(512 * 424) As Short
        For i As Integer = 0 To 512 * 424 - 1
            f(i) = depth
        Next
        Return f
    End Function

End Module

''' <summary>
''' Runs a handler that opens modal dialogs and answers each in turn as a user would: an answer
''' "text|Button" types text into the empty text or combo box (else the first one), then the named
''' button is pressed. A look, if given, sees each dialog before it is answered.
''' </summary>
Module Dialogs

    Sub Answering(run As Action, ParamArray answers() As String)
        Answering(run, Nothing, answers)
    End Sub

    Sub Answering(run As Action, look As Action(Of Form), ParamArray answers() As String)
        Dim queue As New Queue(Of String)(answers)
        Dim unexpected As String = Nothing, waiting As Form = Nothing, since As Date
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 150}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                If dialog Is Nothing Then Exit Sub
                If queue.Count = 0 Then
                    If dialog IsNot waiting Then waiting = dialog : since = Now
                    If Now > since.AddSeconds(5) Then
                        unexpected = dialog.Text
                        dialog.Close()
                    End If
                    Exit Sub
                End If
                Dim answer = queue.Dequeue().Split("|"c)
                Dim all = Flatten(dialog)
                If answer.Length > 1 Then
                    Dim box = all.FirstOrDefault(Function(c) (TypeOf c Is TextBox OrElse TypeOf c Is ComboBox) AndAlso c.Text = "")
                    If box Is Nothing Then box = all.First(Function(c) TypeOf c Is TextBox)
                    box.Text = answer(0)
                End If
                If look IsNot Nothing Then look(dialog)
                Dim button = all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = answer.Last())
                ' Pressed once this tick has returned, so that a dialog the button opens is answered too.
                dialog.BeginInvoke(New Action(AddressOf button.PerformClick))
            End Sub
        timer.Start()
        Try
            run()
        Finally
            timer.Dispose()
        End Try
        Assert.Empty(queue)
        Assert.Null(unexpected)
    End Sub

    Private Function Flatten(parent As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each c As Control In parent.Controls
            all.Add(c)
            all.AddRange(Flatten(c))
        Next
        Return all
    End Function

End Module
