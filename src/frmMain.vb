Imports System.IO.Ports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requests a minimum resolution for Windows timers, in milliseconds: passing 1 asks for 1 ms
    ''' ticks. A nonzero return means the period was refused and the default resolution stays in
    ''' force.
    ''' </summary>
    Private Declare Function timeBeginPeriod Lib "winmm.dll" (ByVal uPeriod As Integer) As Integer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Btn_All_Notes_Off As System.Windows.Forms.Button
    Friend WithEvents Btn_Pause As System.Windows.Forms.Button
    Friend WithEvents Btn_Event_Analyse As System.Windows.Forms.Button
    Friend WithEvents Btn_Playlist As System.Windows.Forms.Button
    Friend WithEvents ListBox_Playlist As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Next As System.Windows.Forms.Button
    Friend WithEvents Btn_Save_Reg_data As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Btn_HS8_to_Send_Request As System.Windows.Forms.Button
    Friend WithEvents Btn_Send_Input_Str As System.Windows.Forms.Button
    Friend WithEvents Lbl_Send_This_Cmd As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_Repeat As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Btn_FMP_List_Play As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents MidiToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Note_Test As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label

    ' REGISTRATION DATA IS SYSTEM EXCLUSIVE BULK DUMP THAT 
    ' CAN BE SAVED TO DISK OR THE COMPUTER INTERNAL MEMORY.
    ' IT WILL SHOW WHAT MEMORIES ARE AVAILABLE FOR 
    ' LOADING ONTO THE ELECTRONE INTERNAL MEMORY.

    ' REGISTRATION DATA IS PART OF THE SYSTEM EXCLUSIVE DATA ADDRESS SPACE.
    ' IT PROVIDES THE MEMORY "ADDRESS SPACE".
    ' THE REGISTRATION DATA IS FOR ONLY THE VOICE OF THE FIRST RHYTHM,
    ' THE SECOND RHYTHM AND THE BASS.  IT WILL NOT HOLD THE KEYBOARD VOICES
    ' AND SINCE THIS IS AN ACCOMPANIMENT SIMULATION IT CAN PLAY MANY VOICE 
    ' PARAMETERS UNDER EACH BUTTON.  THE KEYBOARD VOICE PARAMETERS WILL BE 
    ' CREATED BY THE KEY ON THE KEYBOARD. 
    '
    ' BO IS THE	BUTTON OPERATION SETTING.
    ' SCB IS THE SLIDER CONTROLLER BLOCK.
    ' VSB IS THE VOICE SETTINGS BLOCK.
    '
    ' THE CHORD RECOGIZER IS WITHIN THE FIRMWARE, IT DETERMINES FROM
    ' THE CHORD THE ROOT AND TYPE BY RULE.
    '
    ' THE PRESET SLOTS ARE EXTENSIONS OF ALL OF THE OTHER NON-VOLATILE
    ' ADDRESSES TAKEN AS IMMAGES.  THEY DO NOT BELONG IN A CLASS 
    ' OF THEIR OWN. JUST APPENDED TO EACH OF THE OTHER SECTIONS FROM
    ' SCB TO BO.

    ' ARRAY1 THE IMMANENT ARRAY WORKSPACE FOR READING THE ADDRESS SPACE.

    Public LastHdrCount As Integer
    Public cc As Long
    Public dd As Long
    Public ee As Long
    Public F8_Count As Integer
    Public TimeOut As Integer

    ''' <summary>
    ''' Dim at class level makes a field Private, so the fields from here down are visible only
    ''' inside frmMain, unlike the Public fields above.
    ''' </summary>
    Dim colour As Integer
    Dim millisec As Integer

    Dim BarStart As Integer
    Dim SyncF8 As Integer
    ''' <summary>
    ''' Nothing until created with New or Stopwatch.StartNew. Stopwatch is monotonic and uses the
    ''' high-resolution counter when one exists, independent of the winmm timer period.
    ''' </summary>
    Dim MidiTimingClock As Stopwatch

    Dim Bulk_Dump_Cmd As String
End Class
