Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox_Analyse_Fast As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Watch_MIDI_Msgs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Pass_Sysex As System.Windows.Forms.CheckBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents Btn_TestTone As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_1 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_2 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_3 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_4 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_5 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_6 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_7 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_8 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_16 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_15 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_14 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_13 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_12 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_11 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_10 As System.Windows.Forms.Button
    Public WithEvents Btn_Registration_Memory_9 As System.Windows.Forms.Button
    Friend WithEvents Label_Requests As System.Windows.Forms.Label
    Friend WithEvents Cbo_HS8_to_Send_Msgs As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_HS8_to_Send_Data As System.Windows.Forms.Button
    Friend WithEvents Btn_Clear_Short_Msgs As System.Windows.Forms.Button
    Friend WithEvents Btn_Load_R00_All_Ram As System.Windows.Forms.Button
    Public WithEvents CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Btn_Save_R00_All_Ram As System.Windows.Forms.Button
    Friend WithEvents Btn_Load_File As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Cbo_HS8_to_Rec_Msgs As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_HS8_to_Rec_Data As System.Windows.Forms.Button
    Friend WithEvents CheckBox_Watch_F8 As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_Send_Btn_Msg As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_Send_Btn_Data_to_HS8 As System.Windows.Forms.Button
    Friend WithEvents Btn_Record_Realtime As System.Windows.Forms.Button
    Friend WithEvents Btn_Reset As System.Windows.Forms.Button
    Public WithEvents Txt_Long_Midi_Msgs As RichTextBox
End Class
