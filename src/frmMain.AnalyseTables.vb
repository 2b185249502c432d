Imports Band_in_a_Box_Controller
Imports System.Runtime.InteropServices
Imports System.ComponentModel.Design

Partial Class frmMain
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' The string is handed unchanged to MidiInOut.MidiSendShort, and ByRef is not used to change
    ''' it. The checkbox is read on every call, so switching fast analysis on or off takes effect
    ''' from the next message onward.
    ''' </summary>
    Sub Play_Midi_Data_yes_no(ByRef Cmd_String As String)
        ' With fast analysis checked the message is dropped, not queued, and the caller gets no
        ' sign that it was skipped.
        If Me.CheckBox_Analyse_Fast.Checked = False Then
            MidiInOut.MidiSendShort(Cmd_String)
        End If
    End Sub


    ''' <summary>
    ''' Appends one line to Analyse_Array.
    ''' </summary>
    Public Sub Add_Analyse_Line(ByVal [text] As String)

        ' A count of zero starts a fresh one-element array and drops whatever Analyse_Array held.
        ' Setting AryTextNumber back to 0 is therefore what clears the collected lines.
        If AryTextNumber = 0 Then
            ' ReDim without Preserve allocates a new array whose only slot is 0, so the text goes
            ' to index 0 and the count becomes 1. Count 1 now equals Length 1, which is the state
            ' the Else branch expects on the next call.
            ReDim Analyse_Array(0)
            Analyse_Array(AryTextNumber) = [text]
            AryTextNumber = AryTextNumber + 1
        Else
            ' ReDim takes the new upper bound, so passing the current Length grows the array by
            ' exactly one slot. For example, Length 3 becomes indices 0..3 and the text lands at
            ' index 3. This lines up only while AryTextNumber equals Analyse_Array.Length.
            ReDim Preserve Analyse_Array(Analyse_Array.Length + 0)
            Analyse_Array(AryTextNumber) = [text]
            ' The count and Length rise together on each call, so they stay equal. For example, a
            ' second call grows Length 1 to 2, writes index 1 and sets the count to 2; a third
            ' call writes index 2 and leaves both at 3.
            AryTextNumber = AryTextNumber + 1
        End If
    End Sub


    ''' <summary>
    ''' Returns the action text for a received message, found by the message's position in the table
    ''' below.
    ''' </summary>
    Public Function Get_Button_Pressed(ByRef [STR] As String) As String

        '#############################################
        '### Command String selected is returned   ###
        '### from this function to the caller      ###
        '#############################################

        Dim strArray(300) As String
        ' strHex has two jobs. The loop copies each table entry into it, and on a match it is
        ' overwritten with the action text. Its starting "" is replaced on the first pass, so ""
        ' is never what the function returns.
        Dim strHex As String = ""

        ' Each slot's index is the key into Buttons_Related_Msgs, so the number in each
        ' assignment, not the order of the lines, decides which action a message yields. For
        ' example, a received "F0 43 70 72 41 1B 20 F7" equals slot 1 and returns
        ' Buttons_Related_Msgs(1).
        strArray(0) = "F0 43 70 72 41 1B 7F F7"
        strArray(1) = "F0 43 70 72 41 1B 20 F7"
        strArray(2) = "F0 43 70 72 41 1B 14 F7"
        strArray(3) = "F0 43 70 72 41 1B 0C F7"
        strArray(4) = "F0 43 70 72 41 1B 08 F7"
        strArray(5) = "F0 43 70 72 41 1B 04 F7"
        strArray(6) = "F0 43 70 72 41 1B 00 F7"
        ' Many rows from here come in pairs that differ only in the seventh byte, 00 and 01. Each
        ' value of a pair has its own slot, so it maps to its own action text.
        strArray(7) = "F0 43 70 72 41 52 00 F7"
        strArray(8) = "F0 43 70 72 41 52 01 F7"
        strArray(9) = "F0 43 70 72 41 51 00 F7"
        strArray(10) = "F0 43 70 72 41 51 01 F7"
        strArray(11) = "F0 43 70 72 41 50 00 F7"
        strArray(12) = "F0 43 70 72 41 50 01 F7"
        strArray(13) = "F0 43 70 72 41 53 00 F7"
        strArray(14) = "F0 43 70 72 41 53 01 F7"
        strArray(15) = "F0 43 70 72 41 55 00 F7"
        strArray(16) = "F0 43 70 72 41 55 01 F7"
        strArray(17) = "F0 43 70 72 41 54 00 F7"
        strArray(18) = "F0 43 70 72 41 54 01 F7"

        ' Groups of four like this one step the seventh byte down from 03 to 00, with one slot for
        ' each value.
        strArray(19) = "F0 43 70 72 41 01 03 F7"
        strArray(20) = "F0 43 70 72 41 01 02 F7"
        strArray(21) = "F0 43 70 72 41 01 01 F7"
        strArray(22) = "F0 43 70 72 41 01 00 F7"

        ' Each group of seven uses the same seventh-byte series as slots 0 to 6 (7F, 20, 14, 0C,
        ' 08, 04, 00) with a different sixth byte. Slot 23 + k therefore ends in the same seventh
        ' byte as slot k.
        strArray(23) = "F0 43 70 72 41 11 7F F7"
        strArray(24) = "F0 43 70 72 41 11 20 F7"
        strArray(25) = "F0 43 70 72 41 11 14 F7"
        strArray(26) = "F0 43 70 72 41 11 0C F7"
        strArray(27) = "F0 43 70 72 41 11 08 F7"
        strArray(28) = "F0 43 70 72 41 11 04 F7"
        strArray(29) = "F0 43 70 72 41 11 00 F7"

        strArray(30) = "F0 43 70 72 41 03 03 F7"
        strArray(31) = "F0 43 70 72 41 40 00 F7"

        strArray(32) = "F0 43 70 72 41 42 01 F7"
        ' In this run slot 39 holds the same text as slot 32, and slot 36 the same as slot 34.
        ' Only the actions at 32 and 34 can be returned for those two messages.
        strArray(33) = "F0 43 70 72 41 03 02 F7"
        strArray(34) = "F0 43 70 72 41 42 00 F7"
        strArray(35) = "F0 43 70 72 41 03 01 F7"
        strArray(36) = "F0 43 70 72 41 42 00 F7"
        strArray(37) = "F0 43 70 72 41 03 00 F7"
        strArray(38) = "F0 43 70 72 41 40 00 F7"
        strArray(39) = "F0 43 70 72 41 42 01 F7"

        strArray(40) = "F0 43 70 72 41 13 7F F7"
        strArray(41) = "F0 43 70 72 41 13 20 F7"
        strArray(42) = "F0 43 70 72 41 13 14 F7"
        strArray(43) = "F0 43 70 72 41 13 0C F7"
        strArray(44) = "F0 43 70 72 41 13 08 F7"
        strArray(45) = "F0 43 70 72 41 13 04 F7"
        strArray(46) = "F0 43 70 72 41 13 00 F7"

        strArray(47) = "F0 43 70 72 41 00 03 F7"
        strArray(48) = "F0 43 70 72 41 00 02 F7"
        strArray(49) = "F0 43 70 72 41 00 01 F7"
        strArray(50) = "F0 43 70 72 41 00 00 F7"

        strArray(51) = "F0 43 70 72 41 10 7F F7"
        strArray(52) = "F0 43 70 72 41 10 20 F7"
        strArray(53) = "F0 43 70 72 41 10 14 F7"
        strArray(54) = "F0 43 70 72 41 10 0C F7"
        strArray(55) = "F0 43 70 72 41 10 08 F7"
        strArray(56) = "F0 43 70 72 41 10 04 F7"
        strArray(57) = "F0 43 70 72 41 10 00 F7"

        strArray(58) = "F0 43 70 72 41 02 03 F7"
        strArray(59) = "F0 43 70 72 41 40 00 F7"

        strArray(60) = "F0 43 70 72 41 41 01 F7"
        strArray(61) = "F0 43 70 72 41 02 02 F7"
        ' Slots 64 and 66 hold the same text as slot 62, so for that message only the action at 62
        ' is reachable.
        strArray(62) = "F0 43 70 72 41 41 00 F7"
        strArray(63) = "F0 43 70 72 41 02 01 F7"
        strArray(64) = "F0 43 70 72 41 41 00 F7"
        strArray(65) = "F0 43 70 72 41 02 00 F7"
        strArray(66) = "F0 43 70 72 41 41 00 F7"

        strArray(67) = "F0 43 70 72 41 12 7F F7"
        strArray(68) = "F0 43 70 72 41 12 20 F7"
        strArray(69) = "F0 43 70 72 41 12 14 F7"
        strArray(70) = "F0 43 70 72 41 12 0C F7"
        strArray(71) = "F0 43 70 72 41 12 08 F7"
        strArray(72) = "F0 43 70 72 41 12 04 F7"
        strArray(73) = "F0 43 70 72 41 12 00 F7"

        strArray(74) = "F0 43 70 72 41 60 01 F7"
        strArray(75) = "F0 43 70 72 41 60 00 F7"
        strArray(76) = "F0 43 70 72 41 61 01 F7"
        strArray(77) = "F0 43 70 72 41 61 00 F7"
        strArray(78) = "F0 43 70 72 41 62 01 F7"
        strArray(79) = "F0 43 70 72 41 62 00 F7"
        strArray(80) = "F0 43 70 72 41 63 01 F7"
        strArray(81) = "F0 43 70 72 41 63 00 F7"
        strArray(82) = "F0 43 70 72 41 64 01 F7"
        strArray(83) = "F0 43 70 72 41 64 00 F7"
        strArray(84) = "F0 43 70 72 41 65 01 F7"
        strArray(85) = "F0 43 70 72 41 65 00 F7"
        strArray(86) = "F0 43 70 72 41 66 01 F7"
        strArray(87) = "F0 43 70 72 41 66 00 F7"

        ' Slot 100 repeats slot 93 and slot 103 repeats slot 95. A message in either form
        ' therefore always yields the action at 93 or 95.
        strArray(88) = "F0 43 70 72 41 31 01 F7"
        strArray(89) = "F0 43 70 72 41 31 00 F7"
        strArray(90) = "F0 43 70 72 41 33 01 F7"
        strArray(91) = "F0 43 70 72 41 33 00 F7"
        strArray(92) = "F0 43 70 72 41 35 02 F7"
        strArray(93) = "F0 43 70 72 41 35 01 F7"
        strArray(94) = "F0 43 70 72 41 36 02 F7"
        strArray(95) = "F0 43 70 72 41 36 00 F7"
        strArray(96) = "F0 43 70 72 41 30 01 F7"
        strArray(97) = "F0 43 70 72 41 30 00 F7"
        strArray(98) = "F0 43 70 72 41 32 01 F7"
        strArray(99) = "F0 43 70 72 41 32 00 F7"
        strArray(100) = "F0 43 70 72 41 35 01 F7"
        strArray(101) = "F0 43 70 72 41 35 00 F7"
        strArray(102) = "F0 43 70 72 41 36 01 F7"
        strArray(103) = "F0 43 70 72 41 36 00 F7"

        strArray(104) = "F0 43 70 72 41 09 03 F7"
        strArray(105) = "F0 43 70 72 41 09 02 F7"
        strArray(106) = "F0 43 70 72 41 09 01 F7"
        strArray(107) = "F0 43 70 72 41 09 00 F7"
        strArray(108) = "F0 43 70 72 41 0A 01 F7"
        strArray(109) = "F0 43 70 72 41 0A 02 F7"

        strArray(110) = "F0 43 70 72 41 19 7F F7"
        strArray(111) = "F0 43 70 72 41 19 20 F7"
        strArray(112) = "F0 43 70 72 41 19 14 F7"
        strArray(113) = "F0 43 70 72 41 19 0C F7"
        strArray(114) = "F0 43 70 72 41 19 08 F7"
        strArray(115) = "F0 43 70 72 41 19 04 F7"
        strArray(116) = "F0 43 70 72 41 19 00 F7"

        strArray(117) = "F0 43 70 72 41 07 03 F7"
        strArray(118) = "F0 43 70 72 41 07 02 F7"
        strArray(119) = "F0 43 70 72 41 07 01 F7"
        strArray(120) = "F0 43 70 72 41 07 00 F7"

        strArray(121) = "F0 43 70 72 41 17 7F F7"
        strArray(122) = "F0 43 70 72 41 17 20 F7"
        strArray(123) = "F0 43 70 72 41 17 14 F7"
        strArray(124) = "F0 43 70 72 41 17 0C F7"
        strArray(125) = "F0 43 70 72 41 17 08 F7"
        strArray(126) = "F0 43 70 72 41 17 04 F7"
        strArray(127) = "F0 43 70 72 41 17 00 F7"

        strArray(128) = "F0 43 70 72 41 08 01 F7"
        strArray(129) = "F0 43 70 72 41 08 00 F7"

        strArray(130) = "F0 43 70 72 41 18 7F F7"
        strArray(131) = "F0 43 70 72 41 18 20 F7"
        strArray(132) = "F0 43 70 72 41 18 14 F7"
        strArray(133) = "F0 43 70 72 41 18 0C F7"
        strArray(134) = "F0 43 70 72 41 18 08 F7"
        strArray(135) = "F0 43 70 72 41 18 04 F7"
        strArray(136) = "F0 43 70 72 41 18 00 F7"

        ' Slots 139 and 140 repeat 137 and 138, and slots 150 and 151 repeat 148 and 149. The last
        ' two of each of these groups of four are never returned.
        strArray(137) = "F0 43 70 72 41 05 01 F7"
        strArray(138) = "F0 43 70 72 41 05 00 F7"
        strArray(139) = "F0 43 70 72 41 05 01 F7"
        strArray(140) = "F0 43 70 72 41 05 00 F7"

        strArray(141) = "F0 43 70 72 41 15 7F F7"
        strArray(142) = "F0 43 70 72 41 15 20 F7"
        strArray(143) = "F0 43 70 72 41 15 14 F7"
        strArray(144) = "F0 43 70 72 41 15 0C F7"
        strArray(145) = "F0 43 70 72 41 15 08 F7"
        strArray(146) = "F0 43 70 72 41 15 04 F7"
        strArray(147) = "F0 43 70 72 41 15 00 F7"

        strArray(148) = "F0 43 70 72 41 06 01 F7"
        strArray(149) = "F0 43 70 72 41 06 00 F7"
        strArray(150) = "F0 43 70 72 41 06 01 F7"
        strArray(151) = "F0 43 70 72 41 06 00 F7"

        strArray(152) = "F0 43 70 72 41 16 7F F7"
        strArray(153) = "F0 43 70 72 41 16 20 F7"
        strArray(154) = "F0 43 70 72 41 16 14 F7"
        strArray(155) = "F0 43 70 72 41 16 0C F7"
        strArray(156) = "F0 43 70 72 41 16 08 F7"
        strArray(157) = "F0 43 70 72 41 16 04 F7"
        strArray(158) = "F0 43 70 72 41 16 00 F7"

        ' These groups of seven step the seventh byte by two, from 0C down to 00, which is a
        ' different series from the 7F-to-00 groups above.
        strArray(159) = "F0 43 70 72 41 20 0C F7"
        strArray(160) = "F0 43 70 72 41 20 0A F7"
        strArray(161) = "F0 43 70 72 41 20 08 F7"
        strArray(162) = "F0 43 70 72 41 20 06 F7"
        strArray(163) = "F0 43 70 72 41 20 04 F7"
        strArray(164) = "F0 43 70 72 41 20 02 F7"
        strArray(165) = "F0 43 70 72 41 20 00 F7"

        strArray(166) = "F0 43 70 72 41 5B 01 F7"
        strArray(167) = "F0 43 70 72 41 5B 00 F7"
        strArray(168) = "F0 43 70 72 41 5C 01 F7"
        strArray(169) = "F0 43 70 72 41 5C 00 F7"

        ' Slots 170 to 183 count the seventh byte up from 00 to 0D, so slot 170 + k matches the
        ' value k. For example, 0A is slot 180.
        strArray(170) = "F0 43 70 72 41 0B 00 F7"
        strArray(171) = "F0 43 70 72 41 0B 01 F7"
        strArray(172) = "F0 43 70 72 41 0B 02 F7"
        strArray(173) = "F0 43 70 72 41 0B 03 F7"
        strArray(174) = "F0 43 70 72 41 0B 04 F7"
        strArray(175) = "F0 43 70 72 41 0B 05 F7"
        strArray(176) = "F0 43 70 72 41 0B 06 F7"
        strArray(177) = "F0 43 70 72 41 0B 07 F7"
        strArray(178) = "F0 43 70 72 41 0B 08 F7"
        strArray(179) = "F0 43 70 72 41 0B 09 F7"
        strArray(180) = "F0 43 70 72 41 0B 0A F7"
        strArray(181) = "F0 43 70 72 41 0B 0B F7"
        strArray(182) = "F0 43 70 72 41 0B 0C F7"
        strArray(183) = "F0 43 70 72 41 0B 0D F7"

        strArray(184) = "F0 43 70 72 41 0C 01 F7"
        strArray(185) = "F0 43 70 72 41 0C 02 F7"

        strArray(186) = "F0 43 70 72 41 21 0C F7"
        strArray(187) = "F0 43 70 72 41 21 0A F7"
        strArray(188) = "F0 43 70 72 41 21 08 F7"
        strArray(189) = "F0 43 70 72 41 21 06 F7"
        strArray(190) = "F0 43 70 72 41 21 04 F7"
        strArray(191) = "F0 43 70 72 41 21 02 F7"
        strArray(192) = "F0 43 70 72 41 21 00 F7"

        ' Here the fourth and fifth bytes are 70 40 instead of 72 41, and each pair ends in 7F or
        ' 00. Slots 197 to 202 follow the same form.
        strArray(193) = "F0 43 70 70 40 4B 7F F7"
        strArray(194) = "F0 43 70 70 40 4B 00 F7"

        ' These two entries are padded with trailing spaces to the width of the eight-byte rows.
        ' An input matches them only if it carries the same padding.
        strArray(195) = "FA 00 00               "
        strArray(196) = "FC 00 00               "

        strArray(197) = "F0 43 70 70 40 48 7F F7"
        strArray(198) = "F0 43 70 70 40 48 00 F7"
        strArray(199) = "F0 43 70 70 40 49 7F F7"
        strArray(200) = "F0 43 70 70 40 49 00 F7"
        strArray(201) = "F0 43 70 70 40 4C 7F F7"
        strArray(202) = "F0 43 70 70 40 4C 00 F7"

        ' Slots 203 to 206 come first, so their copies at 243 to 246 never return an action. In
        ' the same way, slots 247 to 250 repeat 166 to 169 and are unreachable.
        strArray(203) = "F0 43 70 72 41 59 01 F7"
        strArray(204) = "F0 43 70 72 41 59 00 F7"
        strArray(205) = "F0 43 70 72 41 5A 01 F7"
        strArray(206) = "F0 43 70 72 41 5A 00 F7"

        strArray(207) = "F0 43 70 72 41 43 01 F7"
        strArray(208) = "F0 43 70 72 41 43 02 F7"
        strArray(209) = "F0 43 70 72 41 43 00 F7"
        ' Slot 210 holds the same text as slot 208, so its action is never returned.
        strArray(210) = "F0 43 70 72 41 43 02 F7"
        strArray(211) = "F0 43 70 72 41 44 01 F7"
        strArray(212) = "F0 43 70 72 41 44 00 F7"
        strArray(213) = "F0 43 70 72 41 45 01 F7"
        strArray(214) = "F0 43 70 72 41 45 00 F7"

        ' Slot 215 is the first row ending in 40 01. Slots 217 to 220 repeat slots 60, 62, 32 and
        ' 34, so their actions cannot be reached.
        strArray(215) = "F0 43 70 72 41 40 01 F7"
        strArray(216) = "F0 43 70 72 41 40 00 F7"
        strArray(217) = "F0 43 70 72 41 41 01 F7"
        strArray(218) = "F0 43 70 72 41 41 00 F7"
        strArray(219) = "F0 43 70 72 41 42 01 F7"
        strArray(220) = "F0 43 70 72 41 42 00 F7"
        strArray(221) = "F0 43 70 72 41 46 01 F7"
        strArray(222) = "F0 43 70 72 41 46 00 F7"
        strArray(223) = "F0 43 70 72 41 47 01 F7"
        strArray(224) = "F0 43 70 72 41 47 00 F7"
        strArray(225) = "F0 43 70 72 41 49 01 F7"
        strArray(226) = "F0 43 70 72 41 49 00 F7"
        strArray(227) = "F0 43 70 72 41 4A 01 F7"
        strArray(228) = "F0 43 70 72 41 4A 00 F7"
        strArray(229) = "F0 43 70 72 41 48 01 F7"
        strArray(230) = "F0 43 70 72 41 48 00 F7"
        strArray(231) = "F0 43 70 72 41 4B 01 F7"
        strArray(232) = "F0 43 70 72 41 4B 00 F7"

        strArray(233) = "F0 43 70 70 40 45 7F F7"
        strArray(234) = "F0 43 70 70 40 45 00 F7"
        strArray(235) = "F0 43 70 70 40 47 7F F7"
        strArray(236) = "F0 43 70 70 40 47 00 F7"

        strArray(237) = "F0 43 70 72 41 56 01 F7"
        strArray(238) = "F0 43 70 72 41 56 00 F7"
        strArray(239) = "F0 43 70 72 41 57 01 F7"
        strArray(240) = "F0 43 70 72 41 57 00 F7"
        strArray(241) = "F0 43 70 72 41 58 01 F7"
        strArray(242) = "F0 43 70 72 41 58 00 F7"
        strArray(243) = "F0 43 70 72 41 59 01 F7"
        strArray(244) = "F0 43 70 72 41 59 00 F7"
        strArray(245) = "F0 43 70 72 41 5A 01 F7"
        strArray(246) = "F0 43 70 72 41 5A 00 F7"
        strArray(247) = "F0 43 70 72 41 5B 01 F7"
        strArray(248) = "F0 43 70 72 41 5B 00 F7"
        strArray(249) = "F0 43 70 72 41 5C 01 F7"
        strArray(250) = "F0 43 70 72 41 5C 00 F7"

        ' Slots 251 to 258 and 259 to 266 each count the seventh byte from 00 to 07, so slot 251 +
        ' k and slot 259 + k match the value k within their group.
        strArray(251) = "F0 43 70 70 78 03 00 F7"
        strArray(252) = "F0 43 70 70 78 03 01 F7"
        strArray(253) = "F0 43 70 70 78 03 02 F7"
        strArray(254) = "F0 43 70 70 78 03 03 F7"
        strArray(255) = "F0 43 70 70 78 03 04 F7"
        strArray(256) = "F0 43 70 70 78 03 05 F7"
        strArray(257) = "F0 43 70 70 78 03 06 F7"
        strArray(258) = "F0 43 70 70 78 03 07 F7"

        strArray(259) = "F0 43 70 70 78 02 00 F7"
        strArray(260) = "F0 43 70 70 78 02 01 F7"
        strArray(261) = "F0 43 70 70 78 02 02 F7"
        strArray(262) = "F0 43 70 70 78 02 03 F7"
        strArray(263) = "F0 43 70 70 78 02 04 F7"
        strArray(264) = "F0 43 70 70 78 02 05 F7"
        strArray(265) = "F0 43 70 70 78 02 06 F7"
        strArray(266) = "F0 43 70 70 78 02 07 F7"

        ' These entries stop without the closing F7, so they match only an input that ends at the
        ' same byte. Longer messages beginning with these bytes do not match them.
        strArray(267) = "F0 43 70 70 40 50"
        strArray(268) = "F0 43 70 70 40 4F"
        strArray(269) = "F0 43 70 72 42"
        ' Slots 270 to 276 and 279 to 285 are six-byte rows whose fifth byte steps up by one, so
        ' slot 270 + k ends in 1k F7 and slot 279 + k ends in 2k F7.
        strArray(270) = "F0 43 70 70 10 F7"
        strArray(271) = "F0 43 70 70 11 F7"
        strArray(272) = "F0 43 70 70 12 F7"
        strArray(273) = "F0 43 70 70 13 F7"
        strArray(274) = "F0 43 70 70 14 F7"
        strArray(275) = "F0 43 70 70 15 F7"
        strArray(276) = "F0 43 70 70 16 F7"
        ' Slots 277 and 278 have 73 01 as the third and fourth bytes, unlike the 70 70 rows around
        ' them.
        strArray(277) = "F0 43 73 01 02 F7"
        strArray(278) = "F0 43 73 01 03 F7"
        strArray(279) = "F0 43 70 70 20 F7"
        strArray(280) = "F0 43 70 70 21 F7"
        strArray(281) = "F0 43 70 70 22 F7"
        strArray(282) = "F0 43 70 70 23 F7"
        strArray(283) = "F0 43 70 70 24 F7"
        strArray(284) = "F0 43 70 70 25 F7"
        strArray(285) = "F0 43 70 70 26 F7"
        ' Slots 286 to 293 are seven bytes long and count the sixth byte from 01 to 08. For
        ' example, slot 288 ends in 03 F7.
        strArray(286) = "F0 43 70 70 70 01 F7"
        strArray(287) = "F0 43 70 70 70 02 F7"
        strArray(288) = "F0 43 70 70 70 03 F7"
        strArray(289) = "F0 43 70 70 70 04 F7"
        strArray(290) = "F0 43 70 70 70 05 F7"
        strArray(291) = "F0 43 70 70 70 06 F7"
        strArray(292) = "F0 43 70 70 70 07 F7"
        strArray(293) = "F0 43 70 70 70 08 F7"

        ' The search is linear over all 301 slots. A message near the end of the table, or one
        ' with no match, costs about 300 string comparisons per call.
        Try
            ' The table has 301 slots (0..300), and only 0..293 are filled. With no match the loop
            ' ends on slot 300, so the function returns Nothing. An empty input, or Nothing,
            ' compares equal to the unset slot 294 under VB string rules and returns
            ' Buttons_Related_Msgs(294).
            For j = 0 To strArray.Length - 1
                ' strHex is reassigned on every pass. When nothing matches, it therefore ends up
                ' holding the last slot visited, not the input and not "".
                strHex = strArray(j)

                ' This is a whole-string comparison, not a prefix test, so spacing counts: an
                ' input must be written in the same form as the table, hex pairs separated by
                ' single spaces. Several messages appear more than once, for example at 31, 38, 59
                ' and 216. The lowest index always wins, so the actions at later duplicate indices
                ' are never returned.
                If [STR] = strHex Then
                    ' The matching index is reused as the index into Buttons_Related_Msgs, so both
                    ' arrays must stay aligned entry for entry. Inserting or reordering a table
                    ' entry shifts every action after it. If Buttons_Related_Msgs is Nothing or
                    ' too short, the exception is caught below and strHex still holds the matched
                    ' message itself.
                    strHex = Buttons_Related_Msgs(j)
                    ' Leaving the loop here keeps the action text in strHex. Without Exit For, the
                    ' next pass would overwrite it with strArray(j + 1), and the function would
                    ' return a table entry instead.
                    Exit For
                End If
            Next

        Catch ex As Exception

            ' On failure a message box is shown and the function still returns normally, with
            ' strHex left at whatever the loop last assigned.
            MsgBox("error in Get_Button_Pressed " & ex.Message)

        End Try
        ' Every path returns a String. A caller has to test for Nothing to detect a miss, and it
        ' can receive raw message text when the action lookup failed.
        Return strHex
    End Function

    ''' <summary>
    ''' Turns a note number into a five-character name. The index is 12 × (octave + 1) + pitch
    ''' class, so 60 gives "C4   " and 69 gives "A4   ". Valid n is 0 to 127, every MIDI note.
    ''' Any other value, negative included, throws IndexOutOfRangeException to the caller, since
    ''' nothing here catches it.
    ''' </summary>
    Function Get_Music_Note(ByRef n As Integer) As String

        ' The 128-entry table is rebuilt on every call. n is only read, so passing it ByRef never
        ' changes the caller's variable.
        Dim strNote(127) As String

        ' Names use flats only and are padded to five characters, so every result has the same
        ' width. The lowest octave is written as -1, so note 0 is "C-1  ".
        strNote(0) = "C-1  "
        strNote(1) = "Db-1 "
        strNote(2) = "D-1  "
        strNote(3) = "Eb-1 "
        strNote(4) = "E-1  "
        strNote(5) = "F-1  "
        strNote(6) = "Gb-1 "
        strNote(7) = "G-1  "
        strNote(8) = "Ab-1 "
        strNote(9) = "A-1  "
        strNote(10) = "Bb-1 "
        strNote(11) = "B-1  "

        strNote(12) = "C0   "
        strNote(13) = "Db0  "
        strNote(14) = "D0   "
        strNote(15) = "Eb0  "
        strNote(16) = "E0   "
        strNote(17) = "F0   "
        strNote(18) = "Gb0  "
        strNote(19) = "G0   "
        strNote(20) = "Ab0  "
        strNote(21) = "A0   "
        strNote(22) = "Bb0  "
        strNote(23) = "B0   "

        strNote(24) = "C1   "
        strNote(25) = "Db1  "
        strNote(26) = "D1   "
        strNote(27) = "Eb1  "
        strNote(28) = "E1   "
        strNote(29) = "F1   "
        strNote(30) = "Gb1  "
        strNote(31) = "G1   "
        strNote(32) = "Ab1  "
        strNote(33) = "A1   "
        strNote(34) = "Bb1  "
        strNote(35) = "B1   "

        strNote(36) = "C2   "
        strNote(37) = "Db2  "
        strNote(38) = "D2   "
        strNote(39) = "Eb2  "
        strNote(40) = "E2   "
        strNote(41) = "F2   "
        strNote(42) = "Gb2  "
        strNote(43) = "G2   "
        strNote(44) = "Ab2  "
        strNote(45) = "A2   "
        strNote(46) = "Bb2  "
        strNote(47) = "B2   "

        strNote(48) = "C3   "
        strNote(49) = "Db3  "
        strNote(50) = "D3   "
        strNote(51) = "Eb3  "
        strNote(52) = "E3   "
        strNote(53) = "F3   "
        strNote(54) = "Gb3  "
        strNote(55) = "G3   "
        strNote(56) = "Ab3  "
        strNote(57) = "A3   "
        strNote(58) = "Bb3  "
        strNote(59) = "B3   "

        ' Names repeat every 12 slots with the octave number one higher, so 60 is C4 and 72 is C5.
        strNote(60) = "C4   "
        strNote(61) = "Db4  "
        strNote(62) = "D4   "
        strNote(63) = "Eb4  "
        strNote(64) = "E4   "
        strNote(65) = "F4   "
        strNote(66) = "Gb4  "
        strNote(67) = "G4   "
        strNote(68) = "Ab4  "
        strNote(69) = "A4   "
        strNote(70) = "Bb4  "
        strNote(71) = "B4   "

        strNote(72) = "C5   "
        strNote(73) = "Db5  "
        strNote(74) = "D5   "
        strNote(75) = "Eb5  "
        strNote(76) = "E5   "
        strNote(77) = "F5   "
        strNote(78) = "Gb5  "
        strNote(79) = "G5   "
        strNote(80) = "Ab5  "
        strNote(81) = "A5   "
        strNote(82) = "Bb5  "
        strNote(83) = "B5   "

        strNote(84) = "C6   "
        strNote(85) = "Db6  "
        strNote(86) = "D6   "
        strNote(87) = "Eb6  "
        strNote(88) = "E6   "
        strNote(89) = "F6   "
        strNote(90) = "Gb6  "
        strNote(91) = "G6   "
        strNote(92) = "Ab6  "
        strNote(93) = "A6   "
        strNote(94) = "Bb6  "
        strNote(95) = "B6   "

        strNote(96) = "C7   "
        strNote(97) = "Db7  "
        strNote(98) = "D7   "
        strNote(99) = "Eb7  "
        strNote(100) = "E7   "
        strNote(101) = "F7   "
        strNote(102) = "Gb7  "
        strNote(103) = "G7   "
        strNote(104) = "Ab7  "
        strNote(105) = "A7   "
        strNote(106) = "Bb7  "
        strNote(107) = "B7   "

        strNote(108) = "C8   "
        strNote(109) = "Db8  "
        strNote(110) = "D8   "
        strNote(111) = "Eb8  "
        strNote(112) = "E8   "
        strNote(113) = "F8   "
        strNote(114) = "Gb8  "
        strNote(115) = "G8   "
        strNote(116) = "Ab8  "
        strNote(117) = "A8   "
        strNote(118) = "Bb8  "
        strNote(119) = "B8   "

        strNote(120) = "C9   "
        strNote(121) = "Db9  "
        strNote(122) = "D9   "
        strNote(123) = "Eb9  "
        strNote(124) = "E9   "
        strNote(125) = "F9   "
        strNote(126) = "Gb9  "
        ' The table ends at G9 because 127 = 12 × (9 + 1) + 7, and pitch class 7 is G. The notes
        ' above G in that octave have no slot.
        strNote(127) = "G9   "

        ' n indexes the table directly, so no octave or pitch-class arithmetic runs here. The
        ' formula in the summary only describes how the table was laid out.
        Return strNote(n)
    End Function
End Class
