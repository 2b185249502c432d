' Saves the data held in EVT_Array to an EVT file behind a fixed header, and plays an EVT file by
' reading it into DataArray and stepping through it byte by byte, sending MIDI messages as it
' goes. The save handler borrows EVT_Array and restores it afterwards, while the play handler
' empties EVT_Array and RegistrationArray before loading. Playback runs inside the Play click
' handler, and its state is held in button colours. The Play, Pause and Repeat buttons' BackColor
' values are read by the loop at every byte, and a seek arrives through Progress_Bar_Reposition
' together with LBL_Progress_Bar's text.
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Save EVT file"

    ''' <summary>
    ''' Prepends a fixed header to EVT_Array, appends an end byte and writes the result to a chosen
    ''' file, then puts EVT_Array back as it was, so that saving again, or after a cancelled
    ''' dialog, writes the same file. EVT_Array must already exist, because the resizing runs
    ''' outside the Try blocks.
    ''' </summary>
    Private Sub Btn_Save_EVT_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Save_EVT_File.Click
        ' Data_out holds one character per header byte; the fill loop below turns each character
        ' back into a byte with Asc.
        Dim Data_out As String = ""
        Dim fs As FileStream
        Dim SaveFileName As String = ""
        Dim dialog As New System.Windows.Forms.SaveFileDialog

        Dim EVT_Header(16) As String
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

        ' Recorded is a separate copy of the unsaved data, so EVT_Array can be put back after the
        ' header and end byte have been added to it.
        Dim Recorded() As Byte = EVT_Array.Clone()
        Data_out = ""
        ' All 17 rows, indices 0 to 16, are joined in order, so the header's byte count is
        ' Data_out.Length, called D in the comments below.
        For x = 0 To 16
            Data_out = Data_out & hexListToString(EVT_Header(x))
        Next

        ' Growing by D - 1 rather than D means the shift carries over old indices 0 to n-2 only.
        ' Example: with n = 10 old bytes the new length is 9 + D, indices D to D+8 receive old
        ' bytes 0 to 8, and old byte 9 is not copied.
        Array.Resize(EVT_Array, EVT_Array.Length + (Data_out.Length) - 1)
        ' Copying runs from the top down so that each source byte is read before the shift
        ' overwrites it, which matters whenever the data is longer than the header.
        For copy_loop = (EVT_Array.Length - 1) To (Data_out.Length) Step -1
            EVT_Array(copy_loop) = EVT_Array(copy_loop - Data_out.Length)
        Next

        For copy_loop = 0 To Data_out.Length - 1
            EVT_Array(copy_loop) = Asc(Mid(Data_out, 1 + copy_loop, 1))
        Next

        ' After this the length is n - 1 + D + 1 = n + D, so the file is the header, old bytes 0
        ' to n-2, then 241.
        Array.Resize(EVT_Array, EVT_Array.Length + 1)  ' Set size to hold the data to be saved
        EVT_Array(EVT_Array.Length - 1) = 241 'End of EVT_Array

        Try
            dialog.Filter = "EVT Files|*.EVT|All Files|*.*"
            dialog.Title = "Save a File"
            ' Cancelling leaves FileName empty; the FileStream constructor then throws inside the
            ' next Try, the catch shows its message and nothing is written.
            dialog.ShowDialog()
            SaveFileName = dialog.FileName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ' Length is used as a Boolean here, so any non-zero length takes the write branch.
            If EVT_Array.Length Then
                ' FileMode.Create replaces an existing file of the same name.
                fs = New FileStream(SaveFileName, IO.FileMode.Create)
                fs.Write(EVT_Array, 0, EVT_Array.Length)   'Send the byte array to the file 
                fs.Close()  ' Close the file
                MsgBox(" File saved OK")

            ElseIf EVT_Array.Length = 0 Then
                MsgBox(" File NOT SAVED as nothing to save to file")
            End If
        Catch ex As Exception
            MsgBox("No File Name or No Data to save " & vbCrLf & ex.Message)
        End Try
        ' This runs whatever happened in both Try blocks, so EVT_Array always ends up as the copy
        ' taken before the header was added.
        EVT_Array = Recorded

    End Sub

#End Region

