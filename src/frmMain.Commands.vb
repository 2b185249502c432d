Imports System.IO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Req_to_Send_Data_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Btn_HS8_to_Send_Data.Click
        Dim i As Integer
        Dim Send_Cmd_String As String
        i = Cbo_HS8_to_Send_Msgs.SelectedIndex
        ' SelectedIndex is -1 when nothing is chosen, as after typing in the box: nothing is sent.
        If i < 0 Then Exit Sub
        Lbl_Send_Cmd_No.Text = Cbo_HS8_to_Send_Msgs.SelectedIndex
        Send_Cmd_String = Get_Bulk_dump_Send_Cmd_Str(i)
        Send_Long_Midi_Msg(Send_Cmd_String)
    End Sub
    ''' <summary>
    ''' Builds the chosen receive command inside RegistrationArray and sends the array as it stands.
    ''' </summary>
    Private Sub Btn_Req_to_Rec_Data_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Btn_HS8_to_Rec_Data.Click
        Try
            Dim i As Integer
            Dim Send_Cmd_String As String
            i = Cbo_HS8_to_Rec_Msgs.SelectedIndex
            Lbl_Rec_Cmd_No.Text = Cbo_HS8_to_Rec_Msgs.SelectedIndex
            Send_Cmd_String = Get_Bulk_dump_Rec_Cmd_Str(i)
            Dim BulkStringReceiveCmd As String = hexListToString(Send_Cmd_String)
            ' The array is made exactly as long as the command, e.g. 6 elements for a 6-byte
            ' command, however often the button is pressed and whatever was received before.
            ReDim RegistrationArray(BulkStringReceiveCmd.Length - 1)
            For j = 0 To BulkStringReceiveCmd.Length - 1
                RegistrationArray(j) = CByte(Asc(Mid(BulkStringReceiveCmd, j + 1, 1)))
            Next
            ' The whole array length is passed, which is the command and nothing more.
            MidiSendLong(RegistrationArray, RegistrationArray.Length) 'Send data
        Catch ex As Exception
            MsgBox(" Error in Req to Rec Sub " & ex.Message)
        End Try
    End Sub

    Private Sub Btn_Send_Btn_Data_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Btn_Send_Btn_Data_to_HS8.Click
        Dim i As Integer
        Dim Send_Cmd_String As String
        i = Cbo_Send_Btn_Msg.SelectedIndex
        ' Nothing is sent while no entry is chosen (SelectedIndex -1).
        If i < 0 Then Exit Sub
        Lbl_Btn_Cmd_No.Text = Cbo_Send_Btn_Msg.SelectedIndex
        Send_Cmd_String = Get_Music_Button_Send_Cmd_Str(i)
        Send_Long_Midi_Msg(Send_Cmd_String)
    End Sub

    Private Sub Btn_Reset_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Btn_Reset.Click
        ' FF is the MIDI System Reset status byte.
        MidiSendShort("FF")
    End Sub
    ''' <summary>
    ''' Converts a hex command string to bytes and sends it as one long message. Conversion or send
    ''' errors are shown, not raised.
    ''' </summary>
    Private Sub Send_Long_Midi_Msg(ByVal Cmd_String As String)
        Dim i As Integer
        Dim StringToSend As String
        ' The buffer is fixed at SYXSIZE bytes; a command that converts to more bytes throws, the
        ' Catch reports it and nothing is sent.
        Dim TempArray(SYXSIZE - 1) As Byte
        Try
            StringToSend = hexListToString(Cmd_String)
            For i = 0 To StringToSend.Length - 1
                TempArray(i) = CByte(Asc(Mid(StringToSend, i + 1, 1)))
            Next
            ' Only the converted length is passed, not SYXSIZE, so the unused zero bytes at the
            ' end of the buffer are not part of the message.
            MidiSendLong(TempArray, StringToSend.Length)
        Catch ex As Exception
            MsgBox("Error in Command " & vbNewLine & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Lookup table of button commands, rebuilt on every call. Indexes 0 to 240 are filled; 241 to
    ''' 260 hold Nothing. i is only read, despite ByRef.
    ''' </summary>
    Function Get_Music_Button_Send_Cmd_Str(ByRef i As Integer) As String
        Dim CmdArray(260) As String

        ' Each entry is hex text, with F0 opening and F7 closing every system-exclusive message.
        CmdArray(0) = "F0 43 70 72 41 1B 7F F7"        '01 DIRECT BANK UP ON
        CmdArray(1) = "F0 43 70 72 41 1B 20 F7"        '02 UP OFF
        CmdArray(2) = "F0 43 70 72 41 1B 14 F7"        '03  UP 1
        CmdArray(3) = "F0 43 70 72 41 1B 0C F7"        '04 UP 2
        CmdArray(4) = "F0 43 70 72 41 1B 08 F7"        '05  UP 3
        CmdArray(5) = "F0 43 70 72 41 1B 04 F7"        '06  UP 4
        CmdArray(6) = "F0 43 70 72 41 1B 00 F7"        '07  MAN   OFF
        CmdArray(7) = "F0 43 70 72 41 52 00 F7"        '08 BANK UP USER OFF 
        CmdArray(8) = "F0 43 70 72 41 52 01 F7"        '09  ON
        CmdArray(9) = "F0 43 70 72 41 51 00 F7"        '10  BANK DOWN USER OFF
        CmdArray(10) = "F0 43 70 72 41 51 01 F7"       '11  ON
        CmdArray(11) = "F0 43 70 72 41 50 00 F7"       '12 - BANK MAN  - OFF
        CmdArray(12) = "F0 43 70 72 41 50 01 F7"       '13 Manual Bank on 
        CmdArray(13) = "F0 43 70 72 41 53 00 F7"       '14 BANK USER OFF
        CmdArray(14) = "F0 43 70 72 41 53 01 F7"       '15 ON
        CmdArray(15) = "F0 43 70 72 41 55 00 F7"       '16 Left Hand On
        CmdArray(16) = "F0 43 70 72 41 55 01 F7"       '17 OFF
        CmdArray(17) = "F0 43 70 72 41 54 00 F7"       '18 Right hand OFF
        CmdArray(18) = "F0 43 70 72 41 54 01 F7"       '19 On
        CmdArray(19) = "F0 43 70 72 41 01 03 F7"       '20 D UP ON
        CmdArray(20) = "F0 43 70 72 41 01 02 F7"       '21  UP OFF
        CmdArray(21) = "F0 43 70 72 41 01 01 F7"       '22  UP 1
        CmdArray(22) = "F0 43 70 72 41 01 00 F7"       '23  UP 2

        CmdArray(23) = "F0 43 70 72 41 11 7F F7"        'D DOWN ON
        CmdArray(24) = "F0 43 70 72 41 11 20 F7"        '  UP OFF
        CmdArray(25) = "F0 43 70 72 41 11 14 F7"        '  UP 1
        CmdArray(26) = "F0 43 70 72 41 11 0C F7"        '  UP 2
        CmdArray(27) = "F0 43 70 72 41 11 08 F7"        '  UP 3
        CmdArray(28) = "F0 43 70 72 41 11 04 F7"        '  UP 4
        CmdArray(29) = "F0 43 70 72 41 11 00 F7"        '  STRING UP LOAD

        ' Several messages can share one entry; they are sent together as one buffer, in the order
        ' written.
        CmdArray(30) = "F0 43 70 72 41 03 03 F7 F0 43 70 72 41 40 00 F7 F0 43 70 72 41 42 01 F7" ' MAN STRING UP 1
        CmdArray(31) = "F0 43 70 72 41 03 02 F7 F0 43 70 72 41 42 00 F7"       'Man String Up 2
        CmdArray(32) = "F0 43 70 72 41 03 01 F7 F0 43 70 72 41 42 00 F7"       'Man String Up 3
        CmdArray(33) = "F0 43 70 72 41 03 00 F7 F0 43 70 72 41 40 00 F7 F0 43 70 72 41 42 00 F7"  'Man String Up 4

        CmdArray(34) = "F0 43 70 72 41 13 7F F7"        'Down
        CmdArray(35) = "F0 43 70 72 41 13 20 F7"        'Down
        CmdArray(36) = "F0 43 70 72 41 13 14 F7"        'Down
        CmdArray(37) = "F0 43 70 72 41 13 0C F7"        'Down
        ' 128 and 129 carry the same bytes as 126 and 127, as do 139/140 with 137/138, 206 with
        ' 204, and 199 to 202 with 237 to 240. The index alone does not identify a unique message.
        CmdArray(38) = "F0 43 70 72 41 13 08 F7"        'Down
        CmdArray(39) = "F0 43 70 72 41 13 04 F7"        'Down
        CmdArray(40) = "F0 43 70 72 41 13 00 F7"        'Down
        CmdArray(41) = "F0 43 70 72 41 00 03 F7"        'Down
        CmdArray(42) = "F0 43 70 72 41 00 02 F7"        'Down
        CmdArray(43) = "F0 43 70 72 41 00 01 F7"        'Down
        CmdArray(44) = "F0 43 70 72 41 00 00 F7"        'Down
        CmdArray(45) = "F0 43 70 72 41 10 7F F7"        ' Up
        CmdArray(46) = "F0 43 70 72 41 10 20 F7"        ' Up
        CmdArray(47) = "F0 43 70 72 41 10 14 F7"        ' Up
        CmdArray(48) = "F0 43 70 72 41 10 0C F7"        ' Up
        CmdArray(49) = "F0 43 70 72 41 10 08 F7"        ' Up
        CmdArray(50) = "F0 43 70 72 41 10 04 F7"        ' Up
        CmdArray(51) = "F0 43 70 72 41 10 00 F7"        ' Up


        CmdArray(52) = "F0 43 70 72 41 02 03 F7 F0 43 70 72 41 40 00 F7 F0 43 70 72 41 41 01 F7"  ' Man String Down 1
        CmdArray(53) = "F0 43 70 72 41 02 02 F7 F0 43 70 72 41 41 00 F7" ' Man String Down 2
        CmdArray(54) = "F0 43 70 72 41 02 01 F7 F0 43 70 72 41 41 00 F7" ' Man String Down 3
        CmdArray(55) = "F0 43 70 72 41 02 00 F7 F0 43 70 72 41 41 00 F7" ' Man String Down 4

        CmdArray(56) = "F0 43 70 72 41 12 7F F7"   ' String Down  LOAD
        CmdArray(57) = "F0 43 70 72 41 12 20 F7"   '  Up 1 Load
        CmdArray(58) = "F0 43 70 72 41 12 14 F7"   '  Up 2 Load
        CmdArray(59) = "F0 43 70 72 41 12 0C F7"   '  Up 3 Load
        CmdArray(60) = "F0 43 70 72 41 12 08 F7"   '  Up 4 Load
        CmdArray(61) = "F0 43 70 72 41 12 04 F7"   '  Up 5 Load
        CmdArray(62) = "F0 43 70 72 41 12 00 F7"   '  Up 6 Load

        CmdArray(63) = "F0 43 70 72 41 60 01 F7"    ' Rhythm Start
        CmdArray(64) = "F0 43 70 72 41 60 00 F7"    ' Rhythm Start
        CmdArray(65) = "F0 43 70 72 41 61 01 F7"    ' Rhythm Stop
        CmdArray(66) = "F0 43 70 72 41 61 00 F7"    ' Rhythm Stop
        CmdArray(67) = "F0 43 70 72 41 62 01 F7"    ' Rhythm Synch Start
        CmdArray(68) = "F0 43 70 72 41 62 00 F7"    ' Rhythm Synch Start
        CmdArray(69) = "F0 43 70 72 41 63 01 F7"    ' Rhythm Intro 2 (R1 -  Also changes part number?)
        CmdArray(70) = "F0 43 70 72 41 63 00 F7"    ' Off
        CmdArray(71) = "F0 43 70 72 41 64 01 F7"    ' Rhythm Fill 2 (R3)
        CmdArray(72) = "F0 43 70 72 41 64 00 F7"    ' Rhythm Fill 1 (R2)
        CmdArray(73) = "F0 43 70 72 41 65 01 F7"    ' Rhythm Ending  2 (R1 - but not  breaks - first time = ending but loops are ending)
        CmdArray(74) = "F0 43 70 72 41 65 00 F7"    'Rhythm Ending 1 (R2 breaks - first time = break but loops are breaks!)
        CmdArray(75) = "F0 43 70 72 41 66 01 F7"    ' Rhythm  Auto Breaks On (Fill style changes to break in Fill 2)
        CmdArray(76) = "F0 43 70 72 41 66 00 F7"    ' Rhythm  Auto Breaks Off Fill 2 style changes to ending

        CmdArray(77) = "F0 43 70 72 41 31 01 F7"    'Real Time Variation 1  ON
        CmdArray(78) = "F0 43 70 72 41 31 00 F7"    'Real Time Variation 1  OFF
        CmdArray(79) = "F0 43 70 72 41 33 01 F7"    'Real Time Variation 2 ON
        CmdArray(80) = "F0 43 70 72 41 33 00 F7"    'Real Time Variation 2 OFF
        CmdArray(81) = "F0 43 70 72 41 35 02 F7"    'Real Time Variation 3 Level is user controllable ON
        CmdArray(82) = "F0 43 70 72 41 35 00 F7"    'Real Time Variation 3 OFF
        CmdArray(83) = "F0 43 70 72 41 36 02 F7"    'Real Time Variation 4 Level is user controllable On
        CmdArray(84) = "F0 43 70 72 41 36 00 F7"    'Real Time Variation 4 OFF
        CmdArray(85) = "F0 43 70 72 41 30 01 F7"    'Real Time Variation 5 (changes variation level)  ON
        CmdArray(86) = "F0 43 70 72 41 30 00 F7"    'Real Time Variation 5  OFF
        CmdArray(87) = "F0 43 70 72 41 32 01 F7"    'Real Time Variation 6  Chnages the Variation  On
        CmdArray(88) = "F0 43 70 72 41 32 00 F7"    'Real Time Variation 6  Chnages the Variation Off
        CmdArray(89) = "F0 43 70 72 41 35 01 F7"    'Real Time Variation 7  On
        CmdArray(90) = "F0 43 70 72 41 35 00 F7"    'Real Time Variation 7 Off
        CmdArray(91) = "F0 43 70 72 41 36 01 F7"    'Real Time Variation 8  On
        CmdArray(92) = "F0 43 70 72 41 36 00 F7"    'Real Time Variation 8  Off

        CmdArray(93) = "F0 43 70 72 41 09 03 F7"    'SYn OFF
        CmdArray(94) = "F0 43 70 72 41 09 02 F7"    'SYn AUTO
        CmdArray(95) = "F0 43 70 72 41 09 01 F7"    'SYn FINGERED
        CmdArray(96) = "F0 43 70 72 41 09 00 F7"    'SYn Single fingered
        CmdArray(97) = "F0 43 70 72 41 0A 01 F7"    'SYn Bass Rhythm Fix -  Fixed bassk-rhythm accompaniment
        CmdArray(98) = "F0 43 70 72 41 0A 02 F7"    'SYn BASS rhythm independent - basskdrum-rhythm independent
        CmdArray(99) = "F0 43 70 72 41 19 7F F7"    'Main Vol Up on
        CmdArray(100) = "F0 43 70 72 41 19 20 F7"   'Men VU Up OFF
        CmdArray(101) = "F0 43 70 72 41 19 14 F7"   'Men VU UP 1
        CmdArray(102) = "F0 43 70 72 41 19 0C F7"   'Men VU UP 2
        CmdArray(103) = "F0 43 70 72 41 19 08 F7"   'Men VU UP 3
        CmdArray(104) = "F0 43 70 72 41 19 04 F7"   'Men VU UP 4
        CmdArray(105) = "F0 43 70 72 41 19 00 F7"   'Men VU  STRING UP
        CmdArray(106) = "F0 43 70 72 41 07 03 F7"   'Main Vol DOWN On
        CmdArray(107) = "F0 43 70 72 41 07 02 F7"   'MAin Vol DOWN OFF
        CmdArray(108) = "F0 43 70 72 41 07 01 F7"   'Main Vol DOWN 1
        CmdArray(109) = "F0 43 70 72 41 07 00 F7"   'Main Vol Down  string down
        CmdArray(110) = "F0 43 70 72 41 17 7F F7"   'Users string

        CmdArray(111) = "F0 43 70 72 41 17 20 F7"   'Users Up On
        CmdArray(112) = "F0 43 70 72 41 17 14 F7"   'Users   1 up 
        CmdArray(113) = "F0 43 70 72 41 17 0C F7"   'Users Up 2
        CmdArray(114) = "F0 43 70 72 41 17 08 F7"   'Users 3
        CmdArray(115) = "F0 43 70 72 41 17 04 F7"   'Users 4
        CmdArray(116) = "F0 43 70 72 41 17 00 F7"   'string down
        CmdArray(117) = "F0 43 70 72 41 08 01 F7"   ' REGIST MEM BANK UP on
        CmdArray(118) = "F0 43 70 72 41 08 00 F7"   ' regist mem up off
        CmdArray(119) = "F0 43 70 72 41 18 7F F7"   'Pitch required string name
        CmdArray(120) = "F0 43 70 72 41 18 20 F7"   ' Users Up On
        CmdArray(121) = "F0 43 70 72 41 18 14 F7"   ' Users Up 1
        CmdArray(122) = "F0 43 70 72 41 18 0C F7"   ' Users Up 2
        CmdArray(123) = "F0 43 70 72 41 18 08 F7"   ' Users Up 3
        CmdArray(124) = "F0 43 70 72 41 18 04 F7"   ' Users Up 4
        CmdArray(125) = "F0 43 70 72 41 18 00 F7"   ' Users Up 5
        CmdArray(126) = "F0 43 70 72 41 05 01 F7"   'REGIST MEM BANK DOWN on 
        CmdArray(127) = "F0 43 70 72 41 05 00 F7"   'Regist MEM BANK DOWN OFF
        CmdArray(128) = "F0 43 70 72 41 05 01 F7"   'Regist Mem     On
        CmdArray(129) = "F0 43 70 72 41 05 00 F7"   'Regist Mem off
        CmdArray(130) = "F0 43 70 72 41 15 7F F7"   'Pitch Required Mem
        CmdArray(131) = "F0 43 70 72 41 15 20 F7"   'Pitch required UP on 
        CmdArray(132) = "F0 43 70 72 41 15 14 F7"   'Pitch required UP 1
        CmdArray(133) = "F0 43 70 72 41 15 0C F7"   'Pitch required UP 2
        CmdArray(134) = "F0 43 70 72 41 15 08 F7"   'string up
        CmdArray(135) = "F0 43 70 72 41 15 04 F7"   'Pitch req up 4
        CmdArray(136) = "F0 43 70 72 41 15 00 F7"   'Pitch req up string up = pitch up loop

        CmdArray(137) = "F0 43 70 72 41 06 01 F7"   'Pitch required DOWN on
        CmdArray(138) = "F0 43 70 72 41 06 00 F7"   'Pitch required DOWN OFF
        CmdArray(139) = "F0 43 70 72 41 06 01 F7"   'Pitch required 1
        CmdArray(140) = "F0 43 70 72 41 06 00 F7"   'Pitch req 2

        CmdArray(141) = "F0 43 70 72 41 16 7F F7"   'Pitch req string up load required
        CmdArray(142) = "F0 43 70 72 41 16 20 F7"   'Pitch required UP on 
        CmdArray(143) = "F0 43 70 72 41 16 14 F7"   'Pitch required UP 1
        CmdArray(144) = "F0 43 70 72 41 16 0C F7"   'Pitch required UP 2
        CmdArray(145) = "F0 43 70 72 41 16 08 F7"   'string up
        CmdArray(146) = "F0 43 70 72 41 16 04 F7"   'Pitch req up 4
        CmdArray(147) = "F0 43 70 72 41 16 00 F7"   'string up


        CmdArray(148) = "F0 43 70 72 41 20 0C F7"   'STP REGisty bank down on
        CmdArray(149) = "F0 43 70 72 41 20 0A F7"   'STP REGisty bank down off
        CmdArray(150) = "F0 43 70 72 41 20 08 F7"   'STP REGisty bank down 1
        CmdArray(151) = "F0 43 70 72 41 20 06 F7"   'STP REG bank down 2
        CmdArray(152) = "F0 43 70 72 41 20 04 F7"   'STP REG bank down 3
        CmdArray(153) = "F0 43 70 72 41 20 02 F7"   'STP REG bank down 4
        CmdArray(154) = "F0 43 70 72 41 20 00 F7"   'STP REG bank down off

        CmdArray(155) = "F0 43 70 72 41 5B 01 F7"    'Detailed Settings start - unit name = display name of HS
        CmdArray(156) = "F0 43 70 72 41 5B 00 F7"    'Detailed Settings end
        CmdArray(157) = "F0 43 70 72 41 5C 01 F7"    'Detailed Settings start - unit name = display name of HS
        CmdArray(158) = "F0 43 70 72 41 5C 00 F7"    'Detailed settings end
        CmdArray(159) = "F0 43 70 72 41 0B 00 F7"    'Keyboard Range start - unit name = display name of HS
        CmdArray(160) = "F0 43 70 72 41 0B 01 F7"    'Kbd Range 1
        CmdArray(161) = "F0 43 70 72 41 0B 02 F7"    'Kbd Range 2
        CmdArray(162) = "F0 43 70 72 41 0B 03 F7"    'Kbd Range 3
        CmdArray(163) = "F0 43 70 72 41 0B 04 F7"    'Kbd Range 4
        CmdArray(164) = "F0 43 70 72 41 0B 05 F7"    'Kbd Range 5
        CmdArray(165) = "F0 43 70 72 41 0B 06 F7"    'Kbd Range 6
        CmdArray(166) = "F0 43 70 72 41 0B 07 F7"    'Kbd Range 7
        CmdArray(167) = "F0 43 70 72 41 0B 08 F7"    'Kbd Range 8
        CmdArray(168) = "F0 43 70 72 41 0B 09 F7"    'Kbd Range 9
        CmdArray(169) = "F0 43 70 72 41 0B 0A F7"    'Kbd Range A
        CmdArray(170) = "F0 43 70 72 41 0B 0B F7"    'Kbd Range B
        CmdArray(171) = "F0 43 70 72 41 0B 0C F7"    'Kbd Range C
        CmdArray(172) = "F0 43 70 72 41 0B 0D F7"    'Kbd Range D
        CmdArray(173) = "F0 43 70 72 41 0C 01 F7"    'Kbd Range Sustain On  unit name = display name of HS
        CmdArray(174) = "F0 43 70 72 41 0C 02 F7"    'Kbd Range Sustain Off
        CmdArray(175) = "F0 43 70 72 41 21 0C F7"    'REG BOOK DOWN ON unit name = display name of HS
        CmdArray(176) = "F0 43 70 72 41 21 0A F7"    'REG BOOK DOWN 1
        CmdArray(177) = "F0 43 70 72 41 21 08 F7"    'REG BOOK DOWN 2
        CmdArray(178) = "F0 43 70 72 41 21 06 F7"    'REG BOOK DOWN 3
        CmdArray(179) = "F0 43 70 72 41 21 04 F7"    'REG BOOk DOWN 4 = REG BANK DOWN COMMAND
        CmdArray(180) = "F0 43 70 72 41 21 02 F7"    'REG BOOk DOWN 5
        CmdArray(181) = "F0 43 70 72 41 21 00 F7"    'REg Book STRING DOWN
        CmdArray(182) = "F0 43 70 72 41 1A 7F F7"    'STring load REG BANK DOWN
        CmdArray(183) = "F0 43 70 72 41 1A 20 F7"    '  REG BANK DOWN 1 LOAD
        CmdArray(184) = "F0 43 70 72 41 1A 14 F7"    '  REG BANK DOWN 2 LOAD
        CmdArray(185) = "F0 43 70 72 41 1A 0C F7"    '  REG BANK DOWN 3
        CmdArray(186) = "F0 43 70 72 41 1A 08 F7"    '  REG BANK DOWN 4
        CmdArray(187) = "F0 43 70 72 41 1A 04 F7"    '  REG BANK DOWN 5
        CmdArray(188) = "F0 43 70 72 41 1A 00 F7"    '  REG BANK DOWN 6

        CmdArray(189) = "F0 43 70 70 40 4B 7F F7"    '    DUAL
        CmdArray(190) = "F0 43 70 70 40 4B 00 F7"    '    DUAL REGISTER OFF
        ' FA and FC are the MIDI real-time Start and Stop status bytes, here followed by two 00
        ' bytes.
        CmdArray(191) = "FA 00 00"                  ' start transfer of HS8 data to DAW
        CmdArray(192) = "FC 00 00"                  ' stop transfer of HS8 data to DAW
        CmdArray(193) = "F0 43 70 70 40 48 7F F7"    '     SPLIT ON
        CmdArray(194) = "F0 43 70 70 40 48 00 F7"    '     SPLIT OFF
        CmdArray(195) = "F0 43 70 70 40 49 7F F7"    '    TUNE 1 NOTE
        CmdArray(196) = "F0 43 70 70 40 49 00 F7"    '     TUNE 1 NOTE
        CmdArray(197) = "F0 43 70 70 40 4C 7F F7"    '     TOUCH ON
        CmdArray(198) = "F0 43 70 70 40 4C 00 F7"    '    TOUCH OFF

        CmdArray(199) = "F0 43 70 72 41 59 01 F7"    'DBL filter - solo on
        CmdArray(200) = "F0 43 70 72 41 59 00 F7"    'DBL Filter off
        CmdArray(201) = "F0 43 70 72 41 5A 01 F7"    'dbl filter wah on
        CmdArray(202) = "F0 43 70 72 41 5A 00 F7"    ' wah filter off

        CmdArray(203) = "F0 43 70 72 41 43 01 F7"    'string up  and down normal freq time
        CmdArray(204) = "F0 43 70 72 41 43 02 F7"    'string up and down fast freq time
        CmdArray(205) = "F0 43 70 72 41 43 00 F7"    'string up and down 
        CmdArray(206) = "F0 43 70 72 41 43 02 F7"    '1 up

        CmdArray(207) = "F0 43 70 72 41 44 01 F7"    'loop up cmd 
        CmdArray(208) = "F0 43 70 72 41 44 00 F7"    'loop up completes the loop
        CmdArray(209) = "F0 43 70 72 41 45 01 F7"    ' loop down cmd
        CmdArray(210) = "F0 43 70 72 41 45 00 F7"    'loop down completes the loop

        CmdArray(211) = "F0 43 70 72 41 40 01 F7"    'REC START loops up until the select button is pressed
        CmdArray(212) = "F0 43 70 72 41 40 00 F7"    ' REC start loops down until the select button is pressed - also stops loop in song 
        CmdArray(213) = "F0 43 70 72 41 41 01 F7"    ' rec end
        CmdArray(214) = "F0 43 70 72 41 41 00 F7"    'rec end

        CmdArray(215) = "F0 43 70 72 41 42 01 F7"    ' user play - loop up
        CmdArray(216) = "F0 43 70 72 41 42 00 F7"    ' user play - completes the loop 
        CmdArray(217) = "F0 43 70 72 41 46 01 F7"    ' user play start
        CmdArray(218) = "F0 43 70 72 41 46 00 F7"    'user play start

        CmdArray(219) = "F0 43 70 72 41 47 01 F7"    'user play stop    
        CmdArray(220) = "F0 43 70 72 41 47 00 F7"    ' user play stop

        CmdArray(221) = "F0 43 70 72 41 49 01 F7"    ' user rec step - loop up for overdub
        CmdArray(222) = "F0 43 70 72 41 49 00 F7"    ' user rec Step - completes the loop
        CmdArray(223) = "F0 43 70 72 41 4A 01 F7"    ' user play step  loop up on/off
        CmdArray(224) = "F0 43 70 72 41 4A 00 F7"    ' user play step  loop up completes the loop 

        CmdArray(225) = "F0 43 70 72 41 48 01 F7"    ' UP USER rec on
        CmdArray(226) = "F0 43 70 72 41 48 00 F7"    ' UP USER rec OFF
        CmdArray(227) = "F0 43 70 72 41 4B 01 F7"    ' UP USER PLAY ON
        CmdArray(228) = "F0 43 70 72 41 4B 00 F7"    ' UP USER PLAY OFF

        CmdArray(229) = "F0 43 70 70 40 45 7F F7 F0 43 70 70 40 45 00 F7"     ' Down and Up Loop User Cmd - stops the loop in the Rec and playback modes
        CmdArray(230) = "F0 43 70 70 40 47 7F F7 F0 43 70 70 40 47 00 F7"     ' Up and down Loop User Cmd - stops the loop in the Rec and playback modes

        CmdArray(231) = "F0 43 70 72 41 56 01 F7"   'Rhythm Part 1
        CmdArray(232) = "F0 43 70 72 41 56 00 F7"   'Rhythm Part 1
        CmdArray(233) = "F0 43 70 72 41 57 01 F7"   'Rhythm Part 2
        CmdArray(234) = "F0 43 70 72 41 57 00 F7"   'Rhythm Part 2
        CmdArray(235) = "F0 43 70 72 41 58 01 F7"   'Rhythm Part 3
        CmdArray(236) = "F0 43 70 72 41 58 00 F7"   'Rhythm Part 3
        CmdArray(237) = "F0 43 70 72 41 59 01 F7"   'Rhythm Part 4
        CmdArray(238) = "F0 43 70 72 41 59 00 F7"   'Rhythm Part 4
        CmdArray(239) = "F0 43 70 72 41 5A 01 F7"   'Rhythm Part 5
        CmdArray(240) = "F0 43 70 72 41 5A 00 F7"   'Rhythm Part 5
        Get_Music_Button_Send_Cmd_Str = CmdArray(i)
    End Function '-------------------Bulk Dump Functions--------------------------------
    ''' <summary>
    ''' Bulk-dump request table. Indexes 0 to 9 are filled; 10 to 20 hold Nothing.
    ''' </summary>
    Function Get_Bulk_dump_Send_Cmd_Str(ByRef i As Integer) As String
        Dim SendArray(20) As String

        SendArray(0) = "F0 43 70 70 10 F7"  '07/07/2015 From Midi Service tool.
        SendArray(1) = "F0 43 70 70 11 F7"  '07/07/2015 From Midi Service tool.
        SendArray(2) = "F0 43 70 70 12 F7"  '07/07/2015 From Midi Service tool.
        SendArray(3) = "F0 43 70 70 13 F7"  '07/07/2015 From Midi Service tool.
        SendArray(4) = "F0 43 70 70 14 F7"  '07/07/2015 From Midi Service tool.
        SendArray(5) = "F0 43 70 70 15 F7"  '07/07/2015 From Midi Service tool.
        SendArray(6) = "F0 43 70 70 16 F7"  '07/07/2015 From Midi Service tool.
        SendArray(7) = "F0 43 70 70 30 F7"  '07/07/2015 From Midi Service tool.

        ' Entries 8 and 9 match receive entries 17 and 18.
        SendArray(8) = "F0 43 73 01 02 F7"   '07/07/2015  Set HS8 Play mode to use next single byte command - Control change #1' command
        SendArray(9) = "F0 43 73 01 03 F7"   ' goes back to reg book up

        '---------------SEND-------------------------------------
        Get_Bulk_dump_Send_Cmd_Str = SendArray(i)
    End Function
    ''' <summary>
    ''' Receive-side command table. Indexes 0 to 18 are filled; 19 and 20 hold Nothing.
    ''' </summary>
    Function Get_Bulk_dump_Rec_Cmd_Str(ByRef i As Integer) As String
        Dim RecArray(20) As String   ' Receive command strings

        RecArray(0) = "F0 43 70 70 20 F7"       '------07/07/2015 Added back in - Change Reg Book Down (Up) I.E. prevent Up being generated when user presses up -----------
        RecArray(1) = "F0 43 70 70 21 F7"       '07/07/2015 Note 'Start' button is 20, End is 21
        RecArray(2) = "F0 43 70 70 22 F7"       '07/07/2015  Start button is 22 End is 23  - Right Hand ON  for rec - now half speed rec. to Bulk
        RecArray(3) = "F0 43 70 70 23 F7"     ' Right Hand Off for rec - button off = rec button off for playback of data
        RecArray(4) = "F0 43 70 70 24 F7"     '07/07/2015  Start is 25 - left hand on
        RecArray(5) = "F0 43 70 70 25 F7"       '  Left hand off
        RecArray(6) = "F0 43 70 70 26 F7"       '07/07/2015 To 27 - Song to Off- for reg data recording
        RecArray(7) = "F0 43 70 70 70 01 F7"    '07/07/2015  30 (Idle) to 70 01  - Recognise button press associated with function once 70 01 recognised 

        RecArray(8) = "F0 43 70 70 70 02 F7"    '07/07/2015   Sets unit send back to  F0 43 70 70 30 F7 when it sends a command back to a DAW - re-arms  button
        RecArray(9) = "F0 43 70 70 70 03 F7"   '07/07/2015  Idle stt for song lp record


        RecArray(10) = "F0 43 70 70 70 04 F7"   '07/07/2015 Set up here for LP rec start 

        RecArray(11) =  "F0 43 70 70 70 05 F7"   '07/07/2015  Pass firts rec loop up of song going - first sets song to no data

        RecArray(12) = "F0 43 70 70 70 06 F7"   '07/07/2015  pass =1 both playback and rec commands on track buttons play 1 2 and rec go live
        RecArray(13) = "F0 43 70 70 70 07 F7"  '07/07/2015 Pass rec and play enabled commands stop the presses of track buttons

        RecArray(14) = "F0 43 70 70 70 08 F7"  '07/07/2015  This identifies that a song event has ended

        RecArray(15) = "F0 43 70 70 70 09 F7"  ' Sends 05 01 for every first loop up go until gets to first and only down loop.
        ' This entry has one byte fewer after F0 43 70 70 than entries 7 to 15.
        RecArray(16) = "F0 43 70 70 02 F7" '07/07/2015 NOTE  30 gets a 80 20 command generated by the device eventually.  Set cmd count back to 2 when cmd 70 02 identifyed as any function - this happens at the end of all rec. commands.
        RecArray(17) = "F0 43 73 01 02 F7"
        RecArray(18) = "F0 43 73 01 03 F7"

        Get_Bulk_dump_Rec_Cmd_Str = RecArray(i)
    End Function
    Private Sub Btn_Clear_Short_Msgs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Btn_Clear_Short_Msgs.Click
        ' Clear CC Cmds
        Txt_Short_Midi_Msgs.Clear()
    End Sub
    Private Sub Btn_Clear_Long_Msgs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Btn_Clear_Long_Msgs.Click
        ' Clear Longs Cmds
        Txt_Long_Midi_Msgs.Clear()
        ' ReDim leaves a single zero element, not an empty array.
        ReDim EVT_Array(0)   ' Clear Active File
        Lbl_Data_Msg_Size.Text = "0"
    End Sub

    Private Sub Btn_Clear_Data_Msgs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Btn_Clear_Data_Msgs.Click
        ' Clear Data
        Txt_Midi_Data_Msgs.Clear()
        ' The array keeps one placeholder element, so the size label shows Length - 1, which is 0
        ' here.
        ReDim RegistrationArray(0)
        Lbl_Data_Msg_Size.Text = CStr(RegistrationArray.Length - 1)
    End Sub

    ''' <summary>
    ''' Returns the chosen path, or an empty string when the user cancels.
    ''' </summary>
    Function FileNameToOpen() As String       '' This will return the name of the file 
        '                                      to open for loop file
        Dim Fname As String = ""
        Try
            CommonDialog1Open.CheckFileExists = True
            CommonDialog1Open.Title = "Select a MIDI file"
            If CommonDialog1Open.ShowDialog = DialogResult.Cancel Then Return Fname
            Fname = CommonDialog1Open.FileName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return Fname
    End Function
    ''' <summary>
    ''' The ShowDialog result is ignored; a cancel returns FileName, which is empty.
    ''' </summary>
    Function SaveToFileName() As String  ' This will return the name of the file 
        '                                    to save for loop file
        Dim Fname As String = ""
        Try
            'MIDI Data Array to be saved its name assigned by user
            Dim SaveFileDialog1 As New SaveFileDialog
            ' The filter's first entry, *.evt, is the one selected by default.
            SaveFileDialog1.Filter = "Event file|*.evt|Reg Files|*.R00|All Files|*.*"
            SaveFileDialog1.Title = "Save a File"
            SaveFileDialog1.ShowDialog()
            Fname = SaveFileDialog1.FileName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return Fname
    End Function


    ''' <summary>
    ''' Returns the whole file as bytes and also stores them in DataArray.
    ''' </summary>
    Private Function ReadFile(ByRef FileName As String) As Byte()
        ' Read data from a file into DataArray()
        Try
            ' FileMode.Open throws if the file does not exist.
            Dim F As New System.IO.FileStream(FileName, System.IO.FileMode.Open)
            Dim Reader As New System.IO.BinaryReader(F)
            F.Position = 0

            ' CInt overflows for files larger than Integer.MaxValue bytes, which lands in the
            ' Catch.
            DataArray = Reader.ReadBytes(CInt(F.Length))

            Reader.Close()
            F.Dispose()

        Catch ex As Exception
            ' On failure the result is one zero byte, while an empty file gives a zero-length
            ' array, so the two cases can be told apart by Length.
            ReDim DataArray(0) 'Clear DataArray for re-use  error
            MsgBox(ex.Message)  ' Error on null file value 
        End Try
        Return DataArray
    End Function

    ''' <summary>
    ''' Writes Buffer_In as text, replacing any existing file.
    ''' </summary>
    Private Sub WriteFile(ByRef FileName As String, ByVal Buffer_In As String)
        'Sub to write data to a file
        Try
            ' File number 1 is fixed, so this fails if number 1 is already open elsewhere in the
            ' program.
            FileOpen(1, FileName, OpenMode.Output)
            ' Print adds no line ending after the text.
            Print(1, Buffer_In)
            FileClose(1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Dim Answer As Integer
        Answer = MessageBox.Show("Want to close?", "Closing Application", MessageBoxButtons.YesNo)
        ' Answering No cancels the exit.
        If Answer = DialogResult.No Then Exit Sub
        Btn_Playlist.BackColor = Color.NavajoWhite
        Btn_Play_EVT_File.BackColor = Color.NavajoWhite
        Btn_Load_R00_and_Event.BackColor = Color.NavajoWhite
        ' = binds tighter than Or, so this reads as MidiOpenIn Or (MidiOpenOut = True).
        If MidiOpenIn Or MidiOpenOut = True Then
            All_Notes_Off()
            CloseMidiPort()
            ' The counter must be zeroed here or the wait below could end at once.
            TimeOut = 0 ' RESET for use in timing events
            ' TimeOut is not changed in this loop; it only ends when code run from DoEvents raises
            ' TimeOut to 30, giving the port time to close before the form does.
            While (TimeOut < 30)
                Application.DoEvents()
            End While
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Requests a full data dump, asks for a file name, waits for the closing F7 byte, then writes
    ''' the received bytes unchanged.
    ''' </summary>
    Private Sub Btn_Save_Registration_File_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Btn_Save_R00_All_Ram.Click

        Dim FileStreamSave As FileStream
        Dim FileNm As String = ""
        Dim SaveFileDialog1 As New SaveFileDialog
        Dim HexCmdReqAllData As String
        Try
            ' Resetting to one zero element makes the last byte 0, not F7, so the wait loop below
            ' cannot end before new data arrives.
            ReDim RegistrationArray(0)
            Lbl_Data_Msg_Size.Text = CStr(RegistrationArray.Length - 1)

            ' Same bytes as SendArray(0).
            HexCmdReqAllData = "F0 43 70 70 10 F7"  ' All Data Request Command
            ' The request goes out before the save dialog opens, so the device can already be
            ' sending while the user picks a name.
            Send_Long_Midi_Msg(HexCmdReqAllData)
            SaveFileDialog1.Filter = "Reg Files|*.R00|All Files|*.*"
            SaveFileDialog1.Title = "Save a File"
            SaveFileDialog1.ShowDialog()
            ' A cancelled dialog leaves FileNm empty; the FileStream constructor then throws and
            ' the second Catch reports it as no file name.
            FileNm = SaveFileDialog1.FileName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            Lbl_Prompts.Visible = True
            Lbl_Prompts.Text = "Downloading ALL DATA - Please wait"
            ' This loop ends once the last element of RegistrationArray is F7, which this method
            ' never writes. It therefore depends on code run during DoEvents to fill the array
            ' with the dump. If no F7 arrives, it ends once TimeOut reaches 500, as the other
            ' downloads do, and the checks below report that nothing was saved.
            TimeOut = 0
            Do Until RegistrationArray(RegistrationArray.Length - 1) = &HF7 Or TimeOut >= 500
                Application.DoEvents() ' Continue to look for end EOF of transmittion - F7
            Loop
            Lbl_Prompts.Visible = False
            ' Unless the wait timed out, the last byte is F7, so this first branch is the one
            ' normally taken.
            If RegistrationArray.Length <> 0 And RegistrationArray(RegistrationArray.Length - 1) = &HF7 Then
                FileStreamSave = New FileStream(FileNm, System.IO.FileMode.Create)
                FileStreamSave.Write(RegistrationArray, 0, RegistrationArray.Length)
                FileStreamSave.Close()
                MsgBox(" File saved OK")
            ElseIf RegistrationArray.Length = 0 Then
                MsgBox(" File NOT SAVED as nothing to save to file")
            ElseIf RegistrationArray(RegistrationArray.Length - 1) <> &HF7 Then
                MsgBox(" File NOT SAVED as file didn't end with Hex F7")
            End If
        Catch ex As Exception
            MsgBox("No File Name or No Data to save " & vbNewLine & ex.Message)
        End Try
    End Sub
End Class
