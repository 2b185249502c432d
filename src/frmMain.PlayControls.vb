' Handles the main form's playback controls, turning clicks and scroll moves into MIDI output and
' moving received MIDI into the recorded event buffer. The tempo and toggle buttons build
' space-separated hex System Exclusive strings for Send_Long_Midi_Msg, while All_Notes_Off sends
' short messages through MidiSendShort. Timer_Midi_Record reads the input ring buffer from
' LastCount up to InCount and appends raw bytes to EVT_Array, which other recording code shares.
' Button back colours double as toggle state, and the pause button keeps extra state in colour.
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns the scroll bar position into a tempo, shows it, sets MTC from it and sends it to the
    ''' device as two bytes inside a System Exclusive message.
    ''' </summary>
    Private Sub VScrollBar_Tempo_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar_Tempo.Scroll
        Dim msg, Hex_Bytes As String
        Dim Tempo_NN As Short
        Dim Tempo_MM As Byte
        Dim Tempo_Value As Integer

        ' The scroll value is mirrored so the value is largest at the bar's top end: Value at
        ' Minimum gives Maximum, and Value at Maximum gives Minimum.
        Tempo_Value = VScrollBar_Tempo.Minimum + VScrollBar_Tempo.Maximum - VScrollBar_Tempo.Value
        MTC = 100.0 / Tempo_Value '100ms available for each increment
        Lbl_Tempo.Text = Tempo_Value
        ' Same as Tempo_Value * 64, so the low byte can only be 0, 64, 128 or 192.
        Tempo_Value = Tempo_Value * 256 / 4
        ' Low byte snaps to 0, 32 or 96: 128 and 192 become 96, and 64 becomes 32 because it fails
        ' the > 64 test. E.g. Tempo_Value 121 gives 7744 (1E40), NN 20, MM 1E.
        Tempo_NN = Tempo_Value And 255
        ' Each GoTo jumps past the later tests. Without it, a value lowered to 96 would fall
        ' through to 64, 32 and finally 0, so every nonzero low byte would end as 0.
        If Tempo_NN > 96 Then Tempo_NN = 96 : GoTo 10
        If Tempo_NN > 64 Then Tempo_NN = 64 : GoTo 10
        If Tempo_NN > 32 Then Tempo_NN = 32 : GoTo 10
        If Tempo_NN > 0 Then Tempo_NN = 0 : GoTo 10