#Region "Play EVT file"

    ''' <summary>
    ''' A NavajoWhite Play button means idle, so a click starts playback. Any other colour means a
    ''' pass is running, so the click only asks that pass to stop. Starting disables the load and
    ''' save buttons and the MIDI close button on Midi_Startup; Stop_Playing enables them again once
    ''' Repeat is off.
    ''' </summary>
    Private Sub Btn_Play_EVT_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Play_EVT_File.Click

        Select Case Btn_Play_EVT_File.BackColor
            Case Color.NavajoWhite

                Btn_Play_EVT_File.BackColor = Color.Salmon
                Btn_Repeat.BackColor = Color.Salmon
                Btn_Pause.BackColor = Color.Salmon
                Btn_Play_EVT_File.Text = "Stop" & vbCrLf & "Play"
                Midi_Startup.Btn_Close_Midi.Enabled = False

                Btn_Load_CSP_RSP_File.Enabled = False
                Btn_Load_R00_and_Event.Enabled = False
                Btn_Load_FMP_File.Enabled = False
                Btn_Load_R00_All_Ram.Enabled = False
                Btn_Playlist.Enabled = False
                Btn_Save_CSP_RSP_File.Enabled = False
                Btn_Save_EVT_File.Enabled = False
                Btn_Save_FMP_File.Enabled = False
                Btn_Save_R00_All_Ram.Enabled = False

                ' Reset Rich Text Boxes and data arrays
                Txt_Midi_Data_Msgs.Clear()
                ' ReDim to a single element leaves Length 1, so the label shows 0.
                ReDim RegistrationArray(0)
                Lbl_Data_Msg_Size.Text = RegistrationArray.Length - 1
                Txt_Long_Midi_Msgs.Clear()
                ' EVT_Array is reduced to one zero byte here, so a save made now writes only the
                ' header, and the 241 end byte.
                ReDim EVT_Array(0)
                Txt_Short_Midi_Msgs.Clear()

                CommonDialog1Open.Filter = "Event file|*.EVT|FIL file|*.FIL|All Files|*.*"
                Dim FileName As String = FileNameToOpen()
                ' An empty name jumps straight to Stop_Playing, which sends the closing message
                ' and restores the buttons unless Repeat is DarkOrange.
                If FileName = "" Then
                    GoTo Stop_Playing
                Else
                    Dim value() As String = VB.Split(FileName, IO.Path.DirectorySeparatorChar)
                    Dim Name_Part As Integer
                    Dim Dot_Pos As Integer
                    ' Scans the path parts from the last back to the first and stops at the first
                    ' one containing a dot; with no dot anywhere, Dot_Pos ends at 0 and the last
                    ' part is shown whole.
                    For Name_Part = UBound(value) To 0 Step -1
                        Dot_Pos = InStr(value(Name_Part), ".")
                        If Dot_Pos > 0 Then
                            Exit For
                        End If
                    Next
                    If Dot_Pos > 0 Then
                        ' Example: "C:\Songs\tune.v2.evt" splits into "C:", "Songs" and
                        ' "tune.v2.evt"; InStr finds the first dot at 5, so the label shows
                        ' "tune".
                        Lbl_FileName_Loaded.Text = VB.Left(value(Name_Part), Dot_Pos - 1)
                    Else
                        Lbl_FileName_Loaded.Text = value(UBound(value))
                    End If
                    ' DataArray is loaded only here, so a Repeat pass jumps below this point and
                    ' plays the same data again without reopening the file.
                    DataArray = ReadFile(FileName)
                End If
            Case Else

                ' The playing call, which this click interrupted through DoEvents, sees the colour
                ' at its next byte and stops, sending the closing messages itself.
                Btn_Play_EVT_File.BackColor = Color.NavajoWhite
                Btn_Play_EVT_File.Text = "Event"
                Midi_Startup.Btn_Close_Midi.Enabled = True
                Exit Sub
        End Select

