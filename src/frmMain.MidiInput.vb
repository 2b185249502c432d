' Handles the main form's MIDI input side. On each Timer1 tick it drains the input ring buffer
' (InVector, InMsg and InParam1, read from LastCount up to InCount). System exclusive bytes are
' copied into RegistrationArray and, while recording, into EVT_Array; short messages become
' on-screen logs, button highlights and timing markers. The recording state and the test panel's
' visibility are both read from button BackColor values, so those colours act as shared state
' between handlers. Registration memory buttons send program changes out and call the same
' highlight routines the decoder calls when a program change arrives. Byte and nibble packing
' helpers and the form-close shutdown sequence sit alongside.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Math
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button's own BackColor holds the panel state: NavajoWhite means the panel is hidden, so
    ''' a click shows every test control, enables the three HS8 send buttons and enlarges the form.
    ''' Any other colour hides and disables them and shrinks the form. Code elsewhere that sets this
    ''' colour changes which branch the next click takes.
    ''' </summary>
    Private Sub Hide_Test_panel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Btn_Hide_Test_Panel.Click

        If Btn_Hide_Test_Panel.BackColor = Color.NavajoWhite Then

            Btn_Hide_Test_Panel.BackColor = Color.Salmon
            Btn_Hide_Test_Panel.Text = "Hide Testing Panel"
            CheckBox_Watch_F8.Visible = True
            Label6.Visible = True
            Txt_Short_Midi_Msgs.Visible = True
            Btn_Clear_Short_Msgs.Visible = True
            CheckBox_Watch_MIDI_Msgs.Visible = True
            Label7.Visible = True
            Txt_Long_Midi_Msgs.Visible = True
            Btn_Clear_Long_Msgs.Visible = True
            Label13.Visible = True
            Lbl_EVT_Msg_Bytes.Visible = True
            Label14.Visible = True
            Label8.Visible = True
            Lbl_Data_Msg_Size.Visible = True
            Label2.Visible = True
            Txt_Midi_Data_Msgs.Visible = True
            Btn_Clear_Data_Msgs.Visible = True
            Btn_Event_Analyse.Visible = True
            Btn_Send_Raw_Midi.Visible = True
            CheckBox_Analyse_Fast.Visible = True
            Label_Requests.Visible = True
            Btn_TestTone.Visible = True
            Label10.Visible = True
            Cbo_HS8_to_Send_Msgs.Visible = True
            Btn_HS8_to_Send_Data.Visible = True
            Lbl_Send_Cmd_No.Visible = True
            Label4.Visible = True
            Cbo_HS8_to_Rec_Msgs.Visible = True
            Btn_HS8_to_Rec_Data.Visible = True
            Lbl_Rec_Cmd_No.Visible = True
            Label11.Visible = True
            Cbo_Send_Btn_Msg.Visible = True
            Btn_Send_Btn_Data_to_HS8.Visible = True
            Lbl_Btn_Cmd_No.Visible = True
            Btn_HS8_to_Send_Request.Visible = True
            Label19.Visible = True
            Btn_Send_Input_Str.Visible = True
            Lbl_Send_This_Cmd.Visible = True
            Btn_Save_Midi_In.Visible = True
            Btn_Send_Raw_Midi.Visible = True
            Btn_Reset.Visible = True
            Btn_Cmd_Test.Visible = True

            Label9.Visible = True
            Btn_Channel_Test.Visible = True
            Lbl_Note_Test.Visible = True
            Btn_Note_Test.Visible = True
            Btn_Stop_Test.Visible = True
            Btn_Drum_Test.Visible = True
            Lbl_Panels_Division.Visible = True

            Btn_HS8_to_Send_Data.Enabled = True
            Btn_HS8_to_Rec_Data.Enabled = True
            Btn_Send_Btn_Data_to_HS8.Enabled = True
            ' The form is resized first so the centring below uses the new Width and Height; a
            ' 1920-wide working area gives Left = (1920 - 1218) / 2 = 351.
            Me.Size = New System.Drawing.Size(1218, 840)
            Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Else

            Btn_Hide_Test_Panel.BackColor = Color.NavajoWhite
            Btn_Hide_Test_Panel.Text = "Show Testing Panel"
            CheckBox_Watch_F8.Visible = False
            Label6.Visible = False
            Txt_Short_Midi_Msgs.Visible = False
            Btn_Clear_Short_Msgs.Visible = False
            CheckBox_Watch_MIDI_Msgs.Visible = False
            Label7.Visible = False
            Txt_Long_Midi_Msgs.Visible = False
            Btn_Clear_Long_Msgs.Visible = False
            Label13.Visible = False
            Lbl_EVT_Msg_Bytes.Visible = False
            Label14.Visible = False
            Label8.Visible = False
            Lbl_Data_Msg_Size.Visible = False
            Label2.Visible = False
            Txt_Midi_Data_Msgs.Visible = False
            Btn_Clear_Data_Msgs.Visible = False
            Btn_Event_Analyse.Visible = False
            Btn_Send_Raw_Midi.Visible = False
            CheckBox_Analyse_Fast.Visible = False
            Label_Requests.Visible = False

            Btn_TestTone.Visible = False
            Label10.Visible = False
            Cbo_HS8_to_Send_Msgs.Visible = False
            Btn_HS8_to_Send_Data.Visible = False
            Lbl_Send_Cmd_No.Visible = False
            Label4.Visible = False
            Cbo_HS8_to_Rec_Msgs.Visible = False
            Btn_HS8_to_Rec_Data.Visible = False
            Lbl_Rec_Cmd_No.Visible = False
            Label11.Visible = False
            Cbo_Send_Btn_Msg.Visible = False
            Btn_Send_Btn_Data_to_HS8.Visible = False
            Lbl_Btn_Cmd_No.Visible = False
            Btn_HS8_to_Send_Request.Visible = False
            Label19.Visible = False
            Btn_Send_Input_Str.Visible = False
            Lbl_Send_This_Cmd.Visible = False
            Btn_Save_Midi_In.Visible = False
            Btn_Send_Raw_Midi.Visible = False
            Btn_Reset.Visible = False
            Btn_Cmd_Test.Visible = False

            Label9.Visible = False
            Btn_Channel_Test.Visible = False
            Lbl_Note_Test.Visible = False
            Btn_Note_Test.Visible = False
            Btn_Stop_Test.Visible = False
            Btn_Drum_Test.Visible = False
            Lbl_Panels_Division.Visible = False

            Btn_HS8_to_Send_Data.Enabled = False
            Btn_HS8_to_Rec_Data.Enabled = False
            Btn_Send_Btn_Data_to_HS8.Enabled = False
            ' Restores the compact size, then centres it again so the smaller window sits in the
            ' middle of the primary screen's working area.
            Me.Size = New System.Drawing.Size(810, 471)
            Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        End If

    End Sub

    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Play-type buttons go back to their idle colour before shutdown.
        Btn_Playlist.BackColor = Color.NavajoWhite
        Btn_Play_EVT_File.BackColor = Color.NavajoWhite
        Btn_Load_R00_and_Event.BackColor = Color.NavajoWhite

        ' Notes are silenced before the port closes, so nothing is left sounding on the instrument
        ' when the ports are released.
        If MidiOpenIn Or MidiOpenOut Then
            All_Notes_Off()
            CloseMidiPort()
            TimeOut = 0

            ' The loop never changes TimeOut itself; it ends only when code run through DoEvents
            ' raises TimeOut to 30. After that, End stops the whole application.
            Do While TimeOut < 30
                Application.DoEvents()
            Loop

        End If

        End

    End Sub
        ''' <summary>
        ''' Packs two 4-bit values with nib1 as the high nibble: nib1 = 3 and nib2 = &amp;HA give 3
        ''' * 16 + 10 = 58 (&amp;H3A). Results above 255 cannot fit the Byte result, so each
        ''' argument should be 0 to 15.
        ''' </summary>
        Function StuffByte(ByVal nib1 As Byte, ByVal nib2 As Byte) As Byte
        Dim factor As Byte = &H10
        StuffByte = (nib1 * factor) + nib2
        End Function
    ''' <summary>
    ''' The order is reversed compared with StuffByte: nib1 receives the low nibble and nib2 the
    ''' high one, so &amp;H3A splits into nib1 = &amp;HA and nib2 = 3.
    ''' </summary>
    Sub SplitByte(ByVal OneByte As Byte, ByRef nib1 As Byte, ByRef nib2 As Short)
        Dim lowbitmask As Byte = &HF
        Dim divide As Byte = &H10
        '-----extract low nibble
        nib1 = OneByte And lowbitmask
        '-----extract high nibble
        nib2 = OneByte \ divide
    End Sub
    ''' <summary>
    ''' Joins four bytes through BitConverter, which follows the machine byte order; on a
    ''' little-endian machine B1 is least significant, so (1, 2, 0, 0) gives 513.
    ''' </summary>
    Function StuffInt32(ByVal B1 As Byte, ByVal B2 As Byte, ByVal B3 As Byte, ByVal B4 As Byte) As Int32
        Dim Ibytes() As Byte = {B1, B2, B3, B4}
        StuffInt32 = BitConverter.ToInt32(Ibytes, 0)
    End Function
    ''' <summary>
    ''' Inverse of StuffInt32 under the same byte order: 513 comes back as B1 = 1, B2 = 2, B3 = 0,
    ''' B4 = 0.
    ''' </summary>
    Sub SplitInt32(ByVal Data As Int32, ByRef B1 As Byte, ByRef B2 As Byte, ByRef B3 As Byte, ByRef B4 As Byte)
        Dim Ibytes() As Byte
        Ibytes = BitConverter.GetBytes(Data)
        B1 = Ibytes(0)
        B2 = Ibytes(1)
        B3 = Ibytes(2)
        B4 = Ibytes(3)
    End Sub

    ' Powers of two that Timer1_Tick divides by to take the bytes out of a packed MIDI word.
    Const I2Power0 As Integer = 1
    Const I2Power8 As Integer = 256
    Const I2Power16 As Integer = 65536

    ''' <summary>
    ''' Runs on the UI thread and consumes every queued entry between LastCount and InCount in one
    ''' call, so a late tick works through the whole backlog. Each slot can carry sysex bytes
    ''' (InVector and SyxString) and a short message (InMsg and InParam1). Both are decoded here
    ''' into the text logs, the two byte arrays and button colours.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick

        Dim NoteNumber, Velocity As Short

        Dim InMsgStr As String = ""

        '----------------TIMER INPUT STUFF-------------------

        If LastCount = InCount Then Exit Sub

        Dim TestPosR As Integer
        Dim TestPosE As Integer
        Dim TPos4 As Integer
        Dim Nibble2 As Byte
        Dim SysByte As Byte

        TestPosR = RegistrationArray.Length
        ' Recording is on whenever Btn_Record_Realtime is Salmon; that same colour test gates
        ' every write to EVT_Array in this method.
        If Btn_Record_Realtime.BackColor = Color.Salmon Then TestPosE = EVT_Array.Length

        Do While LastCount <> InCount

            Dim MsgStr As String = ""
            Dim Nibble As Byte
            InMsgStr = ""


            '**********************************************************************
            '*********** DECODE SYX_ARRAY (HOLDS SYSTEM EXCLUSIVE DATA ONLY*********
            '**********************************************************************

            If InVector(LastCount).SyxLength <> 0 Then

                '----Set increase in array size to adjust for pad byte

                If Btn_Record_Realtime.BackColor = Color.Salmon Then
                    ' An array of length 1 holds only a placeholder, so its upper bound becomes
                    ' SyxLength - 1 and the sysex overwrites index 0. Otherwise the array grows by
                    ' exactly SyxLength: length 10 with a 6-byte sysex becomes length 16, and the
                    ' bytes land at 10 to 15.
                    If EVT_Array.Length = 1 Then
                        ReDim Preserve EVT_Array(EVT_Array.Length + InVector(LastCount).SyxLength - 2)
                    Else
                        ReDim Preserve EVT_Array(EVT_Array.Length + InVector(LastCount).SyxLength - 1)
                    End If
                End If
                If RegistrationArray.Length = 1 Then
                    ReDim Preserve RegistrationArray(RegistrationArray.Length + InVector(LastCount).SyxLength - 2)
                Else
                    ReDim Preserve RegistrationArray(RegistrationArray.Length + InVector(LastCount).SyxLength - 1)
                End If

                ' New length minus SyxLength gives the old length, or 0 when the placeholder was
                ' reused, so it is the right write start in both cases.
                TestPosR = RegistrationArray.Length - InVector(LastCount).SyxLength
                If Btn_Record_Realtime.BackColor = Color.Salmon Then TestPosE = EVT_Array.Length - InVector(LastCount).SyxLength

                ' After this loop finishes, TPos4 equals SyxLength, and the log choice further
                ' down relies on that value.
                For TPos4 = 0 To InVector(LastCount).SyxLength - 1
                    Dim sx_pos As Integer = InVector(LastCount).SyxStart + TPos4
                    RegistrationArray(TestPosR + TPos4) = SyxString(sx_pos)
                    If Btn_Record_Realtime.BackColor = Color.Salmon Then
                        EVT_Array(TestPosE + TPos4) = SyxString(sx_pos)
                        Lbl_EVT_Msg_Bytes.Text = CStr(EVT_Array.Length)
                    End If

                    ' Hex() does not pad, so byte 0 appears as "0" and &H0B as "B". The model
                    ' strings compared below are written in that unpadded form with a trailing
                    ' space, and must stay that way to match.
                    MsgStr = MsgStr & Hex(SyxString(sx_pos)) & " "
                    Lbl_Data_Msg_Size.Text = CStr(RegistrationArray.Length)
                Next

            End If

            ' Each reply is matched as a whole string, so one extra or missing byte prevents a
            ' match. A match sets the model label both on this form and on Midi_Startup.
            If MsgStr <> "" Then

                '----------detect electone type

                If MsgStr = "F0 43 70 17 0 F7 " Then
                    Midi_Startup.Lbl_Electone_Model.Text = "Yamaha Electone HS6"
                    Lbl_Electone_Model.Text = "Yamaha Electone HS6"

                End If

                If MsgStr = "F0 43 70 19 0 F7 " Then
                    Midi_Startup.Lbl_Electone_Model.Text = "Yamaha Electone HS8"
                    Lbl_Electone_Model.Text = "Yamaha Electone HS8"

                End If
                If MsgStr = "F0 43 70 B 0 F7 " Then
                    Midi_Startup.Lbl_Electone_Model.Text = "Yamaha Electone HX1"
                    Lbl_Electone_Model.Text = "Yamaha Electone HX1"

                End If

                ' This exact sysex message turns the FMP start button Chartreuse.
                If MsgStr = "F0 43 70 72 41 60 0 F7 " Then
                    Btn_FMP_Start.BackColor = Color.Chartreuse
                End If

                ' Sysex of 10 bytes or more goes to the data log and shorter ones to the
                ' long-message log; nothing is logged unless the watch box is checked.
                If CheckBox_Watch_MIDI_Msgs.Checked And TPos4 > 9 Then Txt_Midi_Data_Msgs.Text = Txt_Midi_Data_Msgs.Text & MsgStr & " " & ControlChars.CrLf
                If CheckBox_Watch_MIDI_Msgs.Checked And TPos4 < 10 Then Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & MsgStr & " " & ControlChars.CrLf


            End If
            '*********** LOOP TO NEXT EVENT ***************************************(InCount is incremented by InputCallback CallbackTimerPtr )
            LastCount = LastCount + 1
            ' The ring wraps after index MAXMSG, so valid slots run 0 to MAXMSG. Because the index
            ' advances here, the short-message checks below read InMsg and InParam1 of the
            ' following slot, not the one whose sysex was just copied.
            If LastCount = MAXMSG + 1 Then LastCount = 0
            '**********

            '**8[0]80 key [1]velocity NoteOFF
            '**9-[0]90 key [1]velocity NoteON
            '**A-[0]A0 key [1]pressure Poly aftertouch
            '**B-[0]B0 controller [1]data Control Change
            '**C-[0]C0 instrument [1]-- Program Change
            '**D-[0]D0 pressure [1]-- Mono aftertouch
            '**E-[0]E0 LSB [1]MSB Pitch wheel change
            '**F-[0]F0 - F7 System
            '**F0-SystemExclusive Messages
            '**F1-Midi Time Code Qtr Frame
            '**F2-Song Position Pointer
            '**F3-Song Select
            '**F6-Tune Request
            '**F8-Timing Clock

            '**F A-Start
            '  B-Continue
            '  C-Stop
            '  E-ActiveSensing
            '  F-Reset
            '**FF-Meta Event

            If InMsg(LastCount) = MM_MIM_DATA Then

                Dim ModIn As Integer

                ' The packed word holds status in the low byte, then the first and second data
                ' bytes. A word that is exactly &HF8 (a bare timing clock) is skipped here and
                ' handled in the realtime section below.
                ModIn = InParam1(LastCount)
                If ModIn <> &HF8 Then

                    ' Masking and then dividing by 1, 256 and 65536 shifts each byte down;
                    ' &H403C90 gives status &H90, first data &H3C and second data &H40.
                    NoteNumber = (InParam1(LastCount) And &HFF) / I2Power0 'Note Val
                    Velocity = (InParam1(LastCount) And &HFF00L) / I2Power8 'Velocity
                    Nibble2 = (InParam1(LastCount) And &HFF0000L) / I2Power16 'MsgType CH

                    ' &HFC is the MIDI Stop status; with both data bytes zero, the rhythm and
                    ' sequence play buttons are all set to Chartreuse.
                    If NoteNumber = &HFC Then
                        If Velocity = 0 And Nibble2 = 0 Then

                            Btn_Rhythm_Start.BackColor = Color.Chartreuse
                            Btn_CSP_1.BackColor = Color.Chartreuse
                            Btn_CSP_2.BackColor = Color.Chartreuse
                            Btn_CSP_3.BackColor = Color.Chartreuse
                            Btn_CSP_4.BackColor = Color.Chartreuse
                            Btn_RSP_Play.BackColor = Color.Chartreuse
                            Btn_CSP_Play.BackColor = Color.Chartreuse

                        End If
                    End If

                    '****EVT_Array STUFFING SECTION

                    If Btn_Record_Realtime.BackColor = Color.Salmon Then

                        ' Appends the word's three bytes. A length-1 array reuses its placeholder
                        ' and ends at length 3; otherwise it grows by 3, for example from 7 to 10
                        ' with the bytes at 7, 8 and 9.
                        If EVT_Array.Length = 1 Then
                            ReDim Preserve EVT_Array(EVT_Array.Length + 1) 'includes one pad byte
                        Else
                            ReDim Preserve EVT_Array(EVT_Array.Length + 2)
                        End If
                        EVT_Array(EVT_Array.Length - 3) = (ModIn And &HFFL) / I2Power0 'first byte
                        EVT_Array(EVT_Array.Length - 2) = (ModIn And &HFF00L) / I2Power8 'second byte
                        EVT_Array(EVT_Array.Length - 1) = (ModIn And &HFF0000L) / I2Power16 'third byte
                        Lbl_EVT_Msg_Bytes.Text = CStr(EVT_Array.Length)

                    End If

                    ' Every short message other than a bare clock is logged here with two-digit
                    ' hex, whether or not a watch box is checked.
                    Txt_Short_Midi_Msgs.Text = Txt_Short_Midi_Msgs.Text & Hex(NoteNumber).PadLeft(2, CChar("0")) & " " & Hex(Velocity).PadLeft(2, CChar("0")) & " " & Hex(Nibble2).PadLeft(2, CChar("0")) & ControlChars.CrLf

                End If
            End If

            '********SYSTEM MESSAGE HANDLER

            If InMsg(LastCount) = MM_MIM_LONGDATA Then
                ' Long-data entries only report a non-zero ErrFlag here; their bytes arrive
                ' through the sysex copy above.
                If ErrFlag > 0 Then
                    Txt_Short_Midi_Msgs.Text = Txt_Short_Midi_Msgs.Text & "Errflag: " & Str(ErrFlag) & ControlChars.CrLf
                End If
            Else

                '-----Extract integers
                '-----1.NoteNumber/MIDI CMD (0-255)
                '-----2.Velocity/Value (0-255)

                NoteNumber = (InParam1(LastCount) And &HFFL)

                ' This section runs for every message other than MM_MIM_LONGDATA, including those
                ' already handled in the MM_MIM_DATA block. Only status bytes A0 and up pass, so note
                ' off and note on (80 to 9F) are never handled here.
                If NoteNumber > &H9F Then

                    Velocity = (InParam1(LastCount) And &HFF00FF00) / I2Power8
                    ' Only the high nibble picks the case, so program changes on any of the 16
                    ' channels reach the first branch.
                    Nibble = (NoteNumber And &HF0)

                    Select Case Nibble

                        ' The program number picks the highlight: 0 lights memory 1, up to 15
                        ' lighting memory 16. Higher program numbers change nothing.
                        Case &HC0
                            '***************************************************************
                            '**********PROGRAM CHANGE MESSAGE DETECTION|********************
                            '***************************************************************

                            If Velocity = 0 Then Indicate_Registration_Memory_1()
                            If Velocity = 1 Then Indicate_Registration_Memory_2()
                            If Velocity = 2 Then Indicate_Registration_Memory_3()
                            If Velocity = 3 Then Indicate_Registration_Memory_4()
                            If Velocity = 4 Then Indicate_Registration_Memory_5()
                            If Velocity = 5 Then Indicate_Registration_Memory_6()
                            If Velocity = 6 Then Indicate_Registration_Memory_7()
                            If Velocity = 7 Then Indicate_Registration_Memory_8()
                            If Velocity = 8 Then Indicate_Registration_Memory_9()
                            If Velocity = 9 Then Indicate_Registration_Memory_10()
                            If Velocity = 10 Then Indicate_Registration_Memory_11()
                            If Velocity = 11 Then Indicate_Registration_Memory_12()
                            If Velocity = 12 Then Indicate_Registration_Memory_13()
                            If Velocity = 13 Then Indicate_Registration_Memory_14()
                            If Velocity = 14 Then Indicate_Registration_Memory_15()
                            If Velocity = 15 Then Indicate_Registration_Memory_16()

                        ' Every other status from A0 upward lands here, but only a parameter that
                        ' is exactly F8, with no other bytes set, counts as a clock.
                        Case Else


                            '***************************************************************
                            '**********REALTIME MESSAGE DETECTION|************************
                            '***************************************************************

                            If Hex(InParam1(LastCount)) = "F8" Then

                                F8_Count += 1
                                Lbl_Data_Msg_Size.Text = CStr(RegistrationArray.Length - 1)

                                If Btn_Record_Realtime.BackColor = Color.Salmon Then

                                    ' TimeOfDay ticks are 100 ns, so 200000 is 20 ms and 2550000
                                    ' is 255 ms. A gap since F3_MTC_Count above 20 ms and below
                                    ' 255 ms appends the four bytes FE 78 F3 and then the gap in
                                    ' whole milliseconds.
                                    If EVT_Array.Length = 1 Then
                                        ' With only the placeholder present, the first clock just
                                        ' starts the reference time; later clocks measure against
                                        ' it.
                                        If F3_MTC_Count = 0 Then
                                            F3_MTC_Count = DateTime.Now.TimeOfDay.Ticks
                                        Else
                                            F3_MTC = DateTime.Now.TimeOfDay.Ticks - F3_MTC_Count
                                            If F3_MTC > 200000 Then
                                                If F3_MTC < 2550000 Then

                                                    ' Length 1 becomes length 4, so the marker
                                                    ' overwrites the placeholder and fills indexes 0 to
                                                    ' 3.
                                                    ReDim Preserve EVT_Array(EVT_Array.Length + 2)

                                                    ' A gap of 1234567 ticks gives about 123.46, stored
                                                    ' as byte 123 (&H7B); the 255 ms ceiling keeps the
                                                    ' value inside a Byte.
                                                    F3_MTC = F3_MTC / 10000

                                                    SysByte = CByte(F3_MTC)

                                                    EVT_Array(EVT_Array.Length - 4) = &HFE
                                                    EVT_Array(EVT_Array.Length - 3) = &H78
                                                    EVT_Array(EVT_Array.Length - 2) = &HF3
                                                    EVT_Array(EVT_Array.Length - 1) = SysByte

                                                    Lbl_EVT_Msg_Bytes.Text = CStr(EVT_Array.Length)

                                                End If

                                                ' Any gap above 20 ms restarts the reference, even
                                                ' one too long to record. A gap of 20 ms or less
                                                ' keeps the old reference, so elapsed time keeps
                                                ' accumulating across later clocks.
                                                F3_MTC = 0
                                                F3_MTC_Count = DateTime.Now.TimeOfDay.Ticks

                                            End If
                                        End If
                                    Else
                                        F3_MTC = DateTime.Now.TimeOfDay.Ticks - F3_MTC_Count
                                        If F3_MTC > 200000 Then
                                            If F3_MTC < 2550000 Then

                                                ' Once real data exists, the array grows by four and
                                                ' the marker fills its last four slots.
                                                ReDim Preserve EVT_Array(EVT_Array.Length + 3)

                                                F3_MTC = F3_MTC / 10000

                                                SysByte = CByte(F3_MTC)

                                                EVT_Array(EVT_Array.Length - 4) = &HFE
                                                EVT_Array(EVT_Array.Length - 3) = &H78
                                                EVT_Array(EVT_Array.Length - 2) = &HF3
                                                EVT_Array(EVT_Array.Length - 1) = SysByte

                                                Lbl_EVT_Msg_Bytes.Text = CStr(EVT_Array.Length)

                                            End If

                                            ' Same restart rule as the first-event branch: a gap
                                            ' of 255 ms or more resets the reference without
                                            ' writing a marker.
                                            F3_MTC_Count = DateTime.Now.TimeOfDay.Ticks

                                        End If

                                    End If

                                End If

                            End If

                            ' When clocks are watched, the raw parameter of any status from A0
                            ' upward other than a program change is captured, not only F8.
                            If CheckBox_Watch_F8.Checked Then InMsgStr = Hex(InParam1(LastCount))

                    End Select

                    ' A line appears only when both boxes are checked: the F8 watch box fills
                    ' InMsgStr, and the MIDI watch box allows the append.
                    If InMsgStr <> "" And CheckBox_Watch_MIDI_Msgs.Checked = True Then Txt_Short_Midi_Msgs.Text = Txt_Short_Midi_Msgs.Text & InMsgStr & " " & ControlChars.CrLf

                End If

            End If

        Loop


    End Sub


    Private Sub CheckBox_Analyse_Fast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Analyse_Fast.CheckedChanged
        ' Mirrors the checkbox into TrackMidi for code that reads that flag.
        If CheckBox_Analyse_Fast.Checked = False Then TrackMidi = False Else TrackMidi = True

    End Sub

    Private Sub CheckBox_Pass_Sysex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Pass_Sysex.CheckedChanged
        ' Mirrors the checkbox into PassSysex for code that reads that flag.
        If CheckBox_Pass_Sysex.Checked = False Then PassSysex = False Else PassSysex = True

    End Sub
    ''' <summary>
    ''' The button colour holds the toggle. From LightGray it sends note &amp;H48 at velocity
    ''' &amp;H40 on channel 1 and turns Tomato; the next click sends the same note at velocity 0,
    ''' which MIDI treats as note off.
    ''' </summary>
    Private Sub cmdTestTone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TestTone.Click
        If Btn_TestTone.BackColor = Color.LightGray Then

            Btn_TestTone.BackColor = Color.Tomato
            MidiSendShort("904840")

        Else

            Btn_TestTone.BackColor = Color.LightGray
            MidiSendShort("904800")

        End If

    End Sub

    ''' <summary>
    ''' Each memory button N sends program change N - 1 on channels 1, 2, 3 and 16 (status C0, C1,
    ''' C2 and CF), then highlights itself the same way the input decoder does. Memory 11, for
    ''' example, sends program &amp;H0A.
    ''' </summary>
    Private Sub Btn_Registration_Memory_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_1.Click

        MidiSendShort("C000")
        MidiSendShort("C100")
        MidiSendShort("C200")
        MidiSendShort("CF00")
        Indicate_Registration_Memory_1()

    End Sub


    Private Sub Btn_Registration_Memory_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_2.Click

        MidiSendShort("C001")
        MidiSendShort("C101")
        MidiSendShort("C201")
        MidiSendShort("CF01")
        Indicate_Registration_Memory_2()

    End Sub

    Private Sub Btn_Registration_Memory_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_3.Click

        MidiSendShort("C002")
        MidiSendShort("C102")
        MidiSendShort("C202")
        MidiSendShort("CF02")
        Indicate_Registration_Memory_3()

    End Sub

    Private Sub Btn_Registration_Memory_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_4.Click

        MidiSendShort("C003")
        MidiSendShort("C103")
        MidiSendShort("C203")
        MidiSendShort("CF03")
        Indicate_Registration_Memory_4()

    End Sub

    Private Sub Btn_Registration_Memory_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_5.Click

        MidiSendShort("C004")
        MidiSendShort("C104")
        MidiSendShort("C204")
        MidiSendShort("CF04")
        Indicate_Registration_Memory_5()

    End Sub

    Private Sub Btn_Registration_Memory_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_6.Click

        MidiSendShort("C005")
        MidiSendShort("C105")
        MidiSendShort("C205")
        MidiSendShort("CF05")
        Indicate_Registration_Memory_6()

    End Sub

    Private Sub Btn_Registration_Memory_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_7.Click

        MidiSendShort("C006")
        MidiSendShort("C106")
        MidiSendShort("C206")
        MidiSendShort("CF06")
        Indicate_Registration_Memory_7()

    End Sub

    Private Sub Btn_Registration_Memory_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_8.Click

        MidiSendShort("C007")
        MidiSendShort("C107")
        MidiSendShort("C207")
        MidiSendShort("CF07")
        Indicate_Registration_Memory_8()

    End Sub

    Private Sub Btn_Registration_Memory_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_9.Click

        MidiSendShort("C008")
        MidiSendShort("C108")
        MidiSendShort("C208")
        MidiSendShort("CF08")
        Indicate_Registration_Memory_9()

    End Sub

    Private Sub Btn_Registration_Memory_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_10.Click

        MidiSendShort("C009")
        MidiSendShort("C109")
        MidiSendShort("C209")
        MidiSendShort("CF09")
        Indicate_Registration_Memory_10()

    End Sub

    Private Sub Btn_Registration_Memory_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_11.Click

        MidiSendShort("C00A")
        MidiSendShort("C10A")
        MidiSendShort("C20A")
        MidiSendShort("CF0A")
        Indicate_Registration_Memory_11()

    End Sub

    Private Sub Btn_Registration_Memory_12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_12.Click

        MidiSendShort("C00B")
        MidiSendShort("C10B")
        MidiSendShort("C20B")
        MidiSendShort("CF0B")
        Indicate_Registration_Memory_12()


    End Sub

    Private Sub Btn_Registration_Memory_13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_13.Click

        MidiSendShort("C00C")
        MidiSendShort("C10C")
        MidiSendShort("C20C")
        MidiSendShort("CF0C")
        Indicate_Registration_Memory_13()

    End Sub

    Private Sub Btn_Registration_Memory_14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_14.Click

        MidiSendShort("C00D")
        MidiSendShort("C10D")
        MidiSendShort("C20D")
        MidiSendShort("CF0D")
        Indicate_Registration_Memory_14()

    End Sub

    Private Sub Btn_Registration_Memory_15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_15.Click

        MidiSendShort("C00E")
        MidiSendShort("C10E")
        MidiSendShort("C20E")
        MidiSendShort("CF0E")
        Indicate_Registration_Memory_15()

    End Sub

    Private Sub Btn_Registration_Memory_16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_16.Click

        MidiSendShort("C00F")
        MidiSendShort("C10F")
        MidiSendShort("C20F")
        MidiSendShort("CF0F")
        Indicate_Registration_Memory_16()

    End Sub

    ''' <summary>
    ''' The chosen memory turns Linen and the other fifteen turn LimeGreen, so exactly one button
    ''' stands out.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_1()
        Btn_Registration_Memory_1.BackColor = System.Drawing.Color.Linen
        Btn_Registration_Memory_2.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = System.Drawing.Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = System.Drawing.Color.LimeGreen
    End Sub

End Class
