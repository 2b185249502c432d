Imports System.IO
Imports System.Threading
Imports System.IO.Ports

Partial Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

 
#End Region



    ''' <summary>
    ''' Plays every .FMP song in the folder of one chosen file, in list order. Button back colours
    ''' act as state flags: NavajoWhite is idle, Salmon is armed or off, and DarkOrange means Repeat
    ''' or Next was pressed. Click handlers that run during the DoEvents calls change these colours.
    ''' </summary>
    Private Sub Btn_FMP_List_Play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FMP_List_Play.Click
        '******************************************************************************
        ' File Playlist  
        '******************************************************************************
        Dim Pos, i, n, F As Integer
        Dim k As Integer
        Dim Message, Next_Fil_Name1, Current_File As String

        Dim Fil_Ext1, Fil_Ext2 As String

        '******************************************************************************
        ' Confirm Electone Test by test sending an MIDI sysex Messagege
        ' If the Electone Model is identified, then this confirms all is ok and 
        ' the play of the playlist can proceed
        '******************************************************************************

        TimeOut = 0
        ' The label is cleared first so the loop below only ends on a fresh reply to this message.
        Midi_Startup.Lbl_Electone_Model.Text = ""
        Message = "F0 43 70 70 30 F7"
        Send_Long_Midi_Msg(Message)
        ' This sub never increments TimeOut. The loop ends only when the reply handler fills the
        ' label or other code raises TimeOut to 100. DoEvents lets both of those run.
        Do While Midi_Startup.Lbl_Electone_Model.Text = "" And TimeOut < 100
            Trace.WriteLine(" TimeOut = " & TimeOut)
            Application.DoEvents()
        Loop
        ' A failed check falls through to the shared clean-up at the end, which re-enables the
        ' buttons.
        If TimeOut >= 100 Then
            MsgBox(" Failed to test Electone correctly" & vbCrLf & _
                       " Check that you have got the MIDI" & vbCrLf & _
                       " connected and the organ turned on." & vbCrLf & _
                       "And try again")
        Else

        '******************************************************************************
        ' Passed Electone Test at Start
        '******************************************************************************


        Me.ListBox_Playlist.Visible = True

        '******************************************************************************
        ' Start Music
        '******************************************************************************
        If Me.Btn_FMP_List_Play.BackColor = Color.NavajoWhite Then
            ' Salmon marks the list as playing. The test at the bottom of the song loop stops the
            ' list once this colour goes back to NavajoWhite.
            Me.Btn_FMP_List_Play.BackColor = Color.Salmon
            Me.Btn_FMP_List_Play.Text = "Stop Play"

            Me.Btn_FMP_List_Play.Enabled = False
            Me.Btn_Playlist.Enabled = False
            Me.Btn_Pause.Enabled = False
            Me.Btn_Load_CSP_RSP_File.Enabled = False
            Me.Btn_Load_R00_and_Event.Enabled = False
            Me.Btn_Load_R00_All_Ram.Enabled = False
            Me.Btn_Load_FMP_File.Enabled = False
            Me.Btn_Save_Reg_data.Enabled = False
            Me.Btn_Play_EVT_File.Enabled = False
            Me.Btn_Event_Analyse.Enabled = False
            Me.Btn_Save_CSP_RSP_File.Enabled = False
            Me.Btn_Save_EVT_File.Enabled = False
            Me.Btn_Save_FMP_File.Enabled = False
            Me.Btn_Save_R00_All_Ram.Enabled = False
            Me.Btn_Record_Realtime.Enabled = False
            Me.Btn_Load_REG_Data.Enabled = False
            ' Repeat and Next start as Salmon. Pressing either one turns it DarkOrange, which the
            ' loops below poll.
            Me.Btn_Repeat.BackColor = Color.Salmon
            Me.Btn_FMP_Start.Enabled = False
            Me.Btn_All_Notes_Off.Enabled = False
            Me.Btn_Next.BackColor = Color.Salmon

            '******************************************************************************
            ' Clean Up for Music Play Start
            '******************************************************************************
            Me.ListBox_Playlist.Items.Clear()
            Me.Txt_Midi_Data_Msgs.Clear()
            ReDim RegistrationArray(0)
            ' This shows 0, because the array has one element after the ReDim.
            Me.Lbl_Data_Msg_Size.Text = RegistrationArray.Length - 1
            Me.Txt_Long_Midi_Msgs.Clear()
            ReDim EVT_Array(0)
            Me.Txt_Short_Midi_Msgs.Clear()
            Me.CommonDialog1Open.Filter = "FMP File|*.FMP|All Files|*.*"
            Current_File = FileNameToOpen()

            ' This keeps the folder and drops the file name, leaving a trailing directory separator (a backslash on Windows).
            ' Example: "C:\Songs\Waltz.FMP" splits into 3 fields, the loop joins fields 0 to 1,
            ' and the result is "C:\Songs\".
            If Current_File.Length > 1 Then
                Current_File = Mid(Current_File, 1, Current_File.Length)
                Dim fields() As String = Split(Current_File, IO.Path.DirectorySeparatorChar)
                Current_File = ""
                For j As Integer = 0 To fields.Length - 2
                Current_File = Current_File & fields(j) & IO.Path.DirectorySeparatorChar
                Next
            End If

            ' If no folder was found, the list stays empty and the song loop does nothing.
            If Current_File <> "" Then
                Me.ListBox_Playlist.Items.AddRange _
                (System.IO.Directory.GetFiles(Current_File))
            End If

            ' ******************************************************************************
            ' Remove all entries from FMP file except for FMP files in folder
            ' ******************************************************************************

            For i = ListBox_Playlist.Items.Count - 1 To 0 Step -1
                Current_File = CType(ListBox_Playlist.Items.Item(i), String)
                If Current_File.Length > 1 Then
                    ' Mid clamps the length to the end of the string, so this returns the last
                    ' four characters. Example: a 9-character name gives Mid(s, 6, 8), which is
                    ' characters 6 to 9.
                    Fil_Ext1 = Mid(Current_File, Current_File.Length - 3, Current_File.Length - 1)
                    If Fil_Ext1 = ".FMP" Then
                        n = 1
                    Else
                        Me.ListBox_Playlist.Items.RemoveAt(i)
                    End If
                End If
                n = 0
            Next i
            '******************************************************************************
            ' Removes FMP prompt files, only keep first file made for sequencial play
            '******************************************************************************

            For i = ListBox_Playlist.Items.Count - 1 To 0 Step -1
                n = 0
                Current_File = CType(ListBox_Playlist.Items.Item(i), String)
                Fil_Ext1 = Mid(Current_File, Current_File.Length - 3, Current_File.Length - 1)
                If Fil_Ext1 <> ".FMP" Then

                    Current_File = Mid(Current_File, 1, Current_File.Length - 4)
                    For F = ListBox_Playlist.Items.Count - 1 To 0 Step -1
                        Next_Fil_Name1 = CType(ListBox_Playlist.Items.Item(F), String)
                        Fil_Ext2 = Mid(Next_Fil_Name1, Next_Fil_Name1.Length - 3, Next_Fil_Name1.Length - 1)
                        If Fil_Ext2 = ".FMP" Then
                            Next_Fil_Name1 = Mid(Next_Fil_Name1, 1, Next_Fil_Name1.Length - 4)
                            If Current_File = Next_Fil_Name1 Then
                                n = 1
                            End If

                        End If
                    Next F

                    If n <> 1 Then
                        Me.ListBox_Playlist.Items.RemoveAt(i)
                    End If

                End If

            Next i
' The Repeat button jumps back here to replay the whole list from the first entry.
ReLoad_Music:

            '******************************************************************************
            ' Read R00 reg data
            ' expects a .FMP file. Extract the time with F1 to F7 and send seperate from the 
            ' load of the reg .R00 or now the .FMP
            ' The expected F8 is piped to the F8_RCV sub from one of the IN events and is also tested in this load
            ' data. This lop will stop on error in the reading of the .R00 data when loading it to the electone
            ' which means if the R00 does not load then the test and hopefuly the play of the song will be aborted
            '******************************************************************************   
            For i = 0 To ListBox_Playlist.Items.Count - 1
                Lbl_Prompts.Visible = True
                Lbl_Prompts.Text = " Loading - Please wait "
                Current_File = CType(ListBox_Playlist.Items.Item(i), String)

                If Current_File.Length > 1 Then

                    Fil_Ext1 = Mid(Current_File, Current_File.Length - 3, Current_File.Length - 1)

                    If Fil_Ext1 = ".FMP" Then

                        Me.DataArray = ReadFile(Current_File)

                        ' A file shorter than 2 bytes is reported and skipped; nothing is sent to
                        ' the organ.
                        If Me.DataArray.Length < 2 Then
                            MsgBox("File Error")
                        Else
                            Dim fields() As String = Split(Current_File, IO.Path.DirectorySeparatorChar)
                            ' This searches the path fields from the end for the first one that
                            ' contains a dot, then shows that field's text before the dot.
                            ' Example: "Waltz.FMP" shows "Waltz".
                            For n = UBound(fields) To 0 Step -1
                                F = InStr(fields(n), ".", CompareMethod.Binary)
                                If F > 0 Then Exit For
                            Next
                            Lbl_FileName_Loaded.Text = Strings.Left(fields(n), F - 1)

                            Try

                            ' Next and Repeat stay disabled while the setup data loads, so they
                            ' cannot end a song before it starts.
                            Btn_Next.Enabled = False
                            Btn_Repeat.Enabled = False

                            ' This message goes out before the raw file bytes, then program change
                            ' 0 goes to MIDI channels 1, 2, 3 and 16 (status bytes C0, C1, C2,
                            ' CF).
                            Message = "F0 43 70 70 20 F7"
                            Send_Long_Midi_Msg(Message)
                            MidiInOut.MidiSendLong(Me.DataArray, DataArray.Length - 1)
                            MidiInOut.MidiSendShort("C000")
                            MidiInOut.MidiSendShort("C100")
                            MidiInOut.MidiSendShort("C200")
                            MidiInOut.MidiSendShort("CF00")

                            Indicate_Registration_Memory_1()
                            ProgressBar_Event.Enabled = True
                            ' The maximum of 500 matches the TimeOut limit of both waits, so
                            ' setting Value to TimeOut stays in range while TimeOut is at most
                            ' 500.
                            ProgressBar_Event.Maximum = 500
                            ProgressBar_Event.Style = System.Windows.Forms.ProgressBarStyle.Marquee
                            TimeOut = 0

                            ' Wait for F8 cmd to be sent by Electone in response to it receiving the .R00 data
                            ' if it is not sent or not cought by the program then the program moves on after 25 seconds
                            ' this could happen if the .R00 was not genuine for this electone model or the long midi msg was 
                            ' long and the command btyes of F0 43 70 70 XX and the long data was changed then the sent message would
                            ' not be received by the motor for that channel
                            ' Long Data have the comand btyes or F0 43 70 70 XX and the data bytes will change after
                            ' all the motors have  been loaded with thier data and running the program Because the data 
                            ' channel is changed to F0 43 70 71 XX now as all the targeted data for the next motor and those
                            ' following can now be sent  
                            ' Need to test that is recieved in the EVT_to_Par sub call F8_RCV
                            ' If recieved then confirm that F8_Count is incrementing and if less than
                            ' the expected value there is a problem in sending the .R00 data 

                            Do Until Lbl_F8_Counter.Text = "0" Or TimeOut >= 500
                                Trace.WriteLine("F8_Count = " & F8_Count)
                                Application.DoEvents()
                            Loop

                            Do Until Val(Lbl_F8_Counter.Text) >= 15 Or TimeOut >= 500
                                ProgressBar_Event.Value = TimeOut
                                Trace.WriteLine(" TimeOut = " & TimeOut)
                                Application.DoEvents()
                            Loop
                            ProgressBar_Event.Value = 0
                            ProgressBar_Event.Style = System.Windows.Forms.ProgressBarStyle.Blocks
                            Lbl_Prompts.Visible = False
                            Btn_Next.Enabled = True
                            Btn_Repeat.Enabled = True

                            ' Indicate an error and get the user to take corrective action 
                            If TimeOut >= 500 Then
                                MsgBox(" R00 file failed to load correctly" & vbCrLf & _
                                        " Check that you have got the MIDI" & vbCrLf & _
                                        " connected and the organ turned on.")
                            End If

                            Catch ex As Exception
                                MsgBox("No File Name" & ex.Message)
                            End Try

                            ' The path is rebuilt with an "FMP" extension and DataArray is read
                            ' again after the setup send.
                            If Current_File.Length > 1 Then
                                Current_File = Mid(Current_File, 1, Current_File.Length - 3)
                                Current_File = Current_File & "FMP"
                                ' Load the .FMP file again after the .R00. This time both the .R00 and the .FMP are loaded
                                DataArray = ReadFile(Current_File)

                            Else : ' Continue loaded in music as no .R00 file was detected
                            End If
                            Lbl_Prompts.Visible = False
                            '***********************************************************************
                            ' Next line solved a bug of the progressbar keep going after the music was finished
                            ' Need to test that the data was successfuly pased from the .R00 and not just not load it ok
                            ' If not sucessfull then proably do not play the music
                            ' *********************************************************************
                            Try

                                ' Load Music
                                k = 0
                                ' The maximum equals the array length, so the index k used as
                                ' Value below always fits.
                                ProgressBar_Event.Maximum = Me.DataArray.Length
                                Lbl_EVT_Length.Text = DataArray.Length - 1

                                ' Start of Loop

                                For k = 0 To Me.DataArray.Length - 1
                                    If DataArray(k) <> &HF1 Then Continue For
                                    If DataArray(k) = &HF1 Then
                                        Pos = k + 1
                                        Exit For
                                    End If
                                Next
                                k = 0
                                For k = Pos To Me.DataArray.Length - 1

                                    ' This loop only moves the progress bar through the data. It
                                    ' ends early if Btn_Playlist is back to NavajoWhite.
                                    If Btn_Playlist.BackColor = Color.NavajoWhite Then
                                        Exit For
                                    End If

                                    ' A reposition request moves k to the position shown in the
                                    ' label and silences held notes, so notes from the old
                                    ' position do not keep sounding.
                                    If Progress_Bar_Reposition = 1 Then
                                        k = CInt(LBL_Progress_Bar.Text)
                                        Progress_Bar_Reposition = 0
                                        All_Notes_Off()
                                    End If

                                    LBL_Progress_Bar.Text = k
                                    ProgressBar_Event.Value = LBL_Progress_Bar.Text

                                Next

                                '=================================================
                                ' MOD START HERE AT FMP START CONTROL=============
                                If Btn_FMP_Start.BackColor = Color.Chartreuse Then
                                    Btn_FMP_Start.BackColor = Color.Salmon
                                    Message = "F0 43 70 72 41 60 01 F7"
                                    Btn_FMP_List_Play.Enabled = True
                                Else
                                    Btn_FMP_Start.BackColor = Color.Chartreuse
                                    Message = "F0 43 70 72 41 60 00 F7"
                                End If
                                Send_Long_Midi_Msg(Message)

                                ' This busy-waits with DoEvents until Start is toggled back or
                                ' Next is pressed. Both exits send the message ending in 00.
                                Do
                                    If Btn_FMP_Start.BackColor = Color.Chartreuse Then
                                        Message = "F0 43 70 72 41 60 00 F7"
                                        Send_Long_Midi_Msg(Message)
                                        Exit Do
                                    ElseIf Btn_Next.BackColor = Color.DarkOrange Then

                                        ' Next is reset to Salmon and Start to Chartreuse so the
                                        ' next song starts from the same state.
                                        Btn_Next.BackColor = Color.Salmon
                                        Btn_FMP_Start.BackColor = Color.Chartreuse
                                        Message = "F0 43 70 72 41 60 00 F7"
                                        Send_Long_Midi_Msg(Message)
                                        Exit Do

                                    End If
                                    Application.DoEvents()
                                Loop

                                '*********************************************                     

                                '=============================================================

                                All_Notes_Off()

                                Lbl_EVT_Length.Text = "0"

                            Catch ex As Exception
                                MsgBox(" Error in Btn_FMP_List_Play Sub " & vbCrLf & _
                                       " Possible a corupt file" & vbCrLf & _
                                       " or no EOF data" & vbCrLf & _
                                       ex.Message)
                            End Try
                        End If

                        ProgressBar_Event.Value = 0
                    End If
                End If

                ' Stop Play sets this colour, which ends the list after the current song.
                If Btn_FMP_List_Play.BackColor = Color.NavajoWhite Then Exit For
            Next i
            ' Stop all the Music without doing a FMP reset as the command can start the music playing form the FMP spot where it left off
            ' less very confused if it starts part way throught the song

            If Btn_Repeat.BackColor = Color.DarkOrange Then
                GoTo Reload_Music
            End If

        Else
            ' End the Music
            Btn_FMP_List_Play.BackColor = Color.NavajoWhite
            Btn_FMP_List_Play.Text = "Create Playlist"

        End If

        End If

        ' Both the failed organ check and the end of play run this clean-up.
        Lbl_FileName_Loaded.Text = ""
        Btn_FMP_List_Play.Text = "Create Playlist" & _
                                        vbCrLf & _
                                        "Load FMP files and play"
        Me.ListBox_Playlist.Items.Clear()
        Me.Btn_Playlist.Enabled = True
        Me.Btn_Pause.Enabled = True

        Me.Btn_Repeat.BackColor = Color.NavajoWhite
        Me.Btn_FMP_List_Play.BackColor = Color.NavajoWhite
        Me.Btn_Next.BackColor = Color.NavajoWhite
        Me.Btn_Pause.BackColor = Color.NavajoWhite

        Midi_Startup.Btn_Close_Midi.Enabled = True
        ProgressBar_Event.Enabled = False
        Me.Btn_Load_CSP_RSP_File.Enabled = True
        Me.Btn_Load_R00_and_Event.Enabled = True
        Me.Btn_Load_FMP_File.Enabled = True
        Me.Btn_Load_R00_All_Ram.Enabled = True
        Me.Btn_Load_FMP_File.Enabled = True
        Me.Btn_Save_Reg_data.Enabled = True
        Me.Btn_Play_EVT_File.Enabled = True
        Me.Btn_Event_Analyse.Enabled = True
        Me.Btn_Save_CSP_RSP_File.Enabled = True
        Me.Btn_Save_EVT_File.Enabled = True
        Me.Btn_Save_FMP_File.Enabled = True
        Me.Btn_Save_R00_All_Ram.Enabled = True
        Me.Btn_Record_Realtime.Enabled = True
        Me.Btn_Load_REG_Data.Enabled = True
        ' Repeat is only enabled during list play, so it is disabled again here.
        Me.Btn_Repeat.Enabled = False
        Me.Btn_FMP_Start.Enabled = True
        Me.Btn_All_Notes_Off.Enabled = True
        All_Notes_Off()
    End Sub

    Private Sub Lbl_HS8_Interface_Panel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lbl_HS8_Interface_Panel.Click
    End Sub

    ''' <summary>
    ''' Opens a document or web address with the program the desktop associates with it: the shell
    ''' on Windows, xdg-open elsewhere, where Mono's shell opens neither. A document that is not
    ''' there throws, as the shell does.
    ''' </summary>
    Sub Open_With_Desktop(ByVal Target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            If IO.Path.IsPathRooted(Target) AndAlso Not IO.File.Exists(Target) Then Throw New IO.FileNotFoundException(Target)
            Process.Start("xdg-open", ControlChars.Quote & Target & ControlChars.Quote)
        Else
            Process.Start(Target)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The default handler for the link is tried first. If Process.Start fails, the link is
        ' passed to iexplore.exe instead.
        Dim goURL As String = "http://www.organ-tools.example/hs8/index.html"
        Try
            Open_With_Desktop(goURL)
        Catch ex As Exception
            Process.Start("iexplore.exe", goURL)
        End Try

    End Sub

    ''' <summary>
    ''' Plays notes 0 to 96 as note-on (status 90) at velocity 64. Each note is held for 50 rounds
    ''' of a 5 ms sleep, about 250 ms plus event handling, then all notes are switched off.
    ''' </summary>
    Private Sub Btn_Note_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Note_Test.Click

        '******************************************************************************
        ' MIDI Utility
        '******************************************************************************

        Dim Message As String
        Dim i As Integer
        Dim Cmd As Byte = &H90
        Dim Channel As Byte = 0
        Dim Note As Byte = &H24
        Dim Vol As Byte = 64

        MidiInOut.MidiSendShort("C0" & Hex(Channel).PadLeft(2, "0"))
        MidiInOut.MidiSendShort("C1" & Hex(Channel).PadLeft(2, "0"))
        MidiInOut.MidiSendShort("C2" & Hex(Channel).PadLeft(2, "0"))
        MidiInOut.MidiSendShort("CF" & Hex(Channel).PadLeft(2, "0"))

        Do
            Note = 0
Next_Note:
            ' The stop check comes before each note. Btn_Stop_Test is reset to LimeGreen on exit
            ' so the next test can run.
            If Btn_Stop_Test.BackColor = Color.Tomato Then 'the stop test button has been pressed so exit test
                Exit Do
            End If
            Btn_Note_Test.BackColor = Color.Tomato
            Btn_Channel_Test.BackColor = Color.Tomato
            ' Each byte is padded to two hex digits. Example: note &H24 gives "902440".
            Message = Hex(Cmd).PadLeft(2, "0") & Hex(Note).PadLeft(2, "0") & Hex(Vol).PadLeft(2, "0")
            MidiInOut.MidiSendShort(Message)
            Btn_Note_Test.Text = Note.ToString("X2")
            Btn_Channel_Test.Text = Channel.ToString("X2")
            For i = 1 To 50
                Application.DoEvents()
                MidiInOut.Sleep(5)
            Next
            All_Notes_Off()
            Note += 1
            ' Note 97 is never sent, so each sweep covers 97 notes.
            If Note < 97 Then GoTo Next_Note
            Channel += 1
            If Channel >= 17 Then
                Exit Do
            End If
            Note = 0

        Loop
        All_Notes_Off()
        Btn_Stop_Test.BackColor = Color.LimeGreen
        Btn_Note_Test.BackColor = Color.LimeGreen
        Btn_Channel_Test.BackColor = Color.LimeGreen

    End Sub

    ''' <summary>
    ''' Toggles between LimeGreen, meaning run, and Tomato, meaning stop. The test loops poll this
    ''' colour.
    ''' </summary>
    Private Sub Btn_Stop_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Stop_Test.Click
        If Btn_Stop_Test.BackColor = Color.LimeGreen Then
            Btn_Stop_Test.BackColor = Color.Tomato
        Else
            Btn_Stop_Test.BackColor = Color.LimeGreen
        End If
    End Sub


    ''' <summary>
    ''' Sweeps status bytes from &amp;H90 to &amp;HFE. The first status starts at note &amp;H3C (60)
    ''' and later ones start at note 0, each running up to note 96. That is 111 statuses, 37 + 110 ×
    ''' 97 = 10707 steps of about 250 ms each, so about 45 minutes.
    ''' </summary>
    Private Sub Btn_Cmd_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cmd_Test.Click

        '******************************************************************************
        ' MIDI Utility
        '******************************************************************************

        Dim Message As String
        Dim i As Integer
        Dim Cmd As Byte = &H90
        Dim Channel As Byte = 0
        Dim Note As Byte = &H3C
        Dim Vol As Byte = 64

        MidiInOut.MidiSendShort("C0" & Channel)
        MidiInOut.MidiSendShort("C1" & Channel)
        MidiInOut.MidiSendShort("C2" & Channel)
        MidiInOut.MidiSendShort("CF" & Channel)

        Do
Next_Cmd:

            If Btn_Stop_Test.BackColor = Color.Tomato Then 'the stop test button has been pressed so exit test
                Exit Do
            End If

            Btn_Cmd_Test.BackColor = Color.Tomato
            Btn_Note_Test.BackColor = Color.Tomato
            Btn_Channel_Test.BackColor = Color.Tomato
            Message = Hex(Cmd).PadLeft(2, "0") & Hex(Note).PadLeft(2, "0") & Hex(Vol).PadLeft(2, "0")
            MidiInOut.MidiSendShort(Message)
            Btn_Cmd_Test.Text = Cmd.ToString("X2")
            Btn_Note_Test.Text = Note.ToString("X2")
            Btn_Channel_Test.Text = Channel.ToString("X2")

            For i = 1 To 50
                Application.DoEvents()
                MidiInOut.Sleep(5)
            Next
            All_Notes_Off()

            Note += 1
            If Note < 97 Then GoTo Next_Cmd

            Cmd += 1
            ' The loop ends when Cmd reaches 255, so &HFF is never sent. An increment past 255
            ' cannot happen, so the increment cannot overflow.
            If Cmd >= 255 Then
                Exit Do
            End If
            ' Only the first status starts at note 60; every later status starts at note 0.
            Note = 0
        Loop
        All_Notes_Off()
        Btn_Stop_Test.BackColor = Color.LimeGreen
        Btn_Cmd_Test.BackColor = Color.LimeGreen
        Btn_Note_Test.BackColor = Color.LimeGreen
        Btn_Channel_Test.BackColor = Color.LimeGreen
    End Sub

    ''' <summary>
    ''' Status &amp;H9E is note-on for MIDI channel 15. Notes 60 to 96 are each held for 200 × 5 ms,
    ''' about 1 second, so one sweep of 37 notes takes about 37 seconds.
    ''' </summary>
    Private Sub Btn_Drum_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Drum_Test.Click
        Dim Message As String
        Dim i As Integer
        Dim Cmd As Byte = &H9E
        Dim Channel As Byte = 0
        Dim Note As Byte = &H3C
        Dim Vol As Byte = 64

        MidiInOut.MidiSendShort("C0" & Channel)
        MidiInOut.MidiSendShort("C1" & Channel)
        MidiInOut.MidiSendShort("C2" & Channel)
        MidiInOut.MidiSendShort("CF" & Channel)
        Do
Next_Cmd_for_Drum:

            If Btn_Stop_Test.BackColor = Color.Tomato Then 'the stop test button has been pressed so exit test
                Exit Do
            End If

            Btn_Cmd_Test.BackColor = Color.Tomato
            Btn_Note_Test.BackColor = Color.Tomato
            Btn_Channel_Test.BackColor = Color.Tomato
            Btn_Drum_Test.BackColor = Color.Tomato

            Message = Hex(Cmd).PadLeft(2, "0") & Hex(Note).PadLeft(2, "0") & Hex(Vol).PadLeft(2, "0")
            MidiInOut.MidiSendShort(Message)
            Btn_Cmd_Test.Text = Cmd.ToString("X2")
            Btn_Note_Test.Text = Note.ToString("X2")
            Btn_Channel_Test.Text = Channel.ToString("X2")

            For i = 1 To 200
                Application.DoEvents()
                MidiInOut.Sleep(5)
            Next
            All_Notes_Off()

            Note += 1

            If Note < 97 Then GoTo Next_Cmd_for_Drum
            ' The sweep runs once; only the stop button or reaching note 97 ends it.
            Exit Do

        Loop
        All_Notes_Off()
        Btn_Stop_Test.BackColor = Color.LimeGreen
        Btn_Cmd_Test.BackColor = Color.LimeGreen
        Btn_Note_Test.BackColor = Color.LimeGreen
        Btn_Channel_Test.BackColor = Color.LimeGreen
        Btn_Drum_Test.BackColor = Color.LimeGreen
    End Sub

    ''' <summary>
    ''' Switching to the MIDI setup form hides this one instead of closing it, so its state is kept.
    ''' </summary>
    Private Sub MidiToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MidiToolStripMenuItem1.Click
        Midi_Startup.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Runs for Channel values 0 to 14, 15 passes of about 500 ms each (100 × 5 ms). Each pass
    ''' sends the program changes before the stop check.
    ''' </summary>
    Private Sub Btn_Channel_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Channel_Test.Click
 
        '******************************************************************************
        ' MIDI Utility
        '******************************************************************************

        Dim Message As String
        Dim i As Integer
        Dim Cmd As Byte = &H90
        Dim Channel As Byte = 0
        Dim Note As Byte = &H24
        Dim Vol As Byte = 64

        Do

            ' Two hex digits each, so 10 goes out as 0A.
            MidiInOut.MidiSendShort("C0" & Hex(Channel).PadLeft(2, "0"))
            MidiInOut.MidiSendShort("C1" & Hex(Channel).PadLeft(2, "0"))
            MidiInOut.MidiSendShort("C2" & Hex(Channel).PadLeft(2, "0"))
            MidiInOut.MidiSendShort("CF" & Hex(Channel).PadLeft(2, "0"))
            Btn_Channel_Test.BackColor = Color.Tomato
            If Btn_Stop_Test.BackColor = Color.Tomato Then 'the stop test button has been pressed while this channel was waiting the 5 secs
                Exit Do
            End If
            Message = Hex(Cmd).PadLeft(2, "0") & Hex(Note).PadLeft(2, "0") & Hex(Vol).PadLeft(2, "0")
            MidiInOut.MidiSendShort(Message)
            Btn_Channel_Test.Text = Channel.ToString("X2")

            For i = 1 To 100
                Application.DoEvents()
                MidiInOut.Sleep(5)
            Next

            All_Notes_Off()
            ' A note-on with velocity 0 counts as a note-off in MIDI. This releases note &H48 on
            ' channel 1.
            MidiInOut.MidiSendShort("904800")

            ' Allow Midi to send to Channel 0, but not Master Midi Channel Ctrls Channels>0
            Channel += 1
            ' The loop stops once Channel reaches 15, so the value 15 is never used.
            If Channel >= 15 Then
                Exit Do
            End If

        Loop
        All_Notes_Off()
        Btn_Stop_Test.BackColor = Color.LimeGreen
        Btn_Channel_Test.BackColor = Color.LimeGreen
    End Sub

End Class
