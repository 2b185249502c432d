Imports Microsoft.Win32
Imports System.IO
Imports System.Threading

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Btn_TestTone = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_1 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_2 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_3 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_4 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_5 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_6 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_7 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_8 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_16 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_15 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_14 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_13 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_12 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_11 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_10 = New System.Windows.Forms.Button
        Me.Btn_Registration_Memory_9 = New System.Windows.Forms.Button
        Me.Btn_HS8_to_Send_Data = New System.Windows.Forms.Button
        Me.Btn_Clear_Short_Msgs = New System.Windows.Forms.Button
        Me.Btn_Load_R00_All_Ram = New System.Windows.Forms.Button
        Me.Btn_Save_R00_All_Ram = New System.Windows.Forms.Button
        Me.Btn_Load_File = New System.Windows.Forms.Button
        Me.Btn_HS8_to_Rec_Data = New System.Windows.Forms.Button
        Me.Btn_Send_Btn_Data_to_HS8 = New System.Windows.Forms.Button
        Me.Btn_Record_Realtime = New System.Windows.Forms.Button
        Me.Btn_Clear_Long_Msgs = New System.Windows.Forms.Button
        Me.Btn_Clear_Data_Msgs = New System.Windows.Forms.Button
        Me.Btn_Save_EVT_File = New System.Windows.Forms.Button
        Me.Btn_Play_EVT_File = New System.Windows.Forms.Button
        Me.Btn_Save_CSP_RSP_File = New System.Windows.Forms.Button
        Me.Btn_Load_CSP_RSP_File = New System.Windows.Forms.Button
        Me.Btn_Rhythm_Start = New System.Windows.Forms.Button
        Me.Btn_Save_FMP_File = New System.Windows.Forms.Button
        Me.Btn_Load_FMP_File = New System.Windows.Forms.Button
        Me.Btn_FMP_Start = New System.Windows.Forms.Button
        Me.Btn_Load_REG_Data = New System.Windows.Forms.Button
        Me.VScrollBar_Master_Volume = New System.Windows.Forms.VScrollBar
        Me.VScrollBar_Expression_Pedal = New System.Windows.Forms.VScrollBar
        Me.Lbl_Btn_Cmd_No = New System.Windows.Forms.Label
        Me.Lbl_Send_Cmd_No = New System.Windows.Forms.Label
        Me.Lbl_Rec_Cmd_No = New System.Windows.Forms.Label
        Me.VScrollBar_Tempo = New System.Windows.Forms.VScrollBar
        Me.Btn_CSP_1 = New System.Windows.Forms.Button
        Me.Btn_CSP_2 = New System.Windows.Forms.Button
        Me.Btn_CSP_4 = New System.Windows.Forms.Button
        Me.Btn_CSP_3 = New System.Windows.Forms.Button
        Me.Btn_RSP_Play = New System.Windows.Forms.Button
        Me.Btn_CSP_Play = New System.Windows.Forms.Button
        Me.Btn_Load_R00_and_Event = New System.Windows.Forms.Button
        Me.Btn_All_Notes_Off = New System.Windows.Forms.Button
        Me.Btn_Pause = New System.Windows.Forms.Button
        Me.Lbl_FileName_Loaded = New System.Windows.Forms.Label
        Me.Btn_Event_Analyse = New System.Windows.Forms.Button
        Me.Btn_Playlist = New System.Windows.Forms.Button
        Me.Btn_Next = New System.Windows.Forms.Button
        Me.Btn_Save_Reg_data = New System.Windows.Forms.Button
        Me.Btn_Save_Midi_In = New System.Windows.Forms.Button
        Me.Btn_HS8_to_Send_Request = New System.Windows.Forms.Button
        Me.Btn_Send_Input_Str = New System.Windows.Forms.Button
        Me.Btn_Hide_Test_Panel = New System.Windows.Forms.Button
        Me.ListBox_Playlist = New System.Windows.Forms.ListBox
        Me.Btn_Send_Raw_Midi = New System.Windows.Forms.Button
        Me.Btn_Repeat = New System.Windows.Forms.Button
        Me.Btn_Channel_Test = New System.Windows.Forms.Button
        Me.Btn_FMP_List_Play = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Lbl_F8_Counter = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Btn_Note_Test = New System.Windows.Forms.Button
        Me.Btn_Stop_Test = New System.Windows.Forms.Button
        Me.Btn_Cmd_Test = New System.Windows.Forms.Button
        Me.Btn_Drum_Test = New System.Windows.Forms.Button
        Me.CheckBox_Analyse_Fast = New System.Windows.Forms.CheckBox
        Me.Txt_Short_Midi_Msgs = New System.Windows.Forms.RichTextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.CheckBox_Watch_MIDI_Msgs = New System.Windows.Forms.CheckBox
        Me.CheckBox_Pass_Sysex = New System.Windows.Forms.CheckBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MidiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MIDIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutHS8MidiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label_Requests = New System.Windows.Forms.Label
        Me.Cbo_HS8_to_Send_Msgs = New System.Windows.Forms.ComboBox
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Cbo_HS8_to_Rec_Msgs = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CheckBox_Watch_F8 = New System.Windows.Forms.CheckBox
        Me.Cbo_Send_Btn_Msg = New System.Windows.Forms.ComboBox
        Me.Btn_Reset = New System.Windows.Forms.Button
        Me.Txt_Long_Midi_Msgs = New System.Windows.Forms.RichTextBox
        Me.Txt_Midi_Data_Msgs = New System.Windows.Forms.RichTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Lbl_Data_Msg_Size = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Timer_Midi_Record = New System.Windows.Forms.Timer(Me.components)
        Me.Lbl_Master_Volume = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Lbl_Expression_Pedal = New System.Windows.Forms.Label
        Me.Lbl_EVT_Msg_Bytes = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Timer_Save_Timeout = New System.Windows.Forms.Timer(Me.components)
        Me.Lbl_Midi_Test_Panel = New System.Windows.Forms.Label
        Me.Lbl_HS8_Interface_Panel = New System.Windows.Forms.Label
        Me.Lbl_Panels_Division = New System.Windows.Forms.Label
        Me.Lbl_Tempo = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.ProgressBar_Event = New System.Windows.Forms.ProgressBar
        Me.LBL_Progress_Bar = New System.Windows.Forms.Label
        Me.Lbl_EVT_Length = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Lbl_Prompts = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Lbl_Send_This_Cmd = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Timer_F8 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Sync_F8 = New System.Windows.Forms.Timer(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Lbl_Electone_Model = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Lbl_Note_Test = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_TestTone
        '
        Me.Btn_TestTone.BackColor = System.Drawing.Color.LightGray
        Me.Btn_TestTone.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_TestTone.Enabled = False
        Me.Btn_TestTone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_TestTone.Location = New System.Drawing.Point(1035, 474)
        Me.Btn_TestTone.Name = "Btn_TestTone"
        Me.Btn_TestTone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_TestTone.Size = New System.Drawing.Size(86, 33)
        Me.Btn_TestTone.TabIndex = 16
        Me.Btn_TestTone.Text = "Play note C"
        Me.ToolTip1.SetToolTip(Me.Btn_TestTone, "Send Octave above Middle C " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to MIDI Out using midiOutShortMsg")
        Me.Btn_TestTone.UseVisualStyleBackColor = False
        Me.Btn_TestTone.Visible = False
        '
        'Btn_Registration_Memory_1
        '
        Me.Btn_Registration_Memory_1.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_1.Location = New System.Drawing.Point(937, 172)
        Me.Btn_Registration_Memory_1.Name = "Btn_Registration_Memory_1"
        Me.Btn_Registration_Memory_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_1.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_1.TabIndex = 18
        Me.Btn_Registration_Memory_1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_1, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_1.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_2
        '
        Me.Btn_Registration_Memory_2.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_2.Location = New System.Drawing.Point(976, 172)
        Me.Btn_Registration_Memory_2.Name = "Btn_Registration_Memory_2"
        Me.Btn_Registration_Memory_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_2.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_2.TabIndex = 19
        Me.Btn_Registration_Memory_2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_2, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_2.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_3
        '
        Me.Btn_Registration_Memory_3.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_3.Location = New System.Drawing.Point(1015, 172)
        Me.Btn_Registration_Memory_3.Name = "Btn_Registration_Memory_3"
        Me.Btn_Registration_Memory_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_3.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_3.TabIndex = 20
        Me.Btn_Registration_Memory_3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_3, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_3.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_4
        '
        Me.Btn_Registration_Memory_4.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_4.Location = New System.Drawing.Point(1054, 172)
        Me.Btn_Registration_Memory_4.Name = "Btn_Registration_Memory_4"
        Me.Btn_Registration_Memory_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_4.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_4.TabIndex = 21
        Me.Btn_Registration_Memory_4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_4, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_4.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_5
        '
        Me.Btn_Registration_Memory_5.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_5.Location = New System.Drawing.Point(937, 211)
        Me.Btn_Registration_Memory_5.Name = "Btn_Registration_Memory_5"
        Me.Btn_Registration_Memory_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_5.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_5.TabIndex = 22
        Me.Btn_Registration_Memory_5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_5, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_5.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_6
        '
        Me.Btn_Registration_Memory_6.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_6.Location = New System.Drawing.Point(976, 211)
        Me.Btn_Registration_Memory_6.Name = "Btn_Registration_Memory_6"
        Me.Btn_Registration_Memory_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_6.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_6.TabIndex = 23
        Me.Btn_Registration_Memory_6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_6, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_6.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_7
        '
        Me.Btn_Registration_Memory_7.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_7.Location = New System.Drawing.Point(1015, 211)
        Me.Btn_Registration_Memory_7.Name = "Btn_Registration_Memory_7"
        Me.Btn_Registration_Memory_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_7.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_7.TabIndex = 24
        Me.Btn_Registration_Memory_7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_7, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_7.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_8
        '
        Me.Btn_Registration_Memory_8.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_8.Location = New System.Drawing.Point(1054, 211)
        Me.Btn_Registration_Memory_8.Name = "Btn_Registration_Memory_8"
        Me.Btn_Registration_Memory_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_8.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_8.TabIndex = 25
        Me.Btn_Registration_Memory_8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_8, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_8.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_16
        '
        Me.Btn_Registration_Memory_16.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_16.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_16.Location = New System.Drawing.Point(1053, 289)
        Me.Btn_Registration_Memory_16.Name = "Btn_Registration_Memory_16"
        Me.Btn_Registration_Memory_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_16.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_16.TabIndex = 33
        Me.Btn_Registration_Memory_16.Text = "16"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_16, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_16.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_15
        '
        Me.Btn_Registration_Memory_15.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_15.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_15.Location = New System.Drawing.Point(1014, 289)
        Me.Btn_Registration_Memory_15.Name = "Btn_Registration_Memory_15"
        Me.Btn_Registration_Memory_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_15.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_15.TabIndex = 32
        Me.Btn_Registration_Memory_15.Text = "15"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_15, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_15.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_14
        '
        Me.Btn_Registration_Memory_14.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_14.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_14.Location = New System.Drawing.Point(975, 289)
        Me.Btn_Registration_Memory_14.Name = "Btn_Registration_Memory_14"
        Me.Btn_Registration_Memory_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_14.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_14.TabIndex = 31
        Me.Btn_Registration_Memory_14.Text = "14"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_14, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_14.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_13
        '
        Me.Btn_Registration_Memory_13.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_13.Location = New System.Drawing.Point(936, 289)
        Me.Btn_Registration_Memory_13.Name = "Btn_Registration_Memory_13"
        Me.Btn_Registration_Memory_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_13.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_13.TabIndex = 30
        Me.Btn_Registration_Memory_13.Text = "13"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_13, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_13.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_12
        '
        Me.Btn_Registration_Memory_12.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_12.Location = New System.Drawing.Point(1054, 250)
        Me.Btn_Registration_Memory_12.Name = "Btn_Registration_Memory_12"
        Me.Btn_Registration_Memory_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_12.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_12.TabIndex = 29
        Me.Btn_Registration_Memory_12.Text = "12"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_12, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_12.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_11
        '
        Me.Btn_Registration_Memory_11.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_11.Location = New System.Drawing.Point(1015, 250)
        Me.Btn_Registration_Memory_11.Name = "Btn_Registration_Memory_11"
        Me.Btn_Registration_Memory_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_11.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_11.TabIndex = 28
        Me.Btn_Registration_Memory_11.Text = "11"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_11, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_11.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_10
        '
        Me.Btn_Registration_Memory_10.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_10.Location = New System.Drawing.Point(976, 250)
        Me.Btn_Registration_Memory_10.Name = "Btn_Registration_Memory_10"
        Me.Btn_Registration_Memory_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_10.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_10.TabIndex = 27
        Me.Btn_Registration_Memory_10.Text = "10"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_10, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_10.UseVisualStyleBackColor = False
        '
        'Btn_Registration_Memory_9
        '
        Me.Btn_Registration_Memory_9.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Registration_Memory_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Registration_Memory_9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Registration_Memory_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Registration_Memory_9.Location = New System.Drawing.Point(937, 250)
        Me.Btn_Registration_Memory_9.Name = "Btn_Registration_Memory_9"
        Me.Btn_Registration_Memory_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Registration_Memory_9.Size = New System.Drawing.Size(33, 33)
        Me.Btn_Registration_Memory_9.TabIndex = 26
        Me.Btn_Registration_Memory_9.Text = "9"
        Me.ToolTip1.SetToolTip(Me.Btn_Registration_Memory_9, "Change Registration Memory Key")
        Me.Btn_Registration_Memory_9.UseVisualStyleBackColor = False
        '
        'Btn_HS8_to_Send_Data
        '
        Me.Btn_HS8_to_Send_Data.Enabled = False
        Me.Btn_HS8_to_Send_Data.Location = New System.Drawing.Point(1077, 513)
        Me.Btn_HS8_to_Send_Data.Name = "Btn_HS8_to_Send_Data"
        Me.Btn_HS8_to_Send_Data.Size = New System.Drawing.Size(44, 21)
        Me.Btn_HS8_to_Send_Data.TabIndex = 35
        Me.Btn_HS8_to_Send_Data.Text = "GO"
        Me.ToolTip1.SetToolTip(Me.Btn_HS8_to_Send_Data, "Request To Send Data")
        Me.Btn_HS8_to_Send_Data.UseVisualStyleBackColor = True
        Me.Btn_HS8_to_Send_Data.Visible = False
        '
        'Btn_Clear_Short_Msgs
        '
        Me.Btn_Clear_Short_Msgs.Location = New System.Drawing.Point(10, 752)
        Me.Btn_Clear_Short_Msgs.Name = "Btn_Clear_Short_Msgs"
        Me.Btn_Clear_Short_Msgs.Size = New System.Drawing.Size(157, 33)
        Me.Btn_Clear_Short_Msgs.TabIndex = 38
        Me.Btn_Clear_Short_Msgs.Text = "Clear Short Midi Msg  Window"
        Me.ToolTip1.SetToolTip(Me.Btn_Clear_Short_Msgs, "Clear Short Midi Msg  Window")
        Me.Btn_Clear_Short_Msgs.UseVisualStyleBackColor = True
        Me.Btn_Clear_Short_Msgs.Visible = False
        '
        'Btn_Load_R00_All_Ram
        '
        Me.Btn_Load_R00_All_Ram.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Load_R00_All_Ram.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Load_R00_All_Ram.Location = New System.Drawing.Point(655, 271)
        Me.Btn_Load_R00_All_Ram.Name = "Btn_Load_R00_All_Ram"
        Me.Btn_Load_R00_All_Ram.Size = New System.Drawing.Size(61, 39)
        Me.Btn_Load_R00_All_Ram.TabIndex = 39
        Me.Btn_Load_R00_All_Ram.Text = "All Ram (R00)"
        Me.ToolTip1.SetToolTip(Me.Btn_Load_R00_All_Ram, "Load Registration (R00) all data from a File to Electone")
        Me.Btn_Load_R00_All_Ram.UseVisualStyleBackColor = False
        '
        'Btn_Save_R00_All_Ram
        '
        Me.Btn_Save_R00_All_Ram.BackColor = System.Drawing.Color.LightGreen
        Me.Btn_Save_R00_All_Ram.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Save_R00_All_Ram.Location = New System.Drawing.Point(726, 271)
        Me.Btn_Save_R00_All_Ram.Name = "Btn_Save_R00_All_Ram"
        Me.Btn_Save_R00_All_Ram.Size = New System.Drawing.Size(61, 39)
        Me.Btn_Save_R00_All_Ram.TabIndex = 40
        Me.Btn_Save_R00_All_Ram.Text = "All Ram (R00)"
        Me.ToolTip1.SetToolTip(Me.Btn_Save_R00_All_Ram, "Save Registration (R00) to File from Electone")
        Me.Btn_Save_R00_All_Ram.UseVisualStyleBackColor = False
        '
        'Btn_Load_File
        '
        Me.Btn_Load_File.Location = New System.Drawing.Point(645, 184)
        Me.Btn_Load_File.Name = "Btn_Load_File"
        Me.Btn_Load_File.Size = New System.Drawing.Size(112, 33)
        Me.Btn_Load_File.TabIndex = 39
        Me.Btn_Load_File.Text = "Read a file"
        Me.ToolTip1.SetToolTip(Me.Btn_Load_File, "read a file")
        Me.Btn_Load_File.UseVisualStyleBackColor = True
        '
        'Btn_HS8_to_Rec_Data
        '
        Me.Btn_HS8_to_Rec_Data.Enabled = False
        Me.Btn_HS8_to_Rec_Data.Location = New System.Drawing.Point(1077, 539)
        Me.Btn_HS8_to_Rec_Data.Name = "Btn_HS8_to_Rec_Data"
        Me.Btn_HS8_to_Rec_Data.Size = New System.Drawing.Size(44, 21)
        Me.Btn_HS8_to_Rec_Data.TabIndex = 41
        Me.Btn_HS8_to_Rec_Data.Text = "GO"
        Me.ToolTip1.SetToolTip(Me.Btn_HS8_to_Rec_Data, "Request to Receive Data")
        Me.Btn_HS8_to_Rec_Data.UseVisualStyleBackColor = True
        Me.Btn_HS8_to_Rec_Data.Visible = False
        '
        'Btn_Send_Btn_Data_to_HS8
        '
        Me.Btn_Send_Btn_Data_to_HS8.Enabled = False
        Me.Btn_Send_Btn_Data_to_HS8.Location = New System.Drawing.Point(1077, 565)
        Me.Btn_Send_Btn_Data_to_HS8.Name = "Btn_Send_Btn_Data_to_HS8"
        Me.Btn_Send_Btn_Data_to_HS8.Size = New System.Drawing.Size(44, 21)
        Me.Btn_Send_Btn_Data_to_HS8.TabIndex = 45
        Me.Btn_Send_Btn_Data_to_HS8.Text = "GO"
        Me.ToolTip1.SetToolTip(Me.Btn_Send_Btn_Data_to_HS8, "Request To Send Data")
        Me.Btn_Send_Btn_Data_to_HS8.UseVisualStyleBackColor = True
        Me.Btn_Send_Btn_Data_to_HS8.Visible = False
        '
        'Btn_Record_Realtime
        '
        Me.Btn_Record_Realtime.BackColor = System.Drawing.Color.Chartreuse
        Me.Btn_Record_Realtime.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Record_Realtime.Location = New System.Drawing.Point(965, 41)
        Me.Btn_Record_Realtime.Name = "Btn_Record_Realtime"
        Me.Btn_Record_Realtime.Size = New System.Drawing.Size(72, 74)
        Me.Btn_Record_Realtime.TabIndex = 49
        Me.Btn_Record_Realtime.Text = "Record" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Realtime"
        Me.ToolTip1.SetToolTip(Me.Btn_Record_Realtime, "Record" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Real" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Time")
        Me.Btn_Record_Realtime.UseVisualStyleBackColor = False
        '
        'Btn_Clear_Long_Msgs
        '
        Me.Btn_Clear_Long_Msgs.Location = New System.Drawing.Point(173, 752)
        Me.Btn_Clear_Long_Msgs.Name = "Btn_Clear_Long_Msgs"
        Me.Btn_Clear_Long_Msgs.Size = New System.Drawing.Size(170, 33)
        Me.Btn_Clear_Long_Msgs.TabIndex = 58
        Me.Btn_Clear_Long_Msgs.Text = "Clear Long Midi Msg  Window"
        Me.ToolTip1.SetToolTip(Me.Btn_Clear_Long_Msgs, "Clear Long Midi Msg  Window")
        Me.Btn_Clear_Long_Msgs.UseVisualStyleBackColor = True
        Me.Btn_Clear_Long_Msgs.Visible = False
        '
        'Btn_Clear_Data_Msgs
        '
        Me.Btn_Clear_Data_Msgs.Location = New System.Drawing.Point(349, 752)
        Me.Btn_Clear_Data_Msgs.Name = "Btn_Clear_Data_Msgs"
        Me.Btn_Clear_Data_Msgs.Size = New System.Drawing.Size(288, 33)
        Me.Btn_Clear_Data_Msgs.TabIndex = 59
        Me.Btn_Clear_Data_Msgs.Text = "Clear Data Msg  Window"
        Me.ToolTip1.SetToolTip(Me.Btn_Clear_Data_Msgs, "Clear Data Msg  Window")
        Me.Btn_Clear_Data_Msgs.UseVisualStyleBackColor = True
        Me.Btn_Clear_Data_Msgs.Visible = False
        '
        'Btn_Save_EVT_File
        '
        Me.Btn_Save_EVT_File.BackColor = System.Drawing.Color.LightGreen
        Me.Btn_Save_EVT_File.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Save_EVT_File.Location = New System.Drawing.Point(726, 327)
        Me.Btn_Save_EVT_File.Name = "Btn_Save_EVT_File"
        Me.Btn_Save_EVT_File.Size = New System.Drawing.Size(61, 39)
        Me.Btn_Save_EVT_File.TabIndex = 63
        Me.Btn_Save_EVT_File.Text = "Save" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Event"
        Me.ToolTip1.SetToolTip(Me.Btn_Save_EVT_File, "Save Event (EVT) to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File from Electone")
        Me.Btn_Save_EVT_File.UseVisualStyleBackColor = False
        '
        'Btn_Play_EVT_File
        '
        Me.Btn_Play_EVT_File.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Play_EVT_File.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Play_EVT_File.Location = New System.Drawing.Point(655, 327)
        Me.Btn_Play_EVT_File.Name = "Btn_Play_EVT_File"
        Me.Btn_Play_EVT_File.Size = New System.Drawing.Size(61, 39)
        Me.Btn_Play_EVT_File.TabIndex = 62
        Me.Btn_Play_EVT_File.Text = "Play" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Event"
        Me.ToolTip1.SetToolTip(Me.Btn_Play_EVT_File, "Load and plays Event (EVT)) from File and play")
        Me.Btn_Play_EVT_File.UseVisualStyleBackColor = False
        '
        'Btn_Save_CSP_RSP_File
        '
        Me.Btn_Save_CSP_RSP_File.BackColor = System.Drawing.Color.LightGreen
        Me.Btn_Save_CSP_RSP_File.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Save_CSP_RSP_File.Location = New System.Drawing.Point(898, 87)
        Me.Btn_Save_CSP_RSP_File.Name = "Btn_Save_CSP_RSP_File"
        Me.Btn_Save_CSP_RSP_File.Size = New System.Drawing.Size(61, 39)
        Me.Btn_Save_CSP_RSP_File.TabIndex = 65
        Me.Btn_Save_CSP_RSP_File.Text = "CSP RSP"
        Me.ToolTip1.SetToolTip(Me.Btn_Save_CSP_RSP_File, "Save CSP RSP to File from Electone")
        Me.Btn_Save_CSP_RSP_File.UseVisualStyleBackColor = False
        '
        'Btn_Load_CSP_RSP_File
        '
        Me.Btn_Load_CSP_RSP_File.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Load_CSP_RSP_File.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Load_CSP_RSP_File.Location = New System.Drawing.Point(827, 87)
        Me.Btn_Load_CSP_RSP_File.Name = "Btn_Load_CSP_RSP_File"
        Me.Btn_Load_CSP_RSP_File.Size = New System.Drawing.Size(61, 39)
        Me.Btn_Load_CSP_RSP_File.TabIndex = 64
        Me.Btn_Load_CSP_RSP_File.Text = "CSP RSP"
        Me.ToolTip1.SetToolTip(Me.Btn_Load_CSP_RSP_File, "Load CSP RSP from File to Electone")
        Me.Btn_Load_CSP_RSP_File.UseVisualStyleBackColor = False
        '
        'Btn_Rhythm_Start
        '
        Me.Btn_Rhythm_Start.BackColor = System.Drawing.Color.Chartreuse
        Me.Btn_Rhythm_Start.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Rhythm_Start.Location = New System.Drawing.Point(1068, 338)
        Me.Btn_Rhythm_Start.Name = "Btn_Rhythm_Start"
        Me.Btn_Rhythm_Start.Size = New System.Drawing.Size(53, 81)
        Me.Btn_Rhythm_Start.TabIndex = 66
        Me.Btn_Rhythm_Start.Text = "Rhythm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Start" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Stop"
        Me.ToolTip1.SetToolTip(Me.Btn_Rhythm_Start, "Rhythm Start/Stop")
        Me.Btn_Rhythm_Start.UseVisualStyleBackColor = False
        '
        'Btn_Save_FMP_File
        '
        Me.Btn_Save_FMP_File.BackColor = System.Drawing.Color.LightGreen
        Me.Btn_Save_FMP_File.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Save_FMP_File.Location = New System.Drawing.Point(726, 383)
        Me.Btn_Save_FMP_File.Name = "Btn_Save_FMP_File"
        Me.Btn_Save_FMP_File.Size = New System.Drawing.Size(61, 39)
        Me.Btn_Save_FMP_File.TabIndex = 68
        Me.Btn_Save_FMP_File.Text = "FMP"
        Me.ToolTip1.SetToolTip(Me.Btn_Save_FMP_File, "Save FMP to File from Electone")
        Me.Btn_Save_FMP_File.UseVisualStyleBackColor = False
        '
        'Btn_Load_FMP_File
        '
        Me.Btn_Load_FMP_File.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Load_FMP_File.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Load_FMP_File.Location = New System.Drawing.Point(655, 383)
        Me.Btn_Load_FMP_File.Name = "Btn_Load_FMP_File"
        Me.Btn_Load_FMP_File.Size = New System.Drawing.Size(61, 39)
        Me.Btn_Load_FMP_File.TabIndex = 67
        Me.Btn_Load_FMP_File.Text = "FMP"
        Me.ToolTip1.SetToolTip(Me.Btn_Load_FMP_File, "Load FMP from File to Electone")
        Me.Btn_Load_FMP_File.UseVisualStyleBackColor = False
        '
        'Btn_FMP_Start
        '
        Me.Btn_FMP_Start.BackColor = System.Drawing.Color.Chartreuse
        Me.Btn_FMP_Start.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_FMP_Start.Location = New System.Drawing.Point(15, 310)
        Me.Btn_FMP_Start.Name = "Btn_FMP_Start"
        Me.Btn_FMP_Start.Size = New System.Drawing.Size(110, 81)
        Me.Btn_FMP_Start.TabIndex = 69
        Me.Btn_FMP_Start.Text = "FMP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Start" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Stop"
        Me.ToolTip1.SetToolTip(Me.Btn_FMP_Start, "FMP Start/Stop")
        Me.Btn_FMP_Start.UseVisualStyleBackColor = False
        '
        'Btn_Load_REG_Data
        '
        Me.Btn_Load_REG_Data.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Load_REG_Data.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Load_REG_Data.Location = New System.Drawing.Point(826, 42)
        Me.Btn_Load_REG_Data.Name = "Btn_Load_REG_Data"
        Me.Btn_Load_REG_Data.Size = New System.Drawing.Size(61, 39)
        Me.Btn_Load_REG_Data.TabIndex = 70
        Me.Btn_Load_REG_Data.Text = "Load Reg" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " (REG)"
        Me.ToolTip1.SetToolTip(Me.Btn_Load_REG_Data, "Load Registration Data")
        Me.Btn_Load_REG_Data.UseVisualStyleBackColor = False
        '
        'VScrollBar_Master_Volume
        '
        Me.VScrollBar_Master_Volume.LargeChange = 1
        Me.VScrollBar_Master_Volume.Location = New System.Drawing.Point(839, 192)
        Me.VScrollBar_Master_Volume.Maximum = 127
        Me.VScrollBar_Master_Volume.Name = "VScrollBar_Master_Volume"
        Me.VScrollBar_Master_Volume.Size = New System.Drawing.Size(21, 227)
        Me.VScrollBar_Master_Volume.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.VScrollBar_Master_Volume, "Master Volume Control")
        Me.VScrollBar_Master_Volume.Value = 127
        '
        'VScrollBar_Expression_Pedal
        '
        Me.VScrollBar_Expression_Pedal.LargeChange = 1
        Me.VScrollBar_Expression_Pedal.Location = New System.Drawing.Point(888, 192)
        Me.VScrollBar_Expression_Pedal.Maximum = 127
        Me.VScrollBar_Expression_Pedal.Name = "VScrollBar_Expression_Pedal"
        Me.VScrollBar_Expression_Pedal.Size = New System.Drawing.Size(21, 227)
        Me.VScrollBar_Expression_Pedal.TabIndex = 79
        Me.ToolTip1.SetToolTip(Me.VScrollBar_Expression_Pedal, "Expression Pedal Volumel")
        Me.VScrollBar_Expression_Pedal.Value = 127
        '
        'Lbl_Btn_Cmd_No
        '
        Me.Lbl_Btn_Cmd_No.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Btn_Cmd_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Btn_Cmd_No.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Btn_Cmd_No.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Btn_Cmd_No.Location = New System.Drawing.Point(1127, 565)
        Me.Lbl_Btn_Cmd_No.Name = "Lbl_Btn_Cmd_No"
        Me.Lbl_Btn_Cmd_No.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Btn_Cmd_No.Size = New System.Drawing.Size(28, 21)
        Me.Lbl_Btn_Cmd_No.TabIndex = 81
        Me.Lbl_Btn_Cmd_No.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Lbl_Btn_Cmd_No, "Send Btn Request - Index Number")
        Me.Lbl_Btn_Cmd_No.Visible = False
        '
        'Lbl_Send_Cmd_No
        '
        Me.Lbl_Send_Cmd_No.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Send_Cmd_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Send_Cmd_No.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Send_Cmd_No.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Send_Cmd_No.Location = New System.Drawing.Point(1127, 513)
        Me.Lbl_Send_Cmd_No.Name = "Lbl_Send_Cmd_No"
        Me.Lbl_Send_Cmd_No.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Send_Cmd_No.Size = New System.Drawing.Size(28, 21)
        Me.Lbl_Send_Cmd_No.TabIndex = 82
        Me.Lbl_Send_Cmd_No.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Lbl_Send_Cmd_No, "Send Msg Request - Index Number")
        Me.Lbl_Send_Cmd_No.Visible = False
        '
        'Lbl_Rec_Cmd_No
        '
        Me.Lbl_Rec_Cmd_No.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Rec_Cmd_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Rec_Cmd_No.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Rec_Cmd_No.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Rec_Cmd_No.Location = New System.Drawing.Point(1127, 540)
        Me.Lbl_Rec_Cmd_No.Name = "Lbl_Rec_Cmd_No"
        Me.Lbl_Rec_Cmd_No.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Rec_Cmd_No.Size = New System.Drawing.Size(28, 21)
        Me.Lbl_Rec_Cmd_No.TabIndex = 91
        Me.Lbl_Rec_Cmd_No.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Lbl_Rec_Cmd_No, "Rec Msg Request - Index Number")
        Me.Lbl_Rec_Cmd_No.Visible = False
        '
        'VScrollBar_Tempo
        '
        Me.VScrollBar_Tempo.Location = New System.Drawing.Point(1147, 198)
        Me.VScrollBar_Tempo.Maximum = 240
        Me.VScrollBar_Tempo.Minimum = 31
        Me.VScrollBar_Tempo.Name = "VScrollBar_Tempo"
        Me.VScrollBar_Tempo.Size = New System.Drawing.Size(28, 134)
        Me.VScrollBar_Tempo.TabIndex = 157
        Me.ToolTip1.SetToolTip(Me.VScrollBar_Tempo, "Tempo Control")
        Me.VScrollBar_Tempo.Value = 179
        '
        'Btn_CSP_1
        '
        Me.Btn_CSP_1.BackColor = System.Drawing.Color.Chartreuse
        Me.Btn_CSP_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_CSP_1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_CSP_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_CSP_1.Location = New System.Drawing.Point(936, 338)
        Me.Btn_CSP_1.Name = "Btn_CSP_1"
        Me.Btn_CSP_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_CSP_1.Size = New System.Drawing.Size(33, 38)
        Me.Btn_CSP_1.TabIndex = 98
        Me.Btn_CSP_1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.Btn_CSP_1, "CSP / RSP 1")
        Me.Btn_CSP_1.UseVisualStyleBackColor = False
        '
        'Btn_CSP_2
        '
        Me.Btn_CSP_2.BackColor = System.Drawing.Color.Chartreuse
        Me.Btn_CSP_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_CSP_2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_CSP_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_CSP_2.Location = New System.Drawing.Point(975, 338)
        Me.Btn_CSP_2.Name = "Btn_CSP_2"
        Me.Btn_CSP_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_CSP_2.Size = New System.Drawing.Size(33, 38)
        Me.Btn_CSP_2.TabIndex = 99
        Me.Btn_CSP_2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.Btn_CSP_2, "CSP / RSP 2")
        Me.Btn_CSP_2.UseVisualStyleBackColor = False
        '
        'Btn_CSP_4
        '
        Me.Btn_CSP_4.BackColor = System.Drawing.Color.Chartreuse
        Me.Btn_CSP_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_CSP_4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_CSP_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_CSP_4.Location = New System.Drawing.Point(975, 381)
        Me.Btn_CSP_4.Name = "Btn_CSP_4"
        Me.Btn_CSP_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_CSP_4.Size = New System.Drawing.Size(33, 38)
        Me.Btn_CSP_4.TabIndex = 101
        Me.Btn_CSP_4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.Btn_CSP_4, "CSP / RSP 4")
        Me.Btn_CSP_4.UseVisualStyleBackColor = False
        '
        'Btn_CSP_3
        '
        Me.Btn_CSP_3.BackColor = System.Drawing.Color.Chartreuse
        Me.Btn_CSP_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_CSP_3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_CSP_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_CSP_3.Location = New System.Drawing.Point(936, 381)
        Me.Btn_CSP_3.Name = "Btn_CSP_3"
        Me.Btn_CSP_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_CSP_3.Size = New System.Drawing.Size(33, 38)
        Me.Btn_CSP_3.TabIndex = 100
        Me.Btn_CSP_3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.Btn_CSP_3, "CSP / RSP 3")
        Me.Btn_CSP_3.UseVisualStyleBackColor = False
        '
        'Btn_RSP_Play
        '
        Me.Btn_RSP_Play.BackColor = System.Drawing.Color.Chartreuse
        Me.Btn_RSP_Play.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_RSP_Play.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_RSP_Play.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_RSP_Play.Location = New System.Drawing.Point(1014, 381)
        Me.Btn_RSP_Play.Name = "Btn_RSP_Play"
        Me.Btn_RSP_Play.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_RSP_Play.Size = New System.Drawing.Size(48, 38)
        Me.Btn_RSP_Play.TabIndex = 103
        Me.Btn_RSP_Play.Text = "RSP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Play"
        Me.ToolTip1.SetToolTip(Me.Btn_RSP_Play, "RSP Play")
        Me.Btn_RSP_Play.UseVisualStyleBackColor = False
        '
        'Btn_CSP_Play
        '
        Me.Btn_CSP_Play.BackColor = System.Drawing.Color.Chartreuse
        Me.Btn_CSP_Play.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_CSP_Play.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_CSP_Play.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_CSP_Play.Location = New System.Drawing.Point(1014, 338)
        Me.Btn_CSP_Play.Name = "Btn_CSP_Play"
        Me.Btn_CSP_Play.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_CSP_Play.Size = New System.Drawing.Size(48, 38)
        Me.Btn_CSP_Play.TabIndex = 102
        Me.Btn_CSP_Play.Text = "CSP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Play"
        Me.ToolTip1.SetToolTip(Me.Btn_CSP_Play, "CSP Play")
        Me.Btn_CSP_Play.UseVisualStyleBackColor = False
        '
        'Btn_Load_R00_and_Event
        '
        Me.Btn_Load_R00_and_Event.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Load_R00_and_Event.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Load_R00_and_Event.Location = New System.Drawing.Point(296, 255)
        Me.Btn_Load_R00_and_Event.Name = "Btn_Load_R00_and_Event"
        Me.Btn_Load_R00_and_Event.Size = New System.Drawing.Size(163, 34)
        Me.Btn_Load_R00_and_Event.TabIndex = 104
        Me.Btn_Load_R00_and_Event.Text = "Load Rego and Play"
        Me.ToolTip1.SetToolTip(Me.Btn_Load_R00_and_Event, "Loads registration (All data)  and then plays the song (EVT) from File to Electone")
        Me.Btn_Load_R00_and_Event.UseVisualStyleBackColor = False
        '
        'Btn_All_Notes_Off
        '
        Me.Btn_All_Notes_Off.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_All_Notes_Off.Location = New System.Drawing.Point(563, 265)
        Me.Btn_All_Notes_Off.Name = "Btn_All_Notes_Off"
        Me.Btn_All_Notes_Off.Size = New System.Drawing.Size(75, 23)
        Me.Btn_All_Notes_Off.TabIndex = 109
        Me.Btn_All_Notes_Off.Text = "All notes off"
        Me.ToolTip1.SetToolTip(Me.Btn_All_Notes_Off, "All notes off")
        Me.Btn_All_Notes_Off.UseVisualStyleBackColor = True
        '
        'Btn_Pause
        '
        Me.Btn_Pause.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Pause.Enabled = False
        Me.Btn_Pause.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Pause.Location = New System.Drawing.Point(465, 215)
        Me.Btn_Pause.Name = "Btn_Pause"
        Me.Btn_Pause.Size = New System.Drawing.Size(30, 74)
        Me.Btn_Pause.TabIndex = 110
        Me.Btn_Pause.Text = "II"
        Me.ToolTip1.SetToolTip(Me.Btn_Pause, "Pause Playing")
        Me.Btn_Pause.UseVisualStyleBackColor = False
        '
        'Lbl_FileName_Loaded
        '
        Me.Lbl_FileName_Loaded.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_FileName_Loaded.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_FileName_Loaded.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_FileName_Loaded.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_FileName_Loaded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_FileName_Loaded.Location = New System.Drawing.Point(132, 356)
        Me.Lbl_FileName_Loaded.Name = "Lbl_FileName_Loaded"
        Me.Lbl_FileName_Loaded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_FileName_Loaded.Size = New System.Drawing.Size(506, 36)
        Me.Lbl_FileName_Loaded.TabIndex = 111
        Me.Lbl_FileName_Loaded.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Lbl_FileName_Loaded, "Name of file loaded")
        '
        'Btn_Event_Analyse
        '
        Me.Btn_Event_Analyse.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Event_Analyse.Location = New System.Drawing.Point(641, 528)
        Me.Btn_Event_Analyse.Name = "Btn_Event_Analyse"
        Me.Btn_Event_Analyse.Size = New System.Drawing.Size(75, 39)
        Me.Btn_Event_Analyse.TabIndex = 112
        Me.Btn_Event_Analyse.Text = "Analyse Event"
        Me.ToolTip1.SetToolTip(Me.Btn_Event_Analyse, "Analyse Event")
        Me.Btn_Event_Analyse.UseVisualStyleBackColor = False
        Me.Btn_Event_Analyse.Visible = False
        '
        'Btn_Playlist
        '
        Me.Btn_Playlist.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Playlist.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Playlist.Location = New System.Drawing.Point(296, 215)
        Me.Btn_Playlist.Name = "Btn_Playlist"
        Me.Btn_Playlist.Size = New System.Drawing.Size(163, 34)
        Me.Btn_Playlist.TabIndex = 113
        Me.Btn_Playlist.Text = "   Create Playlist" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Load Rego and Play"
        Me.ToolTip1.SetToolTip(Me.Btn_Playlist, "Create Playlist and then loads the R00 file then plays the song for each song in t" & _
                "he directory")
        Me.Btn_Playlist.UseVisualStyleBackColor = False
        '
        'Btn_Next
        '
        Me.Btn_Next.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Next.Enabled = False
        Me.Btn_Next.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Next.Location = New System.Drawing.Point(499, 215)
        Me.Btn_Next.Name = "Btn_Next"
        Me.Btn_Next.Size = New System.Drawing.Size(30, 74)
        Me.Btn_Next.TabIndex = 115
        Me.Btn_Next.Text = ">>|"
        Me.ToolTip1.SetToolTip(Me.Btn_Next, "Next song on Playlist")
        Me.Btn_Next.UseVisualStyleBackColor = False
        '
        'Btn_Save_Reg_data
        '
        Me.Btn_Save_Reg_data.BackColor = System.Drawing.Color.LightGreen
        Me.Btn_Save_Reg_data.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Save_Reg_data.Location = New System.Drawing.Point(898, 41)
        Me.Btn_Save_Reg_data.Name = "Btn_Save_Reg_data"
        Me.Btn_Save_Reg_data.Size = New System.Drawing.Size(60, 40)
        Me.Btn_Save_Reg_data.TabIndex = 116
        Me.Btn_Save_Reg_data.Text = "Save" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Reg"
        Me.ToolTip1.SetToolTip(Me.Btn_Save_Reg_data, "Save Registration Data")
        Me.Btn_Save_Reg_data.UseVisualStyleBackColor = False
        '
        'Btn_Save_Midi_In
        '
        Me.Btn_Save_Midi_In.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Save_Midi_In.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Save_Midi_In.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Save_Midi_In.Location = New System.Drawing.Point(641, 596)
        Me.Btn_Save_Midi_In.Name = "Btn_Save_Midi_In"
        Me.Btn_Save_Midi_In.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Save_Midi_In.Size = New System.Drawing.Size(75, 40)
        Me.Btn_Save_Midi_In.TabIndex = 118
        Me.Btn_Save_Midi_In.Text = "MIDI in Record"
        Me.ToolTip1.SetToolTip(Me.Btn_Save_Midi_In, "MIDI in record to file as is received")
        Me.Btn_Save_Midi_In.UseVisualStyleBackColor = False
        Me.Btn_Save_Midi_In.Visible = False
        '
        'Btn_HS8_to_Send_Request
        '
        Me.Btn_HS8_to_Send_Request.Location = New System.Drawing.Point(1077, 589)
        Me.Btn_HS8_to_Send_Request.Name = "Btn_HS8_to_Send_Request"
        Me.Btn_HS8_to_Send_Request.Size = New System.Drawing.Size(44, 21)
        Me.Btn_HS8_to_Send_Request.TabIndex = 120
        Me.Btn_HS8_to_Send_Request.Text = "GO"
        Me.ToolTip1.SetToolTip(Me.Btn_HS8_to_Send_Request, "Request To Send Data")
        Me.Btn_HS8_to_Send_Request.UseVisualStyleBackColor = True
        Me.Btn_HS8_to_Send_Request.Visible = False
        '
        'Btn_Send_Input_Str
        '
        Me.Btn_Send_Input_Str.Location = New System.Drawing.Point(1127, 587)
        Me.Btn_Send_Input_Str.Name = "Btn_Send_Input_Str"
        Me.Btn_Send_Input_Str.Size = New System.Drawing.Size(68, 21)
        Me.Btn_Send_Input_Str.TabIndex = 121
        Me.Btn_Send_Input_Str.Text = "Enter Cmd"
        Me.ToolTip1.SetToolTip(Me.Btn_Send_Input_Str, "Enter the command to send to the HS8")
        Me.Btn_Send_Input_Str.UseVisualStyleBackColor = True
        Me.Btn_Send_Input_Str.Visible = False
        '
        'Btn_Hide_Test_Panel
        '
        Me.Btn_Hide_Test_Panel.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Hide_Test_Panel.BackgroundImage = CType(resources.GetObject("Btn_Hide_Test_Panel.BackgroundImage"), System.Drawing.Image)
        Me.Btn_Hide_Test_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Hide_Test_Panel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Hide_Test_Panel.Location = New System.Drawing.Point(655, 41)
        Me.Btn_Hide_Test_Panel.Name = "Btn_Hide_Test_Panel"
        Me.Btn_Hide_Test_Panel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Hide_Test_Panel.Size = New System.Drawing.Size(132, 108)
        Me.Btn_Hide_Test_Panel.TabIndex = 3
        Me.Btn_Hide_Test_Panel.Text = "Show Testing Panel"
        Me.ToolTip1.SetToolTip(Me.Btn_Hide_Test_Panel, "Show or hide test panel")
        Me.Btn_Hide_Test_Panel.UseVisualStyleBackColor = False
        '
        'ListBox_Playlist
        '
        Me.ListBox_Playlist.FormattingEnabled = True
        Me.ListBox_Playlist.HorizontalScrollbar = True
        Me.ListBox_Playlist.Location = New System.Drawing.Point(15, 41)
        Me.ListBox_Playlist.Name = "ListBox_Playlist"
        Me.ListBox_Playlist.Size = New System.Drawing.Size(623, 108)
        Me.ListBox_Playlist.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.ListBox_Playlist, "Play List")
        '
        'Btn_Send_Raw_Midi
        '
        Me.Btn_Send_Raw_Midi.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Send_Raw_Midi.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Send_Raw_Midi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Send_Raw_Midi.Location = New System.Drawing.Point(641, 642)
        Me.Btn_Send_Raw_Midi.Name = "Btn_Send_Raw_Midi"
        Me.Btn_Send_Raw_Midi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Send_Raw_Midi.Size = New System.Drawing.Size(75, 40)
        Me.Btn_Send_Raw_Midi.TabIndex = 0
        Me.Btn_Send_Raw_Midi.Text = "Send raw MIDI"
        Me.ToolTip1.SetToolTip(Me.Btn_Send_Raw_Midi, "Send a file directly to the MIDI")
        Me.Btn_Send_Raw_Midi.UseVisualStyleBackColor = False
        Me.Btn_Send_Raw_Midi.Visible = False
        '
        'Btn_Repeat
        '
        Me.Btn_Repeat.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_Repeat.Enabled = False
        Me.Btn_Repeat.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Repeat.Location = New System.Drawing.Point(535, 215)
        Me.Btn_Repeat.Name = "Btn_Repeat"
        Me.Btn_Repeat.Size = New System.Drawing.Size(21, 74)
        Me.Btn_Repeat.TabIndex = 158
        Me.Btn_Repeat.Text = "Repeat"
        Me.ToolTip1.SetToolTip(Me.Btn_Repeat, "Repeat song or playlist at the end. Click again to cancel repeat.")
        Me.Btn_Repeat.UseVisualStyleBackColor = False
        '
        'Btn_Channel_Test
        '
        Me.Btn_Channel_Test.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Channel_Test.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Channel_Test.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Channel_Test.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Channel_Test.Location = New System.Drawing.Point(1077, 615)
        Me.Btn_Channel_Test.Name = "Btn_Channel_Test"
        Me.Btn_Channel_Test.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Channel_Test.Size = New System.Drawing.Size(44, 31)
        Me.Btn_Channel_Test.TabIndex = 160
        Me.Btn_Channel_Test.Text = "Ch"
        Me.ToolTip1.SetToolTip(Me.Btn_Channel_Test, "Sent a not to different Registration Memorys")
        Me.Btn_Channel_Test.UseVisualStyleBackColor = False
        Me.Btn_Channel_Test.Visible = False
        '
        'Btn_FMP_List_Play
        '
        Me.Btn_FMP_List_Play.BackColor = System.Drawing.Color.NavajoWhite
        Me.Btn_FMP_List_Play.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_FMP_List_Play.Location = New System.Drawing.Point(156, 215)
        Me.Btn_FMP_List_Play.Name = "Btn_FMP_List_Play"
        Me.Btn_FMP_List_Play.Size = New System.Drawing.Size(134, 74)
        Me.Btn_FMP_List_Play.TabIndex = 162
        Me.Btn_FMP_List_Play.Text = "Create Playlist" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Load FMP files and play"
        Me.ToolTip1.SetToolTip(Me.Btn_FMP_List_Play, "Load FMP from File to Electone")
        Me.Btn_FMP_List_Play.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.NavajoWhite
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(18, 189)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(132, 115)
        Me.Button1.TabIndex = 166
        Me.Button1.Text = "Download Music"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button1, "Download music for the Electone")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Lbl_F8_Counter
        '
        Me.Lbl_F8_Counter.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_F8_Counter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_F8_Counter.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_F8_Counter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_F8_Counter.Location = New System.Drawing.Point(408, 159)
        Me.Lbl_F8_Counter.Name = "Lbl_F8_Counter"
        Me.Lbl_F8_Counter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_F8_Counter.Size = New System.Drawing.Size(49, 25)
        Me.Lbl_F8_Counter.TabIndex = 83
        Me.Lbl_F8_Counter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Lbl_F8_Counter, "24 of F8's comes in per one beat")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(463, 159)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(174, 25)
        Me.Label20.TabIndex = 123
        Me.Label20.Text = "<--Heart Beat (F8's) per second"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "24 of F8's comes in per one beat")
        '
        'Btn_Note_Test
        '
        Me.Btn_Note_Test.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Note_Test.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Note_Test.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Note_Test.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Note_Test.Location = New System.Drawing.Point(1077, 651)
        Me.Btn_Note_Test.Name = "Btn_Note_Test"
        Me.Btn_Note_Test.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Note_Test.Size = New System.Drawing.Size(44, 31)
        Me.Btn_Note_Test.TabIndex = 167
        Me.Btn_Note_Test.Text = "Note"
        Me.ToolTip1.SetToolTip(Me.Btn_Note_Test, "Send different notes to differnt registration memorys")
        Me.Btn_Note_Test.UseVisualStyleBackColor = False
        Me.Btn_Note_Test.Visible = False
        '
        'Btn_Stop_Test
        '
        Me.Btn_Stop_Test.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Stop_Test.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Stop_Test.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Stop_Test.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Stop_Test.Location = New System.Drawing.Point(1127, 615)
        Me.Btn_Stop_Test.Name = "Btn_Stop_Test"
        Me.Btn_Stop_Test.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Stop_Test.Size = New System.Drawing.Size(44, 67)
        Me.Btn_Stop_Test.TabIndex = 169
        Me.Btn_Stop_Test.Text = "Stop" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Test"
        Me.ToolTip1.SetToolTip(Me.Btn_Stop_Test, "Stop commands being sent")
        Me.Btn_Stop_Test.UseVisualStyleBackColor = False
        Me.Btn_Stop_Test.Visible = False
        '
        'Btn_Cmd_Test
        '
        Me.Btn_Cmd_Test.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Cmd_Test.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Cmd_Test.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Cmd_Test.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Cmd_Test.Location = New System.Drawing.Point(1027, 651)
        Me.Btn_Cmd_Test.Name = "Btn_Cmd_Test"
        Me.Btn_Cmd_Test.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Cmd_Test.Size = New System.Drawing.Size(44, 31)
        Me.Btn_Cmd_Test.TabIndex = 170
        Me.Btn_Cmd_Test.Text = "Cmd"
        Me.ToolTip1.SetToolTip(Me.Btn_Cmd_Test, "Send notes to different instruments")
        Me.Btn_Cmd_Test.UseVisualStyleBackColor = False
        Me.Btn_Cmd_Test.Visible = False
        '
        'Btn_Drum_Test
        '
        Me.Btn_Drum_Test.BackColor = System.Drawing.Color.LimeGreen
        Me.Btn_Drum_Test.Cursor = System.Windows.Forms.Cursors.Default
        Me.Btn_Drum_Test.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Drum_Test.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Drum_Test.Location = New System.Drawing.Point(1027, 688)
        Me.Btn_Drum_Test.Name = "Btn_Drum_Test"
        Me.Btn_Drum_Test.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Drum_Test.Size = New System.Drawing.Size(94, 31)
        Me.Btn_Drum_Test.TabIndex = 172
        Me.Btn_Drum_Test.Text = "Drum Test"
        Me.ToolTip1.SetToolTip(Me.Btn_Drum_Test, "Send notes to the drum instrument")
        Me.Btn_Drum_Test.UseVisualStyleBackColor = False
        Me.Btn_Drum_Test.Visible = False
        '
        'CheckBox_Analyse_Fast
        '
        Me.CheckBox_Analyse_Fast.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBox_Analyse_Fast.Checked = True
        Me.CheckBox_Analyse_Fast.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Analyse_Fast.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox_Analyse_Fast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox_Analyse_Fast.Location = New System.Drawing.Point(641, 573)
        Me.CheckBox_Analyse_Fast.Name = "CheckBox_Analyse_Fast"
        Me.CheckBox_Analyse_Fast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox_Analyse_Fast.Size = New System.Drawing.Size(92, 17)
        Me.CheckBox_Analyse_Fast.TabIndex = 12
        Me.CheckBox_Analyse_Fast.Text = "Fast Analysis"
        Me.CheckBox_Analyse_Fast.UseVisualStyleBackColor = False
        Me.CheckBox_Analyse_Fast.Visible = False
        '
        'Txt_Short_Midi_Msgs
        '
        Me.Txt_Short_Midi_Msgs.Location = New System.Drawing.Point(12, 528)
        Me.Txt_Short_Midi_Msgs.Name = "Txt_Short_Midi_Msgs"
        Me.Txt_Short_Midi_Msgs.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.Txt_Short_Midi_Msgs.Size = New System.Drawing.Size(155, 218)
        Me.Txt_Short_Midi_Msgs.TabIndex = 4
        Me.Txt_Short_Midi_Msgs.Text = ""
        Me.Txt_Short_Midi_Msgs.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 5
        '
        'CheckBox_Watch_MIDI_Msgs
        '
        Me.CheckBox_Watch_MIDI_Msgs.AutoSize = True
        Me.CheckBox_Watch_MIDI_Msgs.Location = New System.Drawing.Point(176, 491)
        Me.CheckBox_Watch_MIDI_Msgs.Name = "CheckBox_Watch_MIDI_Msgs"
        Me.CheckBox_Watch_MIDI_Msgs.Size = New System.Drawing.Size(112, 17)
        Me.CheckBox_Watch_MIDI_Msgs.TabIndex = 13
        Me.CheckBox_Watch_MIDI_Msgs.Text = "Watch MIDI Msgs"
        Me.CheckBox_Watch_MIDI_Msgs.UseVisualStyleBackColor = True
        Me.CheckBox_Watch_MIDI_Msgs.Visible = False
        '
        'CheckBox_Pass_Sysex
        '
        Me.CheckBox_Pass_Sysex.AutoSize = True
        Me.CheckBox_Pass_Sysex.Checked = True
        Me.CheckBox_Pass_Sysex.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Pass_Sysex.Location = New System.Drawing.Point(810, 715)
        Me.CheckBox_Pass_Sysex.Name = "CheckBox_Pass_Sysex"
        Me.CheckBox_Pass_Sysex.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox_Pass_Sysex.TabIndex = 14
        Me.CheckBox_Pass_Sysex.Text = "Spare"
        Me.CheckBox_Pass_Sysex.UseVisualStyleBackColor = True
        Me.CheckBox_Pass_Sysex.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.MidiToolStripMenuItem1, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1184, 24)
        Me.MenuStrip1.TabIndex = 15
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'MidiToolStripMenuItem1
        '
        Me.MidiToolStripMenuItem1.Name = "MidiToolStripMenuItem1"
        Me.MidiToolStripMenuItem1.Size = New System.Drawing.Size(43, 20)
        Me.MidiToolStripMenuItem1.Text = "Midi"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.MIDIToolStripMenuItem, Me.AboutHS8MidiToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(158, 22)
        Me.HelpToolStripMenuItem1.Text = "View Help"
        '
        'MIDIToolStripMenuItem
        '
        Me.MIDIToolStripMenuItem.Name = "MIDIToolStripMenuItem"
        Me.MIDIToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.MIDIToolStripMenuItem.Text = "MIDI Help"
        '
        'AboutHS8MidiToolStripMenuItem
        '
        Me.AboutHS8MidiToolStripMenuItem.Name = "AboutHS8MidiToolStripMenuItem"
        Me.AboutHS8MidiToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.AboutHS8MidiToolStripMenuItem.Text = "About HS8 Midi"
        '
        'Label_Requests
        '
        Me.Label_Requests.AutoSize = True
        Me.Label_Requests.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Requests.Location = New System.Drawing.Point(927, 494)
        Me.Label_Requests.Name = "Label_Requests"
        Me.Label_Requests.Size = New System.Drawing.Size(76, 17)
        Me.Label_Requests.TabIndex = 36
        Me.Label_Requests.Text = "Requests"
        Me.Label_Requests.Visible = False
        '
        'Cbo_HS8_to_Send_Msgs
        '
        Me.Cbo_HS8_to_Send_Msgs.FormattingEnabled = True
        Me.Cbo_HS8_to_Send_Msgs.Location = New System.Drawing.Point(840, 514)
        Me.Cbo_HS8_to_Send_Msgs.Name = "Cbo_HS8_to_Send_Msgs"
        Me.Cbo_HS8_to_Send_Msgs.Size = New System.Drawing.Size(231, 21)
        Me.Cbo_HS8_to_Send_Msgs.TabIndex = 37
        Me.Cbo_HS8_to_Send_Msgs.Visible = False
        '
        'Cbo_HS8_to_Rec_Msgs
        '
        Me.Cbo_HS8_to_Rec_Msgs.FormattingEnabled = True
        Me.Cbo_HS8_to_Rec_Msgs.Location = New System.Drawing.Point(840, 540)
        Me.Cbo_HS8_to_Rec_Msgs.Name = "Cbo_HS8_to_Rec_Msgs"
        Me.Cbo_HS8_to_Rec_Msgs.Size = New System.Drawing.Size(231, 21)
        Me.Cbo_HS8_to_Rec_Msgs.TabIndex = 43
        Me.Cbo_HS8_to_Rec_Msgs.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(731, 542)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 17)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Organ to rec."
        Me.Label4.Visible = False
        '
        'CheckBox_Watch_F8
        '
        Me.CheckBox_Watch_F8.AutoSize = True
        Me.CheckBox_Watch_F8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBox_Watch_F8.Location = New System.Drawing.Point(12, 490)
        Me.CheckBox_Watch_F8.Name = "CheckBox_Watch_F8"
        Me.CheckBox_Watch_F8.Size = New System.Drawing.Size(156, 17)
        Me.CheckBox_Watch_F8.TabIndex = 44
        Me.CheckBox_Watch_F8.Text = "Watch Midi Timing (F8) Msg"
        Me.CheckBox_Watch_F8.UseVisualStyleBackColor = True
        Me.CheckBox_Watch_F8.Visible = False
        '
        'Cbo_Send_Btn_Msg
        '
        Me.Cbo_Send_Btn_Msg.FormattingEnabled = True
        Me.Cbo_Send_Btn_Msg.Location = New System.Drawing.Point(840, 566)
        Me.Cbo_Send_Btn_Msg.Name = "Cbo_Send_Btn_Msg"
        Me.Cbo_Send_Btn_Msg.Size = New System.Drawing.Size(231, 21)
        Me.Cbo_Send_Btn_Msg.TabIndex = 47
        Me.Cbo_Send_Btn_Msg.Visible = False
        '
        'Btn_Reset
        '
        Me.Btn_Reset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_Reset.Location = New System.Drawing.Point(1043, 41)
        Me.Btn_Reset.Name = "Btn_Reset"
        Me.Btn_Reset.Size = New System.Drawing.Size(44, 74)
        Me.Btn_Reset.TabIndex = 50
        Me.Btn_Reset.Text = "Reset HS8"
        Me.Btn_Reset.UseVisualStyleBackColor = True
        '
        'Txt_Long_Midi_Msgs
        '
        Me.Txt_Long_Midi_Msgs.Location = New System.Drawing.Point(173, 528)
        Me.Txt_Long_Midi_Msgs.Name = "Txt_Long_Midi_Msgs"
        Me.Txt_Long_Midi_Msgs.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.Txt_Long_Midi_Msgs.Size = New System.Drawing.Size(170, 218)
        Me.Txt_Long_Midi_Msgs.TabIndex = 51
        Me.Txt_Long_Midi_Msgs.Text = ""
        Me.Txt_Long_Midi_Msgs.Visible = False
        '
        'Txt_Midi_Data_Msgs
        '
        Me.Txt_Midi_Data_Msgs.Location = New System.Drawing.Point(349, 528)
        Me.Txt_Midi_Data_Msgs.Name = "Txt_Midi_Data_Msgs"
        Me.Txt_Midi_Data_Msgs.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.Txt_Midi_Data_Msgs.Size = New System.Drawing.Size(288, 218)
        Me.Txt_Midi_Data_Msgs.TabIndex = 52
        Me.Txt_Midi_Data_Msgs.Text = ""
        Me.Txt_Midi_Data_Msgs.Visible = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(12, 510)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(101, 13)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "Short Midi Message"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(173, 510)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(111, 15)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Long Midi Message"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(346, 512)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "Data Message"
        Me.Label8.Visible = False
        '
        'Lbl_Data_Msg_Size
        '
        Me.Lbl_Data_Msg_Size.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Data_Msg_Size.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Data_Msg_Size.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Data_Msg_Size.Location = New System.Drawing.Point(428, 512)
        Me.Lbl_Data_Msg_Size.Name = "Lbl_Data_Msg_Size"
        Me.Lbl_Data_Msg_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Data_Msg_Size.Size = New System.Drawing.Size(65, 13)
        Me.Lbl_Data_Msg_Size.TabIndex = 60
        Me.Lbl_Data_Msg_Size.Text = "0"
        Me.Lbl_Data_Msg_Size.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Data_Msg_Size.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(490, 512)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = " Bytes"
        Me.Label2.Visible = False
        '
        'Timer_Midi_Record
        '
        Me.Timer_Midi_Record.Interval = 1
        '
        'Lbl_Master_Volume
        '
        Me.Lbl_Master_Volume.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Master_Volume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Master_Volume.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Master_Volume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Master_Volume.Location = New System.Drawing.Point(839, 168)
        Me.Lbl_Master_Volume.Name = "Lbl_Master_Volume"
        Me.Lbl_Master_Volume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Master_Volume.Size = New System.Drawing.Size(28, 21)
        Me.Lbl_Master_Volume.TabIndex = 72
        Me.Lbl_Master_Volume.Text = "0"
        Me.Lbl_Master_Volume.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightGreen
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(726, 215)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 39)
        Me.Label3.TabIndex = 74
        Me.Label3.Text = "SAVE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To File" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "From HS"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(724, 517)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 17)
        Me.Label10.TabIndex = 75
        Me.Label10.Text = "Organ to send"
        Me.Label10.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(744, 567)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 17)
        Me.Label11.TabIndex = 76
        Me.Label11.Text = "Organ Btns"
        Me.Label11.Visible = False
        '
        'Lbl_Expression_Pedal
        '
        Me.Lbl_Expression_Pedal.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Expression_Pedal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Expression_Pedal.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Expression_Pedal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Expression_Pedal.Location = New System.Drawing.Point(888, 168)
        Me.Lbl_Expression_Pedal.Name = "Lbl_Expression_Pedal"
        Me.Lbl_Expression_Pedal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Expression_Pedal.Size = New System.Drawing.Size(28, 21)
        Me.Lbl_Expression_Pedal.TabIndex = 80
        Me.Lbl_Expression_Pedal.Text = "0"
        Me.Lbl_Expression_Pedal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_EVT_Msg_Bytes
        '
        Me.Lbl_EVT_Msg_Bytes.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_EVT_Msg_Bytes.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_EVT_Msg_Bytes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_EVT_Msg_Bytes.Location = New System.Drawing.Point(428, 495)
        Me.Lbl_EVT_Msg_Bytes.Name = "Lbl_EVT_Msg_Bytes"
        Me.Lbl_EVT_Msg_Bytes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_EVT_Msg_Bytes.Size = New System.Drawing.Size(65, 13)
        Me.Lbl_EVT_Msg_Bytes.TabIndex = 85
        Me.Lbl_EVT_Msg_Bytes.Text = "0"
        Me.Lbl_EVT_Msg_Bytes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_EVT_Msg_Bytes.Visible = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(346, 495)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(89, 13)
        Me.Label13.TabIndex = 86
        Me.Label13.Text = "Event Message"
        Me.Label13.Visible = False
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(490, 495)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(39, 13)
        Me.Label14.TabIndex = 87
        Me.Label14.Text = " Bytes"
        Me.Label14.Visible = False
        '
        'Timer_Save_Timeout
        '
        Me.Timer_Save_Timeout.Enabled = True
        Me.Timer_Save_Timeout.Interval = 1
        '
        'Lbl_Midi_Test_Panel
        '
        Me.Lbl_Midi_Test_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_Midi_Test_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Midi_Test_Panel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Midi_Test_Panel.Location = New System.Drawing.Point(-3, 458)
        Me.Lbl_Midi_Test_Panel.Name = "Lbl_Midi_Test_Panel"
        Me.Lbl_Midi_Test_Panel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Midi_Test_Panel.Size = New System.Drawing.Size(1205, 344)
        Me.Lbl_Midi_Test_Panel.TabIndex = 88
        Me.Lbl_Midi_Test_Panel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Midi_Test_Panel.Visible = False
        '
        'Lbl_HS8_Interface_Panel
        '
        Me.Lbl_HS8_Interface_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_HS8_Interface_Panel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_HS8_Interface_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_HS8_Interface_Panel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Lbl_HS8_Interface_Panel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_HS8_Interface_Panel.Location = New System.Drawing.Point(7, 28)
        Me.Lbl_HS8_Interface_Panel.Name = "Lbl_HS8_Interface_Panel"
        Me.Lbl_HS8_Interface_Panel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_HS8_Interface_Panel.Size = New System.Drawing.Size(1195, 406)
        Me.Lbl_HS8_Interface_Panel.TabIndex = 89
        Me.Lbl_HS8_Interface_Panel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Panels_Division
        '
        Me.Lbl_Panels_Division.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Lbl_Panels_Division.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Panels_Division.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Panels_Division.Location = New System.Drawing.Point(-3, 434)
        Me.Lbl_Panels_Division.Name = "Lbl_Panels_Division"
        Me.Lbl_Panels_Division.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Panels_Division.Size = New System.Drawing.Size(1205, 24)
        Me.Lbl_Panels_Division.TabIndex = 90
        Me.Lbl_Panels_Division.Text = "LOWER Section - Midi Message testing panel                                                                                                UPPER Section - Yamaha HS8 Electone interface Panel"
        Me.Lbl_Panels_Division.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Lbl_Panels_Division.Visible = False
        '
        'Lbl_Tempo
        '
        Me.Lbl_Tempo.BackColor = System.Drawing.Color.Wheat
        Me.Lbl_Tempo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Tempo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Tempo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Tempo.Location = New System.Drawing.Point(1147, 173)
        Me.Lbl_Tempo.Name = "Lbl_Tempo"
        Me.Lbl_Tempo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Tempo.Size = New System.Drawing.Size(28, 21)
        Me.Lbl_Tempo.TabIndex = 93
        Me.Lbl_Tempo.Text = "92"
        Me.Lbl_Tempo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(839, 155)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(91, 13)
        Me.Label12.TabIndex = 94
        Me.Label12.Text = " Vol           Vol"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.LightCyan
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(863, 168)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(18, 248)
        Me.Label15.TabIndex = 95
        Me.Label15.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " M" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " s" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " t" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " e" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " r"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.LightCyan
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(912, 168)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(18, 251)
        Me.Label16.TabIndex = 96
        Me.Label16.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " E" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " x " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " p" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " r " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " e" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " s" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " s" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " i " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " n"
        '
        'ProgressBar_Event
        '
        Me.ProgressBar_Event.Enabled = False
        Me.ProgressBar_Event.Location = New System.Drawing.Point(16, 400)
        Me.ProgressBar_Event.Name = "ProgressBar_Event"
        Me.ProgressBar_Event.Size = New System.Drawing.Size(482, 23)
        Me.ProgressBar_Event.TabIndex = 105
        '
        'LBL_Progress_Bar
        '
        Me.LBL_Progress_Bar.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Progress_Bar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_Progress_Bar.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Progress_Bar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Progress_Bar.Location = New System.Drawing.Point(566, 400)
        Me.LBL_Progress_Bar.Name = "LBL_Progress_Bar"
        Me.LBL_Progress_Bar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Progress_Bar.Size = New System.Drawing.Size(72, 23)
        Me.LBL_Progress_Bar.TabIndex = 106
        Me.LBL_Progress_Bar.Text = "0"
        Me.LBL_Progress_Bar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_EVT_Length
        '
        Me.Lbl_EVT_Length.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_EVT_Length.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_EVT_Length.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_EVT_Length.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_EVT_Length.Location = New System.Drawing.Point(562, 240)
        Me.Lbl_EVT_Length.Name = "Lbl_EVT_Length"
        Me.Lbl_EVT_Length.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_EVT_Length.Size = New System.Drawing.Size(75, 21)
        Me.Lbl_EVT_Length.TabIndex = 107
        Me.Lbl_EVT_Length.Text = "0"
        Me.Lbl_EVT_Length.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(504, 400)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(56, 23)
        Me.Label18.TabIndex = 108
        Me.Label18.Text = "Progress"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Prompts
        '
        Me.Lbl_Prompts.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Prompts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Prompts.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Prompts.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Prompts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Prompts.Location = New System.Drawing.Point(131, 310)
        Me.Lbl_Prompts.Name = "Lbl_Prompts"
        Me.Lbl_Prompts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Prompts.Size = New System.Drawing.Size(506, 36)
        Me.Lbl_Prompts.TabIndex = 117
        Me.Lbl_Prompts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Lbl_Prompts.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(755, 591)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 17)
        Me.Label19.TabIndex = 119
        Me.Label19.Text = "Send Cmd"
        Me.Label19.Visible = False
        '
        'Lbl_Send_This_Cmd
        '
        Me.Lbl_Send_This_Cmd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Send_This_Cmd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Send_This_Cmd.Location = New System.Drawing.Point(842, 590)
        Me.Lbl_Send_This_Cmd.Name = "Lbl_Send_This_Cmd"
        Me.Lbl_Send_This_Cmd.Size = New System.Drawing.Size(229, 21)
        Me.Lbl_Send_This_Cmd.TabIndex = 122
        Me.Lbl_Send_This_Cmd.Text = "E.G     F0 43 70 72 42"
        Me.Lbl_Send_This_Cmd.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(655, 215)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 39)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "LOAD" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "From File" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to HS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(562, 215)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(75, 21)
        Me.Label21.TabIndex = 127
        Me.Label21.Text = "Length"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.LightCyan
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(1132, 173)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(18, 159)
        Me.Label17.TabIndex = 128
        Me.Label17.Text = "T" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "m" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "p" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer_F8
        '
        Me.Timer_F8.Enabled = True
        Me.Timer_F8.Interval = 1000
        '
        'Timer_Sync_F8
        '
        Me.Timer_Sync_F8.Enabled = True
        Me.Timer_Sync_F8.Interval = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(776, 615)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(295, 34)
        Me.Label9.TabIndex = 161
        Me.Label9.Text = "              Send Cmds ""C0 xx"" where xx =" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "xx = Registration (Me" & _
            "mory) Channel"
        Me.Label9.Visible = False
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Location = New System.Drawing.Point(936, 145)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(151, 25)
        Me.Label23.TabIndex = 163
        Me.Label23.Text = "Registration Memory"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Electone_Model
        '
        Me.Lbl_Electone_Model.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Electone_Model.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Electone_Model.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Electone_Model.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Lbl_Electone_Model.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Electone_Model.Location = New System.Drawing.Point(156, 159)
        Me.Lbl_Electone_Model.Name = "Lbl_Electone_Model"
        Me.Lbl_Electone_Model.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Electone_Model.Size = New System.Drawing.Size(246, 25)
        Me.Lbl_Electone_Model.TabIndex = 165
        Me.Lbl_Electone_Model.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(18, 159)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 25)
        Me.Label5.TabIndex = 164
        Me.Label5.Text = "Model    -"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Note_Test
        '
        Me.Lbl_Note_Test.AutoSize = True
        Me.Lbl_Note_Test.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Note_Test.Location = New System.Drawing.Point(774, 658)
        Me.Lbl_Note_Test.Name = "Lbl_Note_Test"
        Me.Lbl_Note_Test.Size = New System.Drawing.Size(247, 34)
        Me.Lbl_Note_Test.TabIndex = 168
        Me.Lbl_Note_Test.Text = "Sends notes to all instruments = " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Displayed in HEX"
        Me.Lbl_Note_Test.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(469, 392)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(247, 17)
        Me.Label22.TabIndex = 171
        Me.Label22.Text = "Sends notes to all instruments = "
        Me.Label22.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1184, 801)
        Me.Controls.Add(Me.Btn_Drum_Test)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Btn_Cmd_Test)
        Me.Controls.Add(Me.Btn_Stop_Test)
        Me.Controls.Add(Me.Lbl_Note_Test)
        Me.Controls.Add(Me.Btn_Note_Test)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Lbl_Electone_Model)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Lbl_Prompts)
        Me.Controls.Add(Me.Lbl_FileName_Loaded)
        Me.Controls.Add(Me.Btn_FMP_Start)
        Me.Controls.Add(Me.Btn_FMP_List_Play)
        Me.Controls.Add(Me.Btn_Playlist)
        Me.Controls.Add(Me.Btn_Load_R00_and_Event)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.ProgressBar_Event)
        Me.Controls.Add(Me.Btn_Pause)
        Me.Controls.Add(Me.Btn_Next)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Btn_Repeat)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Lbl_EVT_Length)
        Me.Controls.Add(Me.Btn_All_Notes_Off)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Btn_Channel_Test)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Lbl_Send_This_Cmd)
        Me.Controls.Add(Me.Btn_Send_Input_Str)
        Me.Controls.Add(Me.Btn_HS8_to_Send_Request)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Btn_Save_Midi_In)
        Me.Controls.Add(Me.ListBox_Playlist)
        Me.Controls.Add(Me.Btn_Event_Analyse)
        Me.Controls.Add(Me.LBL_Progress_Bar)
        Me.Controls.Add(Me.Btn_RSP_Play)
        Me.Controls.Add(Me.Btn_CSP_Play)
        Me.Controls.Add(Me.Btn_CSP_4)
        Me.Controls.Add(Me.Btn_CSP_3)
        Me.Controls.Add(Me.Btn_CSP_2)
        Me.Controls.Add(Me.Btn_CSP_1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Lbl_Tempo)
        Me.Controls.Add(Me.VScrollBar_Tempo)
        Me.Controls.Add(Me.Lbl_Rec_Cmd_No)
        Me.Controls.Add(Me.Lbl_Panels_Division)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Lbl_EVT_Msg_Bytes)
        Me.Controls.Add(Me.Lbl_F8_Counter)
        Me.Controls.Add(Me.Lbl_Send_Cmd_No)
        Me.Controls.Add(Me.Lbl_Btn_Cmd_No)
        Me.Controls.Add(Me.Lbl_Expression_Pedal)
        Me.Controls.Add(Me.VScrollBar_Expression_Pedal)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Lbl_Master_Volume)
        Me.Controls.Add(Me.VScrollBar_Master_Volume)
        Me.Controls.Add(Me.Btn_Rhythm_Start)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Lbl_Data_Msg_Size)
        Me.Controls.Add(Me.Btn_Clear_Data_Msgs)
        Me.Controls.Add(Me.Btn_Clear_Long_Msgs)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Txt_Midi_Data_Msgs)
        Me.Controls.Add(Me.Txt_Long_Midi_Msgs)
        Me.Controls.Add(Me.Btn_Reset)
        Me.Controls.Add(Me.Btn_Record_Realtime)
        Me.Controls.Add(Me.Cbo_Send_Btn_Msg)
        Me.Controls.Add(Me.Btn_Send_Btn_Data_to_HS8)
        Me.Controls.Add(Me.CheckBox_Watch_F8)
        Me.Controls.Add(Me.Cbo_HS8_to_Rec_Msgs)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Btn_HS8_to_Rec_Data)
        Me.Controls.Add(Me.Btn_Clear_Short_Msgs)
        Me.Controls.Add(Me.Cbo_HS8_to_Send_Msgs)
        Me.Controls.Add(Me.Label_Requests)
        Me.Controls.Add(Me.Btn_HS8_to_Send_Data)
        Me.Controls.Add(Me.Btn_Registration_Memory_16)
        Me.Controls.Add(Me.Btn_Registration_Memory_15)
        Me.Controls.Add(Me.Btn_Registration_Memory_14)
        Me.Controls.Add(Me.Btn_Registration_Memory_13)
        Me.Controls.Add(Me.Btn_Registration_Memory_12)
        Me.Controls.Add(Me.Btn_Registration_Memory_11)
        Me.Controls.Add(Me.Btn_Registration_Memory_10)
        Me.Controls.Add(Me.Btn_Registration_Memory_9)
        Me.Controls.Add(Me.Btn_Registration_Memory_8)
        Me.Controls.Add(Me.Btn_Registration_Memory_7)
        Me.Controls.Add(Me.Btn_Registration_Memory_6)
        Me.Controls.Add(Me.Btn_Registration_Memory_5)
        Me.Controls.Add(Me.Btn_Registration_Memory_4)
        Me.Controls.Add(Me.Btn_Registration_Memory_3)
        Me.Controls.Add(Me.Btn_Registration_Memory_2)
        Me.Controls.Add(Me.Btn_Registration_Memory_1)
        Me.Controls.Add(Me.Btn_TestTone)
        Me.Controls.Add(Me.CheckBox_Pass_Sysex)
        Me.Controls.Add(Me.CheckBox_Watch_MIDI_Msgs)
        Me.Controls.Add(Me.CheckBox_Analyse_Fast)
        Me.Controls.Add(Me.Txt_Short_Midi_Msgs)
        Me.Controls.Add(Me.Btn_Hide_Test_Panel)
        Me.Controls.Add(Me.Btn_Send_Raw_Midi)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Lbl_Midi_Test_Panel)
        Me.Controls.Add(Me.Btn_Save_Reg_data)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Btn_Load_REG_Data)
        Me.Controls.Add(Me.Btn_Save_FMP_File)
        Me.Controls.Add(Me.Btn_Load_FMP_File)
        Me.Controls.Add(Me.Btn_Save_CSP_RSP_File)
        Me.Controls.Add(Me.Btn_Load_CSP_RSP_File)
        Me.Controls.Add(Me.Btn_Save_EVT_File)
        Me.Controls.Add(Me.Btn_Play_EVT_File)
        Me.Controls.Add(Me.Btn_Save_R00_All_Ram)
        Me.Controls.Add(Me.Btn_Load_R00_All_Ram)
        Me.Controls.Add(Me.Lbl_HS8_Interface_Panel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(35, 48)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Yamaha HS Midi Player"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
