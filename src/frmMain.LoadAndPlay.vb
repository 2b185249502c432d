' Loads a registration file into a connected organ over MIDI and then plays the matching event
' file byte by byte, and the same button stops a play in progress. The organ is first asked for
' its model, the chosen .R00 is checked against that model, sent whole, and confirmed by watching
' a counter label; then the same path with an EVT extension is read and each status byte is turned
' into a short or long MIDI send, a timed delay or a stop. The loops yield through
' Application.DoEvents, so other handlers share state with this method through form controls:
' button colours for stop, pause and repeat, and labels for the model, F8 count and progress
' position. Every path ends at one exit label, which sends the end message and either jumps back
' to replay the event data or restores the buttons.
#Region " frmMain.vb Options"

#Region " Imports "
Imports System.IO
#End Region

#End Region

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Declaration of Global Variables




    ' ############### Load .R00 and Play .EVT ################################
    Private Sub Btn_Load_R00_and_Event_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Load_R00_and_Event.Click


        Dim IndexStart As Integer
        Dim IndexStop As Integer
        Dim LongIndex As Integer
        Dim ByteIn As Byte
        Dim Byte_0 As Byte
        Dim Byte_1 As Byte
        Dim Byte_2 As Byte
        Dim MsgType As Byte
        Dim MsgLongString As String
        Dim MsgShortString As String = ""
        Dim IndexCounter As Integer
        Dim Loaded_File As String = ""

        ' ############### Check type of Organ Connectd ####################################################################
        TimeOut = 0
        ' The label is emptied so the wait below can tell when a reply has arrived. That loop ends
        ' once the model label gets text or TimeOut reaches 100; neither is changed in this
        ' method, so both depend on handlers that run inside DoEvents. Because this check comes
        ' before the button toggles, a Stop click also queries the organ and waits for its reply
        ' before the colour changes.
        Midi_Startup.Lbl_Electone_Model.Text = ""
        MsgLongString = "F0 43 70 70 30 F7"     'Send Electone model number message
        Send_Long_Midi_Msg(MsgLongString)
        Do While Midi_Startup.Lbl_Electone_Model.Text = "" And TimeOut < 100
            Trace.WriteLine(" TimeOut = " & TimeOut)
            Application.DoEvents()
        Loop
        If TimeOut >= 100 Then
            MsgBox(" Failed to test Electone correctly" & vbNewLine & " Check that you have got the MIDI" & _
                    vbNewLine & " connected and the organ turned on." & _
                    vbNewLine & "And try again")
            GoTo Exit_Load_and_Play
        End If
        ' ############### Load .R00 and Play .EVT ################################
        If Btn_Load_R00_and_Event.BackColor = Color.NavajoWhite Then
            Btn_Load_R00_and_Event.BackColor = Color.Salmon
            Btn_Repeat.BackColor = Color.Salmon
            Btn_Repeat.Enabled = True
            Btn_Pause.BackColor = Color.Salmon
            Btn_Load_R00_and_Event.Text = "Stop Play"
            Midi_Startup.Btn_Close_Midi.Enabled = False

            ' ############### Clear Data Message ######################################################################
            Txt_Midi_Data_Msgs.Clear()
            ' ReDim to a single element, so the size label below reads 0.
            ReDim RegistrationArray(0)
            Lbl_Data_Msg_Size.Text = RegistrationArray.Length - 1
            ' ############### Clear Rhythm and Chord Data Message ####################################################
            Txt_Long_Midi_Msgs.Clear()      'Message is cleared so you ca see what the last message is
            ReDim EVT_Array(0)
            ' ############### Clear Short Message ####################################################################
            Txt_Short_Midi_Msgs.Clear()      'Message is cleared so you ca see what the last message is

            Btn_Load_CSP_RSP_File.Enabled = False
            Btn_Play_EVT_File.Enabled = False
            Btn_Load_FMP_File.Enabled = False
            Btn_Load_R00_All_Ram.Enabled = False
            Btn_Playlist.Enabled = False
            Btn_Save_CSP_RSP_File.Enabled = False
            Btn_Save_EVT_File.Enabled = False
            Btn_Save_FMP_File.Enabled = False
            Btn_Save_R00_All_Ram.Enabled = False
            Btn_Record_Realtime.Enabled = False
            Btn_Load_REG_Data.Enabled = False

        Else
            ' The playing call, which this click interrupted through DoEvents, sees the colour at
            ' its next byte and stops, sending the end message itself.
            Btn_Load_R00_and_Event.BackColor = Color.NavajoWhite
            Btn_Load_R00_and_Event.Text = "Load Rego and Play Event"
            Exit Sub
        End If


        ' ############### Open R00 with open file dialog #####################################################################
        CommonDialog1Open.Filter = "Reg file|*.R00|All Files|*.*"
        ' An empty name means the dialog was cancelled.
        Loaded_File = FileNameToOpen()

        ' ############### File Load Cancelled ############################################################################
        If Loaded_File = "" Then
            GoTo Exit_Load_and_Play
        End If
        ' ############### Get R00 file name  #############################################################################
        Dim FileNameArray() As String
        Dim FN_Count As Integer
        Dim InDot As Integer

        ' Walks the path parts from the last back to the first part that holds a dot, and shows
        ' that part up to the dot. Example: "C:\Songs\Waltz.R00" splits into three parts, the last
        ' one has a dot at position 6, and the label reads "Waltz".
        FileNameArray = Split(Loaded_File, IO.Path.DirectorySeparatorChar)
        For FN_Count = UBound(FileNameArray) To 0 Step -1
            InDot = InStr(FileNameArray(FN_Count), ".")
            If InDot > 0 Then
                Exit For

            End If
        Next
        ' With no dot anywhere in the path the last part is shown whole.
        If InDot = 0 Then FN_Count = UBound(FileNameArray) : InDot = Len(FileNameArray(FN_Count)) + 1
        Lbl_FileName_Loaded.Text = Microsoft.VisualBasic.Left(FileNameArray(FN_Count), InDot - 1)    'Extract filename to load

        ' ############### READ FILE for R00 data to be send from DataArray .R00 #########################################
        DataArray = ReadFile(Loaded_File)              'Read File Sub routine to load .R00
        ' Byte 3 gives the model below, so a shorter file is an error.
        If DataArray.Length < 4 Then
            MsgBox("File Error")
            GoTo Exit_Load_and_Play
        End If
        ' ############### REGISTRATION ###################################################################################
        ' ############### Check Electone Type of Recorded File ###########################################################
        Dim usanswer As Integer
        ' Byte 3 of the R00 data is compared with the model text the organ reported. A mismatch or
        ' an unlisted byte asks the user, and No goes to the shared exit without sending anything.
        Select Case DataArray(3)    'Check Organ Type is correct
            Case &HB
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HX1" Then
                    usanswer = MessageBox.Show(" This file is for the Yamaha Electone HX1 -" & vbCr & _
                                               "You you want to load the registration anyway?" & vbCr & _
                                               "Rego won't load, try to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If usanswer = vbNo Then GoTo Exit_Load_and_Play
                End If
            Case &H15
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS4" Then
                    usanswer = MessageBox.Show(" This file is for the Yamaha Electone HS4 -" & vbCr & _
                                               "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If usanswer = vbNo Then GoTo Exit_Load_and_Play
                End If
            Case &H16
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS5" Then
                    usanswer = MessageBox.Show(" This file is for the Yamaha Electone HS5 -" & vbCr & _
                                               "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If usanswer = vbNo Then GoTo Exit_Load_and_Play
                End If
            Case &H17
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS6" Then
                    usanswer = MessageBox.Show(" This file is for the Yamaha Electone HS6 -" & vbCr & _
                                               "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If usanswer = vbNo Then GoTo Exit_Load_and_Play
                End If
            Case &H18
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS7" Then
                    usanswer = MessageBox.Show(" This file is for the Yamaha Electone HS7 -" & vbCr & _
                                               "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If usanswer = vbNo Then GoTo Exit_Load_and_Play
                End If
            Case &H19
                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS8" Then
                    usanswer = MessageBox.Show(" This file is for the Yamaha Electone HS8 -" & vbCr & _
                                               "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                    If usanswer = vbNo Then GoTo Exit_Load_and_Play
                End If
            Case Else
                usanswer = MessageBox.Show(" Not sure what organ this file is for -" & vbCr & _
                                           "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                If usanswer = vbNo Then GoTo Exit_Load_and_Play
        End Select
        ' ############### Load Registration ##############################################################################
        Lbl_Prompts.Visible = True
        Lbl_Prompts.Text = " Loading - Please wait "
        Try
            Btn_Pause.Enabled = False
            ' The start message is sent first, then the whole buffer with its last index, then
            ' program change 00 on channels 1, 2, 3 and 16, since the low nibble of a C-status
            ' byte is the channel.
            MsgLongString = "F0 43 70 70 20 F7"     'Start R00
            Send_Long_Midi_Msg(MsgLongString)
            MidiInOut.MidiSendLong(DataArray, DataArray.Length - 1)
            MidiInOut.MidiSendShort("C000")        'Set Voice to Grand Piano
            MidiInOut.MidiSendShort("C100")        'Set Voice to Grand Piano
            MidiInOut.MidiSendShort("C200")        'Set Voice to Grand Piano
            MidiInOut.MidiSendShort("CF00")        'Set Voice to Grand Piano
            Indicate_Registration_Memory_1()

            ' ############### Run Progress marquee bar ###############################################################
            TimeOut = 0
            ProgressBar_Event.Enabled = True
            ProgressBar_Event.Maximum = 700
            ProgressBar_Event.Style = ProgressBarStyle.Marquee
            ' The first wait ends when the label reads exactly "0", the second when its number
            ' reaches 15. Lbl_F8_Counter is not updated in this method, so both waits rely on
            ' handlers running during DoEvents.
            Do While Lbl_F8_Counter.Text <> "0" And TimeOut < 700
                Trace.WriteLine("F8_Count = " & F8_Count)
                Application.DoEvents()
            Loop

            ' The label's text is compared as a number, so "2" to "9" keep the wait going.
            Do While Val(Lbl_F8_Counter.Text) < 15 And TimeOut < 700
                ' The bar value stays below its Maximum of 700, because it is set only after the
                ' loop test has found TimeOut under 700.
                ProgressBar_Event.Value = TimeOut
                Trace.WriteLine(" TimeOut = " & TimeOut)
                Application.DoEvents()

            Loop
            ProgressBar_Event.Value = 0
            ProgressBar_Event.Style = ProgressBarStyle.Blocks
            Lbl_Prompts.Visible = False
            Btn_Pause.Enabled = True
            ' A timeout is only reported; play of the event file still goes ahead.
            If TimeOut >= 700 Then
                MsgBox(" R00 file failed to load correctly" & vbNewLine & _
                        " Check that you have got the MIDI" & _
                        vbNewLine & " connected and the organ turned on.")
            End If
        Catch ex As Exception
            ' Any exception while sending is shown, and the event file is still read afterwards.
            MsgBox("No File Name" & ex.Message)
        End Try

        If Loaded_File.Length > 1 Then
            ' Strings.Mid is 1-based, so this keeps all but the last three characters, whatever
            ' they are. Example: "C:\Songs\Waltz.R00" becomes "C:\Songs\Waltz." and then
            ' "C:\Songs\Waltz.EVT".
            Loaded_File = Strings.Mid(Loaded_File, 1, Loaded_File.Length - 3)   'Strip R00 extension from selector
            Loaded_File = Loaded_File & "EVT"
            ' ############### Get R00 file name  #############################################################################
            Lbl_FileName_Loaded.Text = Microsoft.VisualBasic.Left(FileNameArray(FN_Count), InDot - 1)    'Extract filename to load
            DataArray = ReadFile(Loaded_File)              'Read File Sub routine to load .EVT
        End If
        '################################ LOAD and PLAY ####################################################################
        '################################ LOAD and PLAY ####################################################################
        '################################ LOAD and PLAY ####################################################################
End_Load_and_Play:
' Reached by falling through after the registration, or by the Repeat jump from the exit block.
Load_and_Play:


        ' Any exception in the play loop, such as reading past the end of DataArray, is shown, and
        ' control then falls through to the exit label.
        Try
            ' Sent at the start of every pass, repeats included.
            MsgLongString = "F0 43 73 01 03 F7"     'Start RECORD
            Send_Long_Midi_Msg(MsgLongString)
            ' The bar's Maximum is the byte count and the label shows the last index, so a bar
            ' value equal to an index stays in range.
            ProgressBar_Event.Maximum = DataArray.Length      'Send count to ProgressBar_Event
            Lbl_EVT_Length.Text = DataArray.Length - 1

            ' Finds the first F1 byte and starts play just after it; setting IndexStart to the
            ' last index ends the search. Example: F1 at index 40 gives IndexCounter 41. With no
            ' F1, IndexCounter keeps its earlier value, 0 on a first pass. A later F1 met during
            ' play ends the play.
            For IndexStart = 0 To DataArray.Length - 1     'New DataArray.length changed now due to new length of loading file
                If DataArray(IndexStart) = &HF1 Then        'Look for byte to skip to
                    If DataArray(IndexStart) = &HF1 Then
                        IndexCounter = IndexStart + 1
                        IndexStart = DataArray.Length - 1
                    End If
                End If
            Next
            ' ############### Run through buffer looking for F0 commands #####################################################
            For IndexStart = IndexCounter To DataArray.Length - 1         'Check array for non Fx midi msgs

                ' Checked once per byte, so a Stop click takes effect at the next byte.
                If Btn_Load_R00_and_Event.BackColor = Color.NavajoWhite Then Exit For
                ' ############### Pause ######################################################################################
                Do While Btn_Pause.BackColor = Color.DarkOrange
                    Application.DoEvents()
                Loop
                ByteIn = DataArray(IndexStart)
                Byte_0 = CByte(IndexStart And &HFF)
                Byte_1 = CByte((IndexStart And &HFF00) / &H100)
                Byte_2 = CByte((IndexStart And &HFF0000) / &H10000)
                ' The high nibble picks the message kind and the low nibble is the channel.
                ' Example: 93 gives MsgType 90, a note on for channel 4.
                MsgType = ByteIn And &HF0
                Select Case MsgType
                    Case &H90       'Note On
                        Dim Note_ON As String
                        ' Example: bytes 93 3C 64 become "933C64". Adding 2 here and 1 in Next
                        ' lands on the byte after the message.
                        Note_ON = Hex(DataArray(IndexStart)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 1)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 2)).PadLeft(2, "0")
                        MidiInOut.MidiSendShort(Note_ON)
                        IndexStart = IndexStart + 2
                    Case &H80       'Note Off
                        Dim Note_OFF As String
                        Note_OFF = Hex(DataArray(IndexStart)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 1)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 2)).PadLeft(2, "0")
                        MidiInOut.MidiSendShort(Note_OFF)
                        IndexStart = IndexStart + 2
                    Case &HB0       'CC
                        Dim Control_Change As String
                        Control_Change = Hex(DataArray(IndexStart)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 1)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 2)).PadLeft(2, "0")
                        MidiInOut.MidiSendShort(Control_Change)
                        IndexStart = IndexStart + 2
                    Case &HC0       'Program Change
                        Dim Program_Change As String
                        Program_Change = Hex(DataArray(IndexStart)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 1)).PadLeft(2, "0")
                        MidiInOut.MidiSendShort(Program_Change)
                        IndexStart = IndexStart + 1
                        ' IndexStart now points at the program number. Numbers 00 to 0F light
                        ' memories 1 to 16; higher numbers are sent but light none.
                        Select Case Hex(DataArray(IndexStart)).PadLeft(2, "0")
                            Case "00"
                                Indicate_Registration_Memory_1()
                            Case "01"
                                Indicate_Registration_Memory_2()
                            Case "02"
                                Indicate_Registration_Memory_3()
                            Case "03"
                                Indicate_Registration_Memory_4()
                            Case "04"
                                Indicate_Registration_Memory_5()
                            Case "05"
                                Indicate_Registration_Memory_6()
                            Case "06"
                                Indicate_Registration_Memory_7()
                            Case "07"
                                Indicate_Registration_Memory_8()
                            Case "08"
                                Indicate_Registration_Memory_9()
                            Case "09"
                                Indicate_Registration_Memory_10()
                            Case "0A"
                                Indicate_Registration_Memory_11()
                            Case "0B"
                                Indicate_Registration_Memory_12()
                            Case "0C"
                                Indicate_Registration_Memory_13()
                            Case "0D"
                                Indicate_Registration_Memory_14()
                            Case "0E"
                                Indicate_Registration_Memory_15()
                            Case "0F"
                                Indicate_Registration_Memory_16()
                        End Select
                    Case &HE0       'Pitch Bend
                        ' E3 is neither sent nor stepped over, so the two bytes after it go
                        ' through the loop as ordinary bytes.
                        If DataArray(IndexStart) <> &HE3 Then
                            Dim Pitch_Bend As String
                            Pitch_Bend = Hex(DataArray(IndexStart)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 1)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 2)).PadLeft(2, "0")
                            MidiInOut.MidiSendShort(Pitch_Bend)
                            IndexStart = IndexStart + 2
                        End If
                    Case &HD0       'Channel Pressure
                        Dim Channel_Pressure As String
                        Channel_Pressure = Hex(DataArray(IndexStart)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 1)).PadLeft(2, "0")
                        MidiInOut.MidiSendShort(Channel_Pressure)
                        IndexStart = IndexStart + 1
                End Select

                ' This selects on the whole byte. Channel status bytes match none of these cases,
                ' and F-bytes matched none above, so each byte is handled by at most one of the
                ' two Selects.
                Select Case ByteIn
                    Case &HF0   'Long Message Start
                        Dim Long_Data_Msg As String = ""
                        ' Collects bytes up to and including the first F7 as spaced hex, and
                        ' IndexStop ends on that F7, or on the last index if there is none.
                        ' Example: F0 43 70 70 78 03 00 F7 gives "F0 43 70 70 78 03 00 F7".
                        For LongIndex = IndexStart To DataArray.Length - 1           'Find end of message
                            If DataArray(LongIndex) <> &HF7 Then
                                Long_Data_Msg = Long_Data_Msg & Hex(DataArray(LongIndex)).PadLeft(2, "0") & " "
                                MsgLongString = Long_Data_Msg
                                IndexStop = LongIndex
                            Else
                                If DataArray(LongIndex) = &HF7 Then
                                    Long_Data_Msg = Long_Data_Msg & Hex(DataArray(LongIndex)).PadLeft(2, "0")
                                    MsgLongString = Long_Data_Msg

                                    IndexStop = LongIndex
                                    LongIndex = DataArray.Length - 1
                                End If
                            End If
                        Next

                        'Send Registration data to Electone
                        If IndexStart < (DataArray.Length - ((IndexStop - IndexStart) - 2)) Then
                            ' When the byte after F0 is not 43, the fixed message below is sent in
                            ' its place.
                            If DataArray(IndexStart + 1) <> &H43 Then
                                MsgLongString = "F0 43 70 72 41 5B 00 F7"
                            Else
                                ' Four distinct messages are tested, each written twice, differing
                                ' only in the byte before F7: 00, 02, 04 or 06. Each one flips the
                                ' tempo label between two colours and sets SyncF8 to 1.
                                If MsgLongString = "F0 43 70 70 78 03 00 F7" Or MsgLongString = "F0 43 70 70 78 03 00 F7" Or _
                                   MsgLongString = "F0 43 70 70 78 03 02 F7" Or MsgLongString = "F0 43 70 70 78 03 02 F7" Or _
                                   MsgLongString = "F0 43 70 70 78 03 04 F7" Or MsgLongString = "F0 43 70 70 78 03 04 F7" Or _
                                   MsgLongString = "F0 43 70 70 78 03 06 F7" Or MsgLongString = "F0 43 70 70 78 03 06 F7" Then
                                    If Lbl_Tempo.BackColor = Color.Wheat Then
                                        Lbl_Tempo.BackColor = Color.Gold
                                    Else
                                        Lbl_Tempo.BackColor = Color.Wheat
                                    End If
                                    SyncF8 = 1
                                End If
                            End If
                            ' Next then steps past the F7.
                            IndexStart = IndexStop
                        Else
                            ' Insert dummy message if the RIFF music chunk has ended
                            IndexStart = DataArray.Length - 1
                            MsgLongString = "F0 43 70 72 41 5B 00 F7"
                        End If
                        Send_Long_Midi_Msg(MsgLongString)
                        ' The box is cleared once it holds more than 15 lines, so it only shows
                        ' recent messages.
                        If Txt_Midi_Data_Msgs.Lines.Length > 15 Then Txt_Midi_Data_Msgs.Clear()
                        Txt_Midi_Data_Msgs.Text = Txt_Midi_Data_Msgs.Text & MsgLongString & " " & vbNewLine

                    Case &HF1       'Censor
                        ' Moving to the last index makes Next end the loop, so an F1 or F2 after
                        ' the start point stops play.
                        IndexStart = DataArray.Length - 1      ' Marker to be disregarded
                    Case &HF2       'Censor
                        IndexStart = DataArray.Length - 1      ' Marker to be disregarded
                    Case &HF3       'Advance to next data
                        If IndexStart < DataArray.Length - 1 Then
                            IndexStart = IndexStart + 1
                        End If
                        ' The byte after F3 times MTC gives the delay. Example: F3 0A waits 10 ×
                        ' MTC. If F3 is the last byte, the index does not move and F3 itself, 243,
                        ' becomes the count.
                        Dim Jump_Delay As Integer = DataArray(IndexStart) * MTC
                        PreciseMidiDelay(Jump_Delay)
                    ' F8 bytes are passed over.
                    Case &HF8       'Not in the program code as it is causing an issue
                    Case &HFA
                        ' Only the exact three bytes FA 00 00 are sent, skipping both zeros. Any
                        ' other FA sends nothing and skips one byte.
                        MsgShortString = Hex(DataArray(IndexStart)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 1)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 2)).PadLeft(2, "0")
                        If MsgShortString = "FA0000" Then
                            MidiInOut.MidiSendShort(MsgShortString)
                            If IndexStart < DataArray.Length - 1 Then
                                IndexStart = IndexStart + 2
                            End If
                        ElseIf IndexStart < DataArray.Length - 1 Then
                            IndexStart = IndexStart + 1
                        End If
                        ' Logged whether or not the message was sent.
                        Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & " Start Rhythm" & vbNewLine
                    Case &HFC
                        ' Same pattern as FA: only FC 00 00 is sent.
                        MsgShortString = Hex(DataArray(IndexStart)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 1)).PadLeft(2, "0") & Hex(DataArray(IndexStart + 2)).PadLeft(2, "0")
                        If MsgShortString = "FC0000" Then
                            MidiInOut.MidiSendShort(MsgShortString)
                            If IndexStart < DataArray.Length - 1 Then
                                IndexStart = IndexStart + 2
                            End If
                        ElseIf IndexStart < DataArray.Length - 1 Then
                            IndexStart = IndexStart + 1
                        End If
                        Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & " Stop Rhythm" & vbNewLine
                    Case &HFE       'SPP
                        If IndexStart < DataArray.Length - 1 Then
                            IndexStart = IndexStart + 1
                        End If
                        ' The byte after FE is logged unless it is 78, and it is consumed either
                        ' way.
                        If DataArray(IndexStart) <> &H78 Then
                            Txt_Midi_Data_Msgs.Text = Txt_Midi_Data_Msgs.Text & "FE " & Hex(DataArray(IndexStart)) & vbNewLine
                        End If
                    Case &HFF       'Meta Events
                        ' The byte after FF is skipped and is never dispatched.
                        If IndexStart < DataArray.Length - 1 Then
                            IndexStart = IndexStart + 1
                        End If

                End Select
                ' The flag and the label are set outside this method while DoEvents runs. Play
                ' jumps to the index in the label, then Next moves it on by one, and sounding
                ' notes are silenced first.
                If Progress_Bar_Reposition = 1 Then
                    IndexStart = LBL_Progress_Bar.Text
                    Progress_Bar_Reposition = 0
                    All_Notes_Off()
                End If

                ' The label holds the current index, and the bar reads it back through conversion
                ' from text.
                LBL_Progress_Bar.Text = IndexStart
                ProgressBar_Event.Value = LBL_Progress_Bar.Text

            Next

            ' Reached whether the data ran out, Stop was clicked, or an F1 or F2 ended the loop.
            All_Notes_Off()
        Catch ex As Exception

            MsgBox(" Error in Load R00 and Event Sub " & vbNewLine & " Possible a corupt file or no EOF data" & vbNewLine & ex.Message)
        End Try
