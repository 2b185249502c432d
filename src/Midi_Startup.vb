Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Media

Public Class Midi_Startup

    Public DataArray(60000) As Byte
    Public RegistrationArray(0) As Byte
    Public Analyse_Array(0) As String
    Public EVT_Array(0) As Byte
    Public LastHdrCount As Integer
    Public cc As Long
    Public dd As Long
    Public ee As Long
    Public F8_Count As Integer
    Public MTC As Double = 1
    Public F3_MTC_Count As Double = 0
    Public F3_MTC As Double = 0
    Public TimeOut As Integer
    Public Progress_Bar_Reposition As Byte = 0
    Public AryTextNumber As Integer = 0
    Public Record_File_Name As String = ""

    'MIDI FUNCTIONS and SUBROUTINE for MIDI_Ports

    Private colour As Integer
    Private millisec As Integer

    Private BarStart As Integer
    Private SyncF8 As Integer

    Private Sub Midi_Startup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' The size is set first because the centring below uses Me.Width and Me.Height.
        Me.Size = New System.Drawing.Size(900, 471)
        ' Position form
        Dim formLeft As Double = 0.0#
        Dim formTop As Double = 0.0#
        Dim scaleCx As Double
        Dim scaleCy As Double
        scaleCx = Screen.PrimaryScreen.WorkingArea.Width
        scaleCy = Screen.PrimaryScreen.WorkingArea.Height
        formLeft = (scaleCx - Me.Width) / 2
        formTop = (scaleCy - Me.Height) / 2
        Me.Left = CInt(formLeft)
        Me.Top = CInt(formTop)

        Dim Model_Request_Msg As String
        Dim LASTHDR As Integer

        ' Detect the windows version and assign appropriate size to MIDI variables
        ' Detect whether running on NT or Win95 and change buffer size accordingly
        SYXSIZE = SYXSIZE95
        NUMHDRS = NUMHDRS95
        ' SYXSIZE sets the size of each header buffer, and everything below is sized from it. It
        ' must be decided before the ReDims and before any port opens.
        Select Case System.Environment.OSVersion.Platform
            Case PlatformID.Win32NT
                Me.Text = "Yamaha Electone HSx Midi - by Alex Keys  using Microsoft Visual Basic......'Email - alex(at)keys.example'......Operating System is XP/Vista)"
                SYXSIZE = 512
                NUMHDRS = 2
                If System.Environment.OSVersion.Version.Major > 5 Then
                    Me.Text = "Yamaha Electone HSx Midi - by Alex Keys  using Microsoft Visual Basic......'Email - alex(at)keys.example'......Operating System is Windows 10)"
                    NUMHDRS = 99
                End If
            Case Else
                Me.Text = "Yamaha Electone HSx Midi - by Alex Keys  using Microsoft Visual Basic.....'Email - alex(at)keys.example'.......Operating System is Windows 95/98)"
                SYXSIZE = SYXSIZE95
                NUMHDRS = NUMHDRS95
        End Select
        ''''''''''''''''''''''''''''''''
        ' Initialise MIDI headers Run only ONCE as application loads,
        'otherwise the app crashes
        ''''''''''''''''''''''''''''''''

        Btn_Midi_Ready.Visible = False
        Btn_Model_Request.Visible = False
        PictureBox_Electone.Visible = False
        Lbl_Default_MIDI.Text = My.Settings.Default_MIDI
        ' NUMHDRS is an upper bound, so each array holds NUMHDRS + 1 entries. The loop below runs
        ' 0 To NUMHDRS to match. On the Windows 10 branch that is 100 buffers of 512 bytes, or
        ' 51,200 bytes.
        ReDim mHdrs(NUMHDRS)
        ReDim mHdrData(NUMHDRS)

        For LASTHDR = 0 To NUMHDRS
            ReDim mHdrData(LASTHDR).SyxData(SYXSIZE - 1)
        Next LASTHDR
        ''''''''''''''''''''''''''''''''
        ' Registration Block
        ''''''''''''''''''''''''''''''''
        ReDim SyxString(MAXSYX + SYXSIZE)

        ''''''''''''''''''''''''''''''''
        ' Initialise MIDI device
        ''''''''''''''''''''''''''''''''
        ' Initialise Variables
        MidiOpenIn = False
        MidiOpenOut = False
        MidiAlloc = False
        TrackMidi = True
        PassSysex = True

        SetMidiDevice() ' Locate Electone Midi ports
        If MidiOpenIn = True And MidiOpenOut = True Then
            Btn_Midi_Ports_Rescan.Visible = False
            Model_Request_Msg = "F0 43 70 70 30 F7" 'Request model number
            Send_Long_Midi_Msg(Model_Request_Msg)
            TimeOut = 0
            ' This loop ends only because DoEvents lets Timer_Save_Timeout tick. Without DoEvents,
            ' TimeOut never grows and the form hangs. During the wait, the model reply must fill
            ' Lbl_Electone_Model.Text for the ready controls to appear.
            Do While TimeOut < 30
                System.Windows.Forms.Application.DoEvents()
                If Lbl_Electone_Model.Text <> "" Then
                    Btn_Midi_Ready.Visible = True
                    Btn_Model_Request.Visible = True
                    PictureBox_Electone.Visible = True
                End If
            Loop
            TimeOut = 0
            Do While TimeOut < 30
                System.Windows.Forms.Application.DoEvents()
                If Lbl_Electone_Model.Text = "" Then
                    Btn_Model_Request.Visible = True
                    MsgBox("No Organ detected" & vbCrLf & "Turn on the organ, then click on the TEST button")
                End If
            Loop

        Else
            MsgBox(" No MIDI in device ")
        End If
    End Sub

    Private Sub ComboBox_Midi_In_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_Midi_In.SelectedIndexChanged
        ' The current ports are closed before the new index is taken, then reopened with the other
        ' direction's index unchanged.
        Close_Midi_Ports()
        ' Get the selection from combobox
        mDevIn = ComboBox_Midi_In.SelectedIndex
        Open_Midi_Ports()
    End Sub

    ' TURN OFF MIDI IN ON COMMAND BUTTON
    Private Sub cmdCloseMidi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Close_Midi_Ports()
    End Sub
    ''' <summary>
    ''' Every reopen sends the model request again, so choosing a port also re-tests for the organ.
    ''' </summary>
    Sub Open_Midi_Ports()
        OpenMidiPort()
        ' Get a model number
        Dim Model_Request_Msg As String
        ' F0 and F7 mark the start and end of a system exclusive message.
        Model_Request_Msg = "F0 43 70 70 30 F7"
        Send_Long_Midi_Msg(Model_Request_Msg)
    End Sub
    Public Sub Close_Midi_Ports()
        CloseMidiPort()
    End Sub
    Private Sub ComboBox_Midi_Out_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_Midi_Out.SelectedIndexChanged
        Close_Midi_Ports()
        ' Get the selection from combobox
        mDevOut = ComboBox_Midi_Out.SelectedIndex
        Open_Midi_Ports()
    End Sub

    Private Sub Btn_Model_Request_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Model_Request.Click
        If MidiOpenIn = True And MidiOpenOut = True Then
            Btn_Midi_Ports_Rescan.Visible = False
            Dim Model_Request_Msg As String
            Model_Request_Msg = "F0 43 70 70 30 F7" 'Request model number
            Send_Long_Midi_Msg(Model_Request_Msg)
            TimeOut = 0
            Do While TimeOut < 30
                System.Windows.Forms.Application.DoEvents()
                If Lbl_Electone_Model.Text <> "" Then
                    Btn_Midi_Ready.Visible = True
                    PictureBox_Electone.Visible = True
                End If
            Loop
            TimeOut = 0
            Do While TimeOut < 30
                System.Windows.Forms.Application.DoEvents()
                If Lbl_Electone_Model.Text = "" Then
                    MsgBox("No Organ detected" & vbCrLf & "Turn on the organ, then click on the TEST button")
                End If
            Loop
        Else
            MsgBox(" No MIDI in device ")
        End If
    End Sub

    Private Sub Btn_Close_Midi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Close_Midi.Click
        Btn_Midi_Ports_Rescan.Visible = True
        Close_Midi_Ports()
    End Sub

    Private Sub Btn_Midi_Ready_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Midi_Ready.Click
        ' This form is hidden, not closed. Closing it would run FormClosed, and that ends the
        ' program.
        frmMain.Show()
        Me.Hide()
    End Sub

    Private Sub Btn_Change_MIDI_Default_Device_Click(sender As Object, e As EventArgs) Handles Btn_Change_MIDI_Default_Device.Click
        frmMain.Btn_Change_MIDI_Default_Device_Click(sender, e)
    End Sub

    Private Sub Timer_Save_Timeout_Tick(sender As Object, e As System.EventArgs) Handles Timer_Save_Timeout.Tick
        millisec = millisec + 1
        ' Each tick adds one, and the wait loops here stop at 30 ticks. The 1 ms interval is only
        ' requested, so the real wait depends on how often the system delivers timer ticks.
        ' TimeOut goes back to 0 after 30000 ticks.
        TimeOut = TimeOut + 1
        If TimeOut > 30000 Then TimeOut = 0
    End Sub

    Private Sub PictureBox_Electone_Click(sender As Object, e As EventArgs) Handles PictureBox_Electone.Click
        frmMain.Show()
        Me.Hide()
    End Sub
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        frmMain.Show()
        Me.Hide()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub ViewHelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewHelpToolStripMenuItem.Click
        Try
            ' The help file is looked up next to the executable, not in the current directory.
            frmMain.Open_With_Desktop(System.Windows.Forms.Application.StartupPath & IO.Path.DirectorySeparatorChar & "User Manual.chm")
        Catch exp As Exception
            MsgBox("Can't find the file -- User Manual.chm -- Place this file in the" & vbCrLf & " same director as the --- VelvaTro.EXE --- file")
        End Try
    End Sub

    Private Sub Midi_Startup_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If MidiOpenIn Or MidiOpenOut Then
            ' SHUT all notes as there might be some stuck notes due to X-ying some buttons midipress
            ' Calling an X button may put the function or shortcut into the midiMessage queue and appear as
            ' a note press even if it is only for a function - ie note ON and never come off because it is an
            ' rx to a function button only
            frmMain.All_Notes_Off()

            CloseMidiPort()
            TimeOut = 0
            Do While TimeOut < 30
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If
        End
    End Sub
    Private Sub ExitToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem1.Click
        If MidiOpenIn Or MidiOpenOut Then
            ' SHUT all notes as there might be some stuck notes due to X-ying some buttons midipress
            ' Calling an X button may put the function or shortcut into the midiMessage queue and appear as
            ' a note press even if it is only for a function - ie note ON and never come off because it is an
            ' rx to a function button only
            frmMain.All_Notes_Off()

            CloseMidiPort()
            TimeOut = 0
            Do While TimeOut < 30
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If
        End
    End Sub

    Private Sub Btn_Echo_Midi_Click(sender As Object, e As EventArgs) Handles Btn_Echo_Midi.Click
        ' echo_on_off only ever takes 0 or 1 here. Any value other than 0 switches echo off on the
        ' next click.
        If echo_on_off = 0 Then
            echo_on_off = 1
            Btn_Echo_Midi.Text = "--->" & vbCrLf & "Echo" & vbCrLf & "--->"
        Else
            echo_on_off = 0
            Btn_Echo_Midi.Text = "Midi Echo Off"
        End If
    End Sub

    Private Sub Send_Long_Midi_Msg(ByVal Cmd_String As String)
        Dim Hex_Cmd As String ' converted command string data - Hex pairs as asc code
        Dim jj As Integer  ' array count within analyse_array

        ' The buffer holds SYXSIZE bytes, so a longer command fails on indexing and ends in the
        ' "Error in Command" box. For "F0 43 70 70 30 F7", six bytes are filled and only six are
        ' sent, because the length passed is Hex_Cmd.Length and not the buffer size.
        Dim pokedata(SYXSIZE - 1) As Byte
        'Convert the MIDI message command text to decimal for processing by MIDI out port
        Try
            Hex_Cmd = hexListToString(Cmd_String)
            ' Each character's code becomes one output byte.
            For jj = 0 To Hex_Cmd.Length - 1
                pokedata(jj) = (Asc(Mid(Hex_Cmd, jj + 1, 1)))
            Next
            Call MidiSendLong(pokedata, Hex_Cmd.Length)
        Catch ex As Exception
            MsgBox("Error in Command" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub Btn_Midi_Ports_Rescan_Click(sender As Object, e As EventArgs) Handles Btn_Midi_Ports_Rescan.Click
        SetMidiDevice() ' Locate Electone Midi ports
        If MidiOpenIn = True And MidiOpenOut = True Then
            Btn_Midi_Ports_Rescan.Visible = False
            Dim Model_Request_Msg As String
            Model_Request_Msg = "F0 43 70 70 30 F7" 'Request model number
            Send_Long_Midi_Msg(Model_Request_Msg)
            TimeOut = 0
            Do While TimeOut < 30
                System.Windows.Forms.Application.DoEvents()
                If Lbl_Electone_Model.Text <> "" Then
                    Btn_Midi_Ready.Visible = True
                    Btn_Model_Request.Visible = True
                    PictureBox_Electone.Visible = True
                End If
            Loop
            TimeOut = 0
            Do While TimeOut < 30
                System.Windows.Forms.Application.DoEvents()
                If Lbl_Electone_Model.Text = "" Then
                    Btn_Model_Request.Visible = True
                    MsgBox("No Organ detected" & vbCrLf & "Turn on the organ, then click on the TEST button")
                End If
            Loop
        End If
    End Sub


End Class
