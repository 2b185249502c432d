' Decodes the loaded event file's MIDI bytes when Btn_Event_Analyse is clicked. It writes one
' readable line per message through Add_Analyse_Line, passes each message on through
' Play_Midi_Data_yes_no or Send_Long_Midi_Msg, and logs system bytes in Txt_Long_Midi_Msgs. The
' button's BackColor is the shared run state: NavajoWhite means idle and Salmon means running. The
' loop pumps messages through DoEvents, so a second click, the pause button or a progress-bar jump
' can change that state mid-run. Decoding starts after the first F1 byte and walks DataArray with
' one index m, which each message case moves past its own data bytes. Every path ends at
' End_Analysis, which silences notes and restores the buttons.
Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Analyse MIDI Data "
    ''' <summary>
    ''' Runs the whole analysis inside the click. A second click while it runs arrives through
    ''' DoEvents, takes the Else branch and sets the button back to NavajoWhite. The running loop
    ''' sees that colour at its next byte and leaves through End_Analysis.
    ''' </summary>
    Private Sub Btn_Event_Analyse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Event_Analyse.Click
        ' Holds the first index to decode, which is one past the first F1, or 0 when the file has
        ' no F1. The F0 case reuses it for the index of the last SysEx byte it read.
        Dim End_Of_SysEx As Integer
        Dim evt_file As String = ""
        ' Keeps the byte that opened the current message, so the second Select still acts on the
        ' status byte after a case has moved m onto its data bytes.
        Dim i As Byte
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim Addr_3 As Byte
        Dim Addr_2 As Byte
        Dim Addr_1 As Byte
        Dim Note As String = " not known "
        Dim s As String
        Dim Note_Number As Integer
        Dim function_Txt As String
        Dim button_pressed As String
        Dim control_Txt As String = ""
        Dim sustain_Txt As String = ""
        Dim memory_Txt As String = ""
        ' Each count is also the last used index of its name array, since index 0 is never filled:
        ' the first note off is stored at index 1.
        Dim Note_On_Count As Integer
        Dim Note_Array_On(0) As String
        Dim Note_Off_Count As Integer
        Dim Note_Array_Off(0) As String
        Dim text_data As String
        ' These are format strings: channel 3 prints as "03" and pair index 7 prints as "0007".
        Dim count_3 As String = "00"
        Dim count_4 As String = "0000"

        Dim cbtn_clicked As Long

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' If not already analysing data then click analyse btn
        ' else change btn back to analyse.
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If Btn_Event_Analyse.BackColor = Color.NavajoWhite Then
            ' Salmon marks a run in progress. The loop tests for NavajoWhite to know that it must
            ' stop.
            Btn_Event_Analyse.BackColor = Color.Salmon
            Btn_Event_Analyse.Text = "Stop Analysis"
            ' Close Midi is on the Midi_Startup form and stays disabled until the Else branch or
            ' End_Analysis enables it again.
            Midi_Startup.Btn_Close_Midi.Enabled = False
            Btn_Load_CSP_RSP_File.Enabled = False
            Btn_Load_R00_and_Event.Enabled = False
            Btn_Load_FMP_File.Enabled = False
            Btn_Load_R00_All_Ram.Enabled = False
            Btn_Play_EVT_File.Enabled = False
            Btn_Playlist.Enabled = False
            Btn_Save_CSP_RSP_File.Enabled = False
            Btn_Save_EVT_File.Enabled = False
            Btn_Save_FMP_File.Enabled = False
            Btn_Save_R00_All_Ram.Enabled = False

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            ' clear clipboard and reset arrays to zero length for new data
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Clipboard.Clear()
            Txt_Midi_Data_Msgs.Clear()
            ' Analyse_Array is what the save step at the end writes, so resetting it here keeps an
            ' earlier run's lines out of this run's file.
            ReDim Analyse_Array(0)
            AryTextNumber = 0
            ReDim RegistrationArray(0)
            ' ReDim (0) leaves one element, so this label shows 0.
            Lbl_Data_Msg_Size.Text = RegistrationArray.Length - 1
            Txt_Long_Midi_Msgs.Clear()
            ReDim EVT_Array(0)
            Txt_Short_Midi_Msgs.Clear()

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            'find and read file
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            CommonDialog1Open.Filter = "Event file|*.EVT|Event Analysed|*.EVA|FIL file|*.FIL|All Files|*.*"
            ' An empty name means no file was chosen; End_Analysis then puts the buttons back.
            evt_file = FileNameToOpen()
            If evt_file = "" Then
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                ' no file loaded
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                GoTo End_Analysis
            Else
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                ' file loaded so get just filename and ext
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                Dim array() As String = Split(evt_file, IO.Path.DirectorySeparatorChar) '   split the path file name 
                ' Example: "C:\Songs\Tune.EVT" splits into three parts. The backward search finds
                ' the dot at position 5 of "Tune.EVT", and Left keeps 4 characters, so the label
                ' shows "Tune".
                Dim strItem As Integer
                Dim punctuation As Integer
                ' reset punctuation mark position
                For strItem = UBound(array) To 0 Step -1
                    ' InStr finds the first dot, so "a.b.EVT" shows "a". The search also walks
                    ' back into folder parts and stops at the last part that holds a dot.
                    punctuation = InStr(array(strItem), ".")
                    If punctuation > 0 Then Exit For
                Next strItem
                ' With no dot anywhere in the path the last part is shown whole.
                If punctuation = 0 Then strItem = UBound(array) : punctuation = Len(array(strItem)) + 1
                ' punctuation mark position = x so drop the '.' and the extension
                Lbl_FileName_Loaded.Text = Microsoft.VisualBasic.Left(array(strItem), punctuation - 1)
                ' end filename loaded

                DataArray = ReadFile(evt_file)
                ' DataArray is the form-level byte buffer that both loops below index. Its length
                ' also sets the progress bar's range.
                Lbl_EVT_Length.Text = DataArray.Length

                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                ' Setup to analyse MIDI data and display
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            End If
        Else
            ' Only Close Midi is re-enabled here; the other buttons are re-enabled at End_Analysis.
            Btn_Event_Analyse.BackColor = Color.NavajoWhite
            Btn_Event_Analyse.Text = "Analyse Event"

            ' After this the branch falls through into the Try with evt_file empty. When the loop
            ' has bytes to visit, its first pass sees NavajoWhite and jumps to End_Analysis. The
            ' interrupted run then resumes after its DoEvents, sees the same colour and leaves as
            ' well.
            Midi_Startup.Btn_Close_Midi.Enabled = True
        End If
        ' clear and setup var
        Note_On_Count = 0
        Note_Off_Count = 0
        ' Every pass, including the stop click's own pass, starts both name arrays with only the
        ' unused slot 0.
        ReDim Note_Array_Off(0)
        ReDim Note_Array_On(0)

        Try
            ' The name is empty here when this pass is the stop click coming through the Else
            ' branch.
            Add_Analyse_Line("Filename " & evt_file & vbCrLf & "File length = " & Me.DataArray.Length & vbCrLf)
            ProgressBar_Event.Enabled = True
            ' Maximum equals the byte count, so any m the loop leaves behind, even
            ' DataArray.Length, is still a valid Value.
            ProgressBar_Event.Maximum = Me.DataArray.Length
            ' Replaces the byte count shown after loading with the last valid index.
            Lbl_EVT_Length.Text = Me.DataArray.Length - 1
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            ' look for SysEx before Midi data
            ' analysis starts after the first F1
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            For m = 0 To Me.DataArray.Length - 1
                ' Moving m to the last index at the first F1 ends the search, so only that first
                ' F1 counts. Everything up to and including it is never decoded.
                If Me.DataArray(m) = &HF1 Then
                    If Me.DataArray(m) = &HF1 Then
                        End_Of_SysEx = m + 1
                        m = Me.DataArray.Length - 1
                    End If
                End If
            Next m

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            ' start analysing data here
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            For m = End_Of_SysEx To Me.DataArray.Length - 1
                ' The stop test is made once per message, so the message in hand finishes first.
                ' Leaving through End_Analysis skips the summary, the note pairing and the save prompt.
                If Btn_Event_Analyse.BackColor = Color.NavajoWhite Then
                    m = Me.DataArray.Length - 1
                    GoTo End_Analysis
                End If
                ' While paused, a stop click only changes the colour. It takes effect after the
                ' pause ends and one more message has been decoded.
                While Btn_Pause.BackColor = Color.DarkOrange
                    Application.DoEvents()
                End While

                ' Each case below reads the data bytes at m + 1 and m + 2 directly. A message cut
                ' short at the end of the data raises an index error, which the Catch below
                ' reports before the summary runs.
                i = Me.DataArray(m)
                ' Splits m into three address bytes for the long-message log. For example, m =
                ' &H012345 gives 01, 23 and 45, printed together as "012345". Bits above the low
                ' 24 are dropped.
                Addr_1 = m And &HFF&
                Addr_2 = (m And &HFF00&) / (&H100L)
                Addr_3 = (m And &HFF0000) / (&H10000)
                ' These text parts are cleared for every message, so text set by one message
                ' cannot carry into the next line.
                Note = ""
                function_Txt = ""
                control_Txt = ""
                sustain_Txt = ""
                memory_Txt = ""
                ' The high nibble groups all 16 channels of one message type. Bytes below &H80 are
                ' data bytes, and they reach Case Else together with F0 to FF. In the named cases
                ' the low nibble picks the part: 0 Upper, 1 Lower, 2 Pedal, E KyBd Percussion, F
                ' Control.
                Select Case (i And &HF0)
                    Case 128 ' &H80
                        text_data = (Hex(Me.DataArray(m)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 2)).PadLeft(2, "0"))
                        Play_Midi_Data_yes_no(text_data)
                        ' This Select has no Case Else, so a Note Off on any other channel is
                        ' logged with an empty part name.
                        Select Case Me.DataArray(m)
                            Case 128 ' &H80
                                Note = " Upper "
                            Case 129 ' &H81
                                Note = " Lower "
                            Case 130 ' &H82
                                Note = " Pedal "
                            Case 142 ' &H8E
                                Note = " KyBd Percussion "
                            Case 143 ' &H8F
                                Note = " Control "
                        End Select
                        ' The second byte is the note number. Get_Music_Note turns it into the
                        ' name that is logged and kept for the pairing step.
                        Note_Number = Me.DataArray(m + 1)
                        s = Get_Music_Note(Note_Number)

                        ' The count is raised first and the array then grows by one slot, so the
                        ' new name lands at index Note_Off_Count.
                        Note_Off_Count = Note_Off_Count + 1
                        ' An upper bound equal to the old Length adds exactly one element: Length
                        ' 1 becomes Length 2.
                        ReDim Preserve Note_Array_Off(Note_Array_Off.Length + 0)
                        Note_Array_Off(Note_Off_Count) = s
                        function_Txt = " Note Off        " & Note_Off_Count
                        Add_Analyse_Line(text_data & Note & s & function_Txt)
                        ' Moves m onto the velocity byte. The Next m then steps to the byte after
                        ' the message.
                        m = m + 2
                    Case 144 ' &H90
                        text_data = (Hex(Me.DataArray(m)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 2)).PadLeft(2, "0"))
                        Select Case Me.DataArray(m)
                            Case 144 '&H90 Upper
                                Note = " Upper "
                            Case 145 '&H91 Lower
                                Note = " Lower "
                            Case 146 '  &H92 Pedal
                                Note = " Pedal "
                            Case 158 ' &H9E KyBd Percussion
                                Note = " KyBd Percussion "
                            Case 159 ' &H9F Control
                                Note = " Control "
                            Case Else
                                ' An unnamed channel prints its number from the low nibble. For
                                ' example, status &H93 gives " Channel 03 -----".
                                Note = " Channel " & (Me.DataArray(m) And &HF).ToString(count_3) & " -----"
                                ' the following lines are needed as falling throught the select does not update data
                                text_data = (Hex(&H90).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 2)).PadLeft(2, "0"))
                        End Select
                        Play_Midi_Data_yes_no(text_data)
                        Note_Number = Me.DataArray(m + 1)
                        s = Get_Music_Note(Note_Number)
                        ' A velocity of 0 counts as a note off. This keeps the on and off lists in
                        ' step for the pairing at the end.
                        Select Case Me.DataArray(m + 2)
                            Case 0
                                Note_Off_Count = Note_Off_Count + 1
                                ReDim Preserve Note_Array_Off(Note_Array_Off.Length + 0)
                                Note_Array_Off(Note_Off_Count) = s
                                function_Txt = "Note Off   " & Note_Off_Count
                            Case Else
                                ' case of > 0 note is playing
                                Note_On_Count = Note_On_Count + 1
                                ReDim Preserve Note_Array_On(Note_Array_On.Length + 0)
                                Note_Array_On(Note_On_Count) = s
                                ' Velocity becomes a percentage: 100 gives 100 / 128 * 100 =
                                ' 78.125, which Int cuts to 78%. The top value, 127, gives 99%.
                                function_Txt = " Volume = " & Int((Me.DataArray(m + 2) / 128) * 100) & "%    " & Note_On_Count
                        End Select
                        Add_Analyse_Line(text_data & Note & s & function_Txt)
                        m = m + 2
                    Case 176 ' &HB0
                        text_data = (Hex(Me.DataArray(m)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 2)).PadLeft(2, "0"))
                        Select Case Me.DataArray(m)
                            Case 176 '&HB0 Upper
                                Note = " Upper --------- "
                            Case 177 '&HB1 Lower
                                Note = " Lower --------- "
                            Case 178 '  &HB2 Pedal
                                Note = " Pedal --------- "
                            Case 190
                                Note = " KyBd Percussion "
                            Case 191 ' &HBF
                                Note = " Control ------ "
                            Case Else
                                Note = " Channel " & (Me.DataArray(m) And &HF).ToString(count_3) & " -----"

                        End Select
                        ' The second byte is the controller number and the third its value.
                        ' Controllers 1, 4, &HB, &H40 and &H7B get names, and any other controller
                        ' prints its number.
                        Select Case Me.DataArray(m + 1)
                            Case 1
                                control_Txt = " Modulation Wheel at " & Int((Me.DataArray(m + 2) / 128) * 100) & "%"
                            Case 4
                                control_Txt = " 2nd Expression Pedal - Volume = " & Int((Me.DataArray(m + 2) / 128) * 100) & "%"
                            Case &HB
                                control_Txt = " Expression Pedal - Volume = " & Int((Me.DataArray(m + 2) / 128) * 100) & "%"
                            Case &H40
                                control_Txt = "Sustain "
                                Select Case Me.DataArray(m + 2)
                                    Case 0
                                        sustain_Txt = "  Off "
                                    Case 127
                                        sustain_Txt = "  On "
                                    Case Else
                                        sustain_Txt = " Sustain not sure "
                                End Select
                            Case &H7B
                                ' For controller &H7B control_Txt stays empty, and only
                                ' sustain_Txt carries the text.
                                Select Case Me.DataArray(m + 2)
                                    Case 0
                                        sustain_Txt = " All Notes Off "
                                    Case Else
                                        sustain_Txt = " All Notes Off not sure "
                                End Select
                            Case Else
                                control_Txt = "Function - No sure " & Me.DataArray(m + 1)
                        End Select
                        Play_Midi_Data_yes_no(text_data)
                        m = m + 2
                        Add_Analyse_Line(text_data & Note & control_Txt & sustain_Txt)
                    Case 192 ' &HC0
                        ' Program Change has just two bytes: the status and the program number.
                        text_data = (Hex(Me.DataArray(m)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0"))
                        Select Case Me.DataArray(m)
                            Case 192
                                Note = "   Upper   "
                                ' Program numbers 0 to 15 show as memory buttons 1 to 16. Higher
                                ' numbers leave memory_Txt empty.
                                Select Case Me.DataArray(m + 1)
                                    Case 0
                                        memory_Txt = " Memory button 1"
                                    Case 1
                                        memory_Txt = " Memory button 2"
                                    Case 2
                                        memory_Txt = " Memory button 3"
                                    Case 3
                                        memory_Txt = " Memory button 4"
                                    Case 4
                                        memory_Txt = " Memory button 5"
                                    Case 5
                                        memory_Txt = " Memory button 6"
                                    Case 6
                                        memory_Txt = " Memory button 7"
                                    Case 7
                                        memory_Txt = " Memory button 8"
                                    Case 8
                                        memory_Txt = " Memory button 9"
                                    Case 9
                                        memory_Txt = " Memory button 10"
                                    Case 10
                                        memory_Txt = " Memory button 11"
                                    Case 11
                                        memory_Txt = " Memory button 12"
                                    Case 12
                                        memory_Txt = " Memory button 13"
                                    Case 13
                                        memory_Txt = " Memory button 14"
                                    Case 14
                                        memory_Txt = " Memory button 15"
                                    Case 15
                                        memory_Txt = " Memory button 16"
                                End Select

                            Case 193
                                Note = "   Lower   "
                                Select Case Me.DataArray(m + 1)
                                    Case 0
                                        memory_Txt = " Memory button 1"
                                    Case 1
                                        memory_Txt = " Memory button 2"
                                    Case 2
                                        memory_Txt = " Memory button 3"
                                    Case 3
                                        memory_Txt = " Memory button 4"
                                    Case 4
                                        memory_Txt = " Memory button 5"
                                    Case 5
                                        memory_Txt = " Memory button 6"
                                    Case 6
                                        memory_Txt = " Memory button 7"
                                    Case 7
                                        memory_Txt = " Memory button 8"
                                    Case 8
                                        memory_Txt = " Memory button 9"
                                    Case 9
                                        memory_Txt = " Memory button 10"
                                    Case 10
                                        memory_Txt = " Memory button 11"
                                    Case 11
                                        memory_Txt = " Memory button 12"
                                    Case 12
                                        memory_Txt = " Memory button 13"
                                    Case 13
                                        memory_Txt = " Memory button 14"
                                    Case 14
                                        memory_Txt = " Memory button 15"
                                    Case 15
                                        memory_Txt = " Memory button 16"
                                End Select

                            Case 194
                                Note = "   Pedal   "
                                Select Case Me.DataArray(m + 1)
                                    Case 0
                                        memory_Txt = " Memory button 1"
                                    Case 1
                                        memory_Txt = " Memory button 2"
                                    Case 2
                                        memory_Txt = " Memory button 3"
                                    Case 3
                                        memory_Txt = " Memory button 4"
                                    Case 4
                                        memory_Txt = " Memory button 5"
                                    Case 5
                                        memory_Txt = " Memory button 6"
                                    Case 6
                                        memory_Txt = " Memory button 7"
                                    Case 7
                                        memory_Txt = " Memory button 8"
                                    Case 8
                                        memory_Txt = " Memory button 9"
                                    Case 9
                                        memory_Txt = " Memory button 10"
                                    Case 10
                                        memory_Txt = " Memory button 11"
                                    Case 11
                                        memory_Txt = " Memory button 12"
                                    Case 12
                                        memory_Txt = " Memory button 13"
                                    Case 13
                                        memory_Txt = " Memory button 14"
                                    Case 14
                                        memory_Txt = " Memory button 15"
                                    Case 15
                                        memory_Txt = " Memory button 16"
                                End Select

                            Case &HCE
                                Note = "   KyBd Percussion "
                                Select Case Me.DataArray(m + 1)
                                    Case 0
                                        memory_Txt = " Memory button 1"
                                    Case 1
                                        memory_Txt = " Memory button 2"
                                    Case 2
                                        memory_Txt = " Memory button 3"
                                    Case 3
                                        memory_Txt = " Memory button 4"
                                    Case 4
                                        memory_Txt = " Memory button 5"
                                    Case 5
                                        memory_Txt = " Memory button 6"
                                    Case 6
                                        memory_Txt = " Memory button 7"
                                    Case 7
                                        memory_Txt = " Memory button 8"
                                    Case 8
                                        memory_Txt = " Memory button 9"
                                    Case 9
                                        memory_Txt = " Memory button 10"
                                    Case 10
                                        memory_Txt = " Memory button 11"
                                    Case 11
                                        memory_Txt = " Memory button 12"
                                    Case 12
                                        memory_Txt = " Memory button 13"
                                    Case 13
                                        memory_Txt = " Memory button 14"
                                    Case 14
                                        memory_Txt = " Memory button 15"
                                    Case 15
                                        memory_Txt = " Memory button 16"
                                End Select

                            Case &HCF
                                Note = "   Control "
                                Select Case Me.DataArray(m + 1)
                                    Case 0
                                        memory_Txt = " Memory button 1"
                                    Case 1
                                        memory_Txt = " Memory button 2"
                                    Case 2
                                        memory_Txt = " Memory button 3"
                                    Case 3
                                        memory_Txt = " Memory button 4"
                                    Case 4
                                        memory_Txt = " Memory button 5"
                                    Case 5
                                        memory_Txt = " Memory button 6"
                                    Case 6
                                        memory_Txt = " Memory button 7"
                                    Case 7
                                        memory_Txt = " Memory button 8"
                                    Case 8
                                        memory_Txt = " Memory button 9"
                                    Case 9
                                        memory_Txt = " Memory button 10"
                                    Case 10
                                        memory_Txt = " Memory button 11"
                                    Case 11
                                        memory_Txt = " Memory button 12"
                                    Case 12
                                        memory_Txt = " Memory button 13"
                                    Case 13
                                        memory_Txt = " Memory button 14"
                                    Case 14
                                        memory_Txt = " Memory button 15"
                                    Case 15
                                        memory_Txt = " Memory button 16"
                                End Select

                            Case Else
                                Note = " Channel " & (Me.DataArray(m) And &HF).ToString(count_3) & " -----"

                        End Select
                        Play_Midi_Data_yes_no(text_data)
                        ' Steps m onto the program byte, which the Select below reads again.
                        m = m + 1
                        Add_Analyse_Line(text_data & Note & memory_Txt)
                        ' This runs for every Program Change on any channel. A program from 0 to
                        ' 15, formatted as two hex digits, lights the matching registration
                        ' memory. For example, program 10 becomes "0A" and calls memory 11.
                        Select Case Hex(Me.DataArray(m)).PadLeft(2, "0")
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

                    Case 208 ' &HD0
                        ' Channel pressure has two bytes. The pressure value is read after m has
                        ' moved onto it.
                        text_data = (Hex(Me.DataArray(m)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0"))

                        Select Case Me.DataArray(m)
                            Case &HD0
                                Note = "   Upper "

                            Case &HD1
                                Note = "   Lower "

                            Case &HD2
                                Note = "   Pedal "
                            Case &HDE
                                Note = "   KyBd Percussion "

                            Case &HDF
                                Note = "   Control "

                            Case Else
                                Note = " Channel " & (Me.DataArray(m) And &HF).ToString(count_3) & " -----"

                        End Select
                        Play_Midi_Data_yes_no(text_data)
                        m = m + 1
                        ' Pressure 64 shows as 64 / 128 * 100 = 50%.
                        Add_Analyse_Line(text_data & Note & " After Touch at " & Int((Me.DataArray(m) / 128) * 100) & "%")
                    Case 224 ' &HE0

                        ' Status E3 is passed over without moving m, so its data bytes are decoded
                        ' as separate bytes on the following passes.
                        If Me.DataArray(m) = &HE3 Then
                        Else
                            text_data = (Hex(Me.DataArray(m)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 2)).PadLeft(2, "0"))
                            Select Case Me.DataArray(m)
                                Case 224 '&HE0 Upper
                                    Note = " Upper "
                                Case 225 '&HE1 Lower
                                    Note = " Lower "
                                Case 226 '  &HE2 Pedal
                                    Note = " Pedal "
                                Case 238 '&HEE
                                    Note = " KyBd Percussion "

                                Case 239 ' &HEF
                                    Note = " Control "
                                Case Else
                                    Note = " Channel " & (Me.DataArray(m) And &HF).ToString(count_3) & " -----"

                            End Select
                            Play_Midi_Data_yes_no(text_data)
                            m = m + 2
                            ' After m moves two places, DataArray(m) is the third byte, and only
                            ' that byte sets the percentage: 64 gives 50%.
                            Add_Analyse_Line(text_data & Note & " Pitch Blender at " & Int((Me.DataArray(m) / 128) * 100) & "%")
                        End If

                    Case Else '                           ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        ' not Midi data 
                        ' save as long MIDI data which comes above F0
                        '                           ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        Select Case Me.DataArray(m)
                            ' Byte 0 and the system bytes listed here are not logged, because the
                            ' second Select handles them. Every other byte is logged, including
                            ' data bytes 1 to &H7F, F1 and F2.
                            Case 0
                            Case &HF0
                            Case &HF3 ' 243 song select

                            Case &HF4
                            Case &HF8

                            Case &HFA
                            Case &HFC
                            Case &HFE
                            Case &HFF
                            Case Else
                                ' Logs the address, the hex value and the byte shown as a
                                ' character. For example, byte &H41 at index &H10 prints "000010
                                ' 41 A".
                                Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & (Hex(Addr_3).PadLeft(2, "0")) & (Hex(Addr_2).PadLeft(2, "0")) & (Hex(Addr_1).PadLeft(2, "0")) & " " & (Hex(Me.DataArray(m)).PadLeft(2, "0")) & " " & ChrW(Me.DataArray(m)) & vbCrLf
                        End Select
                End Select

                ' Only values from F0 to FF match here. Channel messages pass through untouched.
                Select Case i '                     ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    ' Long Midi Data here
                    ' Added from F0 to F7
                    ' if not F7 but F0 something wrong
                    Case &HF0 ' the SysEx Should work to F7                          
                        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++                        
                        ' this should find F7 with data between and if F7 not found end search
                        ' or once SysEx data copied.
                        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++ 
                        text_data = ""
                        Dim text_data_get_button As String = ""
                        ' Copies the SysEx from its F0 up to and including F7 in chunks of ten
                        ' bytes. Inside a chunk each byte sets k to its own index, so Next k
                        ' resumes at the start of the next chunk.
                        For k = m To Me.DataArray.Length - 1
                            ' k loop (a)
                            Dim index_start As Integer = k
                            Dim index_end As Integer = k + 9
                            For j = index_start To index_end
                                ' j loop (b)
                                ' should stop at F7 but 'while' has 'ff' stuff about end of EVT Data and gives false F7 Stop
                                ' need to check for F7 and count as instrumenty data and check for no F7 before F7
                                If j > Me.DataArray.Length - 1 Then
                                    ' end of EVT RX data
                                    j = k + 10
                                    ' Running past the end without finding F7 ends both loops.
                                    ' End_Of_SysEx then holds the last index.
                                    k = Me.DataArray.Length - 1
                                ElseIf Me.DataArray(j) <> &HF7 Then
                                    ' if <> F7 copy data & goto next byte
                                    text_data = text_data & (Hex(Me.DataArray(j)).PadLeft(2, "0")) & " "
                                    text_data_get_button = text_data_get_button & (Hex(Me.DataArray(j)).PadLeft(2, "0")) & " "
                                    End_Of_SysEx = j
                                    k = j
                                ElseIf Me.DataArray(j) = &HF7 Then
                                    ' if F7 add as end of SysEx 
                                    text_data = text_data & (Hex(Me.DataArray(j)).PadLeft(2, "0"))
                                    text_data_get_button = text_data_get_button & (Hex(Me.DataArray(j)).PadLeft(2, "0"))
                                    ' Pushing j and k to their limits ends both loops at the first
                                    ' F7.
                                    End_Of_SysEx = j
                                    j = k + 9
                                    k = Me.DataArray.Length - 1
                                End If
                            Next j

                            ' Adds one line break per chunk, so a 25-byte SysEx shows on three
                            ' lines in the analysis output.
                            text_data_get_button = text_data_get_button & vbCrLf
                        Next k
                        '             ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        'check for multiple F0 01 02 07 and skip ending on F7
                        If m < Me.DataArray.Length - (End_Of_SysEx - m - 2) Then
                            ' When the byte after F0 is not &H43, the fixed message below is sent
                            ' and looked up instead of the collected bytes. The logged line still
                            ' shows the collected bytes from text_data_get_button.
                            If Me.DataArray(m + 1) <> &H43 Then
                                text_data = "F0 43 70 72 41 5B 00 F7"
                            End If
                            ' Putting m on the SysEx's last byte makes Next m resume at the byte
                            ' after it.
                            m = End_Of_SysEx
                        Else
                            m = Me.DataArray.Length - 1
                            text_data = "F0 43 70 72 41 5B 00 F7"
                        End If
                        ' The message goes out as hex text, one byte pair per value, separated by
                        ' single spaces.
                        Send_Long_Midi_Msg(text_data)
                        ' not sure about the next line
                        button_pressed = Get_Button_Pressed(Mid(text_data, 1, text_data.Length - 0))
                        If button_pressed = "" Then
                            button_pressed = Get_Button_Pressed(Mid(text_data, 1, 20))
                            If button_pressed = "" Then
                                button_pressed = Get_Button_Pressed(Mid(text_data, 1, 17))
                                If button_pressed = "" Then
                                    button_pressed = Get_Button_Pressed(Mid(text_data, 1, 14))
                                End If
                            End If
                        End If
                        ' Drops the line break added after the last chunk, then appends the button
                        ' name. The name stays empty when no prefix matched.
                        button_pressed = Mid(text_data_get_button, 1, text_data_get_button.Length - 2) & " " & button_pressed
                        Add_Analyse_Line(button_pressed)
                    ' A later F1 or F2 moves m to the last index, so the loop ends after this
                    ' pass's progress update.
                    Case &HF1
                        m = Me.DataArray.Length - 1
                    Case &HF2
                        m = Me.DataArray.Length - 1
                    Case &HF3 ' Song select
                        ' Moves onto the song-select data byte. When F3 is the last byte, m stays
                        ' put and the wait uses F3's own value.
                        If m < Me.DataArray.Length - 1 Then m = m + 1
                        If CheckBox_Analyse_Fast.Checked = False Then
                            Dim start As Long
                            Dim y As Long
                            start = Date.Now.Ticks
                            ' Date.Now.Ticks counts 100-nanosecond units, so the wait lasts the
                            ' data byte times MTC ticks: a byte of 10 waits 10 * MTC ticks.
                            ' DoEvents lets pause, stop and progress-bar clicks arrive during the
                            ' wait.
                            y = start + (Me.DataArray(m) * MTC)
                            While start < y
                                start = Date.Now.Ticks
                                Application.DoEvents()
                            End While
                        End If

                    Case &HF4
                        ' F4 and its two following bytes are logged with the address of F4 and not
                        ' decoded further.
                        text_data = (Hex(Me.DataArray(m)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 2)).PadLeft(2, "0"))
                        If m < Me.DataArray.Length - 1 Then m = m + 2
                        Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & "Addr = " & (Hex(Addr_3).PadLeft(2, "0")) & (Hex(Addr_2).PadLeft(2, "0")) & (Hex(Addr_1).PadLeft(2, "0")) & " Data = " & text_data & vbCrLf
                    Case &HF8 '       ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        ' if clock waiting until next time
                        ' then thro data away
                        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        If CheckBox_Analyse_Fast.Checked = False Then
                            Dim start As Long
                            start = Date.Now.TimeOfDay.Ticks
                            While start < (cbtn_clicked)
                                start = Date.Now.TimeOfDay.Ticks
                                Application.DoEvents()
                            End While
                        End If
                        ' F8 is a single byte, so m is not advanced.
                        Play_Midi_Data_yes_no("F8")
                        Add_Analyse_Line("F8  Clock  ")
                    Case &HFA ' 250 ' FA 00 00  rythm start
                        text_data = (Hex(Me.DataArray(m)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 2)).PadLeft(2, "0"))
                        ' Only the exact sequence FA 00 00 is played, logged as a rhythm start and
                        ' skipped whole. Otherwise only the byte after FA is skipped. The
                        ' long-message log gets a Rythm Start line either way.
                        If text_data = "FA0000" Then
                            Play_Midi_Data_yes_no(text_data)
                            Add_Analyse_Line(text_data & " Rythm Start ")
                            If m < Me.DataArray.Length - 1 Then m = m + 2
                        Else
                            If m < Me.DataArray.Length - 1 Then m = m + 1
                        End If

                        Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & " Rythm Start " & vbCrLf
                    Case &HFC
                        text_data = (Hex(Me.DataArray(m)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 2)).PadLeft(2, "0"))
                        ' Same rule as FA: only FC 00 00 is played and logged, and Rythm Stop is
                        ' written to the long-message log in both cases.
                        If text_data = "FC0000" Then
                            Play_Midi_Data_yes_no(text_data)
                            Add_Analyse_Line(text_data & " Rythm Stop ")
                            If m < Me.DataArray.Length - 1 Then m = m + 2
                        Else
                            If m < Me.DataArray.Length - 1 Then m = m + 1
                        End If
                        Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & " Rythm Stop " & vbCrLf
                    Case &HFE
                        ' FE is taken with the byte after it, and both are sent together.
                        text_data = (Hex(Me.DataArray(m)).PadLeft(2, "0")) & (Hex(Me.DataArray(m + 1)).PadLeft(2, "0"))
                        Play_Midi_Data_yes_no(text_data)
                        If m < Me.DataArray.Length - 1 Then m = m + 1
                    Case &HFF
                        ' FF always consumes the byte after it. If FF is the last byte, m becomes
                        ' DataArray.Length, which is still a valid progress Value.
                        m = m + 1
                        Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & " Reset" & vbCrLf
                        Add_Analyse_Line(" Reset Sent")
                End Select

                '####################                            ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '    Note playing setup
                '####################                            ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                If Progress_Bar_Reposition = 1 Then
                    m = CInt(LBL_Progress_Bar.Text)
                    Progress_Bar_Reposition = 0
                    All_Notes_Off()
                End If
                ' The label holds m as text and the bar Value is converted back from it, so the
                ' label also stores the position that a jump reads.
                LBL_Progress_Bar.Text = m
                ProgressBar_Event.Value = LBL_Progress_Bar.Text
            Next m
            ' Silences anything still sounding once the loop has run to its end. An error or a
            ' stop jump skips this line.
            All_Notes_Off()
        Catch ex As Exception
            MsgBox(" Error in Event Analyse Sub " & vbCrLf & ex.Message)
        End Try
        ' Reached after a normal end or after an error caught above, but not after a stop or a
        ' cancelled open, which jump past it to End_Analysis.
        Add_Analyse_Line(vbCrLf & " Notes turned On = " & Note_On_Count & " Notes turned off = " & Note_Off_Count & vbCrLf)
        '                        ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' additional not playing part
        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Try
            ' Pairing runs only when both counts match. Each on entry n is matched to the first
            ' off entry at n or later with the same note name. For example, a note on at 1 and off
            ' at 3 logs its name with "on 0001, off 0003".
            If Note_On_Count = Note_Off_Count Then
                For Note_Number = 1 To Note_Array_Off.Length - 1
                    ' The search starts at the same index, so an off that comes earlier in order
                    ' than its on is never matched, and one off entry can be matched by several on
                    ' entries.
                    For note_Off As Integer = Note_Number To Note_Array_Off.Length - 1
                        If Note_Array_On(Note_Number) = Note_Array_Off(note_Off) Then

                            Add_Analyse_Line(" Note " & Note_Array_On(Note_Number) & " on " & Note_Number.ToString(count_4) & ", off " & note_Off.ToString(count_4))
                            ' Setting the loop variable to its end stops the search after the
                            ' first match.
                            note_Off = Note_Array_Off.Length - 1
                        End If
                    Next note_Off
                Next Note_Number
            Else
                Add_Analyse_Line(" Note count on and off differ " & vbCrLf)
            End If
            Dim Answer As Integer
            Answer = MessageBox.Show("Do you want to save the analysed data?", "Save to file", MessageBoxButtons.YesNo)
            ' Exit Try continues at End_Analysis, so answering No still resets the buttons.
            If Answer = vbNo Then Exit Try

            Dim file_Name_and_folder_To_save As String = ""
            Dim dlgSave As New SaveFileDialog()

            ' Offers the loaded file's base name with .txt added, so "Tune.EVT" is offered as
            ' "Tune.txt".
            dlgSave.FileName = Lbl_FileName_Loaded.Text & ".txt"
            dlgSave.Filter = "Analiser Files|*.Txt|All Files|*.*"
            dlgSave.Title = "Save a File"
            ' A cancelled dialog saves nothing, though FileName keeps the name offered.
            If dlgSave.ShowDialog() <> DialogResult.OK Then Exit Try
            file_Name_and_folder_To_save = dlgSave.FileName

            ' Writes each element of Analyse_Array as one line, index 0 included, over any file of
            ' the same name.
            If Analyse_Array.Length <> 0 Then
                Dim SW As New System.IO.StreamWriter(file_Name_and_folder_To_save)
                For line_Index As Integer = 0 To Analyse_Array.Length - 1
                    SW.WriteLine(Analyse_Array(line_Index))
                Next line_Index
                SW.Close()
                MsgBox(" File saved OK")

                ' code to open file created
                If IO.File.Exists(file_Name_and_folder_To_save) Then
                    ' Opens the saved text file with the program the desktop associates with its
                    ' extension.
                    Open_With_Desktop(file_Name_and_folder_To_save)
                Else
                    MsgBox("File Does Not Exist")
                End If
            ElseIf Analyse_Array.Length = 0 Then
                MsgBox(" File NOT SAVED as nothing to save to file")
            End If

        Catch ex As Exception
            ' An error during pairing or saving shows this message, and the method then still
            ' reaches End_Analysis.
            MsgBox(" Error in Analyse Event Sub " & vbCrLf & " Possible a corupt file" & vbCrLf & " or no EOF data" & vbCrLf & ex.Message)
        End Try
End_Analysis:
        ' Every path ends here, including a cancelled open, a stop click and the stop click's own
        ' pass. Notes are silenced and the buttons restored however the run ended.
        All_Notes_Off()

        ' set play button back
        Btn_Event_Analyse.BackColor = Color.NavajoWhite
        Btn_Event_Analyse.Text = "Analyse Event"
        ' reset progress bar
        ProgressBar_Event.Value = 0
        ' Re-enabled here as well as in the Else branch, so Close Midi is usable again after any
        ' run.
        Midi_Startup.Btn_Close_Midi.Enabled = True

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' end playing set off progress bar
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ProgressBar_Event.Enabled = False
        ' Restores all the load, save and play buttons that were disabled when the run started.
        Btn_Load_CSP_RSP_File.Enabled = True
        Btn_Load_R00_and_Event.Enabled = True
        Btn_Load_FMP_File.Enabled = True
        Btn_Load_R00_All_Ram.Enabled = True
        Btn_Play_EVT_File.Enabled = True
        Btn_Playlist.Enabled = True
        Btn_Save_CSP_RSP_File.Enabled = True
        Btn_Save_EVT_File.Enabled = True
        Btn_Save_FMP_File.Enabled = True
        Btn_Save_R00_All_Ram.Enabled = True
    End Sub
#End Region ' Analyse MIDI Data

End Class ' frmMain