' Every exit path, including a cancelled dialog or a failed model check, comes here and sends the
' end message; a Stop click leaves that to the play it stops.
Exit_Load_and_Play:
        Send_Long_Midi_Msg("F0 43 70 70 70 02 F7")    'End R00
        ' Repeat goes back to Load_and_Play with the EVT data already in DataArray, unless the
        ' user stopped the play. The registration is not sent again.
        If Btn_Repeat.BackColor = Color.DarkOrange And Btn_Load_R00_and_Event.BackColor <> Color.NavajoWhite Then
            GoTo Load_and_Play
        End If
        ' Restores the idle colours and text and enables again every control the first click
        ' disabled.
        Btn_Repeat.BackColor = Color.NavajoWhite
        Btn_Repeat.Enabled = False
        Btn_Load_R00_and_Event.BackColor = Color.NavajoWhite
        Btn_Pause.BackColor = Color.NavajoWhite
        Btn_Load_R00_and_Event.Text = "Load Rego and Play Event"
        ProgressBar_Event.Value = 0
        Midi_Startup.Btn_Close_Midi.Enabled = True
        ProgressBar_Event.Enabled = False
        Btn_Load_CSP_RSP_File.Enabled = True
        Btn_Play_EVT_File.Enabled = True
        Btn_Load_FMP_File.Enabled = True
        Btn_Load_R00_All_Ram.Enabled = True
        Btn_Playlist.Enabled = True
        Btn_Save_CSP_RSP_File.Enabled = True
        Btn_Save_EVT_File.Enabled = True
        Btn_Save_FMP_File.Enabled = True
        Btn_Save_R00_All_Ram.Enabled = True
        Btn_Record_Realtime.Enabled = True
        Btn_Load_REG_Data.Enabled = True
    End Sub
    ' ############### Load .R00 and Play .EVT ################################


End Class