10:
        ' High byte of Tempo_Value * 64. Bits above 16 are dropped, so only Tempo_Value up to 1023
        ' is sent in full.
        Tempo_MM = (Tempo_Value And 65280) / 256
        ' Both bytes are padded to two hex digits, with the low byte NN first, and the trailing
        ' space lets F7 follow; 7744 gives "20 1E ".
        Hex_Bytes = Hex(Tempo_NN).PadLeft(2, "0") + " " + Hex(Tempo_MM).PadLeft(2, "0") + " "
        ' F0 opens and F7 closes a MIDI System Exclusive message; only the two tempo bytes vary.
        msg = "F0 43 70 70 40 50 " + Hex_Bytes + "F7"
        Send_Long_Midi_Msg(msg)
    End Sub

    Private Sub AboutHS8MidiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutHS8MidiToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub


    ''' <summary>
    ''' On each tick, moves every waiting input message into EVT_Array: System Exclusive bytes,
    ''' three-byte short messages and single F8 bytes. Returns at once when LastCount has caught up
    ''' with InCount.
    ''' </summary>
    Private Sub Timer_Midi_Record_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Midi_Record.Tick

        If LastCount = InCount Then
            Exit Sub
        Else 'Do this below Process all message until last count = count
            Dim old_EVT_Array As Integer
            old_EVT_Array = EVT_Array.Length

            While LastCount <> InCount 'process all messages in Input Message Array
                Dim Temp_Str As String = ""
                ' A nonzero SyxLength marks a slot holding System Exclusive bytes, which lie in
                ' SyxString from SyxStart on.
                If InVector(LastCount).SyxLength Then
                    Dim i As Integer
                    Dim j As Integer
                    ' A one-element EVT_Array holds only a placeholder, so the message overwrites
                    ' it: length 1 with SyxLength 8 becomes length 8, written from index 0.
                    ' Otherwise the bytes go after the old end: length 10 with SyxLength 8 becomes
                    ' 18, written from index 10.
                    If EVT_Array.Length = 1 Then
                        ReDim Preserve EVT_Array(EVT_Array.Length + InVector(LastCount).SyxLength - 2)
                    Else
                        ReDim Preserve EVT_Array(EVT_Array.Length + InVector(LastCount).SyxLength - 1)
                    End If
                    ' Start index of the new bytes, found as the new length minus the message
                    ' length; it replaces the value set before the loop.
                    old_EVT_Array = (EVT_Array.Length) - InVector(LastCount).SyxLength
                    For i = 0 To InVector(LastCount).SyxLength - 1
                        j = InVector(LastCount).SyxStart + i
                        EVT_Array(old_EVT_Array + i) = SyxString(j)
                        Lbl_EVT_Msg_Bytes.Text = EVT_Array.Length
                        Temp_Str = Temp_Str & Hex(SyxString(j)) & " "
                    Next
                End If
                LastCount = LastCount + 1
                ' Slots run from 0 to MAXMSG, so the index wraps to 0 after MAXMSG and the buffer
                ' is used as a ring.
                If LastCount = MAXMSG + 1 Then
                    LastCount = 0
                End If
                If InMsg(LastCount) = MM_MIM_DATA Then
                    Dim Short_Msg As Integer
                    ' InParam1 packs a short message, with the status in the low byte and the two
                    ' data bytes above it.
                    Short_Msg = InParam1(LastCount)
                    ' 248 (F8) is the MIDI timing clock, which the single-byte branch further down
                    ' handles.
                    If Short_Msg <> 248 Then
                        ' As with System Exclusive, a one-element array grows to three and the
                        ' placeholder is overwritten. Otherwise three slots are added: length 10
                        ' becomes 13, and indices 10 to 12 are written.
                        If EVT_Array.Length = 1 Then
                            ReDim Preserve EVT_Array(EVT_Array.Length + 1)
                        Else
                            ReDim Preserve EVT_Array(EVT_Array.Length + 2)
                        End If
                        ' Bytes are unpacked from low to high: 0x00403C90 gives 90, 3C, 40.
                        EVT_Array(EVT_Array.Length - 3) = Short_Msg And 255
                        EVT_Array(EVT_Array.Length - 2) = (Short_Msg And 65280) / 256
                        EVT_Array(EVT_Array.Length - 1) = (Short_Msg And 16711680) / 65536
                        Lbl_EVT_Msg_Bytes.Text = EVT_Array.Length
                        Trace.WriteLine(" InParam1: " & Hex(Short_Msg).PadLeft(2, "0"))
                    End If
                End If
                ' MM_MIM_LONGDATA marks a received System Exclusive message. ErrFlag above zero
                ' reports a buffer overrun.
                If InMsg(LastCount) = MM_MIM_LONGDATA Then 'Check for System Exclusive received
                    If ErrFlag > 0 Then
                        ' Str puts a leading space before a positive number.
                        Txt_Short_Midi_Msgs.Text = Txt_Short_Midi_Msgs.Text & "Errflag: " & Str(ErrFlag) & vbCrLf
                    End If 'If there was a buffer overrun show it and continue
                Else
                    ' Any slot that is not System Exclusive and carries F8 adds one byte, growing
                    ' EVT_Array by one element; Hex gives "F8" only for 248.
                    If Hex(InParam1(LastCount)) = "F8" Then
                        ReDim Preserve EVT_Array(EVT_Array.Length)
                        EVT_Array(EVT_Array.Length - 1) = InParam1(LastCount)
                    End If
                End If
            End While
        End If
    End Sub
    ''' <summary>
    ''' Counts ticks in millisec and TimeOut. TimeOut goes back to 0 once it passes 30000, so
    ''' between ticks it stays within 0 to 30000.
    ''' </summary>
    Private Sub Timer_Save_Timeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Save_Timeout.Tick
        millisec = millisec + 1
        TimeOut = TimeOut + 1
        If TimeOut > 30000 Then
            TimeOut = 0
        End If
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        Try
            ' Open_With_Desktop throws if the help file is missing, so every exception ends in the
            ' message below.
            Open_With_Desktop(Application.StartupPath & IO.Path.DirectorySeparatorChar & "User Manual.chm")
        Catch ex As System.Exception
            MsgBox("Can't find the file -- User Manual.chm -- Place this file in the" & vbCrLf &
            " same director as the --- VelvaTro.EXE --- file")
        End Try
    End Sub

    ''' <summary>
    ''' The back colour is the toggle state. From Chartreuse the button turns Salmon and sends 01;
    ''' from any other colour it turns Chartreuse and sends 00. The CSP and RSP buttons that follow
    ''' differ only in the byte before that value, 61 to 66.
    ''' </summary>
    Private Sub Btn_CSP_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CSP_1.Click
        Dim msg As String
        If Btn_CSP_1.BackColor = Color.Chartreuse Then
            Btn_CSP_1.BackColor = Color.Salmon
            msg = "F0 43 70 72 41 61 01 F7"
        Else
            Btn_CSP_1.BackColor = Color.Chartreuse
            msg = "F0 43 70 72 41 61 00 F7"
        End If
        Send_Long_Midi_Msg(msg)
    End Sub

    Private Sub Btn_CSP_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CSP_2.Click
        Dim msg As String
        If Btn_CSP_2.BackColor = Color.Chartreuse Then
            Btn_CSP_2.BackColor = Color.Salmon
            msg = "F0 43 70 72 41 62 01 F7"
        Else
            Btn_CSP_2.BackColor = Color.Chartreuse
            msg = "F0 43 70 72 41 62 00 F7"
        End If
        Send_Long_Midi_Msg(msg)
    End Sub

    Private Sub Btn_CSP_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CSP_3.Click
        Dim msg As String
        If Btn_CSP_3.BackColor = Color.Chartreuse Then
            Btn_CSP_3.BackColor = Color.Salmon
            msg = "F0 43 70 72 41 63 01 F7"
        Else
            Btn_CSP_3.BackColor = Color.Chartreuse
            msg = "F0 43 70 72 41 63 00 F7"
        End If
        Send_Long_Midi_Msg(msg)
    End Sub

    Private Sub Btn_CSP_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CSP_4.Click
        Dim msg As String
        If Btn_CSP_4.BackColor = Color.Chartreuse Then
            Btn_CSP_4.BackColor = Color.Salmon
            msg = "F0 43 70 72 41 64 01 F7"
        Else
            Btn_CSP_4.BackColor = Color.Chartreuse
            msg = "F0 43 70 72 41 64 00 F7"
        End If
        Send_Long_Midi_Msg(msg)
    End Sub

    Private Sub Btn_CSP_Play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CSP_Play.Click
        Dim msg As String
        If Btn_CSP_Play.BackColor = Color.Chartreuse Then
            Btn_CSP_Play.BackColor = Color.Salmon
            msg = "F0 43 70 72 41 65 01 F7"
        Else
            Btn_CSP_Play.BackColor = Color.Chartreuse
            msg = "F0 43 70 72 41 65 00 F7"
        End If
        Send_Long_Midi_Msg(msg)
    End Sub

    Private Sub Btn_RSP_Play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_RSP_Play.Click
        Dim msg As String
        If Btn_RSP_Play.BackColor = Color.Chartreuse Then
            Btn_RSP_Play.BackColor = Color.Salmon
            msg = "F0 43 70 72 41 66 01 F7"
        Else
            Btn_RSP_Play.BackColor = Color.Chartreuse
            msg = "F0 43 70 72 41 66 00 F7"
        End If
        Send_Long_Midi_Msg(msg)
    End Sub

    Private Sub ProgressBar_Event_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ProgressBar_Event.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Maps the click's X position proportionally onto the bar's range: on a 200-pixel bar
            ' with Maximum 1000, a click at X 50 gives 250.
            ProgressBar_Event.Value = CInt((e.X / ProgressBar_Event.Size.Width) * (ProgressBar_Event.Maximum))
            LBL_Progress_Bar.Text = ProgressBar_Event.Value
            Progress_Bar_Reposition = 1
        End If
    End Sub

    ''' <summary>
    ''' Sends controller 7B (All Notes Off) with value 00 on four channels, with the low digit of
    ''' each Bn status choosing the channel, then sends FC, the MIDI Stop message.
    ''' </summary>
    Sub All_Notes_Off()
        MidiSendShort("B17B00") 'all notes off rh ch1
        MidiSendShort("B27B00") 'all notes off lh ch2
        MidiSendShort("B37B00") 'all notes off pd ch3
        MidiSendShort("BF7B00") 'all notes off spare ch 15
        MidiSendShort("FC0000") 'stop
    End Sub

    Private Sub Btn_All_Notes_Off_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_All_Notes_Off.Click
        All_Notes_Off()
    End Sub

    ''' <summary>
    ''' Three-way toggle driven by the back colour. Pressing from NavajoWhite or Salmon pauses: the
    ''' button turns DarkOrange, notes are silenced, four buttons are disabled, and colour records 1
    ''' or 2 to show which colour it came from.
    ''' </summary>
    Private Sub Btn_Pause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Pause.Click
        If Btn_Pause.BackColor = Color.NavajoWhite Then
            colour = 1
            Btn_Pause.BackColor = Color.DarkOrange
            Lbl_Prompts.Text = "PAUSED"
            Lbl_Prompts.Visible = True
            Btn_Playlist.Enabled = False
            Btn_Next.Enabled = False
            Btn_Load_R00_and_Event.Enabled = False
            Btn_Play_EVT_File.Enabled = False
            All_Notes_Off()
        ElseIf Btn_Pause.BackColor = Color.Salmon Then
            colour = 2
            Btn_Pause.BackColor = Color.DarkOrange
            Lbl_Prompts.Visible = True

            Lbl_Prompts.Text = "PAUSED"
            Btn_Playlist.Enabled = False
            Btn_Next.Enabled = False
            Btn_Load_R00_and_Event.Enabled = False
            Btn_Play_EVT_File.Enabled = False
            All_Notes_Off()
        ElseIf Btn_Pause.BackColor = Color.DarkOrange Then
            ' Resuming always turns the button Salmon, so the next pause takes the colour 2 path.
            ' From colour 1 only Btn_Play_EVT_File is re-enabled, while colour 2 re-enables all
            ' four; with colour 0 nothing changes.
            If colour = 1 Then
                Btn_Pause.BackColor = Color.Salmon
                Lbl_Prompts.Visible = False
                Btn_Play_EVT_File.Enabled = True
            End If
            If colour = 2 Then
                Btn_Pause.BackColor = Color.Salmon
                Btn_Playlist.Enabled = True
                Lbl_Prompts.Visible = False
                Btn_Next.Enabled = True
                Btn_Load_R00_and_Event.Enabled = True
                Btn_Play_EVT_File.Enabled = True
            End If
        Else
            ' Any other back colour resets to the NavajoWhite starting state, with colour 0 and
            ' all four buttons enabled.
            Btn_Pause.BackColor = Color.NavajoWhite
            colour = 0
            Btn_Playlist.Enabled = True
            Lbl_Prompts.Visible = False
            Btn_Next.Enabled = True
            Btn_Load_R00_and_Event.Enabled = True
            Btn_Play_EVT_File.Enabled = True
        End If

    End Sub

End Class
