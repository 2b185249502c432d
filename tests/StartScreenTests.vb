Imports System.Reflection
Imports System.Threading
Imports MyProject = VelvaTro.My.MyProject

''' <summary>The jobs of the start screen, through its own controls.</summary>
Public Class StartScreenTests

    ''' <summary>
    ''' Every test shares this one default instance, so what an earlier test left behind (closed
    ''' ports, echo, label text) carries over; showing it again undoes a test that hid it.
    ''' </summary>
    Private Shared Function Startup() As Midi_Startup
        Dim s = MyProject.Forms.Midi_Startup
        s.Show()
        Return s
    End Function

    <Fact>
    Sub ChoosingDevicesReopensThePortsAndAsksForTheModel()
        Ui.Run(Sub()
                   Dim s = Startup()
                   ' Forget moves the mark to the end of what the program has sent so far, so Sent
                   ' below sees only the request that reselecting the device causes.
                   Organ.Forget()
                   ' The Answer timer clicks OK on the modal box that opens while the selection is
                   ' cleared, so the box cannot hold the test's thread.
                   Using Ui.Answer(Sub(box) Ui.ClickButton(box, "OK")) ' nothing chosen: no device opens
                       s.ComboBox_Midi_In.SelectedIndex = -1
                   End Using
                   Assert.Equal(Color.Gold, s.Lbl_Midi_In.BackColor)
                   s.ComboBox_Midi_In.SelectedIndex = 0
                   Assert.Equal(Color.LawnGreen, s.Lbl_Midi_In.BackColor)
                   Assert.Equal(Color.LawnGreen, s.Lbl_Midi_Out.BackColor)
                   Assert.Contains("F0 43 70 70 30 F7", Organ.Sent())
               End Sub)
    End Sub

    <Fact>
    Sub ClosingThePortsTurnsTheLabelsGold()
        Ui.Run(Sub()
                   Dim s = Startup()
                   s.Btn_Close_Midi.PerformClick()
                   Assert.False(MidiInOut.MidiOpenIn Or MidiInOut.MidiOpenOut)
                   Assert.Equal(Color.Gold, s.Lbl_Midi_In.BackColor)
                   Assert.Equal(Color.Gold, s.Lbl_Midi_Out.BackColor)
                   Assert.True(s.Btn_Midi_Ports_Rescan.Visible)
                   ' Rescanning at the end reopens the ports, as the next test shows a rescan
                   ' does, so later tests start with the devices open.
                   s.Btn_Midi_Ports_Rescan.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Sub RescanFindsTheDeviceAndTheOrgan()
        Ui.Run(Sub()
                   Dim s = Startup()
                   ' Closing first, clearing the label and forgetting the output make the model
                   ' text and the request checked below come only from this rescan.
                   s.Btn_Close_Midi.PerformClick()
                   s.Lbl_Electone_Model.Text = ""
                   Organ.Forget()
                   s.Btn_Midi_Ports_Rescan.PerformClick()
                   Assert.True(MidiInOut.MidiOpenIn And MidiInOut.MidiOpenOut)
                   Assert.False(s.Btn_Midi_Ports_Rescan.Visible)
                   Assert.Contains("F0 43 70 70 30 F7", Organ.Sent())
                   Assert.Equal("Yamaha Electone HS8", s.Lbl_Electone_Model.Text)
                   ' What came in before the ports reopen is not taken in again after.
                   Dim taken = Function() BitConverter.ToString(MyProject.Forms.frmMain.RegistrationArray).Split({"43-70-70-7F-F7"}, StringSplitOptions.None).Length - 1
                   ' taken counts the pattern in the hex text of RegistrationArray: BitConverter
                   ' writes the bytes as 43-70-…, so an array holding the pattern twice splits
                   ' into three parts, giving 2.
                   Dim before = taken()
                   Organ.Send("F0 43 70 70 7F F7")
                   Ui.WaitFor(Function() taken() = before + 1, "the message")
                   ' Organ.Play sends a clock byte every round, so input keeps coming; once the
                   ' ports reopen, LastCount climbs past this value and shows that new input has
                   ' been handled.
                   Dim slot = MidiInOut.LastCount
                   s.Btn_Close_Midi.PerformClick()
                   s.Btn_Midi_Ports_Rescan.PerformClick()
                   Ui.WaitFor(Function() MidiInOut.LastCount > slot, "the messages past its slot")
                   Assert.Equal(before + 1, taken())
               End Sub)
    End Sub

    <Fact>
    Sub EchoSendsWhatComesInStraightBack()
        Ui.Run(Sub()
                   Dim s = Startup()
                   ' Echo state carries over between tests; the second click stops the echo, as
                   ' its text and the missing note show, so the first click must have started it.
                   s.Btn_Echo_Midi.PerformClick()
                   Organ.Forget()
                   Organ.Send("90 3C 40")
                   Ui.WaitFor(Function() Organ.Sent().Contains("90 3C 40"), "the echo")
                   s.Btn_Echo_Midi.PerformClick()
                   Assert.Equal("Midi Echo Off", s.Btn_Echo_Midi.Text)
                   Organ.Forget()
                   ' The later line acts as a marker: once it has come back out, the note before
                   ' it has been handled as well, so the note's absence is not a matter of timing.
                   Organ.Send("90 3E 40", "F0 43 70 19 00 F7")
                   Ui.WaitFor(Function() Organ.Sent().Contains("F0 43 70 19 00 F7"), "a later message")
                   Assert.DoesNotContain("90 3E 40", Organ.Sent())
               End Sub)
    End Sub

    <Fact>
    Sub ReadyPictureAndMenuOpenTheMainScreen()
        Ui.Run(Sub()
                   Dim s = Startup()
                   ' PictureBox has no PerformClick, so the protected Control.OnClick is invoked
                   ' by reflection to raise its Click event.
                   Dim opens As New List(Of Action) From {
                       Sub() s.Btn_Midi_Ready.PerformClick(),
                       Sub() GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(s.PictureBox_Electone, {EventArgs.Empty}),
                       Sub() s.ExitToolStripMenuItem.PerformClick()}
                   For Each open In opens
                       ' Each way starts from the same state, with the start screen shown and the
                       ' main screen hidden, so the checks after it credit only that action.
                       s.Show()
                       MyProject.Forms.frmMain.Hide()
                       open()
                       Assert.True(MyProject.Forms.frmMain.Visible)
                       Assert.False(s.Visible)
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub ChangeSetsAndKeepsTheDefaultDevice()
        ' The program keeps the setting in its own configuration: it runs itself, and starts again.
        Dim settings = Ui.Folder(), kept As String = Nothing
        ExitTests.RunProgram(Sub(w)
                                 ' There are two passes through the Change dialog: the second
                                 ' enters nothing, and the label must still read Virtual after it.
                                 For Each keys In {"type Virtual", "key BackSpace"} ' an empty entry changes nothing
                                     ExitTests.Xdotool("mousemove --window " & w & " 441 310 click 1") ' Change
                                     ExitTests.Xdotool("windowfocus --sync " & ExitTests.Find("InputBox Test") & " " & keys)
                                     ExitTests.Xdotool("key Return")
                                     ExitTests.Find("^Virtual$") ' the label
                                 Next
                                 Thread.Sleep(1000)
                                 ExitTests.FileExit(w)
                             End Sub, settings)
        ' The second run uses the same settings folder, so the label shows the device only if the
        ' first run stored it.
        ExitTests.RunProgram(Sub(w)
                                 kept = ExitTests.Find("^Virtual$")
                                 ExitTests.FileExit(w)
                             End Sub, settings)
        Assert.True(kept IsNot Nothing, "the label shows the device set before")
    End Sub

    <Fact>
    Sub AboutShowsTheProgramsOwnInformation()
        Ui.Run(Sub()
                   Dim s = Startup()
                   s.AboutToolStripMenuItem.PerformClick()
                   Dim about = MyProject.Forms.AboutBox1
                   Ui.WaitFor(Function() about.Visible, "the about box")
                   Assert.Equal("VelvaTro", about.LabelProductName.Text)
                   Assert.StartsWith("Version ", about.LabelVersion.Text)
                   about.OKButton.PerformClick()
                   Ui.WaitFor(Function() Not about.Visible, "the about box to close")
               End Sub)
    End Sub

    <Fact>
    Sub HeartbeatCountsTheClocksASecond()
        Ui.Run(Sub()
                   Dim s = Startup()
                   ' Organ.Play sends F8 once per round of about 20 ms, so up to about 50 arrive a
                   ' second; a count above 20 shows the clock is being counted.
                   Ui.WaitFor(Function() Val(s.Lbl_F8_Counter.Text) > 20, "the organ's clock")
                   Organ.Clock = False
                   Try
                       Ui.WaitFor(Function() s.Lbl_F8_Counter.Text = "0", "no clock")
                   Finally
                       ' The clock is restored in Finally so that a failed wait cannot leave it
                       ' stopped for later tests, which rely on its steady input.
                       Organ.Clock = True
                   End Try
               End Sub)
    End Sub

End Class
