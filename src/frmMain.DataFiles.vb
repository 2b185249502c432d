' Handles the form's buttons that move Electone data between disk files and the organ over MIDI,
' along with transport toggles and two level scroll bars. The load handlers read a file into the
' shared DataArray and show its base name. They check byte 3 against the model label on
' Midi_Startup, then send SysEx commands, the file bytes and program changes, and two of them then
' poll Lbl_F8_Counter until TimeOut runs out. The save handlers reset RegistrationArray, send a
' request command, and wait with DoEvents until the array ends in F7 before writing it. Button
' back colours, Chartreuse or Salmon, are the only record of each toggle's state.
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first command goes out before the file dialog opens, so it is sent even if the user then
    ''' cancels. After the checks, a second command, the file bytes and four program changes follow,
    ''' and success is judged by the F8 counter label rather than by the sends themselves.
    ''' </summary>
    Private Sub Btn_Load_R00_File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Load_R00_All_Ram.Click

        Dim FileNameX As String, StartReset As Integer, Response As Integer
        Dim MsgString As String

        ' F0 and F7 are the MIDI System Exclusive start and end bytes, written here as
        ' space-separated hex pairs.
        MsgString = "F0 43 70 70 30 F7"
        Send_Long_Midi_Msg(MsgString)


        CommonDialog1Open.Filter = "Reg file|*.R00|All Files|*.*"

        FileNameX = FileNameToOpen()
        ' DataArray is form-level and is replaced here before the file name is checked, so a
        ' cancelled dialog still changes it.
        DataArray = ReadFile(FileNameX)

        'Check file is OK
        If FileNameX = "" Then
            Exit Sub
        End If

        ' Byte 3 gives the model below, so a shorter file is an error.
        If DataArray.Length < 4 Then
            MsgBox("File Error")
            Exit Sub
        End If

        'Check that file R00 was loaded

        Dim SplitFileNameArray() As String
        ' Example: "C:\Regs\Demo.R00" splits into "C:", "Regs" and "Demo.R00".
        SplitFileNameArray = Split(FileNameX, IO.Path.DirectorySeparatorChar)

        Dim IndexX As Integer
        Dim IndexY As Integer
        Dim PositionOfFullStop As Integer

        ' Walks from the last path part toward the first and stops at the first part that contains
        ' a dot. For "Demo.R00" InStr gives 5, so IndexX stays on the file name.
        For IndexX = UBound(SplitFileNameArray) To 0 Step -1
            PositionOfFullStop = InStr(SplitFileNameArray(IndexX), ".")
            If PositionOfFullStop > 0 Then
                Exit For
            End If
        Next
        ' With no dot anywhere in the path the last part is shown whole.
        If PositionOfFullStop = 0 Then IndexX = UBound(SplitFileNameArray) : PositionOfFullStop = Len(SplitFileNameArray(IndexX)) + 1

        ' Left keeps the characters before the first dot, so "Demo.R00" shows "Demo" and
        ' "My.Song.R00" shows only "My".
        Lbl_FileName_Loaded.Text = Strings.Left(SplitFileNameArray(IndexX), (PositionOfFullStop - 1))


        'Check is right file for the selected organ
        'This routine will change as electones further models are released
        'Could be replaced by looking for the organ name in the ascii hex code

        Select Case DataArray(3)
            ' A mismatch between this code and the exact text of the model label only warns.
            ' Answering Yes carries on with the load, and an exact match loads without asking.
            Case 21 'HS4
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS4" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS4 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)

                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 22 'HS5
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS5" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS5 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 23
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS6" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS6 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 24 'HS7
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS7" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS7 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 25 'HS8
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS8" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS8 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 32 'HX8
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HX8" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HX8 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            ' Any byte-3 value outside the listed codes always asks, whatever the model label
            ' says.
            Case Else
                Response = MessageBox.Show(" Not sure what organ this file is for -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                If Response = vbNo Then
                    Exit Sub
                End If
        End Select

        Lbl_Prompts.Visible = True
        Lbl_Prompts.Text = " Loading - Please wait "

        ' Leaves StartReset at the index of the last F7 byte in the file, or 0 if there is none.
        ' For a 1000-byte file ending in F7 this is 999. The value is only displayed.
        For IndexY = 0 To DataArray.Length - 1
            If DataArray(IndexY) = &HF7 Then
                StartReset = IndexY
            End If
        Next

        ' This second command is sent immediately before the file bytes.
        MsgString = "F0 43 70 70 20 F7"
        Send_Long_Midi_Msg(MsgString)

        Lbl_Data_Msg_Size.Text = StartReset

        ' The count passed is one less than the array length here, while the CSP/RSP loader passes
        ' the full length.
        MidiInOut.MidiSendLong(DataArray, (DataArray.Length - 1))

        ' Under the MIDI standard these are program changes to program 0 on channels 1, 2, 3 and
        ' 16 (status bytes C0, C1, C2 and CF).
        MidiInOut.MidiSendShort("C000")
        MidiInOut.MidiSendShort("C100")
        MidiInOut.MidiSendShort("C200")
        MidiInOut.MidiSendShort("CF00")

        'Wait for F8 signal 
        Indicate_Registration_Memory_1()

        ' Maximum matches the 500 limit on TimeOut used by both waits below.
        ProgressBar_Event.Enabled = True
        ProgressBar_Event.Maximum = 500
        ProgressBar_Event.Style = ProgressBarStyle.Marquee

        ' the F8 may have already been sent so wait for it to go to zero 
        TimeOut = 0

        ' Both waits end once TimeOut reaches 500. TimeOut is only reset to 0 in this method and
        ' advanced by Timer_Save_Timeout while DoEvents runs. The first loop waits for the F8
        ' counter label to read "0", so a count left over from an earlier transfer is not mistaken
        ' for this one.
        Do While Lbl_F8_Counter.Text <> "0" And TimeOut < 500
            Application.DoEvents()
        Loop

        ' This second wait lasts until the F8 counter label reaches 15, compared as a number, or
        ' TimeOut hits the 500 limit. The progress bar follows TimeOut, and DoEvents keeps the
        ' form painting and handling events meanwhile.
        Do While Val(Lbl_F8_Counter.Text) < 15 And TimeOut < 500
            ProgressBar_Event.Value = TimeOut
            Application.DoEvents()
        Loop

        ProgressBar_Event.Value = 0
        ProgressBar_Event.Enabled = False
        Lbl_Prompts.Visible = False
        ProgressBar_Event.Style = ProgressBarStyle.Blocks

        ' TimeOut is not reset between the two waits, so they share one budget of 500. For
        ' example, 200 ticks spent waiting for "0" leave 300 for the count to reach 15, and either
        ' wait running out lands here.
        If TimeOut >= 500 Then
            MsgBox(" R00 file failed to load correctly" & Chr(13) & Chr(10) & " Check that you have got the MIDI" & Chr(13) & Chr(10) & " connected and the organ turned on.")
        Else
            ' On Yes this flips the FMP toggle exactly as FMP_Start_Click does, colour and message
            ' alike.
            Response = MessageBox.Show(" R00 file load correctly, " & Chr(13) & Chr(10) & " Do you want to see if file has a FMP data?", "Check for FMP data", MessageBoxButtons.YesNo)
            If Response = vbYes Then

                ' The button colour is the toggle's state. Chartreuse turns Salmon and sends the
                ' 01 variant, and any other colour turns Chartreuse and sends the 00 variant.
                If Btn_FMP_Start.BackColor = System.Drawing.Color.Chartreuse Then
                    Btn_FMP_Start.BackColor = System.Drawing.Color.Salmon
                    MsgString = "F0 43 70 72 41 60 01 F7"
                Else
                    Btn_FMP_Start.BackColor = System.Drawing.Color.Chartreuse
                    MsgString = "F0 43 70 72 41 60 00 F7"
                End If

                Send_Long_Midi_Msg(MsgString)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends a request command and asks for a file name, then waits until RegistrationArray ends in
    ''' F7 and writes it out. The two Try blocks are separate, so a failure around the dialog still
    ''' lets the wait and save be attempted.
    ''' </summary>
    Private Sub Btn_Save_CSP_RSP_File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Save_CSP_RSP_File.Click

        Dim FileStream As System.IO.FileStream
        Dim UserPlayerSelectionCommandString As String
        Dim FileToSaveName As String = ""
        Dim mySaveFileDialog As New SaveFileDialog()

        Try
            ' Leaves one zero byte, so the last element is not F7 and the wait below cannot end
            ' early on a previous transfer's data.
            ReDim RegistrationArray(0)
            Lbl_Data_Msg_Size.Text = RegistrationArray.Length - 1
            'Signal to organ to send CSP/RSP data
            UserPlayerSelectionCommandString = "F0 43 70 70 12 F7"
            ' The request is sent before the modal dialog opens, so the reply can arrive while the
            ' user is still choosing a name.
            Send_Long_Midi_Msg(UserPlayerSelectionCommandString)

            'Open SaveFileDialog    
            mySaveFileDialog.Filter = "CSP/RSP Files|*.CSP|All Files|*.*"
            mySaveFileDialog.Title = "Save a File"
            ' The dialog's result is not checked. A cancel leaves FileName empty, the FileStream
            ' constructor then throws, and the second Catch reports it.
            mySaveFileDialog.ShowDialog()
            ' Get the entered filename    
            FileToSaveName = mySaveFileDialog.FileName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ' A reply still on its way when the dialog closes is waited for, as the other
            ' downloads do, until TimeOut reaches 500.
            TimeOut = 0
            ' The loop body changes neither RegistrationArray nor TimeOut, so it ends only through
            ' handlers that run during DoEvents.
            Do While RegistrationArray(RegistrationArray.Length - 1) <> &HF7 And TimeOut < 500
                Application.DoEvents()
            Loop
            ' Only data whose last byte is F7 is written, in full. FileMode.Create replaces any
            ' existing file of that name.
            If RegistrationArray.Length <> 0 And RegistrationArray(RegistrationArray.Length - 1) = &HF7 Then
                FileStream = New System.IO.FileStream(FileToSaveName, System.IO.FileMode.Create)
                FileStream.Write(RegistrationArray, 0, RegistrationArray.Length)
                FileStream.Close()
                MsgBox(" File saved OK")
            ElseIf RegistrationArray.Length = 0 Then
                MsgBox(" File NOT SAVED as nothing to save to file")
            ElseIf Not (RegistrationArray(RegistrationArray.Length - 1) = &HF7) Then
                ' Reached when the timeout ended the wait while the last byte was still not F7,
                ' for example the single zero left by the ReDim.
                MsgBox(" File NOT SAVED as file didn't end with Hex F7")
            End If
        Catch ex As Exception
            ' Also catches errors from creating or writing the file, such as an empty or invalid
            ' name.
            MsgBox("No File Name or No Data to save " & Chr(13) & Chr(10) & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the R00 and FMP loaders, this one performs no model check, sends no program changes
    ''' and does not wait for any reply from the organ.
    ''' </summary>
    Private Sub Btn_Load_CSP_RSP_File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Load_CSP_RSP_File.Click

        CommonDialog1Open.Filter = "CSR/RSP File|*.CSP|All Files|*.*"
        Dim FileNameX As String = FileNameToOpen()
        DataArray = ReadFile(FileNameX)
        Dim MsgString As String

        Try
            'Check file is OK
            If FileNameX <> "" Then
                'The message below tells the organ that the file sent will be CSP/RSP data
                MsgString = "F0 43 70 70 22 F7"
                Send_Long_Midi_Msg(MsgString)

                ' The full array length is passed here.
                MidiInOut.MidiSendLong(DataArray, DataArray.Length)
                ' The message is shown as soon as the sends return, and nothing from the organ is
                ' checked first.
                MsgBox(" CSP/RSP file sent to HS8 OK .........." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & " Select the correct CSP/CSP button/s then" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & " Select the CSP Play and/or RSP Play button then" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & " Press the Rhythm Start button to start the organ playing")
            End If
        Catch ex As Exception
            MsgBox("No File Name" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as the CSP/RSP save with a different request command and file filter.
    ''' It also shows a prompt label for the whole wait.
    ''' </summary>
    Private Sub Btn_Save_FMP_File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Save_FMP_File.Click

        Dim FileStream As System.IO.FileStream
        Dim UserPlayerSelectionCommandString As String
        Dim FileToSaveName As String = ""
        Dim mySaveFileDialog As New SaveFileDialog()

        Try
            ' One zero byte, so the F7 test below waits for fresh data.
            ReDim RegistrationArray(0)
            Lbl_Data_Msg_Size.Text = RegistrationArray.Length - 1
            'Signal to organ to send FMP data
            UserPlayerSelectionCommandString = "F0 43 70 70 10 F7"
            Send_Long_Midi_Msg(UserPlayerSelectionCommandString)

            'Open SaveFileDialog    
            mySaveFileDialog.Filter = "FMP Files|*.FMP|All Files|*.*"
            mySaveFileDialog.Title = "Save a File"
            mySaveFileDialog.ShowDialog()
            ' Get the entered filename    
            FileToSaveName = mySaveFileDialog.FileName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            Lbl_Prompts.Visible = True
            Lbl_Prompts.Text = "Downloading ALL DATA - Please wait"
            ' This waits, with DoEvents keeping the form live, until the last byte of
            ' RegistrationArray is F7, i.e. until the organ's FMP dump has ended, or until TimeOut
            ' reaches 500, after which the checks below report that nothing was saved.
            TimeOut = 0
            Do While RegistrationArray(RegistrationArray.Length - 1) <> &HF7 And TimeOut < 500
                Application.DoEvents()
            Loop
            ' Hidden whichever way the wait ended, before the result is reported.
            Lbl_Prompts.Visible = False
            If RegistrationArray.Length <> 0 And RegistrationArray(RegistrationArray.Length - 1) = &HF7 Then
                FileStream = New System.IO.FileStream(FileToSaveName, System.IO.FileMode.Create)
                FileStream.Write(RegistrationArray, 0, RegistrationArray.Length)
                FileStream.Close()
                MsgBox(" File saved OK")
            ElseIf RegistrationArray.Length = 0 Then
                MsgBox(" File NOT SAVED as nothing to save to file")
            ElseIf Not (RegistrationArray(RegistrationArray.Length - 1) = &HF7) Then
                MsgBox(" File NOT SAVED as file didn't end with Hex F7")
            End If
        Catch ex As Exception
            MsgBox("No File Name or No Data to save " & Chr(13) & Chr(10) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the R00 loader step for step apart from the file filter. Its success and failure
    ''' messages therefore still name an R00 file.
    ''' </summary>
    Private Sub Btn_Load_FMP_File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Load_FMP_File.Click

        Dim FileNameX As String, Response As Integer, StartReset As Integer
        Dim MsgString As String

        MsgString = "F0 43 70 70 30 F7"
        Send_Long_Midi_Msg(MsgString)

        CommonDialog1Open.Filter = "FMP file|*.FMP|All Files|*.*"

        FileNameX = FileNameToOpen()
        ' ReadFile is called before the empty-name test, as in the R00 loader.
        DataArray = ReadFile(FileNameX)

        'Check file is OK
        If FileNameX = "" Then
            Exit Sub
        End If

        ' Byte 3 gives the model below, so a shorter file is an error.
        If DataArray.Length < 4 Then
            MsgBox("File Error")
            Exit Sub
        End If

        'Check that file R00 was loaded

        Dim SplitFileNameArray() As String
        SplitFileNameArray = Split(FileNameX, IO.Path.DirectorySeparatorChar)

        Dim IndexX As Integer
        Dim IndexY As Integer
        Dim PositionOfFullStop As Integer

        For IndexX = UBound(SplitFileNameArray) To 0 Step -1
            PositionOfFullStop = InStr(SplitFileNameArray(IndexX), ".")
            If PositionOfFullStop > 0 Then
                Exit For
            End If
        Next
        ' With no dot anywhere in the path the last part is shown whole.
        If PositionOfFullStop = 0 Then IndexX = UBound(SplitFileNameArray) : PositionOfFullStop = Len(SplitFileNameArray(IndexX)) + 1

        ' Shows the part of the chosen name before its first dot, e.g. "Song" for "Song.FMP".
        Lbl_FileName_Loaded.Text = Strings.Left(SplitFileNameArray(IndexX), (PositionOfFullStop - 1))


        'Check is right file for the selected organ
        'This routine will change as electones further models are released
        'Could be replaced by looking for the organ name in the ascii hex code

        Select Case DataArray(3)
            Case 21 'HS4
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS4" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS4 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)

                    If Response = vbNo Then
                        Exit Sub


                    End If
                End If
            Case 22 'HS5
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS5" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS5 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 23
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS6" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS6 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 24 'HS7
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS7" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS7 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 25 'HS8
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS8" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS8 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 32 'HX8
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HX8" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HX8 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case Else
                Response = MessageBox.Show(" Not sure what organ this file is for -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                If Response = vbNo Then
                    Exit Sub
                End If
        End Select

        Lbl_Prompts.Visible = True
        Lbl_Prompts.Text = " Loading - Please wait "

        ' StartReset ends as the index of the last F7 in the file, or 0 when there is none.
        For IndexY = 0 To DataArray.Length - 1
            If DataArray(IndexY) = &HF7 Then
                StartReset = IndexY
            End If
        Next

        MsgString = "F0 43 70 70 20 F7"
        Send_Long_Midi_Msg(MsgString)

        Lbl_Data_Msg_Size.Text = StartReset

        ' As in the R00 loader, the count passed is the array length minus one.
        MidiInOut.MidiSendLong(DataArray, (DataArray.Length - 1))

        ' Program changes to program 0 on channels 1, 2, 3 and 16, matching the R00 loader.
        MidiInOut.MidiSendShort("C000")
        MidiInOut.MidiSendShort("C100")
        MidiInOut.MidiSendShort("C200")
        MidiInOut.MidiSendShort("CF00")

        'Wait for F8 signal 
        Indicate_Registration_Memory_1()

        ProgressBar_Event.Enabled = True
        ProgressBar_Event.Maximum = 500
        ProgressBar_Event.Style = ProgressBarStyle.Marquee

        ' the F8 may have already been sent so wait for it to go to zero 
        TimeOut = 0

        ' Compares text exactly, so only the string "0" ends this wait early. From here on TimeOut
        ' keeps counting without any reset.
        Do While Lbl_F8_Counter.Text <> "0" And TimeOut < 500
            Application.DoEvents()
        Loop

        ' Val reads leading digits, so label text that is not a number counts as 0 and keeps this
        ' loop going until the shared timeout.
        Do While Val(Lbl_F8_Counter.Text) < 15 And TimeOut < 500
            ProgressBar_Event.Value = TimeOut
            Application.DoEvents()
        Loop

        ProgressBar_Event.Value = 0
        ProgressBar_Event.Enabled = False
        Lbl_Prompts.Visible = False
        ProgressBar_Event.Style = ProgressBarStyle.Blocks

        ' True when either wait used up the shared 500 budget.
        If TimeOut >= 500 Then
            MsgBox(" R00 file failed to load correctly" & Chr(13) & Chr(10) & " Check that you have got the MIDI" & Chr(13) & Chr(10) & " connected and the organ turned on.")
        Else
            Response = MessageBox.Show(" R00 file load correctly, " & Chr(13) & Chr(10) & " Do you want to see if file has a FMP data?", "Check for FMP data", MessageBoxButtons.YesNo)
            If Response = vbYes Then

                ' The button colour serves as the toggle state, as in FMP_Start_Click.
                If Btn_FMP_Start.BackColor = System.Drawing.Color.Chartreuse Then
                    Btn_FMP_Start.BackColor = System.Drawing.Color.Salmon
                    MsgString = "F0 43 70 72 41 60 01 F7"
                Else
                    Btn_FMP_Start.BackColor = System.Drawing.Color.Chartreuse
                    MsgString = "F0 43 70 72 41 60 00 F7"
                End If

                Send_Long_Midi_Msg(MsgString)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Toggles on the button colour. Chartreuse sends FA, the MIDI real-time Start byte, and turns
    ''' Salmon. Any other colour sends FC, the Stop byte, and turns Chartreuse. Each string carries
    ''' two extra 00 bytes.
    ''' </summary>
    Private Sub Btn_Rhythm_Start_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Rhythm_Start.Click

        Dim MsgString As String
        If Btn_Rhythm_Start.BackColor = System.Drawing.Color.Chartreuse Then
            Btn_Rhythm_Start.BackColor = System.Drawing.Color.Salmon
            MsgString = "FA 00 00"
        Else
            ' Stopping also returns every CSP, RSP and FMP toggle button to Chartreuse, so each of
            ' their next presses takes the first branch of its own toggle.
            Btn_Rhythm_Start.BackColor = System.Drawing.Color.Chartreuse
            Btn_CSP_1.BackColor = System.Drawing.Color.Chartreuse
            Btn_CSP_2.BackColor = System.Drawing.Color.Chartreuse
            Btn_CSP_3.BackColor = System.Drawing.Color.Chartreuse
            Btn_CSP_4.BackColor = System.Drawing.Color.Chartreuse
            Btn_RSP_Play.BackColor = System.Drawing.Color.Chartreuse
            Btn_CSP_Play.BackColor = System.Drawing.Color.Chartreuse
            Btn_FMP_Start.BackColor = System.Drawing.Color.Chartreuse
            MsgString = "FC 00 00"
        End If

        Send_Long_Midi_Msg(MsgString)

    End Sub

    ''' <summary>
    ''' Differs from the R00 and FMP loaders: it uses a different command before the dialog, sends
    ''' no second command and shows no prompt. It also does not wait for the F8 counter, so the
    ''' final message appears whatever the organ does.
    ''' </summary>
    Private Sub Btn_Load_REG_Data_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Load_REG_Data.Click

        Dim FileNameX As String, StartReset As Integer, Response As Integer
        Dim MsgString As String

        MsgString = "F0 43 70 70 21 F7"
        Send_Long_Midi_Msg(MsgString)

        CommonDialog1Open.Filter = "Reg file|*.REG|All Files|*.*"

        FileNameX = FileNameToOpen()
        DataArray = ReadFile(FileNameX)

        'Check file is OK
        If FileNameX = "" Then
            ' Leaving here means nothing after the first command is sent.
            Exit Sub
        End If

        ' Byte 3 gives the model below, so a shorter file is an error.
        If DataArray.Length < 4 Then
            MsgBox("File Error")
            Exit Sub
        End If

        'Check that file R00 was loaded

        Dim SplitFileNameArray() As String
        SplitFileNameArray = Split(FileNameX, IO.Path.DirectorySeparatorChar)

        Dim IndexX As Integer
        Dim IndexY As Integer
        Dim PositionOfFullStop As Integer

        For IndexX = UBound(SplitFileNameArray) To 0 Step -1
            PositionOfFullStop = InStr(SplitFileNameArray(IndexX), ".")
            If PositionOfFullStop > 0 Then
                Exit For
            End If
        Next
        ' With no dot anywhere in the path the last part is shown whole.
        If PositionOfFullStop = 0 Then IndexX = UBound(SplitFileNameArray) : PositionOfFullStop = Len(SplitFileNameArray(IndexX)) + 1

        Lbl_FileName_Loaded.Text = Strings.Left(SplitFileNameArray(IndexX), (PositionOfFullStop - 1))

        'Check is right file for the selected organ
        'This routine will change as electones further models are released
        'Could be replaced by looking for the organ name in the ascii hex code
        Select Case DataArray(3)
            Case 21 'HS4
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS4" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS4 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)

                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 22 'HS5
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS5" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS5 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 23
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS6" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS6 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 24 'HS7
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS7" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS7 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 25 'HS8
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS8" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HS8 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case 32 'HX8
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HX8" Then
                    Response = MessageBox.Show(" This file is for the Yamaha Electone HX8 -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If Response = vbNo Then
                        Exit Sub
                    End If
                End If
            Case Else
                Response = MessageBox.Show(" Not sure what organ this file is for -" & Chr(13) & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                If Response = vbNo Then
                    Exit Sub
                End If
        End Select

        ' StartReset becomes the index of the last F7 byte, or 0, and is only displayed.
        For IndexY = 0 To DataArray.Length - 1
            If DataArray(IndexY) = &HF7 Then
                StartReset = IndexY
            End If
        Next

        Lbl_Data_Msg_Size.Text = StartReset

        ' The count passed is the array length minus one, as in the R00 loader.
        MidiInOut.MidiSendLong(DataArray, (DataArray.Length - 1))

        MidiInOut.MidiSendShort("C000")
        MidiInOut.MidiSendShort("C100")
        MidiInOut.MidiSendShort("C200")
        MidiInOut.MidiSendShort("CF00")
        ' Called right after the program changes, with no wait between them.
        Indicate_Registration_Memory_1()
        MsgBox(" REG file sent to HS8 OK")

    End Sub

    ''' <summary>
    ''' The colour is the only stored state. Chartreuse sends the 01 variant and turns Salmon, and
    ''' anything else sends the 00 variant and turns Chartreuse. The load handlers flip the same
    ''' button the same way.
    ''' </summary>
    Private Sub FMP_Start_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_FMP_Start.Click

        Dim MsgString As String

        If Btn_FMP_Start.BackColor = System.Drawing.Color.Chartreuse Then
            Btn_FMP_Start.BackColor = System.Drawing.Color.Salmon
            MsgString = "F0 43 70 72 41 60 01 F7"
        Else
            Btn_FMP_Start.BackColor = System.Drawing.Color.Chartreuse
            MsgString = "F0 43 70 72 41 60 00 F7"
        End If

        Send_Long_Midi_Msg(MsgString)

    End Sub


    ''' <summary>
    ''' Subtracting from Maximum inverts the vertical bar, so the top position gives the highest
    ''' value. The 127 divisor assumes a 0–127 range. With Maximum 127 and Value 27, IntValue is 100
    ''' and is sent as hex "64".
    ''' </summary>
    Private Sub VScrollBar_Master_Volume_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles VScrollBar_Master_Volume.Scroll

        Dim MsgString As String, HexValue As String, IntValue As Integer

        IntValue = VScrollBar_Master_Volume.Maximum - VScrollBar_Master_Volume.Value
        ' Hex gives no leading zero, so 5 becomes "5" and is padded to "05". The trailing space
        ' separates it from the closing F7.
        HexValue = Hex(IntValue).PadLeft(2, "0"c) & " "
        ' Shows the level as a whole percentage: Int(100 * 100 / 127) gives 78.
        Lbl_Master_Volume.Text = Int((IntValue * 100) / 127)

        MsgString = "F0 43 70 70 40 4F " & HexValue & "F7"
        Send_Long_Midi_Msg(MsgString)

    End Sub

    ''' <summary>
    ''' The same inversion as the master volume. The message is a MIDI control change on channel 16
    ''' (status BF) for controller 0B, which is 11, with no SysEx framing.
    ''' </summary>
    Private Sub VScrollBar_Expression_Pedal_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles VScrollBar_Expression_Pedal.Scroll

        Dim MsgString As String, HexValue As String, IntValue As Integer

        IntValue = VScrollBar_Expression_Pedal.Maximum - VScrollBar_Expression_Pedal.Value
        ' No trailing space here, because the value is the last byte of the message.
        HexValue = Hex(IntValue).PadLeft(2, "0"c)

        ' For example, IntValue 127 shows 100 and IntValue 64 shows Int(50.39), which is 50.
        Lbl_Expression_Pedal.Text = Int((IntValue * 100) / 127)

        MsgString = "BF 0B " & HexValue
        Send_Long_Midi_Msg(MsgString)

    End Sub

End Class