' Target of the Repeat jump; everything from here on runs once per pass.
Reset_Nbr_Hits:

        Try
            Dim ctSend As String

            ' Turn OFF Panel (Shift Dn), Turn OFF Accompaniment (Shift Up) 
            ctSend = "F0 43 73 01 03 F7"
            Send_Long_Midi_Msg(ctSend)

            ' Turn on Accompaniment Control
            ctSend = "F0 43 70 70 70 01 F7"
            Send_Long_Midi_Msg(ctSend)

            ProgressBar_Event.Enabled = True
            ' Maximum is the length, while Value is later set to byte indexes, which reach at most
            ' Length - 1.
            ProgressBar_Event.Maximum = DataArray.Length
            Lbl_EVT_Length.Text = DataArray.Length - 1

            Dim byt_Data As Byte
            Dim byt_MSB As Byte
            Dim byt_Upper_Mid As Byte
            Dim byt_Lower_Mid As Byte
            Dim Start_Music As Integer

            Dim Cnt_a, Cnt_len, Cnt_d As Integer

            ' Finds the first 241 byte and starts playing just after it; setting Cnt_a to the last
            ' index ends this For. With no 241 on a first pass, Start_Music stays 0 and play
            ' starts at the first byte.
            For Cnt_a = 0 To DataArray.Length - 1
                If DataArray(Cnt_a) = 241 Then
                    If DataArray(Cnt_a) = 241 Then
                        Start_Music = Cnt_a + 1
                        Cnt_a = DataArray.Length - 1  'Exit for-next
                    End If
                End If
            Next

            ' Cnt_a is both read position and loop counter. Each handler leaves it on the last
            ' byte it consumed and Next steps past it, so a three-byte message moves it by 2
            ' inside the Select and by 1 at Next.
            For Cnt_a = Start_Music To DataArray.Length - 1
                If Btn_Play_EVT_File.BackColor = Color.NavajoWhite Then
                    Exit For
                End If
                ' While Pause is DarkOrange this spins, calling DoEvents so the form still handles
                ' clicks, including the one that ends the pause.
                Do While Btn_Pause.BackColor = Color.DarkOrange
                    Application.DoEvents()
                Loop
                byt_Data = DataArray(Cnt_a)


                ' Cnt_a is split into three bytes for the log address. Example: 0x012345 gives MSB
                ' 01, upper 23 and lower 45, printed as 012345.
                byt_Lower_Mid = Cnt_a And &HFF&
                byt_Upper_Mid = (((Cnt_a) And &HFF00&) / 256)
                byt_MSB = (((Cnt_a) And &HFF0000) / 65536)
                ' Dispatching on the high nibble sends a status byte for any of the 16 channels
                ' down the same branch. MidiSendShort gets unspaced two-digit hex, so bytes 90 3C
                ' 64 become "903C64".
                Select Case byt_Data And &HF0  ' Capture Midi status bytes
                    Case &H90
                        ctSend = Hex(DataArray(Cnt_a)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 1)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 2)).PadLeft(2, "0")
                        MidiSendShort(ctSend)
                        Cnt_a = Cnt_a + 2
                    Case &H80
                        ctSend = Hex(DataArray(Cnt_a)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 1)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 2)).PadLeft(2, "0")
                        MidiSendShort(ctSend)
                        Cnt_a = Cnt_a + 2
                    Case &HB0
                        ctSend = Hex(DataArray(Cnt_a)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 1)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 2)).PadLeft(2, "0")
                        MidiSendShort(ctSend)
                        Cnt_a = Cnt_a + 2
                    Case &HC0
                        ctSend = Hex(DataArray(Cnt_a)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 1)).PadLeft(2, "0")
                        MidiSendShort(ctSend)
                        Cnt_a = Cnt_a + 1

                        ' Cnt_a now points at the program number. Values 0 to 15 light the
                        ' matching registration indicator, with 00 calling the first, and higher
                        ' values are only sent.
                        Select Case Hex(DataArray(Cnt_a)).PadLeft(2, "0")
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
                    Case &HE0
                        ' E3 is neither sent nor skipped past, so the bytes after it are read as
                        ' separate bytes in the next passes of the loop.
                        If DataArray(Cnt_a) = &HE3 Then
                        Else
                            ctSend = Hex(DataArray(Cnt_a)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 1)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 2)).PadLeft(2, "0")
                            MidiSendShort(ctSend)
                            Cnt_a = Cnt_a + 2
                        End If
                    Case &HD0
                        ctSend = Hex(DataArray(Cnt_a)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 1)).PadLeft(2, "0")
                        MidiSendShort(ctSend)
                        Cnt_a = Cnt_a + 1

                    Case Else
                        ' The listed bytes pass silently, the F ones being handled by the second
                        ' Select. Any other byte, including data bytes and the remaining F values,
                        ' is logged with its address, its hex and its character.
                        If DataArray(Cnt_a) = &H0 Then
                            ' Do nothing
                        ElseIf DataArray(Cnt_a) = &HF0 Then
                        ElseIf DataArray(Cnt_a) = &HF3 Then
                        ElseIf DataArray(Cnt_a) = &HF4 Then
                        ElseIf DataArray(Cnt_a) = &HF8 Then
                        ElseIf DataArray(Cnt_a) = &HFA Then
                        ElseIf DataArray(Cnt_a) = &HFC Then
                        ElseIf DataArray(Cnt_a) = &HFE Then
                        ElseIf DataArray(Cnt_a) = &HFF Then
                        Else
                            Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & Hex(byt_MSB).PadLeft(2, "0") & Hex(byt_Upper_Mid).PadLeft(2, "0") & Hex(byt_Lower_Mid).PadLeft(2, "0") & " " & Hex(DataArray(Cnt_a)).PadLeft(2, "0") & " " & VB.ChrW(DataArray(Cnt_a)) & vbCrLf
                        End If

                End Select
                ' This switches on the byte saved before the first Select moved Cnt_a. Channel
                ' status bytes match none of these cases, so only bytes from F0 upward are acted
                ' on here.
                Select Case byt_Data
                    Case &HF0 'System Exclusive
                        ctSend = ""
                        ' Collects from F0 through the first F7 as space-separated hex, the same
                        ' form used for the startup messages. Cnt_d ends on the F7, or on the last
                        ' byte when there is none, and setting Cnt_len to the last index ends the
                        ' scan.
                        For Cnt_len = Cnt_a To DataArray.Length - 1
                            If DataArray(Cnt_len) <> &HF7 Then
                                ctSend = ctSend & Hex(DataArray(Cnt_len)).PadLeft(2, "0") & " "
                                Cnt_d = Cnt_len
                            ElseIf DataArray(Cnt_len) = &HF7 Then
                                ctSend = ctSend & Hex(DataArray(Cnt_len)).PadLeft(2, "0")
                                Cnt_d = Cnt_len
                                Cnt_len = DataArray.Length - 1
                            End If
                        Next
                        If Cnt_a < DataArray.Length - (Cnt_d - Cnt_a - 2) Then
                            ' A message whose second byte is not 43 is not passed on; the fixed
                            ' message is sent in its place. Either way Cnt_a moves to Cnt_d, so
                            ' Next resumes after the F7.
                            If DataArray(Cnt_a + 1) <> &H43 Then
                                ctSend = "F0 43 70 72 41 5B 00 F7"
                            Else
                            End If
                            Cnt_a = Cnt_d
                        Else
                            Cnt_a = DataArray.Length - 1
                            ctSend = "F0 43 70 72 41 5B 00 F7"
                        End If
                        Send_Long_Midi_Msg(ctSend)

                    Case &HF1 'MTC Quarter Frame
                        ' F1 and F2 end the pass by moving Cnt_a to the last index, after which
                        ' All_Notes_Off and Stop_Playing run as for a finished file.
                        Cnt_a = DataArray.Length - 1

                    Case &HF2 ' Song Position Pointer
                        Cnt_a = DataArray.Length - 1
                    Case &HF3 ' Song Select
                        ' The byte after F3 is a delay count in units of MTC, and an F8 message is
                        ' sent after the wait. Example: F3 0A waits 10 × MTC. At the last index
                        ' Cnt_a does not move, so the F3 byte itself is the count.
                        If Cnt_a < DataArray.Length - 1 Then
                            Cnt_a = Cnt_a + 1
                        End If

                        Dim msg_delay As Integer = DataArray(Cnt_a) * MTC

                        PreciseMidiDelay(msg_delay)
                        MidiSendShort("F80000")

                    Case &HF4 'undefined
                        ' F4 and the two bytes after it are logged under the F4's address and are
                        ' not sent.
                        ctSend = Hex(DataArray(Cnt_a)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 1)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 2)).PadLeft(2, "0")
                        If Cnt_a < DataArray.Length - 1 Then
                            Cnt_a = Cnt_a + 2
                        End If
                        Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & "Addr = " & Hex(byt_MSB).PadLeft(2, "0") & Hex(byt_Upper_Mid).PadLeft(2, "0") & Hex(byt_Lower_Mid).PadLeft(2, "0") & " " & "Data = " & ctSend & vbCrLf

                    Case &HF8 'Timing Clock
                    Case &HFA 'Start
                        ' FA is sent only when the two following bytes are zero, and then all
                        ' three are consumed. Otherwise one following byte is skipped and nothing
                        ' is sent. The log gets Start Rhythm either way, and FC below follows the
                        ' same rule.
                        ctSend = Hex(DataArray(Cnt_a)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 1)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 2)).PadLeft(2, "0")
                        If ctSend = "FA0000" Then
                            MidiSendShort(ctSend)
                            If Cnt_a < DataArray.Length - 1 Then
                                Cnt_a = Cnt_a + 2
                            End If
                        Else
                            If Cnt_a < DataArray.Length - 1 Then
                                Cnt_a = Cnt_a + 1
                            End If
                        End If
                        Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & " Start Rhythm" & vbCrLf

                    Case &HFC  ' STOP
                        ctSend = Hex(DataArray(Cnt_a)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 1)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 2)).PadLeft(2, "0")
                        If ctSend = "FC0000" Then
                            MidiSendShort(ctSend)
                            If Cnt_a < DataArray.Length - 1 Then
                                Cnt_a = Cnt_a + 2
                            End If
                        Else
                            If Cnt_a < DataArray.Length - 1 Then
                                Cnt_a = Cnt_a + 1
                            End If
                        End If
                        Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & " Stop Rhythm" & vbCrLf
                    Case &HFE 'Active Sensing
                        ' FE is sent together with the one byte after it.
                        ctSend = Hex(DataArray(Cnt_a)).PadLeft(2, "0") & Hex(DataArray(Cnt_a + 1)).PadLeft(2, "0")
                        MidiSendShort(ctSend)
                        If Cnt_a < DataArray.Length - 1 Then
                            Cnt_a = Cnt_a + 1
                        End If
                    Case &HFF 'Reset
                        ' FF consumes one following byte and is logged as Reset.
                        Cnt_a = Cnt_a + 1
                        Txt_Long_Midi_Msgs.Text = Txt_Long_Midi_Msgs.Text & " Reset" & vbCrLf
                End Select

                ' When Progress_Bar_Reposition is 1, the label's text is taken as the new
                ' position. The flag is cleared and All_Notes_Off is called before playing on from
                ' there.
                If Progress_Bar_Reposition = 1 Then
                    Cnt_a = LBL_Progress_Bar.Text
                    Progress_Bar_Reposition = 0
                    All_Notes_Off()
                End If
                ' The bar's Value is taken from the label's text rather than from Cnt_a directly,
                ' so the label always carries the current position.
                LBL_Progress_Bar.Text = Cnt_a
                ProgressBar_Event.Value = LBL_Progress_Bar.Text
            Next
            All_Notes_Off()
        Catch ex As Exception
            ' Any exception in the pass, such as reading past the end of DataArray when a message
            ' is cut off by the end of the file, lands here and then continues at Stop_Playing.
            MsgBox(" Error in Load Event (EVT) Sub " & vbCrLf & " Possible a corupt file or no EOF data" & vbCrLf & ex.Message)
        End Try

