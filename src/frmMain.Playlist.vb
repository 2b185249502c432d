' Plays a folder of paired registration (.R00) and MIDI event (.EVT) files to the connected organ,
' one pair after another. A click first sends an identify request and waits for the model label to
' fill. If the Playlist button is idle, the click lists the chosen file's folder and keeps each
' .R00 that has a same-named .EVT. It then sends each .R00 as one long MIDI message and streams
' its .EVT byte by byte as short and system-exclusive messages. Button back colours hold the
' state: Playlist idle (NavajoWhite) or playing (Salmon), and Pause or Repeat pressed
' (DarkOrange). Every wait loop calls Application.DoEvents, so a second Playlist click runs inside
' the first, turns the colour back to idle and resets the form; the running loop then sees that
' colour and stops.
Imports System.IO

Partial Class frmMain
    Inherits Form

    ''' <summary>
    ''' Handles both starting and stopping, chosen by Btn_Playlist's back colour; whichever branch
    ''' runs, control ends in the reset block at the bottom, which restores the buttons and silences
    ''' notes.
    ''' </summary>
    Private Sub Btn_Playlist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Playlist.Click
        '   Repeatedly Loads files in Listbox
        Dim InsSection, i, j As Integer
        Dim RightFileName, LeftFileName As String
        Dim LeftFileExtension, RightFileExtension As String
        Dim StartLookingPointer, LocalDataCount As Integer
        Dim flag1 As Integer
        Dim Local_Event_Byte As Byte
        Dim EventData0, EventData1, EventData2 As Byte
        Dim SysexEndPointer, DotPosition As Integer
        Dim LocalTimeOut As Integer
        ' Set to 1 once the user agrees to load a file made for another model. From then on, for
        ' the rest of this click including Repeat passes, files for a recognised model load
        ' without asking. Files with an unrecognised model byte still prompt every time.
        Dim HX_Reg_Warning As Integer = 0

        ' The loop body never changes TimeOut or the model label. The wait ends only when code
        ' running during DoEvents fills Lbl_Electone_Model or raises TimeOut to 100.
        TimeOut = 0
        Midi_Startup.Lbl_Electone_Model.Text = ""
        ' The label is cleared before the request, so only a label filled after this request ends
        ' the wait.
        Dim MidiLongMsgString As String = "F0 43 70 70 30 F7"
        Send_Long_Midi_Msg(MidiLongMsgString)
        Do While Midi_Startup.Lbl_Electone_Model.Text = "" And TimeOut < 100  ' Look for global parameter
            Trace.WriteLine(" TimeOut = " & TimeOut)
            Application.DoEvents()
        Loop
        ' On timeout nothing is played and control drops to the reset block. If this was a
        ' stopping click, that block still turns the button back to idle, which stops the running
        ' playlist.
        If TimeOut >= 100 Then
            MsgBox(" Failed to test Electone correctly" & vbCrLf &
                   " Check that you have got the MIDI" & vbCrLf &
                   " connected and the organ turned on." & vbCrLf &
                   "And try again")

            '   Setup Button
        ElseIf Btn_Playlist.BackColor = Color.NavajoWhite Then    ' Start Playing Playlist
            ' Salmon marks the playing state; the next click on this button takes the Else branch
            ' below instead of starting again.
            Btn_Playlist.BackColor = Color.Salmon
            Btn_Repeat.BackColor = Color.Salmon
            Btn_Repeat.Enabled = True
            Btn_Next.BackColor = Color.Salmon
            Btn_Pause.BackColor = Color.Salmon
            Btn_Playlist.Text = "Stop Play"
            ' The reset block at the end re-enables this same set of buttons.
            Midi_Startup.Btn_Close_Midi.Enabled = False
            Btn_Load_CSP_RSP_File.Enabled = False
            Btn_Load_R00_and_Event.Enabled = False
            Btn_Load_FMP_File.Enabled = False
            Btn_Load_R00_All_Ram.Enabled = False
            Btn_FMP_List_Play.Enabled = False
            Btn_Play_EVT_File.Enabled = False
            Btn_Event_Analyse.Enabled = False
            Btn_Save_CSP_RSP_File.Enabled = False
            Btn_Save_EVT_File.Enabled = False
            Btn_Save_FMP_File.Enabled = False
            Btn_Save_R00_All_Ram.Enabled = False
            Btn_Record_Realtime.Enabled = False
            Btn_Load_REG_Data.Enabled = False

            '   Initialise
            ListBox_Playlist.Items.Clear()
            Txt_Midi_Data_Msgs.Clear()

            ReDim RegistrationArray(0)  ' This option enable finding out when data file created
            ' RegistrationArray keeps a single element, so the size label shows 0.
            Lbl_Data_Msg_Size.Text = RegistrationArray.Length - 1

            Txt_Long_Midi_Msgs.Clear()
            ReDim EVT_Array(0)
            Txt_Short_Midi_Msgs.Clear()

            '   Get file names
            CommonDialog1Open.Filter = "Reg file|*.R00|All Files|*.*"
            ' The file picked only marks which folder to list; its own name is discarded below.
            RightFileName = FileNameToOpen()

            '   Remove file.VX.R00 or file.R00 and cut to file path name
            If RightFileName.Length > 1 Then
                RightFileName = Mid(RightFileName, 1, RightFileName.Length)
                '   Remove file name after last /
                Dim FileNames() As String
                ' Keeps only the folder, with its trailing directory separator (a backslash on Windows). For example,
                ' "C:\Songs\A.R00" becomes "C:\Songs\". Every file in that folder is then listed.
                FileNames = Split(RightFileName, IO.Path.DirectorySeparatorChar)
                RightFileName = ""
                For i = 0 To FileNames.Length - 2   ' So get rid of last string after last /
                    RightFileName = RightFileName & FileNames(i) & IO.Path.DirectorySeparatorChar
                Next
            End If

            '   Load R00 files into list box
            If RightFileName <> "" Then ListBox_Playlist.Items.AddRange(Directory.GetFiles(RightFileName))

            '   Remove files except .R00, .EVT that otherwise have same name contents
            For i = ListBox_Playlist.Items.Count - 1 To 0 Step -1
                RightFileName = ListBox_Playlist.Items(i)
                If RightFileName.Length > 1 Then
                    RightFileExtension = Mid(RightFileName, RightFileName.Length - 3, RightFileName.Length - 1)
                    If RightFileExtension = ".R00" Then
                        flag1 = 1
                    ElseIf RightFileExtension = ".EVT" Then
                        flag1 = 1
                    Else
                        ListBox_Playlist.Items.RemoveAt(i)
                    End If
                End If
                flag1 = 0
            Next i

            '   remove file.EVT if no files with same name and .R00
            For i = ListBox_Playlist.Items.Count - 1 To 0 Step -1
                flag1 = 0
                RightFileName = ListBox_Playlist.Items(i)
                RightFileExtension = Mid(RightFileName, RightFileName.Length - 3, RightFileName.Length - 1)
                If RightFileExtension <> ".EVT" Then
                    RightFileName = Mid(RightFileName, 1, RightFileName.Length - 4)
                    For j = ListBox_Playlist.Items.Count - 1 To 0 Step -1
                        LeftFileName = ListBox_Playlist.Items(j)
                        LeftFileExtension = Mid(LeftFileName, LeftFileName.Length - 3, LeftFileName.Length - 1)
                        If LeftFileExtension = ".EVT" Then
                            LeftFileName = Mid(LeftFileName, 1, LeftFileName.Length - 4)
                            If RightFileName = LeftFileName Then
                                flag1 = 1
                            End If
                        End If
                    Next j
                    If flag1 <> 1 Then
                        ListBox_Playlist.Items.RemoveAt(i)
                    End If
                End If
            Next i

            '   Load file
Fileload:   For i = 0 To ListBox_Playlist.Items.Count - 1
                Lbl_Prompts.Visible = True
                Lbl_Prompts.Text = " Loading - Please wait "
                RightFileName = ListBox_Playlist.Items(i)
                If RightFileName.Length > 1 Then
                    ' Only .R00 entries are processed, and each loads its .EVT partner itself, so
                    ' the .EVT entries in the list pass through without action.
                    RightFileExtension = Mid(RightFileName, RightFileName.Length - 3, RightFileName.Length - 1)
                    '   Load R00 files and Load Reg
                    If RightFileExtension = ".R00" Then
                        ' DataArray first holds the .R00 bytes for the model check and the long
                        ' send, and is then overwritten with the .EVT bytes for playback.
                        DataArray = ReadFile(RightFileName)
                        ' Byte 3 gives the model below, so a shorter file is an error.
                        If DataArray.Length < 4 Then
                            MsgBox("File Error")
                            GoTo Next_file
                        End If
                        ' Strip out file name
                        Dim FileNameArray() As String = Split(RightFileName, IO.Path.DirectorySeparatorChar)
                        Dim TempArrayFileNames As Integer
                        ' Scans path segments from the last one backwards to the first containing
                        ' a dot, and shows the text before that dot. For example,
                        ' "C:\Songs\file.VX.R00" shows "file".
                        For TempArrayFileNames = UBound(FileNameArray) To 0 Step -1
                            DotPosition = InStr(FileNameArray(TempArrayFileNames), ".")
                            If DotPosition > 0 Then : Exit For : End If
                        Next
                        Lbl_FileName_Loaded.Text = Strings.Left(FileNameArray(TempArrayFileNames), DotPosition - 1)

                        ' Any value but DialogResult.No lets the load go ahead. Starting at 3 means
                        ' "go ahead" when no prompt is shown.
                        flag1 = 3
                        ' Byte 3 selects the target model: 21 to 25 and 11 each map to one model
                        ' name. A prompt appears only when the connected model label differs and
                        ' no mismatch has been accepted yet; answering Yes sets HX_Reg_Warning.
                        ' MessageBox.Show returns DialogResult.Yes or DialogResult.No, stored here
                        ' as an Integer.
                        Select Case DataArray(3)
                            Case 21
                                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS4" And HX_Reg_Warning = 0 Then
                                    flag1 = MessageBox.Show(" This file is for the Yamaha Electone HS4 -" &
                vbCr & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                                    ' Exit Select keeps flag1 at DialogResult.No, so the check after
                                    ' the Select skips this file.
                                    If flag1 = DialogResult.No Then : Exit Select : End If
                                    HX_Reg_Warning = 1
                                Else : Exit Select : End If
                            Case 22
                                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS5" And HX_Reg_Warning = 0 Then
                                    flag1 = MessageBox.Show(" This file is for the Yamaha Electone HS5 -" &
                vbCr & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                                    If flag1 = DialogResult.No Then : Exit Select : End If
                                    HX_Reg_Warning = 1
                                Else : Exit Select : End If
                            Case 23
                                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS6" And HX_Reg_Warning = 0 Then
                                    flag1 = MessageBox.Show(" This file is for the Yamaha Electone HS6 -" &
                vbCr & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                                    If flag1 = DialogResult.No Then : Exit Select : End If
                                    HX_Reg_Warning = 1
                                Else : Exit Select : End If
                            Case 24
                                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS7" And HX_Reg_Warning = 0 Then
                                    flag1 = MessageBox.Show(" This file is for the Yamaha Electone HS7 -" &
                vbCr & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                                    If flag1 = DialogResult.No Then : Exit Select : End If
                                    HX_Reg_Warning = 1
                                Else : Exit Select : End If
                            Case 25
                                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HS8" And HX_Reg_Warning = 0 Then
                                    flag1 = MessageBox.Show(" This file is for the Yamaha Electone HS8 -" &
                vbCr & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                                    If flag1 = DialogResult.No Then : Exit Select : End If
                                    HX_Reg_Warning = 1
                                Else : Exit Select : End If
                            Case 11
                                If Midi_Startup.Lbl_Electone_Model.Text <> "Yamaha Electone HX1" And HX_Reg_Warning = 0 Then
                                    flag1 = MessageBox.Show(" This file is for the Yamaha Electone HX-1 -" &
                vbCr & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                                    If flag1 = DialogResult.No Then : Exit Select : End If
                                    HX_Reg_Warning = 1
                                Else : Exit Select : End If
                            Case Else
                                ' An unrecognised byte 3 prompts on every file and never sets
                                ' HX_Reg_Warning.
                                Lbl_Prompts.Visible = False
                                flag1 = MessageBox.Show(" Not sure what organ this file is for -" &
                            vbCr & "You you want to load the registration anyway?", "Load Registration", MessageBoxButtons.YesNo)
                                If flag1 = DialogResult.No Then : Exit Select : End If
                        End Select
                        ' Declining jumps past both the .R00 send and the .EVT playback straight
                        ' to Next_file.
                        If flag1 = DialogResult.No Then : GoTo Next_file : End If

                        '   Load R00 file and then clear registration memory
                        Try
                            ' Next and Pause stay disabled while the registration data loads, and
                            ' are re-enabled once the waits below end, whether they succeed or
                            ' time out.
                            Btn_Next.Enabled = False
                            Btn_Pause.Enabled = False
                            '   Clear Electone Memory Regestration data
                            MidiLongMsgString = "F0 43 70 70 20 F7"     ' only cleearing 16 registration memories not the whole registration area
                            Send_Long_Midi_Msg(MidiLongMsgString)
                            ' The whole file goes out as one long message right after the clear
                            ' request; the length argument passed is DataArray.Length - 1.
                            MidiInOut.MidiSendLong(DataArray, DataArray.Length - 1)
                            ' Program change 0 goes to channels 1, 2, 3 and 16 (status C0, C1, C2,
                            ' CF). After that, the memory 1 indicator is shown.
                            MidiInOut.MidiSendShort("C000")  ' Reset odd Program number change on channel 0
                            MidiInOut.MidiSendShort("C100")  ' to avoid confusing
                            MidiInOut.MidiSendShort("C200")
                            MidiInOut.MidiSendShort("CF00")
                            Indicate_Registration_Memory_1()
                            ProgressBar_Event.Enabled = True
                            ProgressBar_Event.Maximum = 500                         ' Length of time setting
                            ProgressBar_Event.Style = ProgressBarStyle.Marquee
                            ' Two waits follow and share one 500-tick TimeOut budget: first until
                            ' Lbl_F8_Counter reads "0", then until it reaches 15. Neither loop
                            ' body changes the counter or TimeOut itself.
                            TimeOut = 0
                            Do While Lbl_F8_Counter.Text <> "0" And TimeOut < 500   ' Wait for Registration memory One to Load and Test blank
                                Trace.WriteLine("F8_Count = " & F8_Count)
                                Application.DoEvents()
                            Loop

                            ' Val turns the label text into a number, so text that does not start
                            ' with digits counts as 0 and keeps this loop going.
                            Do While Val(Lbl_F8_Counter.Text) < 15 And TimeOut < 500   ' Flash Selected Registration Number for length of time
                                ProgressBar_Event.Value = TimeOut
                                Trace.WriteLine(" TimeOut = " & TimeOut)
                                Application.DoEvents()
                            Loop
                            ProgressBar_Event.Value = 0
                            ProgressBar_Event.Style = ProgressBarStyle.Blocks
                            Lbl_Prompts.Visible = False
                            Btn_Pause.Enabled = True
                            Btn_Next.Enabled = True
                            ' A timeout is only reported; the .EVT file is still played
                            ' afterwards.
                            If TimeOut >= 500 Then
                                MsgBox(" R00 file failed to load correctly" & vbCrLf &
                                       " Check that you have got the MIDI" & vbCrLf &
                                       " connected and the organ turned on.")
                            End If
                        Catch ex As Exception
                            MsgBox(("No File Name" & ex.Message))
                        End Try

                        ' Replaces the last three characters, so "C:\Songs\A.R00" becomes
                        ' "C:\Songs\A.EVT". The pairing pass only kept .R00 entries whose .EVT was
                        ' in the folder listing.
                        If RightFileName.Length > 1 Then
                            RightFileName = Mid(RightFileName, 1, RightFileName.Length - 3)
                            RightFileName = RightFileName & "EVT"
                            DataArray = ReadFile(RightFileName)
                        End If

                        '   Load MIDI data file  ".EVT"
                        Lbl_Prompts.Visible = False
                        Try
                            LocalDataCount = 0
                            ' Maximum is the file length, so the playback index below can be used
                            ' directly as the bar's value.
                            ProgressBar_Event.Maximum = DataArray.Length
                            Lbl_EVT_Length.Text = DataArray.Length() - 1

                            '   Get File start count pointer
                            For LocalDataCount = 0 To DataArray.Length - 1 'Get InsSection pointer
                                If DataArray(LocalDataCount) = &HF1 Then
                                    If DataArray(LocalDataCount) = &HF1 Then
                                        InsSection = LocalDataCount + 1
                                        Exit For
                                    End If
                                End If
                            Next LocalDataCount
                            LocalDataCount = 0

                            '   Start Sending MIDI Events
                            For LocalDataCount = InsSection To DataArray.Length - 1
                                ' Polled once per byte. A stopping click, run during a DoEvents
                                ' call, turns this button NavajoWhite.
                                If Btn_Playlist.BackColor = Color.NavajoWhite Then  ' Only caused over run - so needed look in exit from loop
                                    Exit For
                                End If
The_Big_Event_or_Loop_Focus:
                                ' While Pause is DarkOrange this spins on DoEvents, so the form
                                ' keeps responding and playback holds at the current byte until
                                ' Pause changes colour.
                                If Btn_Pause.BackColor = Color.DarkOrange Then    ' has been pressed
                                    Application.DoEvents()
                                    GoTo The_Big_Event_or_Loop_Focus
                                End If
                                '   Get Start of File Data Pointer
                                Local_Event_Byte = DataArray(LocalDataCount)
                                ' These three bytes split the current offset and are used only to
                                ' log unknown bytes. For offset 74565 (&H12345): &H45, then
                                ' &H2300/256 = &H23, then &H10000/65536 = &H01, logged as
                                ' "012345".
                                EventData0 = LocalDataCount And &HFF  ' Mask out all but lower byte
                                EventData1 = ((LocalDataCount And &HFF00) / 256)     ' Mask out all but the next higher byte and divide to position
                                EventData2 = ((LocalDataCount And &HFF0000) / 65536)   ' Mask out all but the next higher byte and divide to position
                                '   Send Events Data CSP section
                                Select Case Local_Event_Byte And &HF0    ' 4 Byte event
                                    Case &H90                            ' Note on (100% recognised)
                                        MidiLongMsgString = Hex(DataArray(LocalDataCount)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 1)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 2)).PadLeft(2, "0"c)
                                        MidiInOut.MidiSendShort(MidiLongMsgString)
                                        LocalDataCount += 2
                                    Case &H80                           ' Note off (100% recognised)
                                        MidiLongMsgString = Hex(DataArray(LocalDataCount)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 1)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 2)).PadLeft(2, "0"c)
                                        MidiInOut.MidiSendShort(MidiLongMsgString)
                                        LocalDataCount += 2
                                    Case &HB0                           ' Control Change (100% recognised)
                                        MidiLongMsgString = Hex(DataArray(LocalDataCount)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 1)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 2)).PadLeft(2, "0"c)
                                        MidiInOut.MidiSendShort(MidiLongMsgString)
                                        LocalDataCount += 2
                                    Case &HC0                          ' Program change (100% recognised)
                                        MidiLongMsgString = Hex(DataArray(LocalDataCount)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 1)).PadLeft(2, "0"c)
                                        MidiInOut.MidiSendShort(MidiLongMsgString)
                                        ' After the increment, LocalDataCount points at the
                                        ' program number. Values 0 to 15 light registration memory
                                        ' indicators 1 to 16; other values are sent without
                                        ' lighting an indicator.
                                        LocalDataCount += 1
                                        Select Case (Hex(DataArray(LocalDataCount)).PadLeft(2, "0"c))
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

                                    ' E3 alone is dropped: only its status byte is consumed, and
                                    ' the next byte is dispatched on its own. Other Ex bytes go
                                    ' out as three-byte messages.
                                    Case &HE0                          ' 4 Byte Pitch Bend change (100% recognised) - but not in entended sysex ?
                                        If DataArray(LocalDataCount) = &HE3 Then
                                            Exit Select
                                            ' Still have extended sysex F0 E6 when no F7 closedown
                                        Else
                                            MidiLongMsgString = Hex(DataArray(LocalDataCount)).PadLeft(2, "0"c) &
                                                                Hex(DataArray(LocalDataCount + 1)).PadLeft(2, "0"c) &
                                                                Hex(DataArray(LocalDataCount + 2)).PadLeft(2, "0"c)
                                            MidiInOut.MidiSendShort(MidiLongMsgString)
                                            LocalDataCount += 2
                                        End If
                                    ' A two-byte message: the status byte plus one data byte.
                                    Case &HD0                          ' 3 Byte Control Change (100% recognised)
                                        MidiLongMsgString = Hex(DataArray(LocalDataCount)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 1)).PadLeft(2, "0"c)
                                        MidiInOut.MidiSendShort(MidiLongMsgString)
                                        LocalDataCount += 1
                                    ' Data bytes, Ax bytes and F-range bytes reach here. The
                                    ' listed values are not logged. Any other byte, including F1,
                                    ' F2, F5 and F8, is logged to Txt_Long_Midi_Msgs as offset,
                                    ' hex and character; for example, 0x41 at offset 0x000102
                                    ' gives "000102 41 A".
                                    Case Else
                                        Select Case DataArray(LocalDataCount)
                                            Case &H0     ' Track End FF
                                            Case &HF0    ' Long change system
                                            Case &HF3    ' Undefined (100% recognised) - set song number - 1 byte
                                            Case &HF4    ' Undefined (100% recognised)
                                            Case &HFA    ' Undefined transport
                                            Case &HFC    ' Undefined transport stop
                                            Case &HFE
                                            Case &HFF    ' Reset
                                            Case Else
                                                Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text &
                            Hex(EventData2).PadLeft(2, "0"c) & Hex(EventData1).PadLeft(2, "0"c) &
                            Hex(EventData0).PadLeft(2, "0"c) & " " & Hex(DataArray(LocalDataCount)).PadLeft(2, "0"c) &
                            " " & ChrW(DataArray(LocalDataCount)) & vbCrLf
                                        End Select
                                End Select

                                ' Second dispatch on the byte read at the start of this step, even
                                ' if the Select above moved LocalDataCount. Channel status bytes
                                ' match nothing here.
                                Select Case Local_Event_Byte   ' 1 Byte Events
                                    Case &HF0                   ' Long chane System - build string
                                        MidiLongMsgString = ""
                                        ' Collects the bytes from F0 up to and including the first
                                        ' F7 as space-separated hex; for example, F0 43 10 F7
                                        ' gives "F0 43 10 F7". Setting StartLookingPointer to the
                                        ' last index ends the For after the F7. Without an F7 the
                                        ' string runs to the end of the file, and SysexEndPointer
                                        ' becomes the last index.
                                        For StartLookingPointer = LocalDataCount To DataArray.Length - 1
                                            If DataArray(StartLookingPointer) <> &HF7 Then
                                                MidiLongMsgString &= Hex(DataArray(StartLookingPointer)).PadLeft(2, "0"c) & " "
                                                SysexEndPointer = StartLookingPointer
                                            ElseIf DataArray(StartLookingPointer) = &HF7 Then
                                                MidiLongMsgString &= Hex(DataArray(StartLookingPointer)).PadLeft(2, "0"c)
                                                SysexEndPointer = StartLookingPointer
                                                StartLookingPointer = DataArray.Length - 1
                                            End If
                                        Next

                                        If LocalDataCount < DataArray.Length - (SysexEndPointer - LocalDataCount - 2) Then  ' Start of Event data file
                                            ' Only messages whose second byte is 0x43 (the
                                            ' manufacturer ID position) are sent as read; any
                                            ' other is replaced by the fixed message below.
                                            ' Playback then resumes after SysexEndPointer.
                                            If DataArray(LocalDataCount + 1) <> &H43 Then
                                                MidiLongMsgString = "F0 43 70 72 41 5B 00 F7"
                                            End If
                                            LocalDataCount = SysexEndPointer
                                        Else
                                            LocalDataCount = DataArray.Length - 1
                                            MidiLongMsgString = "F0 43 70 72 41 5B 00 F7"
                                        End If
                                        Send_Long_Midi_Msg(MidiLongMsgString)
                                        ' Past 15 lines the display is wiped before the new
                                        ' message is appended, so it shows only recent messages.
                                        If Txt_Midi_Data_Msgs.Lines.Length > 15 Then
                                            Txt_Midi_Data_Msgs.Clear()
                                        End If
                                        Txt_Midi_Data_Msgs.Text &= MidiLongMsgString & " " & vbCrLf
                                    Case &HF1           ' MIDI Time Code
                                        ' F1 and F2 end this file's playback by moving to the last
                                        ' index, after which the Next leaves the loop. The F1 that
                                        ' marked the start is skipped, so only a later F1 stops
                                        ' playback here.
                                        LocalDataCount = DataArray.Length - 1
                                    Case &HF2           ' Position pointer
                                        LocalDataCount = DataArray.Length - 1
                                    Case &HF3           ' Undefined (100% recognised), Song select - no song mapped - no point acting on it. be interpertered as registration memory change
                                        If LocalDataCount < DataArray.Length - 1 Then ' should not really be at end of file, but if so don't increment
                                            LocalDataCount += 1
                                        End If
                                        ' The byte after F3, multiplied by MTC, gives the delay
                                        ' passed to PreciseMidiDelay, and then F8 00 00 is sent.
                                        ' For a byte of 4 the delay is 4 × MTC. At the last index
                                        ' the pointer is not moved, so the F3 byte itself (243)
                                        ' becomes the multiplier.
                                        LocalTimeOut = DataArray(LocalDataCount) * MTC
                                        PreciseMidiDelay(LocalTimeOut)
                                        MidiInOut.MidiSendShort("F80000")
                                    Case &HF4         ' Undefined (100% recognised), nothing - assuming nothing to do with song position.
                                    Case &HF5          ' Undefined,  nothing
                                    Case &HF8          ' Timing clock
                                    Case &HFA          ' Undefined transport but static song position
                                        ' FA and FC are sent as three-byte messages only when
                                        ' followed by two zero bytes, as in FA 00 00. Otherwise
                                        ' only the next byte is skipped and nothing is sent.
                                        MidiLongMsgString = Hex(DataArray(LocalDataCount)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 1)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 2)).PadLeft(2, "0"c)
                                        If MidiLongMsgString = "FA0000" Then
                                            MidiInOut.MidiSendShort(MidiLongMsgString)
                                            If LocalDataCount < DataArray.Length - 1 Then
                                                LocalDataCount += 2
                                            End If
                                        ElseIf LocalDataCount < DataArray.Length - 1 Then
                                            LocalDataCount += 1
                                        End If
                                    Case &HFC         ' Undefined transport stop but static song position
                                        MidiLongMsgString = Hex(DataArray(LocalDataCount)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 1)).PadLeft(2, "0"c) &
                                                            Hex(DataArray(LocalDataCount + 2)).PadLeft(2, "0"c)
                                        If MidiLongMsgString = "FC0000" Then
                                            MidiInOut.MidiSendShort(MidiLongMsgString)
                                            If LocalDataCount < DataArray.Length - 1 Then
                                                LocalDataCount += 2
                                            End If
                                        ElseIf LocalDataCount < DataArray.Length - 1 Then
                                            LocalDataCount += 1
                                        End If
                                    Case &HFE          ' Active Sensor (100% recognised) - single byte message. Heart beat. Keeps alive a system -
                                        ' Sends FE 78 whatever the next byte is, then skips that
                                        ' byte unless already at the last index.
                                        MidiInOut.MidiSendShort("FE78")
                                        If LocalDataCount < DataArray.Length - 1 Then
                                            LocalDataCount += 1
                                        End If
                                        If DataArray(LocalDataCount) = &H78 Then
                                            ' Heart beat yes
                                        Else ' Heart beat no, powered down
                                        End If
                                    Case &HFF          ' Reset
                                        ' Consumes the byte after FF and logs a Reset line;
                                        ' nothing is sent.
                                        If LocalDataCount < DataArray.Length - 1 Then
                                            LocalDataCount += 1
                                        End If
                                        Txt_Midi_Data_Msgs.Text &= " Reset" & vbCrLf
                                    Case Else
                                        ' Do noting
                                End Select

                                '   Deal with repositioning slider
                                If Progress_Bar_Reposition = 1 Then
                                    ' When the flag is set, the new position is read from
                                    ' LBL_Progress_Bar.Text and the flag is cleared. The Next then
                                    ' moves one past it, so playback resumes at that index plus
                                    ' one. All_Notes_Off runs after each jump.
                                    LocalDataCount = LBL_Progress_Bar.Text
                                    Progress_Bar_Reposition = 0
                                    All_Notes_Off()            'Try to help with repositioning hang
                                End If

                                ' Publishing the position in this label is what the reposition
                                ' step above reads back.
                                LBL_Progress_Bar.Text = LocalDataCount
                                ProgressBar_Event.Value = LBL_Progress_Bar.Text
                            Next LocalDataCount
                            ' Runs after the byte loop ends normally or by a stop: Next goes back
                            ' to Salmon, and All_Notes_Off runs before the next file.
                            Btn_Next.BackColor = Color.Salmon                               ' Reset Button pressed set
                            All_Notes_Off()
                        Catch ex As Exception
                            ' Any exception in playback, including a read past the end, ends only
                            ' this file; the list loop moves on to the next entry.
                            MsgBox(" Error in Playlist Sub " & vbCrLf &
                                   " Possible a corupt file" & vbCrLf &
                                   " or no EOF data" & vbCrLf & ex.Message)
                        End Try      ' Close load file
Next_file:
                        ' A declined model prompt or a too-short .R00 also lands here, so the bar
                        ' is reset for every entry handled.
                        ProgressBar_Event.Value = 0
                    End If
                End If
                ' Checked between files so that a stop does not start the next entry.
                If Btn_Playlist.BackColor = Color.NavajoWhite Then : Exit For : End If
            Next i
            ' Repeat restarts from the first entry. A stopping click sets Repeat back to
            ' NavajoWhite in its own reset block before this line is reached, so a stop also ends
            ' repeating.
            If Btn_Repeat.BackColor = Color.DarkOrange Then : GoTo Fileload : End If

        Else                                   ' Stop Playing Playlist
            ' Reached when a click arrives while playing. The colour change is what the running
            ' click's loops poll.
            Btn_Playlist.BackColor = Color.NavajoWhite
            Btn_Playlist.Text = "Create Playlist"
        End If  ' Create and load playlist botton colour

        '   Reset
        Btn_Playlist.Text = "Create Playlist"
        ' Runs on every path: after a failed model test, after the list finishes or is stopped,
        ' and in the stopping click itself. It clears the list and re-enables the buttons disabled
        ' at start.
        ListBox_Playlist.Items.Clear()
        Btn_Repeat.BackColor = Color.NavajoWhite
        Btn_Repeat.Enabled = False
        Btn_Playlist.BackColor = Color.NavajoWhite
        Btn_Next.BackColor = Color.NavajoWhite
        Btn_Pause.BackColor = Color.NavajoWhite
        Midi_Startup.Btn_Close_Midi.Enabled = True
        ProgressBar_Event.Enabled = False

        Btn_Play_EVT_File.Enabled = True
        Btn_Load_CSP_RSP_File.Enabled = True
        Btn_Load_R00_and_Event.Enabled = True
        Btn_Load_FMP_File.Enabled = True
        Btn_Load_R00_All_Ram.Enabled = True
        Btn_Play_EVT_File.Enabled = True
        Btn_Event_Analyse.Enabled = True
        Btn_Save_CSP_RSP_File.Enabled = True
        Btn_Save_EVT_File.Enabled = True
        Btn_Save_FMP_File.Enabled = True
        Btn_Save_R00_All_Ram.Enabled = True
        Btn_Record_Realtime.Enabled = True
        Btn_Load_REG_Data.Enabled = True
        Btn_FMP_List_Play.Enabled = True

        ' Silences any note left sounding, whichever path got here.
        All_Notes_Off()

    End Sub
End Class
