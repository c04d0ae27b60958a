Imports System.Threading

''' <summary>
''' Runs test code on one thread with a message loop, as the program's own windows need, and
''' answers the modal windows (message boxes, file and option dialogs) that the code opens.
''' </summary>
Public Module Ui
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private ReadOnly Ready As New ManualResetEvent(False)
    Private Host As Control
    Private Unexpected As String
    Private WaitedSince As Date
    ''' <summary>Answers any window that comes while no answer is queued, when set.</summary>
    Public AnswerRest As Action(Of Form)

    Private Sub Start()
        Dim t As New Thread(AddressOf MessageLoop)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Ready.WaitOne()
    End Sub

    Private Sub MessageLoop()
        ' Mono's file dialogs open in the last folder used, and make thumbnails of the pictures
        ' there on a thread that fails, ending the run, if the dialog closes first: they are sent
        ' to a folder of the tests, which holds no pictures.
        Dim config = GetType(Form).Assembly.GetType("System.Windows.Forms.MWFConfig")
        If config IsNot Nothing Then config.GetMethod("SetValue").Invoke(Nothing, {"FileDialog", "LastFolder", Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "contour-tests")).FullName})
        Host = New Control()
        Dim handle = Host.Handle
        Dim answerTimer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler answerTimer.Tick, AddressOf AnswerModal
        answerTimer.Start()
        Ready.Set()
        Application.Run()
    End Sub

    ''' <summary>Runs the code on the UI thread; fails if a queued answer found no window, or a
    ''' window came that no answer was queued for.</summary>
    Public Sub Run(ByVal action As Action)
        Dim failure As Exception = Nothing
        If Host Is Nothing Then Start()
        Host.Invoke(New MethodInvoker(Sub()
                                          Answers.Clear()
                                          Unexpected = Nothing
                                          AnswerRest = Nothing
                                          WaitedSince = Date.Now
                                          Try
                                              action()
                                          Catch ex As Exception
                                              failure = ex
                                          End Try
                                      End Sub))
        If failure IsNot Nothing Then Throw New Exception("UI code failed", failure)
        Assert.True(Unexpected Is Nothing, "unexpected window: " & Unexpected)
        Assert.True(Answers.Count = 0, Answers.Count & " expected window(s) never opened")
    End Sub

    ''' <summary>Queues an answer for the next modal window.</summary>
    Public Sub Answer(ByVal handle As Action(Of Form))
        Answers.Enqueue(handle)
    End Sub

    ''' <summary>Queues a click on the button with this text in the next modal window, checking its
    ''' title when one is given.</summary>
    Public Sub Answer(ByVal buttonText As String, Optional ByVal title As String = Nothing)
        Answers.Enqueue(Sub(f)
                            If title IsNot Nothing Then Assert.Equal(title, f.Text)
                            Click(f, buttonText)
                        End Sub)
    End Sub

    ''' <summary>Queues the choice of a file in the next file dialog, under filter number index.</summary>
    Public Sub AnswerFile(ByVal fileName As String, ByVal filterIndex As Integer)
        Answers.Enqueue(Sub(f)
                            Dim combos = AllControls(f).OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).ToList()
                            combos(0).SelectedIndex = filterIndex - 1
                            combos(1).Text = fileName
                            Click(f, If(f.Text = "Open", "Open", "Save"))
                        End Sub)
    End Sub

    Public Sub Click(ByVal f As Control, ByVal buttonText As String)
        AllControls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = buttonText).PerformClick()
    End Sub

    Public Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private Sub AnswerModal(ByVal sender As Object, ByVal e As EventArgs)
        Dim modal = Application.OpenForms.Cast(Of Form)().ToList().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If modal Is Nothing Then
            WaitedSince = Date.Now
        ElseIf Answers.Count > 0 Then
            Try
                Answers.Dequeue()(modal)
            Catch ex As Exception
                Unexpected = modal.Text & ": " & ex.Message
                modal.Close()
            End Try
            WaitedSince = Date.Now
        ElseIf AnswerRest IsNot Nothing Then
            AnswerRest(modal)
        ElseIf (Date.Now - WaitedSince).TotalSeconds > 5 Then
            Unexpected = modal.GetType().Name & " '" & modal.Text & "'"
            modal.Close()
        End If
    End Sub

    ''' <summary>Calls a protected event raiser of a control, as the control does on user input.</summary>
    Public Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        c.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Runs xdotool with these arguments and returns what it prints.</summary>
    Public Function Xdotool(ByVal args As String) As String
        Dim p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim output = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output.Trim()
    End Function

    ''' <summary>Lets the message loop run until the condition holds or the time runs out.</summary>
    Public Function PumpUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 20) As Boolean
        Dim limit = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > limit Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function
End Module
