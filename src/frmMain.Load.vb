' Prepares the main form when it loads: it centres the window, chooses MIDI buffer sizes by
' operating system and fills the command combo boxes. It also paces MIDI playback and sends a
' whole file as one long MIDI message. The pacing keeps a running due time measured by a
' stopwatch, so each delay is added to the previous due time and successive calls stay on
' schedule. ResetMidiPlaybackTiming starts that schedule, and PreciseMidiDelay calls it on first
' use or when the schedule has fallen more than a second behind.
Imports System.Threading
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    Public WithEvents LBL_Progress_Bar As System.Windows.Forms.Label
    Public WithEvents Lbl_EVT_Length As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Lbl_FileName_Loaded As System.Windows.Forms.Label
    Public WithEvents Lbl_Prompts As System.Windows.Forms.Label
    Public WithEvents Btn_Save_Midi_In As System.Windows.Forms.Button
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Timer_F8 As System.Windows.Forms.Timer
    Public WithEvents Timer_Sync_F8 As System.Windows.Forms.Timer
    Public WithEvents Btn_Channel_Test As System.Windows.Forms.Button
    Public WithEvents Lbl_Electone_Model As System.Windows.Forms.Label
    Public WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents Btn_Note_Test As System.Windows.Forms.Button
    Public WithEvents Btn_Stop_Test As System.Windows.Forms.Button
    Public WithEvents Btn_Cmd_Test As System.Windows.Forms.Button
    Public WithEvents Btn_Drum_Test As System.Windows.Forms.Button


    Private Sub ResetMidiPlaybackTiming()
        ' Asks Windows for 1 ms timer resolution so that Thread.Sleep(1) sleeps close to 1 ms. It is
        ' asked once, on the first reset, and holds for the rest of the program.
        If MidiTimingClock Is Nothing Then timeBeginPeriod(1)
        MidiTimingClock = Stopwatch.StartNew()
        MidiNextDueMs = 0
    End Sub

    ''' <summary>
    ''' Waits until delayMs past the previous due time, not past now, so time spent sending between
    ''' calls is absorbed. For example, with due time 100 and elapsed 103, a call with delayMs 10
    ''' sets the due time to 110 and waits about 7 ms. Negative delays count as zero.
    ''' </summary>
    Private Sub PreciseMidiDelay(ByVal delayMs As Integer)
        If delayMs < 0 Then delayMs = 0
        If MidiTimingClock Is Nothing Then ResetMidiPlaybackTiming()
        ' After a pause longer than a second, the clock restarts; otherwise the late due times
        ' would all pass at once and a run of events would go out with no spacing.
        If MidiTimingClock.ElapsedMilliseconds > MidiNextDueMs + 1000 Then ResetMidiPlaybackTiming()

        MidiNextDueMs += delayMs
        Do
            Dim remaining As Long = MidiNextDueMs - MidiTimingClock.ElapsedMilliseconds
            If Not (remaining > 0) Then Exit Do
            ' Sleeps in steps that shrink near the deadline: 5 ms while more than 10 ms remain, 1
            ' ms for 3 to 10 ms, then only Sleep(0) for the last 2 ms, trading CPU use for
            ' accuracy.
            If remaining > 10 Then
                Thread.Sleep(5)
            ElseIf remaining > 2 Then
                Thread.Sleep(1)
            Else
                Thread.Sleep(0)
            End If
            ' Keeps the form responsive during the wait, so other event handlers can run inside a
            ' delay.
            Application.DoEvents()
        Loop
    End Sub

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Size = New Size(810, 471)
        ' Centres the form on the primary screen's working area, after the size is set so Width
        ' and Height are final.
        Me.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2)
        Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2)
        Dim OS_Type As Integer
        OS_Type = Environment.OSVersion.Platform 'WIN_NT_XP = 2 , WIN_98_95 = 1 , WIN_32S = 0
        ' The Windows 95/98 defaults are set first and replaced only on the NT family.
        MidiInOut.SYXSIZE = SYXSIZE95 'default for WIN_95
        MidiInOut.NUMHDRS = NUMHDRS95 'default for WIN_95
        If OS_Type = PlatformID.Win32NT Then     'WIN_NT_XP
            Me.Text = "Yamaha Electone HSx Midi - by Pat Doe  using Microsoft Visual Basic......'Email - pat(at)doe.example'......OS is XP/Vista)"
            MidiInOut.SYXSIZE = 512           'setup improved buffer for WIN_NT_XP
            MidiInOut.NUMHDRS = 2
            ' Major version above 5 means Vista or later, where the header count rises from 2 to
            ' 99.
            If Environment.OSVersion.Version.Major > 5 Then ' Win 10 =10 / Win XP=5
                Me.Text = "Yamaha Electone HSx Midi - by Pat Doe  using Microsoft Visual Basic......'Email - pat(at)doe.example'......OS is Win 10)"
                MidiInOut.NUMHDRS = 99
            End If
        Else
            Me.Text = "Yamaha Electone HSx Midi - by Pat Doe  using Microsoft Visual Basic.....'Email - pat(at)doe.example'.......OS is Win 95/98)"
            MidiInOut.SYXSIZE = SYXSIZE95
            MidiInOut.NUMHDRS = NUMHDRS95
        End If

        ListBox_Playlist.Location = New Point(15, 41)
        ListBox_Playlist.Size = New Size(623, 108)
        Fill_Bulk_Cmd_Combo()
    End Sub


    ''' <summary>
    ''' Fills three combo boxes from their message arrays and selects the first entry. An empty
    ''' array would make SelectedIndex = 0 throw.
    ''' </summary>
    Private Sub Fill_Bulk_Cmd_Combo()
        Dim Idx As Integer
        For Idx = 0 To Bulk_Dump_Send_Related_Msgs.Length - 1
            Cbo_HS8_to_Send_Msgs.Items.Add(Bulk_Dump_Send_Related_Msgs(Idx))
        Next Idx
        ' Selecting index 0 raises SelectedIndexChanged, so Current_Bulk_Cmd already holds the
        ' first send message after load.
        Cbo_HS8_to_Send_Msgs.SelectedIndex = 0

        For Idx = 0 To Bulk_Dump_Rec_Related_Msgs.Length - 1
            Cbo_HS8_to_Rec_Msgs.Items.Add(Bulk_Dump_Rec_Related_Msgs(Idx))
        Next Idx
        Cbo_HS8_to_Rec_Msgs.SelectedIndex = 0

        For Idx = 0 To Music_Buttons_Related_Msgs.Length - 1
            Cbo_Send_Btn_Msg.Items.Add(Music_Buttons_Related_Msgs(Idx))
        Next Idx
        Cbo_Send_Btn_Msg.SelectedIndex = 0

    End Sub

    Private Sub cboBulk_Dump_Msgs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_HS8_to_Send_Msgs.SelectedIndexChanged
        Current_Bulk_Cmd = Cbo_HS8_to_Send_Msgs.Text

    End Sub
    Public Property Current_Bulk_Cmd() As String
        Get
            Current_Bulk_Cmd = Bulk_Dump_Cmd
        End Get
        Set(ByVal Value As String)
            Bulk_Dump_Cmd = Value
        End Set
    End Property

    Private Sub Btn_Send_Raw_Midi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Btn_Send_Raw_Midi.Click
        Dim FileName As String
        ' The back colour serves as the button's state. NavajoWhite means idle and Salmon means
        ' busy; a click while Salmon only resets the colour.
        If Btn_Send_Raw_Midi.BackColor = Color.NavajoWhite Then
            Btn_Send_Raw_Midi.BackColor = Color.Salmon
        Else
            Btn_Send_Raw_Midi.BackColor = Color.NavajoWhite
            Exit Sub
        End If
        CommonDialog1Open.Filter = "Event Analysed|*.EVA|All Files|*.*"
        FileName = FileNameToOpen()
        EVT_Array = ReadFile(FileName)
        If FileName <> "" Then
            ' A file shorter than 2 bytes is reported as an error and nothing is sent.
            If EVT_Array.Length < 2 Then
                MsgBox("File Error")
                Btn_Send_Raw_Midi.BackColor = Color.NavajoWhite
                Exit Sub
            End If
            MidiInOut.MidiSendLong(EVT_Array, EVT_Array.Length - 1)
        End If
        Btn_Send_Raw_Midi.BackColor = Color.NavajoWhite
    End Sub


End Class