Stop_Playing:
        ' Turn OFF Panel (Shift Dn), Turn Off Accompaniment (Shift Up) 
        Dim ctSend1 As String = "F0 43 70 70 70 02 F7"
        ' Sent at the end of every pass, whether it finished, was stopped, failed, or never
        ' started because no file was chosen.
        Send_Long_Midi_Msg(ctSend1)

        ' Repeat until user stops - send NOTE OFF midi msg to user stop - reset if statements

        If Btn_Repeat.BackColor = Color.DarkOrange Then
            ' Repeat is checked only after a pass ends, so the buttons stay disabled and the
            ' colours unchanged between repeated passes.
            GoTo Reset_Nbr_Hits
        Else
            ' Setting Play, Repeat and Pause back to NavajoWhite returns them to the idle state
            ' that the Play button's Select tests for.
            Btn_Repeat.BackColor = Color.NavajoWhite
            Btn_Play_EVT_File.BackColor = Color.NavajoWhite
            Btn_Pause.BackColor = Color.NavajoWhite
            Btn_Play_EVT_File.Text = "Play"
            ProgressBar_Event.Value = 0
            Midi_Startup.Btn_Close_Midi.Enabled = True

            ProgressBar_Event.Enabled = True
            Btn_Load_CSP_RSP_File.Enabled = True
            Btn_Load_R00_and_Event.Enabled = True
            Btn_Load_FMP_File.Enabled = True
            Btn_Load_R00_All_Ram.Enabled = True
            Btn_Playlist.Enabled = True
            Btn_Save_CSP_RSP_File.Enabled = True
            Btn_Save_EVT_File.Enabled = True
            Btn_Save_FMP_File.Enabled = True
            Btn_Save_R00_All_Ram.Enabled = True

        End If
    End Sub

#End Region

End Class
