Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public WithEvents Txt_Midi_Data_Msgs As System.Windows.Forms.RichTextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Btn_Clear_Long_Msgs As System.Windows.Forms.Button
    Friend WithEvents Btn_Clear_Data_Msgs As System.Windows.Forms.Button
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Lbl_Data_Msg_Size As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_Save_EVT_File As System.Windows.Forms.Button
    Friend WithEvents Btn_Play_EVT_File As System.Windows.Forms.Button
    Public WithEvents Timer_Midi_Record As System.Windows.Forms.Timer
    Friend WithEvents Btn_Save_CSP_RSP_File As System.Windows.Forms.Button
    Friend WithEvents Btn_Load_CSP_RSP_File As System.Windows.Forms.Button
    Friend WithEvents Btn_Rhythm_Start As System.Windows.Forms.Button
    Friend WithEvents Btn_Save_FMP_File As System.Windows.Forms.Button
    Friend WithEvents Btn_Load_FMP_File As System.Windows.Forms.Button
    Friend WithEvents Btn_FMP_Start As System.Windows.Forms.Button
    Friend WithEvents Btn_Load_REG_Data As System.Windows.Forms.Button
    Friend WithEvents VScrollBar_Master_Volume As System.Windows.Forms.VScrollBar
    Public WithEvents Lbl_Master_Volume As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MIDIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutHS8MidiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VScrollBar_Expression_Pedal As System.Windows.Forms.VScrollBar
    Public WithEvents Lbl_Expression_Pedal As System.Windows.Forms.Label
    Public WithEvents Lbl_Btn_Cmd_No As System.Windows.Forms.Label
    Public WithEvents Lbl_Send_Cmd_No As System.Windows.Forms.Label
    Public WithEvents Lbl_F8_Counter As System.Windows.Forms.Label
    Public WithEvents Lbl_EVT_Msg_Bytes As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Timer_Save_Timeout As System.Windows.Forms.Timer
    Public WithEvents Lbl_Midi_Test_Panel As System.Windows.Forms.Label
    Public WithEvents Lbl_HS8_Interface_Panel As System.Windows.Forms.Label
    Public WithEvents Lbl_Panels_Division As System.Windows.Forms.Label
    Public WithEvents Lbl_Rec_Cmd_No As System.Windows.Forms.Label
    Public WithEvents Lbl_Tempo As System.Windows.Forms.Label
    Friend WithEvents VScrollBar_Tempo As System.Windows.Forms.VScrollBar
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Btn_CSP_1 As System.Windows.Forms.Button
    Public WithEvents Btn_CSP_2 As System.Windows.Forms.Button
    Public WithEvents Btn_CSP_4 As System.Windows.Forms.Button
    Public WithEvents Btn_CSP_3 As System.Windows.Forms.Button
    Public WithEvents Btn_RSP_Play As System.Windows.Forms.Button
    Public WithEvents Btn_CSP_Play As System.Windows.Forms.Button
    Friend WithEvents Btn_Load_R00_and_Event As System.Windows.Forms.Button
    Friend WithEvents ProgressBar_Event As System.Windows.Forms.ProgressBar

#End Region

End Class
