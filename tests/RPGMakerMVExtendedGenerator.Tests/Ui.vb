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
        answers.Clear()
        answered.Clear()
        unexpected.Clear()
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
            unexpected.Add(f.Text & " failed: " & ex.ToString())
            f.DialogResult = DialogResult.Cancel
        End Try
    End Sub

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
