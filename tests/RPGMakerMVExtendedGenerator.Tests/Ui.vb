Imports System.Threading
Imports RPG_Maker_MV_Extended_Generator

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test's body the way the program runs: on one STA thread with its own default form
''' instances, in a fresh program folder, answering the modal dialogs it opens in order.
''' </summary>
Friend Module Ui

    Private answers As New Queue(Of Object)
    Private answered As New HashSet(Of Form)
    Private unexpected As New List(Of String)
    Private answerFailure As Exception
    ''' <summary>Title and text of each message box shown, in order.</summary>
    Friend Messages As New List(Of String)

    ''' <summary>
    ''' Queues answers for the next modal dialogs: a DialogResult answers a message box (or any
    ''' dialog), a String is typed into a file dialog and accepted, an Action(Of Form) does the rest.
    ''' </summary>
    Friend Sub Answer(ParamArray items() As Object)
        For Each a In items
            answers.Enqueue(a)
        Next
    End Sub

    Friend Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler tm.Tick, AddressOf AnswerDialogs
                                tm.Start()
                                Try
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    tm.Stop()
                                    For Each f In Application.OpenForms.Cast(Of Form).ToArray()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Assert.True(t.Join(TimeSpan.FromMinutes(2)), "The test's window did not answer within two minutes")
        Dim left = answers.Count
        Dim surprises = String.Join("; ", unexpected)
        If answerFailure IsNot Nothing Then failure = answerFailure
        answers.Clear()
        answered.Clear()
        unexpected.Clear()
        answerFailure = Nothing
        If failure IsNot Nothing Then Throw New Exception("Test body failed", failure)
        Assert.True(left = 0, left & " queued dialog answers were not used")
        Assert.True(surprises = "", "Dialogs nobody expected: " & surprises)
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form).ToArray()
            If Not f.Modal OrElse Not f.Visible OrElse answered.Contains(f) Then Continue For
            answered.Add(f)
            ' A dialog shown again (ShowDialog reuses a closed form) is a new question.
            AddHandler f.FormClosed, Sub(closed, args) answered.Remove(CType(closed, Form))
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
            End If
            If answers.Count = 0 Then
                unexpected.Add(f.Text)
                f.DialogResult = DialogResult.Cancel
                Continue For
            End If
            Dim a = answers.Dequeue()
            ' Answered from the message loop, not from inside the timer's tick: a dialog that the
            ' answer opens in turn then gets its own ticks.
            f.BeginInvoke(New Action(Sub() Reply(f, a)))
        Next
    End Sub

    Private Sub Reply(f As Form, a As Object)
        Try
            If TypeOf a Is String Then
                Dim name = f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                name.Text = CStr(a)
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
            ElseIf TypeOf a Is DialogResult Then
                f.DialogResult = CType(a, DialogResult)
            Else
                CType(a, Action(Of Form))(f)
            End If
        Catch ex As Exception
            If answerFailure Is Nothing Then answerFailure = ex
            f.DialogResult = DialogResult.Cancel
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dialog that the menu item shows, runs body on it (from the dialog's own message
    ''' loop, so the dialogs that body opens are answered too: more answers them, in order), then
    ''' closes it if body left it open. A failure in body fails the test here.
    ''' </summary>
    Friend Sub Dialog(Of T As Form)(item As ToolStripMenuItem, body As Action(Of T), ParamArray more() As Object)
        Answer(New Action(Of Form)(Sub(f)
                                       body(CType(f, T))
                                       If f.Visible Then f.Close()
                                   End Sub))
        Answer(more)
        item.PerformClick()
        If answerFailure IsNot Nothing Then Throw New Exception(item.Text & " failed", answerFailure)
    End Sub

    ''' <summary>
    ''' An answer for a colour or folder dialog: sets it as the user would (Mono's dialog form holds
    ''' its dialog as "owner"), then OK.
    ''' </summary>
    Friend Function Choosing(Of T As CommonDialog)(pick As Action(Of T)) As Action(Of Form)
        Return Sub(f)
                   Dim type = f.GetType()
                   Do While type.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) Is Nothing
                       type = type.BaseType
                   Loop
                   pick(CType(type.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), T))
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    ''' <summary>Clicks a control that has no PerformClick: a picture box, a label.</summary>
    Friend Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Calls a form's event handler, or a control's On... method, with the given event.</summary>
    Friend Sub Raise(target As Object, name As String, e As EventArgs)
        target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(target, {target, e}.Skip(If(name.StartsWith("On"), 1, 0)).ToArray())
    End Sub

    ''' <summary>Closes the main window and starts the program again on what is on disk (MV mode).</summary>
    Friend Function Restarted(w As Form6) As Form6
        w.Dispose()
        generatorMode = gen2Mode.MV
        EmptyGeneratorData()
        isLoaded = False
        chara_data = Nothing
        w = MainWindow()
        w.Show()
        Return w
    End Function

    ''' <summary>
    ''' Empties the program's folders and data, as on a first start, in MV mode.
    ''' </summary>
    Friend Sub FreshFolder()
        For Each d In {"Resources", "Resources_mv"}
            If Directory.Exists(MyPath & d) Then Directory.Delete(MyPath & d, True)
        Next
        generatorMode = gen2Mode.MV
        EmptyGeneratorData()
        myMasksColors = New List(Of gen3Mask)
        isLoaded = False
        chara_data = Nothing
        Messages.Clear()
    End Sub

    ''' <summary>A scratch folder of the test's own.</summary>
    Friend Function Scratch() As String
        Dim p = Path.Combine(Path.GetTempPath(), "mvgen-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(p)
        Return p
    End Function

    Friend Function MainWindow() As Form6
        Return RPG_Maker_MV_Extended_Generator.My.MyProject.Forms.Form6
    End Function

End Module
