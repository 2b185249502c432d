Imports MyProject = VelvaTro.My.MyProject

''' <summary>Start-up and the start screen, through Midi_Startup as the program starts it.</summary>
Public Class StartupTests

    <Fact>
    Sub OrganThatAnswersIsDetected()
        ' There is no Show here: the test relies on the first-run sequence in Ui.Run having shown
        ' this form, opened the ports and asked for the model.
        Ui.Run(Sub()
                   Dim s = MyProject.Forms.Midi_Startup
                   Assert.Contains("Virtual MIDI Cable", s.ComboBox_Midi_In.Items.Cast(Of String))
                   Assert.Contains("Virtual MIDI Cable", s.ComboBox_Midi_Out.Items.Cast(Of String))
                   Assert.Equal(Color.LawnGreen, s.Lbl_Midi_In.BackColor)
                   Assert.Equal(Color.LawnGreen, s.Lbl_Midi_Out.BackColor)
                   Assert.Equal("Yamaha Electone HS8", s.Lbl_Electone_Model.Text)
                   Assert.True(s.Btn_Midi_Ready.Visible)
               End Sub)
    End Sub

    <Fact>
    Sub NoOrganAnsweringIsReported()
        Ui.Run(Sub()
                   Dim s = MyProject.Forms.Midi_Startup
                   s.Show()
                   ' Play takes the same lock while it checks AnswerModel and sends the answer, so
                   ' after this block no answer to an earlier request is half-sent.
                   SyncLock Organ.InFile
                       Organ.AnswerModel = False ' no answer is on its way from here on
                   End SyncLock
                   Organ.Settle(s.Lbl_Electone_Model) ' answers to earlier requests arrive first
                   ' The label is cleared after Settle, so any model text seen below would come
                   ' from a request made in this test.
                   s.Lbl_Electone_Model.Text = ""
                   Dim said As New List(Of String)
                   ' The handler records each message box's text before clicking OK, which lets
                   ' the report be checked by its opening words.
                   Using Ui.Answer(Sub(box)
                                       said.Add(Ui.MessageOf(box))
                                       Ui.ClickButton(box, "OK")
                                   End Sub)
                       Try
                           s.Btn_Model_Request.PerformClick()
                           Assert.Contains(said, Function(m) m.StartsWith("No Organ detected"))
                           Assert.Equal("", s.Lbl_Electone_Model.Text)
                       Finally
                           ' AnswerModel is restored in Finally so that a failed check does not
                           ' leave the organ silent for other tests.
                           Organ.AnswerModel = True
                       End Try
                       s.Btn_Model_Request.PerformClick() ' the organ answers again
                       Ui.WaitFor(Function() s.Lbl_Electone_Model.Text = "Yamaha Electone HS8", "the organ's answer")
                   End Using
               End Sub)
    End Sub

End Class
