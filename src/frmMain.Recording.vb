Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.IO

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Next_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Next.Click
        If Btn_Next.BackColor = Color.NavajoWhite Then
            Btn_Next.BackColor = Color.DarkOrange
        ElseIf Btn_Next.BackColor = Color.Salmon Then
            Btn_Next.BackColor = Color.DarkOrange
        ElseIf Btn_Next.BackColor = Color.DarkOrange Then
            Btn_Next.BackColor = Color.Salmon
        End If

        LBL_Progress_Bar.Text = ProgressBar_Event.Maximum
        ' A flag of 1 asks for the progress bar to be repositioned; the label shows the bar's
        ' Maximum.
        Progress_Bar_Reposition = 1
    End Sub


    Private Sub Btn_Save_REG_Data_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Save_Reg_data.Click

        Dim HexString As String
        Dim Filestream As System.IO.FileStream
        Dim FileNameStr As String = ""

        Dim saveFileDialog1 As SaveFileDialog = New SaveFileDialog()

        Try

            ReDim RegistrationArray(0)

            'Clear the SysEx data buffer and the message length counter
            Lbl_Data_Msg_Size.Text = CStr(RegistrationArray.Length - 1)

            HexString = "F0 43 70 70 11 F7"
            ' The request goes out before the dialog opens, so the reply can arrive while the
            ' dialog is open. What is still on its way when it closes is waited for below.
            Send_Long_Midi_Msg(HexString)

            saveFileDialog1.Filter = "Reg Files|*.REG|All Files|*.*"
            saveFileDialog1.Title = "Save a File"
            saveFileDialog1.ShowDialog()

            FileNameStr = saveFileDialog1.FileName

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ' Waits for the reply's closing F7 as the other downloads do, until TimeOut reaches 500.
            TimeOut = 0
            Do While RegistrationArray(RegistrationArray.Length - 1) <> &HF7 And TimeOut < 500
                Application.DoEvents()
            Loop
            'Check to see if the sysex array is not empty and the last value in the array is a hex F7, then save to file.
            If RegistrationArray.Length <> 0 And RegistrationArray(RegistrationArray.Length - 1) = &HF7 Then

                'Save the data array to a file
                Filestream = New IO.FileStream(FileNameStr, IO.FileMode.Create)

                ' FileMode.Create replaces any file of the same name.
                Filestream.Write(RegistrationArray, 0, RegistrationArray.Length)
                Filestream.Close()
                MsgBox(" File saved OK")

            ElseIf RegistrationArray.Length = 0 Then
                MsgBox(" File NOT SAVED as nothing to save to file")

            ElseIf RegistrationArray(RegistrationArray.Length - 1) <> &HF7 Then
                MsgBox(" File NOT SAVED as file didn't end with Hex F7")

            End If

        Catch ex As Exception
            MsgBox("No File Name or No Data to save " + vbCrLf + ex.Message)
        End Try

    End Sub


    Private Sub Btn_Record_Realtime_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Record_Realtime.Click
        Dim HexString As String
        Dim Filestream As System.IO.FileStream
        Dim FileNameStr As String = ""
        Dim saveFileDialog1 As SaveFileDialog = New SaveFileDialog()
        Dim EVT_Header(16) As String
        Dim hexStr As String = ""
        Dim c, Start As Integer

        If Btn_Record_Realtime.BackColor = Color.Chartreuse Then

            ' One zero byte, so the F7 test below fails until new data arrives and the buffer is
            ' never empty when indexed.
            ReDim RegistrationArray(0)

            'Clear the SysEx data buffer and the message length counter
            Lbl_Data_Msg_Size.Text = CStr(RegistrationArray.Length - 1)

            HexString = "F0 43 70 70 10 F7"
            Send_Long_Midi_Msg(HexString)

            saveFileDialog1.Filter = "Reg Files|*.R00|All Files|*.*"
            saveFileDialog1.Title = "Save a File"
            saveFileDialog1.ShowDialog()

            FileNameStr = saveFileDialog1.FileName
            Record_File_Name = FileNameStr

            Lbl_Prompts.Visible = True
            Lbl_Prompts.Text = "Downloading ALL DATA - Please wait"
            TimeOut = 0
            ' This method never raises TimeOut, so the loop ends only when the last received byte
            ' is F7 or TimeOut is raised elsewhere. DoEvents keeps the form and its timers running
            ' meanwhile.
            While (RegistrationArray(RegistrationArray.Length - 1) <> &HF7 And TimeOut < 500)
                Application.DoEvents()
            End While
            Lbl_Prompts.Visible = False
            If TimeOut >= 500 Then MsgBox(" R00 file failed to load correctly" + vbCrLf + " Check that you have got the MIDI" + vbCrLf + " connected and the organ turned on.")

            'Check to see if the sysex array is not empty and the last value in the array is a hex F7, then save to file.
            If RegistrationArray.Length <> 0 And RegistrationArray(RegistrationArray.Length - 1) = &HF7 Then
                Try
                    'Save the data array to a file
                    Filestream = New IO.FileStream(FileNameStr, IO.FileMode.Create)

                    Filestream.Write(RegistrationArray, 0, RegistrationArray.Length)
                    Filestream.Close()
                    MsgBox(" Registration (R00) saved to File OK" + vbCrLf + " Acknoledge this message to start recording" + vbCrLf + " Then at the end of your recording, press the STOP RECORDING button")
                    ' Sent only after the R00 file is written and the message above is
                    ' acknowledged.
                    HexString = "F0 43 70 70 70 03 F7"
                    Send_Long_Midi_Msg(HexString)

                Catch ex As Exception
                    ' Leaving the button Chartreuse means the next click starts a fresh download
                    ' instead of trying to stop a recording.
                    Btn_Record_Realtime.BackColor = Color.Chartreuse
                    MsgBox(ex.Message)
                    Exit Sub
                End Try

            ElseIf RegistrationArray.Length = 0 Then
                MsgBox(" File NOT SAVED as nothing to save to file")
                FileNameStr = ""

            ElseIf RegistrationArray(RegistrationArray.Length - 1) <> &HF7 Then
                MsgBox(" File NOT SAVED as file didn't end with Hex F7")
                FileNameStr = ""

            End If

            If FileNameStr <> "" Then

                'Create an empty EVT array in memory
                EVT_Array = New Byte(0) {}
                Lbl_EVT_Msg_Bytes.Text = "0"

                ' Salmon marks a recording in progress; the next click takes the Else branch and
                ' writes the EVT file.
                Btn_Record_Realtime.BackColor = Color.Salmon

            Else
                Btn_Record_Realtime.BackColor = Color.Chartreuse
            End If

        Else

            Btn_Record_Realtime.BackColor = Color.Chartreuse


            If Record_File_Name.Length > 1 Then
                ' Swaps the last three characters for EVT, e.g. "Song.R00" becomes "Song.EVT", so
                ' the event file sits beside its registration file.
                Record_File_Name = Mid(Record_File_Name, 1, Record_File_Name.Length - 3)
                Record_File_Name += "EVT"
            End If

            EVT_Header(0) = "fe 00 00 ff ff 00 00 43 4f 4d 2d 45 53 45 51 20"
            EVT_Header(1) = "20 20 20 20 20 20 20 80 00 20 00 d9 00 00 00 73"
            EVT_Header(2) = "ee 01 00 01 7f 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(3) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(4) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(5) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(6) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(7) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(8) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(9) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(10) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(11) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(12) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(13) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(14) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(15) = "00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00"
            EVT_Header(16) = "f1 00"


            Try
                hexStr = ""
                For cc As Integer = 0 To 16          'Convert each line of the header into its bytes

                    hexStr = hexStr + (MidiInOut.hexListToString(EVT_Header(cc)))
                Next

                ' New length is old length + header length - 1, so the single spare slot from New
                ' Byte(0) is not kept. The header is 16 lines of 16 bytes plus "f1 00", 258 bytes
                ' in all, so a recording holding only the spare byte becomes 1 + 258 - 1 = 258
                ' bytes.
                Array.Resize(EVT_Array, EVT_Array.Length + (hexStr.Length) - 1)        'resize the EVT_Array so it will accept all of the additional length of the hexstr (basic header)

                ' Copy from the top down: source and target overlap, so copying upward would
                ' overwrite bytes before they are moved. Old bytes 0 to Length-2 end up just after
                ' the header, and the old last slot is dropped.
                For cc As Integer = EVT_Array.Length - 1 To hexStr.Length Step -1       'Can't just copy hexstr to EVT_Array, but have to move the data up and put hexstr at the front
                    EVT_Array(cc) = EVT_Array(cc - hexStr.Length)                      'as the header needs to be BEFORE all of the existing opcodes

                Next
                For cc As Integer = 0 To hexStr.Length - 1
                    EVT_Array(cc) = Asc(Mid(hexStr, cc + 1, 1))                                'then put the header at the front
                Next

                'Append the closing opcodes
                c = 0
                HexString = "F0 43 70 70 70 04 F7 F1"
                hexStr = MidiInOut.hexListToString(HexString)
                ' Start is the old last index, so the closing bytes overwrite the spare trailing
                ' slot. E.g. old length 300 gives Start 299, the new length is 307, and indices
                ' 299 to 306 take the 8 closing bytes.
                Start = EVT_Array.Length - 1
                Array.Resize(EVT_Array, EVT_Array.Length - 1 + (hexStr.Length)) 'make sure the array accepts the new opcodes
                For ee As Integer = Start To EVT_Array.Length - 1
                    c = c + 1
                    EVT_Array(ee) = Asc(Mid(hexStr, c, 1))
                Next

                'Save the data array to a file
                If EVT_Array.Length <> 0 Then

                    FileNameStr = (Record_File_Name)

                    Filestream = New IO.FileStream(FileNameStr, IO.FileMode.Create)

                    Filestream.Write(EVT_Array, 0, EVT_Array.Length)
                    Filestream.Close()
                    MsgBox(" Event (EVT)  saved to File OK")


                ElseIf EVT_Array.Length = 0 Then
                    MsgBox(" File NOT SAVED as nothing to save to file")

                End If

            Catch ex As Exception
                MsgBox("No File Name or No Data to save " + vbCrLf + ex.Message)
            End Try

        End If

    End Sub


    Private Sub Btn_Save_Midi_In_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Save_Midi_In.Click

        Dim Filestream As System.IO.FileStream
        Dim FileNameStr As String = ""
        Dim saveFileDialog1 As SaveFileDialog = New SaveFileDialog()

        If Btn_Save_Midi_In.BackColor = Color.NavajoWhite Then
            Btn_Save_Midi_In.BackColor = Color.LightGreen
            Btn_Save_Midi_In.Text = "Recording On"
            ' Timer1 is off while Timer_Midi_Record runs; stopping swaps them back.
            Timer1.Enabled = False
            Timer_Midi_Record.Enabled = True

            'Create an empty EVA array in memory which we will write to file when recording is finished.
            EVT_Array = New Byte(0) {}
            Lbl_EVT_Msg_Bytes.Text = "0"


        Else

            Btn_Save_Midi_In.BackColor = Color.NavajoWhite
            Btn_Save_Midi_In.Text = "MIDI in Record"
            Timer1.Enabled = True
            Timer_Midi_Record.Enabled = False


            Try

                'Check to see if the sysex array is not empty then save to file.
                If EVT_Array.Length <> 0 Then

                    saveFileDialog1.Filter = "Event Analysed|*.EVA|All Files|*.*"
                    saveFileDialog1.Title = "Save a File"
                    saveFileDialog1.ShowDialog()

                    FileNameStr = saveFileDialog1.FileName

                    'Save the data array to a file

                    Filestream = New IO.FileStream(FileNameStr, IO.FileMode.Create)


                    Filestream.Write(EVT_Array, 0, EVT_Array.Length)
                    Filestream.Close()

                    MsgBox(" File saved OK")


                ElseIf EVT_Array.Length = 0 Then
                    MsgBox(" File NOT SAVED as nothing to save to file")

                End If

            Catch ex As Exception
                MsgBox("No File Name or No Data to save " + vbCrLf + ex.Message)
            End Try

            'Open the file just created
            If IO.File.Exists(FileNameStr) Then
                Open_With_Desktop(FileNameStr)
            End If
        End If

    End Sub


    Private Sub Btn_Send_Input_Str_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Send_Input_Str.Click
        'This opens an input dialog and asks to enter a MIDI String
        'Once OK is clicked, it changes to the label to read the new string and exits the module.
        'only if Cancel is clicked, does it exit the module.
        Dim str As String = Lbl_Send_This_Cmd.Text
        str = InputBox("Enter the command string", "InputBox Test", str)
        ' InputBox gives "" both on Cancel and on an emptied box, so an empty command is never
        ' stored.
        If str = "" Then
            Exit Sub
        Else
            Lbl_Send_This_Cmd.Text = str
        End If
    End Sub


    Private Sub Btn_HS8_to_Send_Request_Click(sender As System.Object, e As System.EventArgs) Handles Btn_HS8_to_Send_Request.Click
        Dim Cmd_String As String = Lbl_Send_This_Cmd.Text
        Send_Long_Midi_Msg(Cmd_String)
    End Sub


    Friend Sub Btn_Change_MIDI_Default_Device_Click(sender As System.Object, e As System.EventArgs)
        'This opens an input dialog and asks to enter a MIDI Default device.
        'Once OK is clicked, it changes to the MIDI Start UP frame real time labels to show the new default MIDI
        'only if Cancel is clicked, does it exit the module.
        Dim str As String = InputBox("Enter the Default MIDI Device", "InputBox Test", "Type your Default MIDI in here.")
        ' Cancel or an empty entry clears the command label and leaves the stored default device
        ' unchanged.
        If str = "" Then
            Lbl_Send_This_Cmd.Text = ""
            Exit Sub
        Else
            Midi_Startup.Lbl_Default_MIDI.Text = str
            My.Settings.Default_MIDI = str
            ' Saved now: the program ends with End, which saves no settings.
            My.Settings.Save()
        End If
    End Sub


    Private Sub TimerF8_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_F8.Tick
        'This timer shows the number of F8 (MIDI clock) messages counted since the last tick.
        'The F8 messages are counted by Timer1_Tick as it drains the MIDI input, on this same thread.
        'The MIDI clock runs at 24 F8 pulses per Quarter note.
        'Once the count is read, clear it and wait until the next tick.

        Lbl_F8_Counter.Text = F8_Count
        Midi_Startup.Lbl_F8_Counter.Text = F8_Count

        'print the tempo on screen
        Dim Tempo_BPM As Integer = F8_Count * 60 / 24  'the F8_count x 60 (seconds per minute) / 24 (pulses per quarter note)

        ' This reads as beats per minute only if the timer ticks once a second. E.g. 48 pulses
        ' gives 48 x 60 / 24 = 120. The division yields a Double that is rounded into the Integer.
        Lbl_Tempo.Text = Tempo_BPM.ToString

        ' Counting restarts from zero, so each tick shows only the pulses since the previous tick.
        F8_Count = 0
    End Sub


    Private Sub Btn_Repeat_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Repeat.Click
        'this button used to toggle the play files back to the start, or to start when only the data is loaded.

        If Btn_Repeat.BackColor = Color.NavajoWhite Then
            ' colour records which state led to DarkOrange: 1 from NavajoWhite, 2 from Salmon.
            ' Both currently lead on to Salmon.
            colour = 1
            Btn_Repeat.BackColor = Color.DarkOrange
        ElseIf Btn_Repeat.BackColor = Color.Salmon Then
            colour = 2
            Btn_Repeat.BackColor = Color.DarkOrange
        ElseIf Btn_Repeat.BackColor = Color.DarkOrange Then
            If colour = 1 Then Btn_Repeat.BackColor = Color.Salmon
            If colour = 2 Then Btn_Repeat.BackColor = Color.Salmon

        Else
            ' Any colour outside the three above resets the button and re-enables the play
            ' controls.
            Btn_Repeat.BackColor = Color.NavajoWhite
            colour = 0
            Btn_Playlist.Enabled = True
            Lbl_Prompts.Visible = False
            Btn_Next.Enabled = True
            Btn_Load_R00_and_Event.Enabled = True
            Btn_Play_EVT_File.Enabled = True
        End If
    End Sub


    Private Sub Timer_Sync_F8_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_Sync_F8.Tick
        'This timer is used to re-sync the F8 counter when requested.
        If SyncF8 = 1 Then
            ' SyncF8 is cleared after one send, so each request produces a single F8.
            MidiInOut.MidiSendShort("F80000")
            SyncF8 = 0
        End If
    End Sub
End Class
