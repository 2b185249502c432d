Imports System.IO
Imports System.Reflection
Imports MyProject = VelvaTro.My.MyProject

''' <summary>The live controls of the main screen, opened from the start screen's Ready button.</summary>
Public Class MainScreenTests

    ''' <summary>
    ''' Each call reuses the forms that MyProject.Forms hands out and opens the main screen through
    ''' the start screen's Ready button.
    ''' </summary>
    Friend Shared Function Main(Optional testingPanel As Boolean = False) As frmMain
        Dim s = MyProject.Forms.Midi_Startup
        s.Show()
        s.Btn_Midi_Ready.PerformClick()
        Dim f = MyProject.Forms.frmMain
        ' NavajoWhite marks the panel as hidden. With testingPanel True and the button
        ' NavajoWhite, the two sides are equal and the click shows the panel. With testingPanel
        ' False and another color, the sides are also equal and the click hides it.
        If testingPanel = (f.Btn_Hide_Test_Panel.BackColor = Color.NavajoWhite) Then f.Btn_Hide_Test_Panel.PerformClick()
        ' Reactions left from an earlier test are removed. Settle lets late messages arrive, and
        ' Forget then empties the log, so each test starts from nothing sent.
        Organ.Reactions.Clear()
        Organ.Settle(f.Lbl_Electone_Model) ' what the organ still had to say arrives
        Organ.Forget()
        Return f
    End Function

    Private Shared Sub Raise(c As Control, name As String, e As EventArgs)
        ' BindingFlags.NonPublic is needed because the On* methods are protected. If no method has
        ' this name, GetMethod returns Nothing and the call throws.
        c.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(c, {e})
    End Sub

    Private Shared Sub Scroll(bar As ScrollBar, value As Integer)
        ' Setting Value does not raise Scroll, so OnScroll is invoked by hand with ThumbPosition
        ' to run the form's handler.
        bar.Value = value
        Raise(bar, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, value))
    End Sub

    ''' <summary>Waits until the program has sent these lines, in this order.</summary>
    Friend Shared Sub Expect(ParamArray lines As String())
        ' The lines must be the first lines sent since the last Forget. Lines sent after them are
        ' not checked, and Forget then discards them.
        Ui.WaitFor(Function() Organ.Sent().Count >= lines.Length, String.Join(", ", lines))
        Assert.Equal(lines, Organ.Sent().Take(lines.Length))
        Organ.Forget()
    End Sub

    <Fact>
    Sub TestingPanelShowsAndHides()
        Ui.Run(Sub()
                   Dim f = Main()
                   f.Btn_Hide_Test_Panel.PerformClick()
                   Assert.Equal("Hide Testing Panel", f.Btn_Hide_Test_Panel.Text)
                   Assert.True(f.Txt_Short_Midi_Msgs.Visible And f.Btn_Note_Test.Visible)
                   Assert.Equal(New Size(1218, 840), f.Size)
                   ' Every visible control ends inside the window, as the form is laid out.
                   Assert.Empty(Ui.All(Of Control)(f).Where(Function(c) c.Visible AndAlso
                                    Not f.ClientRectangle.Contains(f.PointToClient(c.Parent.PointToScreen(New Point(c.Right - 1, c.Bottom - 1))))).Select(Function(c) c.Name))
                   f.Btn_Hide_Test_Panel.PerformClick()
                   Assert.Equal("Show Testing Panel", f.Btn_Hide_Test_Panel.Text)
                   Assert.False(f.Txt_Short_Midi_Msgs.Visible Or f.Btn_Note_Test.Visible)
                   Assert.Equal(New Size(810, 471), f.Size)
               End Sub)
    End Sub

    <Fact>
    Sub RegistrationMemoriesSendAndMarkTheChosenOne()
        Ui.Run(Sub()
                   Dim f = Main()
                   ' The buttons are read from the private fields that back the form's WithEvents
                   ' members. With n running from 1 to 16, memories(4) is memory 5.
                   Dim memories = Enumerable.Range(1, 16).Select(Function(n) DirectCast(f.GetType().GetField("_Btn_Registration_Memory_" & n, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), Button)).ToArray()
                   memories(4).PerformClick()
                   ' Memory 5 sends C0 04 on four channels.
                   Expect("C0 04", "C1 04", "C2 04", "CF 04")
                   ' Only the chosen memory is Linen; every other memory is LimeGreen.
                   Assert.Equal(Enumerable.Range(0, 16).Select(Function(i) If(i = 4, Color.Linen, Color.LimeGreen)), memories.Select(Function(b) b.BackColor))
                   Raise(memories(2), "OnMouseHover", EventArgs.Empty)
                   Assert.Equal(Color.GreenYellow, memories(2).BackColor)
                   Raise(memories(2), "OnMouseLeave", EventArgs.Empty)
                   Assert.Equal(Color.LimeGreen, memories(2).BackColor)
                   ' Hovering changes an unchosen memory to GreenYellow, but the chosen one keeps
                   ' Linen.
                   Raise(memories(4), "OnMouseHover", EventArgs.Empty)
                   Assert.Equal(Color.Linen, memories(4).BackColor)
                   ' A memory change from the organ on channel C2 alone is enough to move the mark
                   ' to memory 16 and clear it from memory 5.
                   Organ.Send("C2 0F") ' the organ changes memory
                   Ui.WaitFor(Function() memories(15).BackColor = Color.Linen, "memory 16 marked")
                   Assert.Equal(Color.LimeGreen, memories(4).BackColor)
               End Sub)
    End Sub

    <Fact>
    Sub PlayNoteCSendsNoteOnThenOff()
        Ui.Run(Sub()
                   Dim f = Main(testingPanel:=True)
                   f.Btn_TestTone.PerformClick()
                   ' The first click sends a note on and turns the button Tomato. The second click
                   ' sends the same note with velocity 00.
                   Expect("90 48 40")
                   Assert.Equal(Color.Tomato, f.Btn_TestTone.BackColor)
                   f.Btn_TestTone.PerformClick()
                   Expect("90 48 00")
               End Sub)
    End Sub

    <Fact>
    Sub SlidersSendTempoMasterVolumeAndExpression()
        Ui.Run(Sub()
                   Dim f = Main()
                   Scroll(f.VScrollBar_Tempo, 151)
                   Expect("F0 43 70 70 40 50 00 1E F7")
                   Assert.Equal("120", f.Lbl_Tempo.Text)
                   Scroll(f.VScrollBar_Master_Volume, 27)
                   Expect("F0 43 70 70 40 4F 64 F7")
                   Assert.Equal("78", f.Lbl_Master_Volume.Text)
                   Scroll(f.VScrollBar_Expression_Pedal, 27)
                   Expect("BF 0B 64")
                   Assert.Equal("78", f.Lbl_Expression_Pedal.Text)
               End Sub)
    End Sub

    <Fact>
    Sub RhythmAndPlayButtonsSendAndFollowTheOrgan()
        Ui.Run(Sub()
                   Dim f = Main()
                   Dim players = {f.Btn_CSP_1, f.Btn_CSP_2, f.Btn_CSP_3, f.Btn_CSP_4, f.Btn_CSP_Play, f.Btn_RSP_Play}
                   f.Btn_Rhythm_Start.PerformClick()
                   Expect("FA 00 00")
                   For Each b In players
                       b.PerformClick()
                   Next
                   Expect({"61", "62", "63", "64", "65", "66"}.Select(Function(p) "F0 43 70 72 41 " & p & " 01 F7").ToArray())
                   f.Btn_FMP_Start.PerformClick()
                   Expect("F0 43 70 72 41 60 01 F7")
                   Assert.All(players.Append(f.Btn_Rhythm_Start).Append(f.Btn_FMP_Start), Sub(b) Assert.Equal(Color.Salmon, b.BackColor))
                   Organ.Send("FC", "F0 43 70 72 41 60 00 F7") ' the organ stops, and stops the FMP
                   ' Both the rhythm stop FC and the FMP stop reply must be handled before the
                   ' buttons turn Chartreuse again.
                   Ui.WaitFor(Function() f.Btn_Rhythm_Start.BackColor = Color.Chartreuse And f.Btn_FMP_Start.BackColor = Color.Chartreuse, "stopped")
                   Organ.Forget() ' the FMP stop passed through
                   Assert.All(players, Sub(b) Assert.Equal(Color.Chartreuse, b.BackColor))
                   f.Btn_CSP_2.PerformClick()
                   f.Btn_Rhythm_Start.PerformClick()
                   f.Btn_Rhythm_Start.PerformClick()
                   ' With the rhythm stopped, CSP 2 still sends its line. Two Rhythm Start clicks
                   ' send a start and then a stop, and CSP 2 keeps Chartreuse.
                   Expect("F0 43 70 72 41 62 01 F7", "FA 00 00", "FC 00 00")
                   Assert.Equal(Color.Chartreuse, f.Btn_CSP_2.BackColor)
               End Sub)
    End Sub

    <Fact>
    Sub AllNotesOffSilencesEveryChannelAndStops()
        Ui.Run(Sub()
                   Main().Btn_All_Notes_Off.PerformClick()
                   Expect("B1 7B 00", "B2 7B 00", "B3 7B 00", "BF 7B 00", "FC")
               End Sub)
    End Sub

    <Fact>
    Sub TestingPanelRequestsAndCommandsGoOut()
        Ui.Run(Sub()
                   Dim f = Main(testingPanel:=True)
                   f.Cbo_HS8_to_Send_Msgs.SelectedIndex = 1
                   f.Btn_HS8_to_Send_Data.PerformClick()
                   Expect("F0 43 70 70 11 F7")
                   f.Btn_Clear_Data_Msgs.PerformClick()
                   f.Cbo_HS8_to_Rec_Msgs.SelectedIndex = 17
                   f.Btn_HS8_to_Rec_Data.PerformClick()
                   Expect("F0 43 73 01 02 F7")
                   f.Cbo_Send_Btn_Msg.SelectedIndex = 0
                   f.Btn_Send_Btn_Data_to_HS8.PerformClick()
                   Expect("F0 43 70 72 41 1B 7F F7")
                   ' Pressed again, a receive command goes out alone; with nothing chosen, nothing goes.
                   f.Btn_HS8_to_Rec_Data.PerformClick()
                   Expect("F0 43 73 01 02 F7")
                   ' The two clicks with nothing chosen must send nothing, because Expect("FF")
                   ' requires Reset's FF to be the first line after them.
                   f.Cbo_HS8_to_Send_Msgs.SelectedIndex = -1
                   f.Btn_HS8_to_Send_Data.PerformClick()
                   f.Cbo_Send_Btn_Msg.SelectedIndex = -1
                   f.Btn_Send_Btn_Data_to_HS8.PerformClick()
                   f.Btn_Reset.PerformClick()
                   Expect("FF")
                   Using Ui.Answer(Sub(box)
                                       ' The input box has exactly one TextBox; Single throws if
                                       ' it has none or more than one.
                                       Ui.All(Of TextBox)(box).Single().Text = "F0 43 70 70 12 F7"
                                       Ui.ClickButton(box, "OK")
                                   End Sub)
                       f.Btn_Send_Input_Str.PerformClick()
                   End Using
                   Assert.Equal("F0 43 70 70 12 F7", f.Lbl_Send_This_Cmd.Text)
                   f.Btn_HS8_to_Send_Request.PerformClick()
                   Expect("F0 43 70 70 12 F7")
               End Sub)
    End Sub

    <Fact>
    Sub WatchBoxesLogWhatComesInAndClearButtonsEmptyThem()
        Ui.Run(Sub()
                   Dim f = Main(testingPanel:=True)
                   f.CheckBox_Watch_MIDI_Msgs.Checked = True
                   Organ.Send("90 3C 40", "F0 43 70 72 41 60 00 F7", "F0 43 70 70 73 00 01 02 03 04 05 F7")
                   ' The logs write bytes without leading zeros, so 00 shows as "0" and 01 as "1".
                   Ui.WaitFor(Function() f.Txt_Short_Midi_Msgs.Text.Contains("90 3C 40") And f.Txt_Long_Midi_Msgs.Text.Contains("F0 43 70 72 41 60 0 F7") And
                                   f.Txt_Midi_Data_Msgs.Text.Contains("F0 43 70 70 73 0 1 2 3 4 5 F7"), "the logs")
                   f.CheckBox_Watch_MIDI_Msgs.Checked = False
                   f.Btn_Clear_Short_Msgs.PerformClick()
                   f.Btn_Clear_Long_Msgs.PerformClick()
                   f.Btn_Clear_Data_Msgs.PerformClick()
                   Assert.Equal("", f.Txt_Short_Midi_Msgs.Text & f.Txt_Long_Midi_Msgs.Text & f.Txt_Midi_Data_Msgs.Text)
                   ' After clearing, both arrays keep length 1 rather than 0.
                   Assert.Equal(1, f.RegistrationArray.Length)
                   Assert.Equal(1, f.EVT_Array.Length)
                   Assert.Equal("0", f.Lbl_Data_Msg_Size.Text)
                   ' The check box sets MidiInOut.TrackMidi to match its own state each way.
                   f.CheckBox_Analyse_Fast.Checked = False
                   Assert.False(MidiInOut.TrackMidi)
                   f.CheckBox_Analyse_Fast.Checked = True
                   Assert.True(MidiInOut.TrackMidi)
               End Sub)
    End Sub

    <Fact>
    Sub TestButtonsRunUntilStopped()
        Ui.Run(Sub()
                   Dim f = Main(testingPanel:=True)
                   ' Each test button is paired with a line it is known to send while running.
                   Dim runs = {(f.Btn_Note_Test, "90 00 40"), (f.Btn_Cmd_Test, "90 3C 40"), (f.Btn_Drum_Test, "9E 3C 40"), (f.Btn_Channel_Test, "CF 0A")}
                   For Each job In runs
                       Organ.Forget()
                       ' The timer is armed before the click because the click returns only after
                       ' Stop is pressed.
                       Dim stopper As New Timer With {.Interval = 20}
                       AddHandler stopper.Tick, Sub()
                                                    ' The timer stops before pressing Stop, so Stop is
                                                    ' clicked only once per run.
                                                    If Organ.Sent().Contains(job.Item2) Then stopper.Stop() : f.Btn_Stop_Test.PerformClick()
                                                End Sub
                       stopper.Start()
                       job.Item1.PerformClick()
                       stopper.Dispose()
                       Assert.Contains(job.Item2, Organ.Sent()) ' the channel test's program 10 goes out as 0A
                       Assert.Equal(Color.LimeGreen, f.Btn_Stop_Test.BackColor)
                       Assert.Equal(Color.LimeGreen, job.Item1.BackColor)
                       ' Stopping ends with the same five notes-off lines as the All Notes Off
                       ' button.
                       Assert.Equal({"B1 7B 00", "B2 7B 00", "B3 7B 00", "BF 7B 00", "FC"}, Organ.Sent().Skip(Organ.Sent().Count - 5))
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub HeartbeatAndMeasuredTempoFollowTheClock()
        Ui.Run(Sub()
                   Dim f = Main()
                   ' More than 20 clocks give a steady count. The label follows counter × 60 / 24,
                   ' so a count of 30 shows 75. CInt rounds halves to even.
                   Ui.WaitFor(Function() Val(f.Lbl_F8_Counter.Text) > 20, "the organ's clock")
                   Assert.Equal(CInt(Val(f.Lbl_F8_Counter.Text) * 60 / 24).ToString(), f.Lbl_Tempo.Text)
               End Sub)
    End Sub

    <Fact>
    Sub DownloadMusicHandsItsAddressToTheDesktop()
        Ui.Run(Sub()
                   Main().Button1.PerformClick()
                   ' Button1 hands a web address to the opener rather than opening it itself.
                   Ui.WaitFor(Function() File.Exists(Ui.Opened) AndAlso File.ReadAllText(Ui.Opened).Contains("http://www.organ-tools.example/hs8/index.html"), "the opener")
               End Sub)
    End Sub

    <Fact>
    Sub ViewHelpOnBothScreensOpensTheManualBesideTheProgramOrSaysItIsMissing()
        Ui.Run(Sub()
                   Dim s = MyProject.Forms.Midi_Startup, manual = Path.Combine(Application.StartupPath, "User Manual.chm"), said As New List(Of String)
                   ' This counts the lines in Ui.Opened that equal the manual's path, so each help
                   ' click that reached the opener adds one.
                   Dim opened = Function() If(File.Exists(Ui.Opened), File.ReadAllLines(Ui.Opened).Count(Function(l) l = manual), 0)
                   ' An empty manual is enough for the help items to pass the path on. The Finally
                   ' deletes it even if the wait fails, so the two clicks after it meet a missing
                   ' manual.
                   File.WriteAllText(manual, "")
                   Using Ui.User(said, {})
                       Try
                           s.ViewHelpToolStripMenuItem.PerformClick()
                           Main().HelpToolStripMenuItem1.PerformClick()
                           Ui.WaitFor(Function() opened() = 2, "the manual handed to the opener from both screens")
                       Finally
                           File.Delete(manual)
                       End Try
                       MyProject.Forms.frmMain.HelpToolStripMenuItem1.PerformClick()
                       s.ViewHelpToolStripMenuItem.PerformClick()
                   End Using
                   ' With the manual gone, each screen's help shows the missing-file message.
                   Assert.Equal(2, said.Count)
                   Assert.All(said, Sub(m) Assert.StartsWith("Can't find the file -- User Manual.chm", m))
                   Ui.Pump(300)
                   ' The count stays at 2, so a missing manual is never handed to the opener.
                   Assert.Equal(2, opened())
               End Sub)
    End Sub

    <Fact>
    Sub MenusGoBackToTheStartScreenShowAboutAndAskBeforeExit()
        Ui.Run(Sub()
                   Dim f = Main()
                   ' The Midi menu hides the main screen and shows the start screen again; the
                   ' call to Main after it goes back in through Ready.
                   f.MidiToolStripMenuItem1.PerformClick()
                   Assert.True(MyProject.Forms.Midi_Startup.Visible)
                   Assert.False(f.Visible)
                   f = Main()
                   f.AboutHS8MidiToolStripMenuItem.PerformClick()
                   Ui.WaitFor(Function() MyProject.Forms.AboutBox1.Visible, "the about box")
                   MyProject.Forms.AboutBox1.OKButton.PerformClick()
                   Dim asked = ""
                   ' Answering No to the exit question must leave the form visible and MIDI output
                   ' open.
                   Using Ui.Answer(Sub(box)
                                       asked = Ui.MessageOf(box)
                                       Ui.ClickButton(box, "No")
                                   End Sub)
                       f.ExitToolStripMenuItem.PerformClick()
                   End Using
                   Assert.Equal("Want to close?", asked)
                   Assert.True(f.Visible And MidiInOut.MidiOpenOut)
               End Sub)
    End Sub

End Class
