Imports System.Collections.Concurrent
Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one thread, as the program runs: My.Forms default instances belong to the
''' thread that made them. The program is started once, the way its Main starts it.
''' </summary>
Friend Module Ui
    Private ReadOnly Jobs As New BlockingCollection(Of Action)
    Private UiThread As Thread
    Private Started As Boolean

    Sub Run(body As Action)
        SyncLock Jobs
            If UiThread Is Nothing Then
                UiThread = New Thread(Sub()
                                          For Each job In Jobs.GetConsumingEnumerable()
                                              job()
                                          Next
                                      End Sub)
                UiThread.SetApartmentState(ApartmentState.STA)
                UiThread.IsBackground = True
                UiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            Jobs.Add(Sub()
                         Try
                             If Not Started Then
                                 Started = True
                                 Organ.Init()
                                 Desktop()
                                 Global.VelvaTro.My.MyProject.Forms.Midi_Startup.Show()
                             End If
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            ' A job that never returns fails its test instead of holding up the run.
            If Not done.Wait(TimeSpan.FromMinutes(5)) Then Throw New TimeoutException("the program did not return within five minutes")
        End Using
        If failure IsNot Nothing Then Throw New Xunit.Sdk.XunitException(failure.ToString())
    End Sub

    ''' <summary>What the desktop's opener (xdg-open) was handed, one a line.</summary>
    Public ReadOnly Opened As String = Path.Combine(Path.GetTempPath(), "velvatro-test-" & Process.GetCurrentProcess().Id & ".opened")

    ''' <summary>Puts an xdg-open first on the PATH that only notes what it is handed.</summary>
    Private Sub Desktop()
        Dim dir = Folder()
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & Opened & """" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(dir, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>Pumps messages until the condition holds, within a generous bound.</summary>
    Sub WaitFor(cond As Func(Of Boolean), what As String, Optional seconds As Integer = 30)
        Dim sw = Stopwatch.StartNew()
        Do Until cond()
            If sw.Elapsed.TotalSeconds > seconds Then Throw New TimeoutException("waiting for " & what)
            Application.DoEvents()
            Thread.Sleep(2)
        Loop
    End Sub

    ''' <summary>Pumps messages for a while, so that timers run.</summary>
    Sub Pump(ms As Integer)
        Dim sw = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Thread.Sleep(2)
        Loop
    End Sub

    ''' <summary>
    ''' Answers each modal dialog that opens while it runs: a timer finds it in
    ''' Application.OpenForms and hands it to the answer, which fills it and clicks its button, or
    ''' returns False to be asked again at the next tick.
    ''' </summary>
    Function Answer(answerIt As Func(Of Form, Boolean)) As IDisposable
        Dim seen As New HashSet(Of Form)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) AndAlso answerIt(f) Then seen.Add(f)
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Function Answer(answerIt As Action(Of Form)) As IDisposable
        Return Answer(Function(f)
                          answerIt(f)
                          Return True
                      End Function)
    End Function

    ''' <summary>
    ''' Answers as a user: a file dialog with the next of the paths, once ready holds; a message
    ''' box with OK, or Yes (No where yes is False), keeping its text in said.
    ''' </summary>
    Function User(said As List(Of String), files As IEnumerable(Of String), Optional yes As Boolean = True, Optional ready As Func(Of Boolean) = Nothing) As IDisposable
        Dim paths As New Queue(Of String)(files)
        Return Answer(Function(box)
                          If box.GetType().Name = "DialogForm" Then
                              If ready IsNot Nothing AndAlso Not ready() Then Return False
                              All(Of ComboBox)(box).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = paths.Dequeue()
                              ClickButton(box, "Save", "Open")
                          Else
                              said.Add(MessageOf(box))
                              ClickButton(box, "OK", If(yes, "Yes", "No"))
                          End If
                          Return True
                      End Function)
    End Function

    ''' <summary>Runs each step once its condition holds, in order, while the program runs.</summary>
    Function Steps(ParamArray todo As (Condition As Func(Of Boolean), Act As Action)()) As IDisposable
        Dim pending As New Queue(Of (Condition As Func(Of Boolean), Act As Action))(todo)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler t.Tick, Sub()
                               If pending.Count > 0 AndAlso pending.Peek().Condition() Then pending.Dequeue().Act()
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>A new empty folder for a test's files, with no dot in its name, so that a file with no extension has none in its path.</summary>
    Function Folder() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "velvatro" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>The text a message box shows.</summary>
    Function MessageOf(box As Form) As String
        Dim field = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(field Is Nothing, box.Text, CStr(field.GetValue(box)))
    End Function

    ''' <summary>Clicks the button of a dialog whose text is one of the given ones.</summary>
    Sub ClickButton(dialog As Form, ParamArray texts As String())
        For Each b In All(Of Button)(dialog)
            If texts.Contains(b.Text.Replace("&", "")) Then b.PerformClick() : Return
        Next
        Throw New InvalidOperationException("no such button in " & dialog.GetType().Name)
    End Sub

    Function All(Of T As Control)(parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(DirectCast(c, T))
            found.AddRange(All(Of T)(c))
        Next
        Return found
    End Function
End Module

''' <summary>
''' The organ's side of the MIDI stand-in: writes what the organ says into MIDI_STUB_IN, reads
''' what the program sent from MIDI_STUB_OUT, sends the MIDI clock and answers the model request.
''' </summary>
Friend Module Organ
    Public ReadOnly InFile As String = Path.Combine(Path.GetTempPath(), "velvatro-test-" & Process.GetCurrentProcess().Id & ".in")
    Public ReadOnly OutFile As String = Path.ChangeExtension(InFile, ".out")
    Public AnswerModel As Boolean = True
    Public Identity As String = "F0 43 70 19 00 F7" ' an HS8
    Public Clock As Boolean = True
    ''' <summary>The clock goes out once every so many rounds: 1 is the organ's own rate.</summary>
    Public ClockEvery As Integer = 1
    Private Mark As Long

    Sub Init()
        File.WriteAllText(InFile, "")
        File.WriteAllText(OutFile, "")
        Environment.SetEnvironmentVariable("MIDI_STUB_IN", InFile)
        Environment.SetEnvironmentVariable("MIDI_STUB_OUT", OutFile)
        Dim t As New Thread(AddressOf Play) With {.IsBackground = True}
        t.Start()
    End Sub

    ''' <summary>What the organ does when the program sends a given message.</summary>
    Public ReadOnly Reactions As New Dictionary(Of String, Action)

    Private Sub Play()
        Dim heard As Long = 0, rounds As Long = 0
        Do
            Thread.Sleep(20)
            Dim lines = ReadOut(heard)
            heard += lines.Sum(Function(l) l.Length + 1)
            For Each line In lines
                SyncLock InFile ' AnswerModel, as read here, holds until its answer is sent
                    If line = "F0 43 70 70 30 F7" And AnswerModel Then Send(Identity)
                End SyncLock
                Dim react As Action = Nothing
                If Reactions.TryGetValue(line, react) Then react()
            Next
            rounds += 1
            If Clock And rounds Mod ClockEvery = 0 Then Send("F8")
        Loop
    End Sub

    ''' <summary>Stops the clock for a while, as the organ does while it takes in a dump.</summary>
    Sub Silence(ms As Integer)
        Clock = False
        Dim t As New Thread(Sub()
                                Thread.Sleep(ms)
                                Clock = True
                            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    ''' <summary>
    ''' Waits until the program has taken in all that the organ said so far: after all of it the
    ''' organ says that it is an HS6, which nothing else says, again every few seconds until the
    ''' program shows it on the model label, and then who it is.
    ''' </summary>
    Sub Settle(model As Label)
        Dim said As Stopwatch = Nothing
        Ui.WaitFor(Function()
                       If model.Text = "Yamaha Electone HS6" Then Return True
                       If said Is Nothing OrElse said.ElapsedMilliseconds > 3000 Then Send("F0 43 70 17 00 F7") : said = Stopwatch.StartNew()
                       Return False
                   End Function, "the HS6 after what the organ said", 60)
        Send(Identity)
        Ui.WaitFor(Function() model.Text <> "Yamaha Electone HS6", "the organ's identity")
    End Sub

    Sub Send(ParamArray lines As String())
        SyncLock InFile
            File.AppendAllText(InFile, String.Join(vbLf, lines) & vbLf)
        End SyncLock
    End Sub

    ''' <summary>Forgets what was sent so far.</summary>
    Sub Forget()
        Mark = New FileInfo(OutFile).Length
    End Sub

    ''' <summary>What the program sent since the last Forget.</summary>
    Function Sent() As List(Of String)
        Return ReadOut(Mark)
    End Function

    Private Function ReadOut(from As Long) As List(Of String)
        Using f As New FileStream(OutFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            f.Seek(from, SeekOrigin.Begin)
            Dim text = New StreamReader(f).ReadToEnd()
            text = text.Substring(0, text.LastIndexOf(vbLf) + 1) ' whole lines only
            Return text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).ToList()
        End Using
    End Function
End Module
