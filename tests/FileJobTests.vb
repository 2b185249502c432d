Imports System.IO
Imports System.Reflection

''' <summary>The jobs of the main screen that read or write files, on files made for each test.</summary>
Public Class FileJobTests

    ''' <summary>
    ''' A complete dump that the simulated organ sends back. Saved files are compared with it byte
    ''' for byte. Loads are checked with Dump.Substring(0, Dump.Length - 3), which drops the last
    ''' three characters (the space and "F7"), because the program passes the dump on without its
    ''' closing F7.
    ''' </summary>
    Private Const Dump = "F0 43 70 19 01 02 03 04 05 06 07 08 09 0A F7"
    ''' <summary>
    ''' These are the five lines the program sends when a play ends or is stopped. They are the same
    ''' lines AllNotesOffSilencesEveryChannelAndStops in MainScreenTests expects from the All Notes
    ''' Off button.
    ''' </summary>
    Private Shared ReadOnly NotesOff As String() = {"B1 7B 00", "B2 7B 00", "B3 7B 00", "BF 7B 00", "FC"}

    ''' <summary>
    ''' Splits on spaces and reads each piece as base-16. For example, "F0 43" gives {&amp;HF0,
    ''' &amp;H43}. RemoveEmptyEntries lets doubled spaces pass and makes Bytes("") an empty array,
    ''' which Evt("") relies on. A piece that is not hex makes Convert.ToByte throw.
    ''' </summary>
    Private Shared Function Bytes(hex As String) As Byte()
        Return hex.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(b) Convert.ToByte(b, 16)).ToArray()
    End Function

    ''' <summary>
    ''' This is the inverse of Bytes. Each byte becomes two uppercase digits, joined by single
    ''' spaces, so Hex(Bytes(s)) = s for strings written like Dump. That is why file contents can be
    ''' compared with the hex strings directly.
    ''' </summary>
    Private Shared Function Hex(data As IEnumerable(Of Byte)) As String
        Return String.Join(" ", data.Select(Function(b) b.ToString("X2")))
    End Function

    ''' <summary>An event file as the program saves one: its header, the events, then F1.</summary>
    Private Shared Function Evt(events As String) As Byte()
        ' The header is 258 bytes long. The fixed prefix is copied over its start, byte 256 is set
        ' to F1 and byte 257 stays zero. So Evt("") is 259 bytes: the header followed only by the
        ' closing F1.
        Dim header = Enumerable.Repeat(CByte(0), 258).ToArray()
        Bytes("FE 00 00 FF FF 00 00 43 4F 4D 2D 45 53 45 51 20 20 20 20 20 20 20 20 80 00 20 00 D9 00 00 00 73 EE 01 00 01 7F").CopyTo(header, 0)
        ' This F1 sits between the header and the events; a second F1 closes the file on the next
        ' line.
        header(256) = &HF1
        Return header.Concat(Bytes(events)).Concat({CByte(&HF1)}).ToArray()
    End Function

    ''' <summary>Where the program sent these lines one after another.</summary>
    Private Shared Function Has(sent As List(Of String), ParamArray lines As String()) As Boolean
        ' The window start runs up to sent.Count - lines.Length, so a window never reads past the
        ' end. If lines is longer than sent, the loop never runs and the result is False. With
        ' sent {a, b, c} and lines {b, c}, i = 1 matches. With sent {a, b, c} and lines {a, c},
        ' nothing matches, because the lines must be adjacent.
        For i = 0 To sent.Count - lines.Length
            If sent.Skip(i).Take(lines.Length).SequenceEqual(lines) Then Return True
        Next
        Return False
    End Function

    ''' <summary>The organ takes in a dump: its clock stops for a while, then goes on.</summary>
    Private Shared Sub OrganLoads()
        ' The reaction is keyed on the exact line the program sends before a dump. It stays
        ' registered until Organ.Reactions is cleared, removed or overwritten, so later loads in
        ' the same test meet it too.
        Organ.Reactions("F0 43 70 70 20 F7") = Sub() Organ.Silence(3000)
    End Sub

    ''' <summary>
    ''' Clicks a load button while the organ takes in the dump as in OrganLoads, but its clock then
    ''' comes back at a few a second, below the 15 the loads wait for.
    ''' </summary>
    Private Shared Sub LoadSlowly(load As Button, file As String, said As List(Of String))
        ' The same key as in OrganLoads is reused, so this reaction replaces any earlier one. It
        ' also stays registered after the method returns.
        Organ.Reactions("F0 43 70 70 20 F7") = Sub()
                                                  ' ClockEvery = 10 is what keeps the clock below the
                                                  ' rate the loads wait for once it comes back.
                                                  Organ.ClockEvery = 10
                                                  Organ.Silence(3000)
                                              End Sub
        ' The clock rate is reset in Finally, so a failed click or assertion does not leave later
        ' steps of the same test with a slow clock.
        Try
            ' Ui.User answers the program's file dialog with the given path and collects
            ' message-box texts into said. The Using block ends the answering once PerformClick
            ' has returned, and the load handler has run to its end by then.
            Using Ui.User(said, {file})
                load.PerformClick()
            End Using
        Finally
            Organ.ClockEvery = 1
        End Try
    End Sub

    ''' <summary>
    ''' Clicks a save button while the organ sends nothing back. The save must give up by itself;
    ''' should it still wait after a minute, the dump is sent, so that a save that never gives up
    ''' fails the test instead of holding it.
    ''' </summary>
    Private Shared Sub SaveUnanswered(save As Button, file As String, said As List(Of String))
        ' The stopwatch starts before the click, so the 60 seconds count from just before the save
        ' begins.
        Dim late = Stopwatch.StartNew()
        ' Both answerers stay in force for the whole click. The rescue step sends Dump only if the
        ' save is still waiting after 60 seconds, which lets the click return and the assertions
        ' that follow report the failure.
        Using answers = Ui.User(said, {file}), rescue = Ui.Steps((Function() late.Elapsed.TotalSeconds > 60, Sub() Organ.Send(Dump)))
            save.PerformClick()
        End Using
    End Sub

    <Fact>
    Sub SaveAndLoadAllRam()
        Ui.Run(Sub()
                   Dim f = MainScreenTests.Main()
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   ' Every time the program sends this request, the fake organ replies with Dump.
                   ' That reply is what the save writes to song.R00.
                   Organ.Reactions("F0 43 70 70 10 F7") = Sub() Organ.Send(Dump)
                   Using Ui.User(said, {dir & "/song.R00"})
                       f.Btn_Save_R00_All_Ram.PerformClick()
                   End Using
                   Assert.Equal(Bytes(Dump), File.ReadAllBytes(dir & "/song.R00"))
                   Assert.Contains(" File saved OK", said)
                   ' The dump reaction is registered before Forget, and Forget empties the sent
                   ' log, so Has below searches only the traffic of the load.
                   OrganLoads()
                   Organ.Forget()
                   Using Ui.User(said, {dir & "/song.R00"})
                       f.Btn_Load_R00_All_Ram.PerformClick()
                   End Using
                   Assert.Equal("song", f.Lbl_FileName_Loaded.Text)
                   ' The expected order is: the load request, the dump without its F7, then a
                   ' memory select of 00 on four channels. Has requires all six lines next to each
                   ' other.
                   Assert.True(Has(Organ.Sent(), "F0 43 70 70 20 F7", Dump.Substring(0, Dump.Length - 3), "C0 00", "C1 00", "C2 00", "CF 00"))
                   ' StartsWith is used because the message goes on after this prefix.
                   Assert.Contains(said, Function(m) m.StartsWith(" R00 file load correctly"))
                   Assert.Contains("F0 43 70 72 41 60 01 F7", Organ.Sent()) ' asked for the FMP data
                   ' The fake organ reports that the FMP has stopped. The wait holds until the
                   ' program has turned its FMP Start button back to Chartreuse, so nothing from
                   ' this step leaks into the next.
                   Organ.Send("F0 43 70 72 41 60 00 F7")
                   Ui.WaitFor(Function() f.Btn_FMP_Start.BackColor = Color.Chartreuse, "the FMP to stop")
                   ' A file for another model is loaded only if the user says so.
                   File.WriteAllBytes(dir & "/hs6.R00", Bytes("F0 43 70 17 01 F7"))
                   said.Clear()
                   Organ.Forget()
                   ' yes:=False answers No to the model question. The assertion that the load
                   ' request was never sent shows that No stops the load before anything goes out.
                   Using Ui.User(said, {dir & "/hs6.R00"}, yes:=False)
                       f.Btn_Load_R00_All_Ram.PerformClick()
                   End Using
                   Assert.StartsWith(" This file is for the Yamaha Electone HS6", said.Single())
                   Assert.DoesNotContain("F0 43 70 70 20 F7", Organ.Sent())
                   ' A file with no extension, in a path with no dot, is named whole; the load is
                   ' reported failed while the organ's clock stays below 15 a second.
                   Dim bare = Ui.Folder() ' where no song.R00 stands for the dialog to add its extension
                   ' The file has no extension, yet Lbl_FileName_Loaded must still read "song"
                   ' after the load.
                   File.WriteAllBytes(bare & "/song", Bytes(Dump))
                   said.Clear()
                   ' The load sends the dump, but the clock comes back slowly, so the program
                   ' reports the load as failed. The file name label is still updated, as the next
                   ' line checks.
                   LoadSlowly(f.Btn_Load_R00_All_Ram, bare & "/song", said)
                   Assert.Equal("song", f.Lbl_FileName_Loaded.Text)
                   Assert.StartsWith(" R00 file failed to load correctly", said.Single())
                   ' With no answer from the organ, the save gives up and says so.
                   said.Clear()
                   ' Removing all reactions, including the save reply, leaves the save request
                   ' unanswered.
                   Organ.Reactions.Clear()
                   SaveUnanswered(f.Btn_Save_R00_All_Ram, dir & "/none.R00", said)
                   Assert.Equal(" File NOT SAVED as file didn't end with Hex F7", said.Single())
                   ' A save that gives up must leave no file behind, not even an empty one.
                   Assert.False(File.Exists(dir & "/none.R00"))
               End Sub)
    End Sub

    <Fact>
    Sub SaveAndLoadCspRspFmpAndReg()
        Ui.Run(Sub()
                   Dim f = MainScreenTests.Main()
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   ' This holds once the last byte of RegistrationArray is F7, that is, once a
                   ' whole reply has arrived. The CSP and REG saves pass it to Ui.User as ready.
                   Dim dumped As Func(Of Boolean) = Function() f.RegistrationArray.Last() = &HF7
                   ' Each save request gets its own distinct reply, so the asserts on the three
                   ' files show which request fed which file.
                   Organ.Reactions("F0 43 70 70 12 F7") = Sub() Organ.Send("F0 43 70 12 21 22 F7")
                   Organ.Reactions("F0 43 70 70 11 F7") = Sub() Organ.Send("F0 43 70 19 31 32 F7")
                   Organ.Reactions("F0 43 70 70 10 F7") = Sub() Organ.Send(Dump)
                   Using Ui.User(said, {dir & "/a.CSP"}, ready:=dumped)
                       f.Btn_Save_CSP_RSP_File.PerformClick()
                   End Using
                   Using Ui.User(said, {dir & "/a.REG"}, ready:=dumped)
                       f.Btn_Save_Reg_data.PerformClick()
                   End Using
                   Using Ui.User(said, {dir & "/a.FMP"})
                       f.Btn_Save_FMP_File.PerformClick()
                   End Using
                   Assert.Equal("F0 43 70 12 21 22 F7", Hex(File.ReadAllBytes(dir & "/a.CSP")))
                   Assert.Equal("F0 43 70 19 31 32 F7", Hex(File.ReadAllBytes(dir & "/a.REG")))
                   Assert.Equal(Dump, Hex(File.ReadAllBytes(dir & "/a.FMP")))
                   ' Exactly three " File saved OK" messages are expected: one for each of the
                   ' three saves.
                   Assert.Equal(3, said.LongCount(Function(m) m = " File saved OK"))
                   said.Clear()
                   Organ.Forget()
                   Using Ui.User(said, {dir & "/a.CSP"})
                       f.Btn_Load_CSP_RSP_File.PerformClick()
                   End Using
                   ' The CSP load must send its request first and then the file's bytes unchanged.
                   ' Expect also empties the sent log for the next step.
                   MainScreenTests.Expect("F0 43 70 70 22 F7", "F0 43 70 12 21 22 F7")
                   Assert.StartsWith(" CSP/RSP file sent to HS8 OK", said.Single())
                   OrganLoads()
                   ' The FMP load asks a question and gets No here. The Has check after it shows
                   ' that the dump still goes out.
                   Using Ui.User(said, {dir & "/a.FMP"}, yes:=False)
                       f.Btn_Load_FMP_File.PerformClick()
                   End Using
                   Assert.True(Has(Organ.Sent(), "F0 43 70 70 20 F7", Dump.Substring(0, Dump.Length - 3), "C0 00"))
                   ' The label shows the file name without its extension: "a" for a.FMP.
                   Assert.Equal("a", f.Lbl_FileName_Loaded.Text)
                   Organ.Forget()
                   Using Ui.User(said, {dir & "/a.REG"})
                       f.Btn_Load_REG_Data.PerformClick()
                   End Using
                   ' The REG load sends the file without its closing F7, followed by the memory
                   ' selects on four channels.
                   MainScreenTests.Expect("F0 43 70 70 21 F7", "F0 43 70 19 31 32", "C0 00", "C1 00", "C2 00", "CF 00")
                   ' said.Last is used because said was not cleared after the CSP load and still
                   ' holds its message.
                   Assert.Equal(" REG file sent to HS8 OK", said.Last())
                   ' Files with no extension, in a path with no dot, are named whole; the FMP load is
                   ' reported failed while the organ's clock stays below 15 a second.
                   Dim bare = Ui.Folder()
                   ' The copies drop the extensions, to show that REG and FMP loads take files
                   ' with no extension and name them whole.
                   File.Copy(dir & "/a.REG", bare & "/reg")
                   File.Copy(dir & "/a.FMP", bare & "/fmp")
                   said.Clear()
                   Using Ui.User(said, {bare & "/reg"})
                       f.Btn_Load_REG_Data.PerformClick()
                   End Using
                   Assert.Equal("reg", f.Lbl_FileName_Loaded.Text)
                   LoadSlowly(f.Btn_Load_FMP_File, bare & "/fmp", said)
                   Assert.Equal("fmp", f.Lbl_FileName_Loaded.Text)
                   ' The FMP load reports a slow clock with the same message the R00 loads use.
                   Assert.StartsWith(" R00 file failed to load correctly", said.Last())
                   ' With no answer from the organ, the FMP save gives up and says so.
                   said.Clear()
                   Organ.Reactions.Clear()
                   SaveUnanswered(f.Btn_Save_FMP_File, dir & "/none.FMP", said)
                   Assert.Equal(" File NOT SAVED as file didn't end with Hex F7", said.Single())
                   Assert.False(File.Exists(dir & "/none.FMP"))
               End Sub)
    End Sub

    <Fact>
    Sub RecordRealtimeSavesTheRegistrationThenWhatTheOrganPlays()
        Ui.Run(Sub()
                   Dim f = MainScreenTests.Main()
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   ' Starting the recording first saves the registration, which needs the dump
                   ' reply. That is why take.R00 must hold exactly Dump.
                   Organ.Reactions("F0 43 70 70 10 F7") = Sub() Organ.Send(Dump)
                   Using Ui.User(said, {dir & "/take.R00"})
                       f.Btn_Record_Realtime.PerformClick()
                   End Using
                   ' Salmon marks the recording as running until the second click.
                   Assert.Equal(Color.Salmon, f.Btn_Record_Realtime.BackColor)
                   Assert.Equal(Dump, Hex(File.ReadAllBytes(dir & "/take.R00")))
                   Organ.Send("90 3C 40")
                   ' The wait holds until the note has been followed by the timing bytes the clock
                   ' produced. This proves the clock is being written into EVT_Array between
                   ' events.
                   Ui.WaitFor(Function() Hex(f.EVT_Array).Contains("90 3C 40 FE 78 F3"), "the clock's timing after the note")
                   Organ.Send("80 3C 00")
                   Ui.WaitFor(Function() Hex(f.EVT_Array).Contains("80 3C 00"), "the notes recorded")
                   ' No file name is given for the stop click, yet take.EVT is read below. The
                   ' event file takes its name from take.R00 without a second dialog.
                   Using Ui.User(said, {})
                       f.Btn_Record_Realtime.PerformClick()
                   End Using
                   Assert.Equal(" Event (EVT)  saved to File OK", said.Last())
                   Dim taken = Hex(File.ReadAllBytes(dir & "/take.EVT"))
                   ' The saved file starts with the same header prefix that Evt writes.
                   Assert.StartsWith("FE 00 00 FF FF 00 00 43 4F 4D", taken)
                   Assert.Contains("90 3C 40 FE 78 F3", taken) ' the note, then the clock's timing
                   ' The recording ends with this line and then the closing F1.
                   Assert.EndsWith("F0 43 70 70 70 04 F7 F1", taken)
               End Sub)
    End Sub

    <Fact>
    Sub MidiInRecordSavesWhatCameInAndSendRawMidiSendsAFile()
        Ui.Run(Sub()
                   ' The MIDI-in record and raw send buttons are on the testing panel, so the
                   ' panel is shown first.
                   Dim f = MainScreenTests.Main(testingPanel:=True)
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   ' The first click only starts recording and opens no dialog, so no answerer is
                   ' needed.
                   f.Btn_Save_Midi_In.PerformClick()
                   Assert.Equal("Recording On", f.Btn_Save_Midi_In.Text)
                   Organ.Send("90 3C 40", "F0 43 70 70 12 F7")
                   Ui.WaitFor(Function() Hex(f.EVT_Array).Contains("F0 43 70 70 12 F7"), "the messages recorded")
                   ' After the messages have arrived, the test waits for at least four more bytes.
                   ' Clocks are one byte each, so the file that follows holds clock bytes.
                   Dim recorded = f.EVT_Array.Length
                   Ui.WaitFor(Function() f.EVT_Array.Length >= recorded + 4, "clocks recorded")
                   Using Ui.User(said, {dir & "/in.EVA"})
                       f.Btn_Save_Midi_In.PerformClick()
                   End Using
                   Assert.Contains("90 3C 40", Hex(File.ReadAllBytes(dir & "/in.EVA")))
                   Assert.Contains("F8 F8", Hex(File.ReadAllBytes(dir & "/in.EVA"))) ' a clock is one byte
                   ' Ui.Opened collects what the program hands to the system to open. The saved
                   ' .EVA file must show up there.
                   Ui.WaitFor(Function() File.Exists(Ui.Opened) AndAlso File.ReadAllText(Ui.Opened).Contains(dir & "/in.EVA"), "the file opened")
                   ' The file ends with a 00 after the F7. Expect checks only that the message
                   ' ending in F7 is the first line sent.
                   File.WriteAllBytes(dir & "/raw.EVA", Bytes("F0 43 70 70 12 F7 00"))
                   Organ.Forget()
                   Using Ui.User(said, {dir & "/raw.EVA"})
                       f.Btn_Send_Raw_Midi.PerformClick()
                   End Using
                   MainScreenTests.Expect("F0 43 70 70 12 F7")
               End Sub)
    End Sub

    <Fact>
    Sub SaveEventAndPlayEvent()
        Ui.Run(Sub()
                   Dim f = MainScreenTests.Main()
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   ' Clearing the long messages empties EVT_Array, so the save below writes only
                   ' the header and the closing F1.
                   f.Btn_Clear_Long_Msgs.PerformClick()
                   Using Ui.User(said, {dir & "/empty.EVT"})
                       f.Btn_Save_EVT_File.PerformClick()
                   End Using
                   Assert.Equal(Evt(""), File.ReadAllBytes(dir & "/empty.EVT"))
                   ' Saving a second time must give the same bytes, so a save neither consumes nor
                   ' adds to EVT_Array.
                   Using Ui.User(said, {dir & "/again.EVT"}) ' saved again, the same file
                       f.Btn_Save_EVT_File.PerformClick()
                   End Using
                   Assert.Equal(Evt(""), File.ReadAllBytes(dir & "/again.EVT"))
                   File.WriteAllBytes(dir & "/tune.EVT", Evt("C0 03 90 3C 40 F3 14 80 3C 00 F0 43 70 70 78 03 00 F7"))
                   Organ.Forget()
                   Using Ui.User(said, {dir & "/tune.EVT"})
                       f.Btn_Play_EVT_File.PerformClick()
                   End Using
                   ' This compares the whole sent log in order. The play starts with its two
                   ' opening lines, passes each event on, turns the F3 14 wait into the single F8
                   ' between the notes, and ends with NotesOff and the closing line.
                   Assert.Equal({"F0 43 73 01 03 F7", "F0 43 70 70 70 01 F7", "C0 03", "90 3C 40", "F8", "80 3C 00", "F0 43 70 70 78 03 00 F7"}.Concat(NotesOff).Append("F0 43 70 70 70 02 F7"), Organ.Sent())
                   Assert.Equal("tune", f.Lbl_FileName_Loaded.Text)
                   ' The program change C0 03 in the file marks memory 4. In
                   ' RegistrationMemoriesSendAndMarkTheChosenOne, memory n sends C0 n-1.
                   Assert.Equal(Color.Linen, f.Btn_Registration_Memory_4.BackColor)
                   ' NavajoWhite shows that the play has ended on its own.
                   Assert.Equal(Color.NavajoWhite, f.Btn_Play_EVT_File.BackColor)
               End Sub)
    End Sub

    <Fact>
    Sub LoadRegoAndPlayPlaysTheEventOfTheSameName()
        Ui.Run(Sub()
                   Dim f = MainScreenTests.Main()
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   File.WriteAllBytes(dir & "/song.R00", Bytes(Dump))
                   ' The file holds a bar-marker line between the note on and two long waits, so
                   ' Repeat can be clicked while it plays.
                   File.WriteAllBytes(dir & "/song.EVT", Evt("C0 05 90 3C 40 F0 43 70 70 78 03 00 F7 F3 FF F3 FF 80 3C 00"))
                   OrganLoads()
                   Organ.Forget()
                   ' played(n) holds once the event's first line, C0 05, has gone out at least n
                   ' times, that is, once the event has started n times.
                   Dim played = Function(n As Integer) Organ.Sent().LongCount(Function(l) l = "C0 05") >= n
                   ' The first step turns Repeat on during the first pass. The second step turns
                   ' it off during the replay, so the event plays exactly twice.
                   Using answers = Ui.User(said, {dir & "/song.R00"}),
                         steps = Ui.Steps((Function() played(1), Sub() f.Btn_Repeat.PerformClick()), ' once more
                                          (Function() played(2), Sub() f.Btn_Repeat.PerformClick()))
                       f.Btn_Load_R00_and_Event.PerformClick()
                   End Using
                   Dim sent = Organ.Sent()
                   Assert.Equal(2, sent.LongCount(Function(l) l = "C0 05"))
                   ' Repeat replays only the event: the registration load request goes out once
                   ' for two passes.
                   Assert.Equal(1, sent.LongCount(Function(l) l = "F0 43 70 70 20 F7")) ' the registration is sent once
                   Assert.True(Has(sent, "F0 43 70 70 20 F7", Dump.Substring(0, Dump.Length - 3), "C0 00", "C1 00", "C2 00", "CF 00"))
                   Assert.True(Has(sent, "F0 43 73 01 03 F7", "C0 05", "90 3C 40", "F0 43 70 70 78 03 00 F7"))
                   Assert.Equal("F0 43 70 70 70 02 F7", sent.Last())
                   Assert.Equal(Color.NavajoWhite, f.Btn_Load_R00_and_Event.BackColor)
                   ' The bar marker asks the clock resync timer for one F8.
                   Ui.WaitFor(Function() Organ.Sent().Skip(sent.IndexOf("F0 43 70 70 78 03 00 F7")).Contains("F8"), "the resync clock")
                   ' Stopped while Repeat is on, the play ends once and starts nothing again.
                   Organ.Forget()
                   ' The first step turns Repeat on. The next step clicks the load-and-play button
                   ' again at once, stopping the play while Repeat is still on.
                   Using answers = Ui.User(said, {dir & "/song.R00"}),
                         steps = Ui.Steps((Function() played(1), Sub() f.Btn_Repeat.PerformClick()),
                                          (Function() True, Sub() f.Btn_Load_R00_and_Event.PerformClick()))
                       f.Btn_Load_R00_and_Event.PerformClick()
                   End Using
                   sent = Organ.Sent()
                   ' One start line and one end line show that the stopped play was not started
                   ' again by Repeat.
                   Assert.Equal(1, sent.LongCount(Function(l) l = "F0 43 73 01 03 F7"))
                   Assert.Equal(1, sent.LongCount(Function(l) l = "F0 43 70 70 70 02 F7"))
                   Assert.Equal(Color.NavajoWhite, f.Btn_Repeat.BackColor)
                   ' The load is reported failed while the organ's clock stays below 15 a second.
                   said.Clear()
                   LoadSlowly(f.Btn_Load_R00_and_Event, dir & "/song.R00", said)
                   Assert.StartsWith(" R00 file failed to load correctly", said.Single())
               End Sub)
    End Sub

    <Fact>
    Sub PlaylistPlaysEachPairWithPauseAndNext()
        Ui.Run(Sub()
                   Dim f = MainScreenTests.Main()
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   ' Twelve long waits keep each event playing long enough for the pause, resume
                   ' and Next clicks.
                   Dim wait = String.Join(" ", Enumerable.Repeat("F3 FF", 12))
                   For Each name In {"one", "two"}
                       File.WriteAllBytes(dir & "/" & name & ".R00", Bytes(Dump))
                       ' Both names have three letters, so both events start with C0 03 and end
                       ' with C0 07.
                       File.WriteAllBytes(dir & "/" & name & ".EVT", Evt("C0 0" & name.Length & " " & wait & " C0 07"))
                   Next
                   ' lonely.R00 has no event file of the same name. The count of two C0 00 lines
                   ' below shows that it is not loaded. notes.TXT is another file lying in the
                   ' folder.
                   File.WriteAllBytes(dir & "/lonely.R00", Bytes(Dump))
                   File.WriteAllText(dir & "/notes.TXT", "")
                   OrganLoads()
                   Organ.Forget()
                   Dim paused As New List(Of String)
                   ' The steps are given in this order: pause once the first event has started,
                   ' then record the prompt text and the Pause button's color before resuming,
                   ' then press Next.
                   Using answers = Ui.User(said, {dir & "/one.R00"}),
                         steps = Ui.Steps((Function() Organ.Sent().Contains("C0 03"), Sub() f.Btn_Pause.PerformClick()),
                                  (Function() True, Sub()
                                                        paused.Add(f.Lbl_Prompts.Text)
                                                        paused.Add(f.Btn_Pause.BackColor.Name)
                                                        f.Btn_Pause.PerformClick()
                                                    End Sub),
                                  (Function() True, Sub() f.Btn_Next.PerformClick()))
                       f.Btn_Playlist.PerformClick()
                   End Using
                   Assert.Equal({"PAUSED", "DarkOrange"}, paused)
                   Assert.Equal(2, Organ.Sent().LongCount(Function(l) l = "C0 00"))  ' both registrations loaded
                   Assert.Equal(2, Organ.Sent().LongCount(Function(l) l = "C0 03"))  ' both events started
                   ' Only the second event reached its closing C0 07, because Next cut the first
                   ' one short.
                   Assert.Equal(1, Organ.Sent().LongCount(Function(l) l = "C0 07"))  ' Next skipped the rest of one
                   Assert.Equal(Color.NavajoWhite, f.Btn_Playlist.BackColor)
                   Assert.Equal(Color.NavajoWhite, f.Btn_Pause.BackColor)
               End Sub)
    End Sub

    <Fact>
    Sub PlaylistAsksNothingForAnHx1FileOnAnHx1Organ()
        Ui.Run(Sub()
                   Dim f = MainScreenTests.Main()
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   File.WriteAllBytes(dir & "/hx.R00", Bytes("F0 43 70 0B 01 F7"))
                   File.WriteAllBytes(dir & "/hx.EVT", Evt("C0 02"))
                   OrganLoads()
                   ' The organ now answers as another model, and the file matches it. The Finally
                   ' restores the default identity even if the click fails.
                   Organ.Identity = "F0 43 70 0B 00 F7"
                   Organ.Forget()
                   Try
                       ' yes:=False would refuse a model question, but said must stay empty: on a
                       ' matching organ no question is asked and the load goes ahead.
                       Using Ui.User(said, {dir & "/hx.R00"}, yes:=False)
                           f.Btn_Playlist.PerformClick()
                       End Using
                   Finally
                       Organ.Identity = "F0 43 70 19 00 F7"
                   End Try
                   Assert.Equal("Yamaha Electone HX1", f.Lbl_Electone_Model.Text)
                   Assert.Empty(said)
                   Assert.True(Has(Organ.Sent(), "F0 43 70 70 20 F7", "F0 43 70 0B 01", "C0 00"))
                   Assert.Contains("C0 02", Organ.Sent())
                   ' The restored default identity is sent, so the model label goes back before
                   ' the next test.
                   Organ.Send(Organ.Identity)
                   Ui.WaitFor(Function() f.Lbl_Electone_Model.Text = "Yamaha Electone HS8", "the HS8 again")
               End Sub)
    End Sub

    <Fact>
    Sub FmpPlaylistLoadsAndStartsEachFile()
        Ui.Run(Sub()
                   Dim f = MainScreenTests.Main()
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   For Each name In {"one", "two"}
                       ' Both files hold the same bytes, with 03 from the name length and a
                       ' trailing F1.
                       File.WriteAllBytes(dir & "/" & name & ".FMP", Bytes("F0 43 70 19 0" & name.Length & " F7 F1"))
                   Next
                   File.WriteAllText(dir & "/notes.TXT", "")
                   OrganLoads()
                   ' Every FMP start request is answered at once with the stop reply, so each song
                   ' ends immediately and the list moves on.
                   Organ.Reactions("F0 43 70 72 41 60 01 F7") = Sub() Organ.Send("F0 43 70 72 41 60 00 F7") ' the song ends
                   Organ.Forget()
                   Using Ui.User(said, {dir & "/one.FMP"})
                       f.Btn_FMP_List_Play.PerformClick()
                   End Using
                   Organ.Reactions.Remove("F0 43 70 72 41 60 01 F7")
                   Dim sent = Organ.Sent()
                   ' Two load requests are sent, one for each .FMP file; notes.TXT is skipped.
                   Assert.Equal(2, sent.LongCount(Function(l) l = "F0 43 70 70 20 F7"))
                   Assert.True(Has(sent, "F0 43 70 70 20 F7", "F0 43 70 19 03 F7", "C0 00"))
                   Assert.Equal(2, sent.LongCount(Function(l) l = "F0 43 70 72 41 60 01 F7"))
                   Assert.Equal(Color.Chartreuse, f.Btn_FMP_Start.BackColor)
                   Assert.Equal(Color.NavajoWhite, f.Btn_FMP_List_Play.BackColor)
                   ' The load is reported failed while the organ's clock stays below 15 a second.
                   Dim one = Ui.Folder()
                   File.Copy(dir & "/one.FMP", one & "/one.FMP")
                   ' The stop reply is registered again, because it was removed above, and
                   ' LoadSlowly then replaces the load reaction.
                   Organ.Reactions("F0 43 70 72 41 60 01 F7") = Sub() Organ.Send("F0 43 70 72 41 60 00 F7")
                   LoadSlowly(f.Btn_FMP_List_Play, one & "/one.FMP", said)
                   Assert.StartsWith(" R00 file failed to load correctly", said.Single())
               End Sub)
    End Sub

    <Fact>
    Sub AnalyseEventWritesAReport()
        Ui.Run(Sub()
                   Dim f = MainScreenTests.Main(testingPanel:=True)
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   File.WriteAllBytes(dir & "/tune.EVT", Evt("C0 03 90 3C 40 F3 14 80 3C 00"))
                   ' The first answer picks the event file to analyse and the second names the
                   ' report to save.
                   Using Ui.User(said, {dir & "/tune.EVT", dir & "/tune.txt"})
                       f.Btn_Event_Analyse.PerformClick()
                   End Using
                   Dim report = File.ReadAllText(dir & "/tune.txt")
                   ' The report decodes C0 03 as memory button 4 and counts the note on and note
                   ' off.
                   Assert.Contains("C003   Upper    Memory button 4", report)
                   Assert.Contains("Notes turned On = 1 Notes turned off = 1", report)
                   Assert.Contains(" File saved OK", said)
                   Ui.WaitFor(Function() File.ReadAllText(Ui.Opened).Contains(dir & "/tune.txt"), "the report opened")
                   ' A file with no extension, in a path with no dot, is named whole; cancelling the
                   ' save dialog after Yes saves nothing, not even under the name it offered.
                   Dim bare = Ui.Folder()
                   File.Copy(dir & "/tune.EVT", bare & "/tune")
                   said.Clear()
                   Dim dialogs = 0
                   ' The custom answerer tells message boxes from file dialogs by type name.
                   ' Message texts are collected and the box is closed with OK or Yes; the first
                   ' file dialog opens the bare file; every later file dialog, the report save, is
                   ' cancelled.
                   Using Ui.Answer(Sub(box)
                                       If box.GetType().Name <> "DialogForm" Then
                                           said.Add(Ui.MessageOf(box))
                                           Ui.ClickButton(box, "OK", "Yes")
                                       ElseIf dialogs = 0 Then
                                           dialogs += 1
                                           ' The single editable combo box is where the file name
                                           ' is typed.
                                           Ui.All(Of ComboBox)(box).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = bare & "/tune"
                                           Ui.ClickButton(box, "Open")
                                       Else
                                           Ui.ClickButton(box, "Cancel")
                                       End If
                                   End Sub)
                       f.Btn_Event_Analyse.PerformClick()
                   End Using
                   Assert.Equal("tune", f.Lbl_FileName_Loaded.Text)
                   Assert.DoesNotContain(" File saved OK", said)
                   ' The relative path checks the working directory, so a file saved under the
                   ' offered name alone would be found here.
                   Assert.False(File.Exists("tune.txt"))
               End Sub)
    End Sub

    <Fact>
    Sub ClickingTheProgressBarMovesThePlayingPosition()
        Ui.Run(Sub()
                   Dim f = MainScreenTests.Main()
                   Dim dir = Ui.Folder(), said As New List(Of String)
                   ' Forty long waits sit between C0 01 and C0 02, giving the click time to land
                   ' mid-play.
                   File.WriteAllBytes(dir & "/long.EVT", Evt("C0 01 " & String.Join(" ", Enumerable.Repeat("F3 FF", 40)) & " C0 02 F3 01"))
                   Organ.Forget()
                   Dim bar = f.ProgressBar_Event
                   Using answers = Ui.User(said, {dir & "/long.EVT"}),
                         steps = Ui.Steps((Function() Organ.Sent().Contains("C0 01"),
                                   Sub() bar.GetType().GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(bar, {New MouseEventArgs(MouseButtons.Left, 1, bar.Width - 2, 5, 0)})))
                       f.Btn_Play_EVT_File.PerformClick()
                   End Using
                   Dim sent = Organ.Sent()
                   ' Fewer F8 lines than the 40 waits show that the jump skipped most of the file.
                   Assert.True(sent.LongCount(Function(l) l = "F8") < 40, "the waits were skipped")
                   ' The play still ends with the five notes-off lines.
                   Assert.True(Has(sent, NotesOff))
               End Sub)
    End Sub

End Class
