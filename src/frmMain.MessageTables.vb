' Partial piece of the main form that holds its shared data: a large fixed byte buffer, three
' one-slot arrays, timing and progress counters, a file name, and four Shared tables of readable
' labels for keyboard, bulk-dump and recorder messages. Field initializers run before the
' constructor body, so every buffer and table exists before InitializeComponent builds the
' controls. Dispose releases the designer's component container and then always hands off to the
' base form. The tables are plain arrays with repeated labels, so an entry is identified by its
' position rather than by its text.
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public WithEvents Txt_Short_Midi_Msgs As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' WithEvents lets Handles clauses in the form bind to these controls; assigning a new control
    ''' to one of these fields moves its handlers to the new instance.
    ''' </summary>
    Public WithEvents Btn_Hide_Test_Panel As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch the text box
    ''' and buttons directly without marshalling.
    ''' </summary>
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Btn_Send_Raw_Midi As System.Windows.Forms.Button

    ''' <summary>
    ''' New Byte(60000) allocates 60001 elements, indices 0 through 60000, all zero at start; the
    ''' size is fixed, so writing at index 60001 or beyond throws IndexOutOfRangeException unless
    ''' the array is reallocated first.
    ''' </summary>
    Public DataArray() As Byte = New Byte(60000) {}

    ''' <summary>
    ''' New Byte(0) {} makes a one-element array, not an empty one, so Length starts at 1 and UBound
    ''' at 0; a test for Length = 0 will not treat it as empty, and growing it needs ReDim Preserve
    ''' or a new array.
    ''' </summary>
    Public RegistrationArray() As Byte = New Byte(0) {}
    ''' <summary>
    ''' Same one-slot pattern as above, but for strings: the single element starts as Nothing, so
    ''' reading element 0 before it is set gives Nothing rather than an empty string.
    ''' </summary>
    Public Analyse_Array() As String = New String(0) {}
    ''' <summary>
    ''' Another one-element byte array, starting with Length 1 and a single zero at index 0.
    ''' </summary>
    Public EVT_Array() As Byte = New Byte(0) {}
    ''' <summary>
    ''' Held as a Double, so fractional values survive arithmetic; it starts at 1, unlike the two F3
    ''' counters below, which start at 0.
    ''' </summary>
    Public MTC As Double = 1

    ''' <summary>
    ''' Count and value are Doubles starting at 0; because they are Doubles, whole-number sums stay
    ''' exact only up to about 2^53.
    ''' </summary>
    Public F3_MTC_Count As Double = 0
    Public F3_MTC As Double = 0

    ''' <summary>
    ''' A Byte holds 0 to 255; with VB's default overflow checking, assigning a result above 255 or
    ''' below 0 throws OverflowException rather than wrapping.
    ''' </summary>
    Public Progress_Bar_Reposition As Byte = 0
    ''' <summary>
    ''' Integer counter starting at 0; its name suggests use as an index, so its valid range is set
    ''' by whatever array it is applied to.
    ''' </summary>
    Public AryTextNumber As Integer = 0

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so Length and comparisons on it work before
    ''' any name has been assigned.
    ''' </summary>
    Public Record_File_Name As String = ""
    ''' <summary>
    ''' Dim at class level makes this field Private, unlike the Public fields around it, so only
    ''' frmMain code (in any of its partial files) can read or change it. It is a Long starting at
    ''' 0.
    ''' </summary>
    Dim MidiNextDueMs As Long = 0

    ''' <summary>
    ''' Shared, so one copy serves every frmMain instance, and not ReadOnly, so the field or any
    ''' element can be replaced at run time. Volume settings come in runs of seven: Min, 2, 3, 4, 5,
    ''' 6, Max. Some labels repeat, e.g. "Pitch Narrow on" through "Modulation off" appear twice,
    ''' and some carry trailing spaces ("Lead Voices Oboe ", "Rhythm Fill in 1 "). A text search
    ''' such as Array.IndexOf finds only the first copy, and exact comparisons must include the
    ''' spaces.
    ''' </summary>
    Public Shared Music_Buttons_Related_Msgs() As String = New String() {
        "Reverb Volume Min", "Reverb Volume 2", "Reverb Volume 3", "Reverb Volume 4", "Reverb Volume 5", "Reverb Volume 6", "Reverb Volume Max",
        "Sustain, Pedal ReSet", "Sustain, Pedal Set", "Sustain, Lower Knee ReSet", "Sustain, Lower Knee Set", "Sustain, Upper Knee ReSet", "Sustain, Upper Knee Set",
        "User Viabrato, Lead ReSet", "User Viabrato, Lead Set", "User Viabrato, Lower Orches ReSet", "User Viabrato, Lower Orches Set", "User Viabrato, Upper Orches ReSet", "User Viabrato, Upper Orches Set",
        "Lower Combination Voices, Number 1", "Lower Combination Voices, Number 2", "Lower Combination Voices, Number 3", "Lower Combination Voices, Number 4",
        "Lower Combination Voices, Volume Min", "Lower Combination Voices, Volume 2", "Lower Combination Voices, Volume 3", "Lower Combination Voices, Volume 4", "Lower Combination Voices, Volume 5", "Lower Combination Voices, Volume 6", "Lower Combination Voices, Volume Max",
        "Lower Orchestral Voices, Strings", "Lower Orchestral Voices, Brass 1", "Lower Orchestral Voices, Brass 2", "Lower Orchestral Voices, Vocal",
        "Lower Orchestral Voices, Volume Min", "Lower Orchestral Voices, Volume 2", "Lower Orchestral Voices, Volume 3", "Lower Orchestral Voices, Volume 4", "Lower Orchestral Voices, Volume 5", "Lower Orchestral Voices, Volume 6", "Lower Orchestral Voices, Volume Max",
        "Upper Combination Voices, Number 1", "Upper Combination Voices, Number 2", "Upper Combination Voices, Number 3", "Upper Combination Voices, Number 4",
        "Upper Combination Voices, Volume Min", "Upper Combination Voices, Volume 2", "Upper Combination Voices, Volume 3", "Upper Combination Voices, Volume 4", "Upper Combination Voices, Volume 5", "Upper Combination Voices, Volume 6", "Upper Combination Voices, Volume Max",
        "Upper Orchestral Voices, Strings", "Upper Orchestral Voices, Brass 1", "Upper Orchestral Voices, Wood", "Upper Orchestral Voices, Vocal",
        "Upper Orchestral Voices, Volume Min", "Upper Orchestral Voices, Volume 2", "Upper Orchestral Voices, Volume 3", "Upper Orchestral Voices, Volume 4", "Upper Orchestral Voices, Volume 5", "Upper Orchestral Voices, Volume 6", "Upper Orchestral Voices, Volume Max",
        "FMP Start, On", "FMP Start, Off", "CSP/RSP 1, On", "CSP/RSP 1, Off", "CSP/RSP 2, On", "CSP/RSP 2, Off", "CSP/RSP 3, On", "CSP/RSP 3, Off", "CSP/RSP 4, On", "CSP/RSP 4, Off",
        "CSP Play 1, On", "CSP Play 1, Off", "RSP Play 1, On", "RSP Play 1, Off",
        "Lower COMBI, On", "Lower COMBI, Off", "Lower ORCHES, On", "Lower ORCHES, Off", "Lower AWM Preset, On AND bit 2 = 1 ", "Lower AWM Preset, Off AND bit 2 = 0", "Lower LEAD, On", "Lower LEAD, Off",
        "Upper COMBI, On", "Upper COMBI, Off", "Upper ORCHES, On", "Upper ORCHES, Off", "Upper AWM Preset, On AND bit 1 = 1", "Upper AWM Preset, Off AND bit 1 = 0", "Upper LEAD, On", "Upper LEAD, Off",
        "Arpeggio Chords, Number 1", "Arpeggio Chords, Number 2", "Arpeggio Chords, Number 3", "Arpeggio Chords, Number 4", "Arpeggio Chords, User 1", "Arpeggio Chords, User 2",
        "Arpeggio Chords, Volume Min", "Arpeggio Chords, Volume 2", "Arpeggio Chords, Volume 3", "Arpeggio Chords, Volume 4", "Arpeggio Chords, Volume 5", "Arpeggio Chords, Volume 6", "Arpeggio Chords, Volume Max",
        "Bass Voices, Number 1", "Bass Voices, Number 2", "Bass Voices, Number 3", "Bass Voices, Number 4",
        "Bass Voices, Volume Min", "Bass Voices, Volume 2", "Bass Voices, Volume 3", "Bass Voices, Volume 4", "Bass Voices, Volume 5", "Bass Voices, Volume 6", "Bass Voices, Volume Max",
        "Wood Bass", "Voice Pack String Bass",
        "AWM Bass Voices, Volume Min", "AWM Bass Voices, Volume 2", "AWM Bass Voices, Volume 3", "AWM Bass Voices, Volume 4", "AWM Bass Voices, Volume 5", "AWM Bass Voices, Volume 6", "AWM Bass Voices, Volume Max",
        "AWM Preset Piano", "AWM Preset Strings ", "Voice Pack 1 Pipe Organ", "Voice Pack 2 Brass",
        "AWM Preset, Volume Min", "AWM Preset, Volume 2", "AWM Preset, Volume 3", "AWM Preset, Volume 4", "AWM Preset, Volume 5", "AWM Preset, Volume 6", "AWM Preset, Volume Max",
        "Lead Voices Flute", "Lead Voices Oboe ", "Lead Voices Trumpet", "Lead Voices Trombone",
        "Lead Voices, Volume Min", "Lead Voices, Volume 2", "Lead Voices, Volume 3", "Lead Voices, Volume 4", "Lead Voices, Volume 5", "Lead Voices, Volume 6", "Lead Voices, Volume Max",
        "Manual Balance, Volume Min", "Manual Balance, Volume 2", "Manual Balance, Volume 3", "Manual Balance, Volume 4", "Manual Balance, Volume 5", "Manual Balance, Volume 6", "Manual Balance, Volume Max",
        "Keyboard Percussion Lower on", "Keyboard Percussion Lower off", "Keyboard Percussion Pedal on", "Keyboard Percussion Pedal off",
        "Rhythm March", "Rhythm Waltz", "Rhythm Swing", "Rhythm Samba", "Rhythm Latin Rock", "Rhythm Bounce", "Rhythm Disco", "Rhythm Tango", "Rhythm Ballad", "Rhythm Boss nova", "Rhythm Latin", "Rhythm Slow Rock", "Rhythm 8 Beat", "Rhythm 16 Beat", "Rhythm User 1", "Rhythm User 2",
        "Rhythm Balance Min", "Rhythm Balance, Volume 2", "Rhythm Balance, Volume 3", "Rhythm Balance, Volume 4", "Rhythm Balance, Volume 5", "Rhythm Balance, Volume 6", "Rhythm Balance, Volume Max",
        "Rhythm Volume Min", "Rhythm Volume 2", "Rhythm Volume 3", "Rhythm Volume 4", "Rhythm Volume 5", "Rhythm Volume 6", "Rhythm Volume Max",
        "Rhythm Intro Ending Plus", "Rhythm Intro Ending", "Rhythm Start on", "Rhythm Start off",
        "Rhythm Fill in 1 Plus", "Rhythm Fill in 1 ", "Rhythm Fill in 2 Plus", "Rhythm Fill in 2 ", "Rhythm User Fill in Plus", "Rhythm User Fill in  ",
        "Pitch Narrow on", "Pitch Narrow off", "Modulation on", "Modulation off",
        "Tremolo Chorus on", "Tremolo Chorus off", "Tremolo Tremolo on", "Tremolo Tremolo off", "Tremolo Upper Combi on", "Tremolo Upper Combi off", "Tremolo Lower Combi on", "Tremolo Lower Combi off",
        "Symphonic Celeste on", "Symphonic Symphonic off", "Symphonic Upper Orches. on", "Symphonic Upper Orches. off", "Symphonic Lower Orches. on", "Symphonic Lower Orches. off",
        "Flange/Delay Upper Orches. on", "Flange/Delay Upper Orches. off", "Flange/Delay Lower Orches. on", "Flange/Delay Lower Orches. off", "Flange/Delay AWM Preset on", "Flange/Delay AWM Preset off",
        "Flange/Delay AWM Bass on", "Flange/Delay AWM Bass off", "Flange/Delay Lead on", "Flange/Delay Lead off", "Flange/Delay Arpeg. Chord on", "Flange/Delay Arpeg. Chord off",
        "Foot Switch On THEN Off", "Knee Lever on THEN Off", "ABC on", "ABC off", "Memory on", "Memory off", "MOC on", "MOC off",
        "Pitch Narrow on", "Pitch Narrow off", "Modulation on", "Modulation off"}

    ''' <summary>
    ''' Ten labels at indices 0 to 9: seven send requests, then "Model ID data", then the two
    ''' sync-mode requests. Those two sync-mode labels also end the receive table below, so the same
    ''' text sits at different positions in the two tables.
    ''' </summary>
    Public Shared Bulk_Dump_Send_Related_Msgs() As String = New String() {
        "HS8 to Send_All RAM Data", "HS8 to Send Registration Data", "HS8 to Send CSP/RSP Data", "HS8 to Send FMP_Data", "HS8 to Send USER Patern Data 1", "HS8 to Send USER Patern Data 2",
        "HS8 to Send USER Voice Data", "HS8 to Send Model ID data", "Request for internal sync mode", "Request for external sync mode"}

    ''' <summary>
    ''' Nineteen labels at indices 0 to 18: seven receive requests, eight recorder start/stop pairs
    ''' and a pointer reset, a voice-parameter request, and the two sync-mode requests. The spelling
    ''' differs from the send table, e.g. "User Patern Data_2" here against "USER Patern Data 2"
    ''' there, so matching across the two tables by text will not line up.
    ''' </summary>
    Public Shared Bulk_Dump_Rec_Related_Msgs() As String = New String() {
        "HS8 to Receive All RAM Data", "HS8 to Receive Registration Data", "HS8 to Receive CSP/RSP Data", "HS8 to Receive FMP Data", "HS8 to Receive USER Patern Data 1", "HS8 to Receive User Patern Data_2",
        "HS8 to Receive User Voice Data", "MDR Play Start", "MDR Play Stop", "MDR Record Start", "MDR Record Stop", "MDR FF Start", "MDR FF Stop", "MDR REW Start", "MDR REW Stop",
        "MDR Rhythm Pointer Reset", "Request HS8 to receive voice Parameters", "Request for internal sync mode", "Request for external sync mode"}

    ''' <summary>
    ''' Generic version of the first table with the Lower/Upper prefixes removed, so identical text
    ''' stands for different entries. For example, "Combination Voices, Number 1" appears once in
    ''' each manual's block, and " COMBI, On" (with a leading space) appears twice. It also differs
    ''' in wording, splitting "Foot Switch On THEN Off" into separate On and Off entries and using
    ''' Fill in ON/OFF instead of Plus. It then continues past the first table with bar-timing
    ''' labels, Tempo, Master Volume, a registration label, send/receive requests and recorder
    ''' controls, so its indices do not match Music_Buttons_Related_Msgs past the first few groups.
    ''' </summary>
    Public Shared Buttons_Related_Msgs() As String = New String() {
        "Reverb Volume Min", "Reverb Volume 2", "Reverb Volume 3", "Reverb Volume 4", "Reverb Volume 5", "Reverb Volume 6", "Reverb Volume Max",
        "Sustain, Pedal ReSet", "Sustain, Pedal Set", "Sustain, Lower Knee ReSet", "Sustain, Lower Knee Set", "Sustain, Upper Knee ReSet", "Sustain, Upper Knee Set",
        "User Vibrato, Lead ReSet", "User Vibrato, Lead Set", "User Vibrato, Lower Orches ReSet", "User Vibrato, Lower Orches Set", "User Vibrato, Upper Orches ReSet", "User Vibrato, Upper Orches Set",
        "Combination Voices, Number 1", "Combination Voices, Number 2", "Combination Voices, Number 3", "Combination Voices, Number 4",
        "Combination Voices, Volume Min", "Combination Voices, Volume 2", "Combination Voices, Volume 3", "Combination Voices, Volume 4", "Combination Voices, Volume 5", "Combination Voices, Volume 6", "Combination Voices, Volume Max",
        "Orchestral Voices, Strings |", "Orchestral Voices, Strings |-All 3", "Orchestral Voices, Strings |", "Orchestral Voices, Brass 1|", "Orchestral Voices, Brass 1|-All 2", "Orchestral Voices, Brass 2 |", "Orchestral Voices, Brass 2 |-All 2",
        "Orchestral Voices, Vocal |", "Orchestral Voices, Vocal |-All 3", "Orchestral Voices, Vocal |",
        "Orchestral Voices, Volume Min", "Orchestral Voices, Volume 2", "Orchestral Voices, Volume 3", "Orchestral Voices, Volume 4", "Orchestral Voices, Volume 5", "Orchestral Voices, Volume 6", "Orchestral Voices, Volume Max",
        "Combination Voices, Number 1", "Combination Voices, Number 2", "Combination Voices, Number 3", "Combination Voices, Number 4",
        "Combination Voices, Volume Min", "Combination Voices, Volume 2", "Combination Voices, Volume 3", "Combination Voices, Volume 4", "Combination Voices, Volume 5", "Combination Voices, Volume 6", "Combination Voices, Volume Max",
        "Orchestral Voices, Strings |", "Orchestral Voices, Strings |-All 3", "Orchestral Voices, Strings |", "Orchestral Voices, Brass 1|-all 2", "Orchestral Voices, Brass 1|", "Orchestral Voices, Wood |-All 2", "Orchestral Voices, Wood |",
        "Orchestral Voices, Vocal |-All 2", "Orchestral Voices, Vocal |",
        "Orchestral Voices, Volume Min", "Orchestral Voices, Volume 2", "Orchestral Voices, Volume 3", "Orchestral Voices, Volume 4", "Orchestral Voices, Volume 5", "Orchestral Voices, Volume 6", "Orchestral Voices, Volume Max",
        "FMP Start, On", "FMP Start, Off", "CSP/RSP 1, On", "CSP/RSP 1, Off", "CSP/RSP 2, On", "CSP/RSP 2, Off", "CSP/RSP 3, On", "CSP/RSP 3, Off", "CSP/RSP 4, On", "CSP/RSP 4, Off",
        "CSP Play 1, On", "CSP Play 1, Off", "RSP Play 1, On", "RSP Play 1, Off",
        " COMBI, On", " COMBI, Off", " ORCHES, On", " ORCHES, Off", " AWM Preset, On AND bit 2 = 1 ", " AWM Preset, Off AND bit 2 = 0", " LEAD, On", " LEAD, Off",
        " COMBI, On", " COMBI, Off", " ORCHES, On", " ORCHES, Off", " AWM Preset, On AND bit 1 = 1", " AWM Preset, Off AND bit 1 = 0", " LEAD, On", " LEAD, Off",
        "Arpeggio Chords, Number 1", "Arpeggio Chords, Number 2", "Arpeggio Chords, Number 3", "Arpeggio Chords, Number 4", "Arpeggio Chords, User 1", "Arpeggio Chords, User 2",
        "Arpeggio Chords, Volume Min", "Arpeggio Chords, Volume 2", "Arpeggio Chords, Volume 3", "Arpeggio Chords, Volume 4", "Arpeggio Chords, Volume 5", "Arpeggio Chords, Volume 6", "Arpeggio Chords, Volume Max",
        "Bass Voices, Number 1", "Bass Voices, Number 2", "Bass Voices, Number 3", "Bass Voices, Number 4",
        "Bass Voices, Volume Min", "Bass Voices, Volume 2", "Bass Voices, Volume 3", "Bass Voices, Volume 4", "Bass Voices, Volume 5", "Bass Voices, Volume 6", "Bass Voices, Volume Max",
        "Wood Bass", "Voice Pack String Bass",
        "AWM Bass Voices, Volume Min", "AWM Bass Voices, Volume 2", "AWM Bass Voices, Volume 3", "AWM Bass Voices, Volume 4", "AWM Bass Voices, Volume 5", "AWM Bass Voices, Volume 6", "AWM Bass Voices, Volume Max",
        "AWM Preset Piano", "AWM Preset Strings ", "Voice Pack 1 Pipe Organ", "Voice Pack 2 Brass",
        "AWM Preset, Volume Min", "AWM Preset, Volume 2", "AWM Preset, Volume 3", "AWM Preset, Volume 4", "AWM Preset, Volume 5", "AWM Preset, Volume 6", "AWM Preset, Volume Max",
        "Lead Voices Flute", "Lead Voices Oboe ", "Lead Voices Trumpet", "Lead Voices Trombone",
        "Lead Voices, Volume Min", "Lead Voices, Volume 2", "Lead Voices, Volume 3", "Lead Voices, Volume 4", "Lead Voices, Volume 5", "Lead Voices, Volume 6", "Lead Voices, Volume Max",
        "Manual Balance, Volume Min", "Manual Balance, Volume 2", "Manual Balance, Volume 3", "Manual Balance, Volume 4", "Manual Balance, Volume 5", "Manual Balance, Volume 6", "Manual Balance, Volume Max",
        "Keyboard Percussion Upper on", "Keyboard Percussion Upper off", "Keyboard Percussion Lower on", "Keyboard Percussion Lower off",
        "Rhythm March", "Rhythm Waltz", "Rhythm Swing", "Rhythm Samba", "Rhythm Latin Rock", "Rhythm Bounce", "Rhythm Disco", "Rhythm Tango", "Rhythm Ballad", "Rhythm Boss nova", "Rhythm Latin", "Rhythm Slow Rock", "Rhythm 8 Beat", "Rhythm 16 Beat", "Rhythm User 1", "Rhythm User 2",
        "Rhythm Balance Min", "Rhythm Balance, Volume 2", "Rhythm Balance, Volume 3", "Rhythm Balance, Volume 4", "Rhythm Balance, Volume 5", "Rhythm Balance, Volume 6", "Rhythm Balance, Volume Max",
        "Rhythm Intro Ending Plus", "Rhythm Intro Ending", "Rhythm Start on", "Rhythm Start off",
        "Rhythm Fill in 1 ON", "Rhythm Fill in 1 OFF", "Rhythm Fill in 2 ON", "Rhythm Fill in 2 OFF", "Rhythm User Fill in ON", "Rhythm User Fill in OFF",
        "Pitch Narrow on", "Pitch Narrow off", "Modulation on", "Modulation off",
        "Tremolo Chorus on", "Tremolo Chorus off", "Tremolo Tremolo on", "Tremolo Tremolo off", "Tremolo Upper Combi on", "Tremolo Upper Combi off", "Tremolo Lower Combi on", "Tremolo Lower Combi off",
        "Symphonic Celeste on", "Symphonic Symphonic off", "Symphonic Upper Orches. on", "Symphonic Upper Orches. off", "Symphonic Lower Orches. on", "Symphonic Lower Orches. off",
        "Flange/Delay Upper Orches. on", "Flange/Delay Upper Orches. off", "Flange/Delay Lower Orches. on", "Flange/Delay Lower Orches. off", "Flange/Delay AWM Preset on", "Flange/Delay AWM Preset off",
        "Flange/Delay AWM Bass on", "Flange/Delay AWM Bass off", "Flange/Delay Lead on", "Flange/Delay Lead off", "Flange/Delay Arpeg. Chord on", "Flange/Delay Arpeg. Chord off",
        "Foot Switch On", "Foot Switch Off", "Knee Lever on", "Knee Lever Off", "ABC on", "ABC off", "Memory on", "Memory off", "MOC on", "MOC off",
        "Pitch Narrow on", "Pitch Narrow off", "Modulation on", "Modulation off",
        "Keyboard Percussion Lower on", "Keyboard Percussion Lower off", "Keyboard Percussion upper on", "Keyboard Percussion upper off",
        "4/4 8/8 or 16/16 beat timing - Bar 1", "4/4 8/8 or 16/16 beat timing - Bar 2", "4/4 8/8 or 16/16 beat timing - Bar 3", "4/4 8/8 or 16/16 beat timing - Bar 4",
        "4/4 8/8 or 16/16 beat timing - Bar 5", "4/4 8/8 or 16/16 beat timing - Bar 6", "4/4 8/8 or 16/16 beat timing - Bar 7", "4/4 8/8 or 16/16 beat timing - Bar 8",
        "3/4 or 6/8 beat timing - Bar 1", "3/4 or 6/8 beat timing - Bar 2", "3/4 or 6/8 beat timing - Bar 3", "3/4 or 6/8 beat timing - Bar 4",
        "3/4 or 6/8 beat timing - Bar 5", "3/4 or 6/8 beat timing - Bar 6", "3/4 or 6/8 beat timing - Bar 7", "3/4 or 6/8 beat timing - Bar 8",
        "Tempo", "Master Volume", "Current Registration data ",
        "HS8 To_Send_All_RAM_Data", "HS8 To_Send_Registration_Data", "HS8 To_Send__CSP_RSP_Data", "HS8 To_Send_FMP_Data", "HS8 To_Send_USER_Patern_Data_1", "HS8 To_Send_USER_Patern_Data_2", "HS8 To_Send_User_Voice_Data",
        "Request for internal sync mode", "Request for external sync mode",
        "HS8 To_Receive_All_RAM_Data", "HS8 To_Receive_Registration_Data", "HS8 To_Receive__CSP_RSP_Data", "HS8 To_Receive_FMP_Data", "HS8 To_Receive_USER_Patern_Data_1", "HS8 To_Receive_USER_Patern_Data_2", "HS8 To_Receive_User_Voice_Data",
        "MDR Play Start", "MDR Play Stop", "MDR Record Start", "MDR Record Stop", "MDR FF Start", "MDR FF Stop", "MDR REW Start", "MDR REW Stop"}

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this under Just My Code. VB runs the field
    ''' initializers above after the implicit base constructor and before this body, so the
    ''' 60001-byte buffer and all tables exist before InitializeComponent creates the controls.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True when called through Dispose() and False when called from the
        ' finalizer. Other managed objects may already be finalized in the False case, so the
        ' component container is touched only when it is True.
        If Disposing Then
            ' components stays Nothing when the designer created no components that need the
            ' container, and this check avoids a NullReferenceException in that case.
            If Not (components Is Nothing) Then
                ' Disposing the container disposes every component registered in it, such as
                ' designer-added timers, in one call.
                components.Dispose()
            End If
        End If
        ' Runs on both the True and False paths so the base Form can release its window handle and
        ' dispose its child controls; skipping it would leave those resources held until
        ' finalization.
        MyBase.Dispose(Disposing)
    End Sub
End Class
