Imports System.Runtime.InteropServices

Module MidiInOut

#Region "MIDI Input variables SYN to VB"

    '**************************************************
    'IN variables:
    Public InMsg(MAXMSG) As UInt32
    ''' <summary>
    ''' Sized for indices 0 to MAXMSG, the range InCount covers before wrapping. InVector is indexed
    ''' the same way.
    ''' </summary>
    Public InParam1(MAXMSG) As Integer
    Public InParam2(MAXMSG) As Integer
    ''' <summary>
    ''' SyxStart is the offset of a sysex message in SyxString, SyxLength is its byte count, and
    ''' HdrCount is the header slot it came from.
    ''' </summary>
    Structure SYXCOUNTERS
        Dim SyxStart As Integer
        Dim SyxLength As Integer
        Dim HdrCount As Integer
    End Structure
    Public InVector(MAXMSG) As SYXCOUNTERS

    ''' <summary>
    ''' SyxData is the managed copy of one header's bytes. MyHdr is set to the slot index once the
    ''' header is queued.
    ''' </summary>
    Structure SYXIN
        Dim SyxData() As Byte
        Dim MyHdr As Integer
    End Structure

    Public Structure MIDIHDR
        Dim lpData As Integer
        Dim dwBufferLength As Integer
        Dim dwBytesRecorded As Integer
        Dim dwUser As Integer
        Dim dwFlags As Integer
        Dim lpNext As Integer
        Dim Reserved As Integer
        Dim dwOffset As Integer
        Dim dwReserved1 As Integer
        Dim dwReserved2 As Integer
        Dim dwReserved3 As Integer
        Dim dwReserved4 As Integer
    End Structure

    ''' <summary>
    ''' Pack 1 with a MAXPNAMELEN-character ByValTStr and ANSI marshaling matches the A entry points
    ''' used below.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure MIDIINCAPS
        Dim wMid As UShort
        Dim wPid As UShort
        Dim vDriverVersion As UInteger
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MAXPNAMELEN)> _
        Dim szPname As String
        Dim dwSupport As UInteger
    End Structure

    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure MIDIOUTCAPS
        Dim wMid As UShort
        Dim wPid As UShort
        Dim vDriverVersion As UInteger
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MAXPNAMELEN)> _
        Dim szPname As String
        Dim wTechnology As UShort
        Dim wVoices As UShort
        Dim wNotes As UShort
        Dim wChannelMask As UShort
        Dim dwSupport As UInteger
    End Structure

    Public Delegate Sub MidiIn_Callback(ByVal hMidiIn As Integer, ByVal wMsg As UInt32, ByVal dwInstance As Integer, ByVal dwParam1 As Integer, ByVal dwParam2 As Integer)

    Public Const MM_MIM_OPEN As Integer = &H3C1  'MIDI input 
    Public Const MM_MIM_CLOSE As Integer = &H3C2
    Public Const MM_MIM_DATA As Integer = &H3C3
    Public Const MM_MIM_LONGDATA As Integer = &H3C4
    Public Const MM_MIM_ERROR As Integer = &H3C5
    Public Const MM_MIM_LONGERROR As Integer = &H3C6
    Public Const MM_MIM_MOREDATA As Integer = &H3CC

    Public Const MHDR_DONE As Integer = &H1
    Public Const MHDR_INQUEUE As Integer = &H4
    Public Const MHDR_PREPARED As Integer = &H2
    ''' <summary>
    ''' The three header state bits combined.
    ''' </summary>
    Public Const MHDR_VALID As Integer = MHDR_DONE + MHDR_PREPARED + MHDR_INQUEUE
    Public Const MMSYSERR_NOERROR As Integer = 0
    Public Const MIDIERR_STILLPLAYING As Integer = 65
    Public Const CALLBACK_FUNCTION As Integer = &H30000
    Public Const MAXPNAMELEN As Short = 32
    Public Const MAXMSG As Short = 30000
    Public Const MAXSYX As Integer = 61000
    Public Const SYXSIZE95 As Short = 138
    ''' <summary>
    ''' SYXSIZE and NUMHDRS must be set before OpenMidiPort. mHdrs and mHdrData need NUMHDRS + 1
    ''' elements, and each SyxData needs at least SYXSIZE bytes.
    ''' </summary>
    Public SYXSIZE As Integer
    ''' <summary>
    ''' 199 is the highest index, so loops from 0 to NUMHDRS cover 200 headers.
    ''' </summary>
    Public Const NUMHDRS95 As Short = 200 - 1
    Public NUMHDRS As Short

    ''' <summary>
    ''' ptr keeps the GlobalAlloc address that CloseMidiPort frees.
    ''' </summary>
    Structure MIDIHDRPOOL
        Dim ptr As IntPtr
        Dim hdr As MIDIHDR
    End Structure


    'Win98: 200 headers Win95: 16 headers
    Public mHdrs() As MIDIHDRPOOL
    Public mHdrData() As SYXIN

    Public SyxString() As Byte '61,000 bytes from dxsyx.dll  '11/10/2005
    ''' <summary>
    ''' Handles and addresses are held in Integer, so these declarations work only in a 32-bit
    ''' process.
    ''' </summary>
    Public hMidiIn As Integer, hMidiOut As Integer
    Public mDevIn As Integer, mDevOut As Integer
    Public MidiOpenIn As Boolean, MidiOpenOut As Boolean
    Public InCount As Integer, LastCount As Integer
    Public MoreData As Integer, ErrFlag As Integer, InSyx As Integer, SyxCount As Integer, _
    HdrCount As Integer, SaveCount As Integer
    Public MidiAlloc As Boolean, PassSysex As Boolean, TrackMidi As Boolean

    Private mHdrsHandle As GCHandle
    ''' <summary>
    ''' The UI thread that opened the ports. The input callback hands it the headers to recycle.
    ''' </summary>
    Private UiContext As System.Threading.SynchronizationContext

    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInAddBuffer(ByVal hMidiIn As Integer, ByRef lpMidiInHdr As MIDIHDR, ByVal uSize As Integer) As Integer
    End Function
    <DllImport("winmm.dll", EntryPoint:="midiInClose", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function MidiInClose(ByVal hMidiIn As Integer) As Integer  'changed prefix m to M for smooth operation
    End Function
    <DllImport("winmm.dll", EntryPoint:="midiInGetDevCapsA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInGetDevCaps(ByVal uDeviceID As Integer, ByRef lpCaps As MIDIINCAPS, ByVal uSize As Integer) As Integer
    End Function
    <DllImport("winmm.dll", EntryPoint:="midiInGetErrorTextA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInGetErrorText(ByVal wError As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpText As String, ByVal uSize As Integer) As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInGetNumDevs() As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInMessage(ByVal hMidiIn As Integer, ByVal msg As Integer, ByVal dw1 As Integer, ByVal dw2 As Integer) As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInOpen(ByRef lphMidiIn As Integer, ByVal uDeviceID As Integer, ByVal dwCallback As MidiIn_Callback, ByVal dwInstance As Integer, ByVal dwFlags As Integer) As Integer
    End Function
    ' Delegate must be public module-level otherwise GC wil collect it
    Public MyDelegate As MidiIn_Callback = AddressOf MidiInCallBack
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInPrepareHeader(ByVal hMidiIn As Integer, ByRef lpMidiInHdr As MIDIHDR, ByVal uSize As Integer) As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInReset(ByVal hMidiIn As Integer) As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInStart(ByVal hMidiIn As Integer) As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInStop(ByVal hMidiIn As Integer) As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiInUnprepareHeader(ByVal hMidiIn As Integer, ByRef lpMidiInHdr As MIDIHDR, ByVal uSize As Integer) As Integer
    End Function

    'Out variables:
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiOutClose(ByVal hMidiOut As Integer) As Integer
    End Function
    <DllImport("winmm.dll", EntryPoint:="midiOutGetDevCapsA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiOutGetDevCaps(ByVal uDeviceID As Integer, ByRef lpCaps As MIDIOUTCAPS, ByVal uSize As Integer) As Integer
    End Function
    <DllImport("winmm.dll", EntryPoint:="midiOutGetErrorTextA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiOutGetErrorText(ByVal mmrError As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpText As String, ByVal uSize As Integer) As Integer
    End Function
    <DllImport("winmm", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiOutGetNumDevs() As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiOutLongMsg(ByVal hMidiOut As Integer, ByRef lpMidiOutHdr As MIDIHDR, ByVal uSize As Integer) As Integer
    End Function
    <DllImport("winmm.dll", EntryPoint:="midiOutOpen", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function MIDIOutOpen(ByRef lphMidiOut As Integer, ByVal uDeviceID As Integer, ByVal dwCallback As Integer, ByVal dwCallbackInstance As Integer, ByVal dwFlags As Integer) As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiOutPrepareHeader(ByVal hMidiOut As Integer, ByRef lpMidiOutHdr As MIDIHDR, ByVal uSize As Integer) As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiOutReset(ByVal hMidiOut As Integer) As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiOutShortMsg(ByVal hMidiOut As Integer, ByVal dwMsg As Integer) As Integer
    End Function
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function midiOutUnprepareHeader(ByVal hMidiOut As Integer, ByRef lpMidiOutHdr As MIDIHDR, ByVal uSize As Integer) As Integer
    End Function

    'Common variables:
    <DllImport("kernel32", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function GlobalAlloc(ByVal wFlags As Integer, ByVal dwBytes As Integer) As IntPtr
    End Function
    <DllImport("kernel32", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Function GlobalFree(ByVal ptr As IntPtr) As IntPtr
    End Function

    <DllImport("kernel32", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Sub Sleep(ByVal dwMilliseconds As Integer)
    End Sub

#End Region

#Region "MIDI Code"

    Public echo_on_off As Integer = 0

    ''' <summary>
    ''' Fills both device lists and selects the last device whose name contains the stored default
    ''' name, ignoring case. Input and output match against the same label text. If nothing matches,
    ''' index 0 stays selected.
    ''' </summary>
    Public Sub SetMidiDevice()

        Dim IN_Cap As MIDIINCAPS
        Dim OUT_Cap As MIDIOUTCAPS

        Dim mDevIn_Name As String
        Dim mDevOut_Name As String
        Dim mCaps As String
        Dim retCode As Integer
        Dim mInSel As Integer
        Dim mOutSel As Integer

        Dim iCount As Integer

        mInSel = 0
        mDevIn = 0 'unneccessry coding added 12-23-2012 17:43  
        mOutSel = 0
        mDevOut = 0


        'get midi device and compare with stored device. Set midi in dev to 
        'first device only if stored device not found
        mDevIn_Name = Midi_Startup.Lbl_Default_MIDI.Text
        mDevOut_Name = Midi_Startup.Lbl_Default_MIDI.Text

        Dim iNumDevs As Integer
        iNumDevs = MidiInOut.midiInGetNumDevs()
        Midi_Startup.ComboBox_Midi_In.Items.Clear()

        Try
            For iCount = 0 To iNumDevs - 1
                retCode = MidiInOut.midiInGetDevCaps(iCount, IN_Cap, Marshal.SizeOf(IN_Cap))
                If retCode <> 0 Then ' if 0 then no error
                    mCaps = "GetCaps In"
                    MidiInOut.MidiErrIn(mCaps, retCode)
                    Exit For
                End If

                Midi_Startup.ComboBox_Midi_In.Items.Add(IN_Cap.szPname)

                ' A later match overwrites an earlier one, so the last matching device wins.
                If InStr(UCase(IN_Cap.szPname), UCase(mDevIn_Name)) <> 0 Then mDevIn = iCount
            Next iCount

            ' With no devices the list is empty, so setting index 0 throws and the Catch shows the
            ' message.
            Midi_Startup.ComboBox_Midi_In.SelectedIndex = mDevIn
        Catch ex As Exception
            Midi_Startup.ComboBox_Midi_In.Text = "   ** NO MIDI IN DEVICE **"
            MsgBox(" No MIDI in device " + vbCrLf + vbCrLf + "Plug in the USB Midi Device" + vbCrLf + _
                   vbCrLf + "Install Midi driver if not already done." + vbCrLf + vbCrLf + _
                   "Your computer downloads the Windows® 10 driver " + vbCrLf + "for UM-ONE (UM-ONE, UM-ONE mk2) automatically from the " + vbCrLf + _
                   "Internet when UM-ONE is connected to the computer,")

        End Try
        Try
            Midi_Startup.ComboBox_Midi_Out.Items.Clear()
            iNumDevs = MidiInOut.midiOutGetNumDevs()

            For iCount = 0 To iNumDevs - 1
                retCode = MidiInOut.midiOutGetDevCaps(iCount, OUT_Cap, Marshal.SizeOf(OUT_Cap))

                If retCode <> 0 Then ' if 0 then no error
                    MsgBox("midiOutGetDevCaps Error: " & retCode)
                    Exit For
                End If

                Midi_Startup.ComboBox_Midi_Out.Items.Add(OUT_Cap.szPname)

                If InStr(UCase(OUT_Cap.szPname), UCase(mDevOut_Name)) <> 0 Then mDevOut = iCount
            Next iCount

            Midi_Startup.ComboBox_Midi_Out.SelectedIndex = mDevOut
        Catch ex As Exception
            MsgBox(" No MIDI out device ")
        End Try

    End Sub

    ''' <summary>
    ''' Queues header Num for sysex input. SYXSIZE, NUMHDRS, mHdrs and mHdrData must already be set
    ''' up, and hMidiIn must be open. dwUser carries Num so the callback can find the slot again.
    ''' Flags are cleared so the header can be prepared again. If prepare or add fails, the error is
    ''' shown and MyHdr is left unchanged.
    ''' </summary>
    Sub SysExAdd(ByRef Num As Integer, ByVal Myalloc As Boolean)

        Dim x As Integer
        Dim sze As Integer
        Dim ptr As IntPtr

        If Myalloc = True Then
            ' Flag 0 asks for fixed memory, so the returned handle is the buffer address and does
            ' not move while the driver holds it.
            ptr = MidiInOut.GlobalAlloc(0, SYXSIZE)
            mHdrs(Num).ptr = ptr
            mHdrs(Num).hdr.lpData = ptr
        End If
        mHdrs(Num).hdr.dwBufferLength = SYXSIZE
        mHdrs(Num).hdr.dwBytesRecorded = 0
        mHdrs(Num).hdr.dwUser = Num
        mHdrs(Num).hdr.dwFlags = 0

        sze = Marshal.SizeOf(mHdrs(Num).hdr)
        x = midiInPrepareHeader(MidiInOut.hMidiIn, mHdrs(Num).hdr, sze)
        If x <> 0 Then
            Dim myerr As String = "Prepare header In"
            MidiInOut.MidiErrIn(myerr, x)
        Else
            x = midiInAddBuffer(MidiInOut.hMidiIn, mHdrs(Num).hdr, sze)
            If x <> 0 Then
                Dim myerr As String = "AddBuffer In"
                MidiInOut.MidiErrIn(myerr, x)
            Else
                mHdrData(Num).MyHdr = Num
                x = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the MIDIHDR at the address the driver passed. It copies dwBytesRecorded bytes into the
    ''' SyxData of slot dwUser, the slot the header belongs to, even when the headers come back out
    ''' of order. SyxData must hold at least that many bytes or Marshal.Copy throws. Returns dwUser,
    ''' the slot number SysExAdd stored.
    ''' </summary>
    Function FromMidiLongMsg(ByVal ptrhdr As Integer) As Integer
        'This function takes address of data, gets data on structure hdr, then transfers
        'hdr into System32 array. Return hdr.dwUser which is use to index mHdrData
        ' goes back to calling branch. 11/06/2005
        Dim hdr As MIDIHDR
        Dim myptr As IntPtr

        myptr = ptrhdr
        hdr = CType(Marshal.PtrToStructure(myptr, GetType(MIDIHDR)), MIDIHDR)
        'Don't use handle to move data, actual data is moved
        Marshal.Copy(hdr.lpData, mHdrData(hdr.dwUser).SyxData, 0, hdr.dwBytesRecorded)
        Return (hdr.dwUser)

    End Function

    ''' <summary>
    ''' Runs on the winmm callback thread, not the UI thread, because the port is opened with
    ''' CALLBACK_FUNCTION. On Error Resume Next skips any line that fails and runs the next one, so
    ''' no exception reaches the driver.
    ''' </summary>
    Public Sub MidiInCallBack(ByVal hMidiIn As Integer, ByVal wMsg As UInt32, ByVal dwInstance As Integer, ByVal dwParam1 As Integer, ByVal dwParam2 As Integer)

        On Error Resume Next

        Dim xx As Integer, yy As Integer, jj As Integer

        'note streaming midi does not return sysex so use it for 
        ' buffer 1-21-2012 

        If wMsg = MM_MIM_DATA Or wMsg = MM_MIM_MOREDATA Then
            If TrackMidi Then
                InCount = InCount + 1
                ' Indices run from 0 to MAXMSG. On reaching MAXMSG + 1 the counter wraps to 0, and
                ' InVector(0) to InVector(MAXMSG - 1) lose their sysex lengths. Only the
                ' short-message path clears them.
                If InCount = MAXMSG + 1 Then
                    For jj = 0 To MAXMSG - 1  'fix to clear the correct number of counters
                        InVector(jj).SyxLength = 0
                    Next
                    InCount = 0
                End If
                InMsg(InCount) = wMsg
                InParam1(InCount) = dwParam1
                InParam2(InCount) = dwParam2
            End If
            ' Sends the incoming packed message unchanged to the output port.
            If echo_on_off = 1 Then
                xx = midiOutShortMsg(hMidiOut, dwParam1)
            End If

            If wMsg = MM_MIM_MOREDATA Then MoreData = MoreData + 1

        ElseIf wMsg = MM_MIM_LONGDATA Then
            InCount = InCount + 1
            ' This wrap leaves InVector as it is.
            If InCount = MAXMSG + 1 Then InCount = 0
            InMsg(InCount) = wMsg
            '(dwParam1) points to hdr. It must be converted from a category
            'then extract the index from dwUser as well as the data. By making sure dwUser 
            'works you can tell if the midi messages are being lost.   11/6/2005
            Dim hInt As Integer

            hInt = FromMidiLongMsg(dwParam1)

            ' Headers normally come back in the order they were queued, so slot HdrCount is tried
            ' first. Only on a mismatch are slots 0 to NUMHDRS searched for the one whose MyHdr
            ' equals dwUser. If none matches, HdrCount is left at NUMHDRS and the check below
            ' fails.
            If hInt <> mHdrData(MidiInOut.HdrCount).MyHdr Then
                Dim indexmax As Integer
                indexmax = NUMHDRS
                For indx As Integer = 0 To indexmax
                    HdrCount = indx
                    If hInt = mHdrData(HdrCount).MyHdr Then Exit For
                Next
            End If
            If hInt = mHdrData(MidiInOut.HdrCount).MyHdr Then
                InVector(InCount).HdrCount = HdrCount
                InVector(InCount).SyxStart = SyxCount
                ' Reads the count from the pinned pool element, which the driver updates in place.
                InVector(InCount).SyxLength = mHdrs(HdrCount).hdr.dwBytesRecorded
                For yy = 0 To mHdrs(HdrCount).hdr.dwBytesRecorded - 1
                    SyxString(SyxCount + yy) = mHdrData(HdrCount).SyxData(yy)
                Next

                SyxCount = SyxCount + mHdrs(HdrCount).hdr.dwBytesRecorded
                ' Wraps the write offset once it reaches MAXSYX. For example, 60900 plus a
                ' 138-byte message gives 61038, so the next sysex starts at 0.
                If SyxCount >= MAXSYX Then SyxCount = 0

                ' A header that comes back empty is not re-queued, so after a reset the pool
                ' drains instead of refilling. A callback may call no MIDI function but the sends
                ' and may show no message box, so the UI thread recycles the header.
                If mHdrs(HdrCount).hdr.dwBytesRecorded <> 0 Then UiContext.Post(AddressOf RecycleHeader, HdrCount)

                ' Moves the expected slot on to the next header and wraps after NUMHDRS.
                HdrCount = HdrCount + 1
                If HdrCount = NUMHDRS + 1 Then HdrCount = 0
            Else

                ErrFlag = ErrFlag + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread for a header the callback took in: passes its sysex on when PassSysex
    ''' is on, then queues it again with its existing buffer (Myalloc False). A header that is
    ''' queued again already, or whose port was closed since, is left alone.
    ''' </summary>
    Private Sub RecycleHeader(ByVal Slot As Object)
        Dim Num As Integer = Slot
        If MidiAlloc = False Or (mHdrs(Num).hdr.dwFlags And MHDR_INQUEUE) <> 0 Then Exit Sub
        If PassSysex Then MidiSendLong(mHdrData(Num).SyxData, mHdrs(Num).hdr.dwBytesRecorded)
        SysExAdd(Num, False)  'recycle hdr
    End Sub

    Public Sub MidiErrIn(ByRef mOpt As String, ByRef retCode As Integer)
        'MidiErrIn(can be called with a variable) mOpt = "OpenMidi" retCode = "nn"
        Dim buffer As String = StrDup(128, " ")
        Dim mInOut As Integer
        'use buffer = space(128): function returns a pointer to read 128 
        'We don't want a pointer returned, we want a string

        mInOut = midiInGetErrorText(retCode, buffer, 128)
        MsgBox("Operation: " + mOpt + Chr(13) + Chr(10) + buffer)

    End Sub

    Public Sub MidiErrOut(ByRef mOpt As String, ByRef retCode As Integer)
        'MidiErrOut(can be called with a variable) mOpt = "OpenMidi" retCode = "nn"
        Dim buffer As String = StrDup(128, " ")
        Dim mInOut As Integer
        'use buffer = space(128): function returns a pointer to read 128 
        'We don't want a pointer returned, we want a string

        mInOut = midiOutGetErrorText(retCode, buffer, 128)
        MsgBox("Operation: " + mOpt + Chr(13) + Chr(10) + buffer)

    End Sub

    ''' <summary>
    ''' Expects two or three hex bytes with no spaces, and a 4-character string sends a zero third
    ''' byte. For example, "903C64" gives status &amp;H90 followed by &amp;H3C and &amp;H64, packed
    ''' as &amp;H643C90. Returns without sending when no output is open.
    ''' </summary>
    Public Sub MidiSendShort(ByVal MidiString As String)

        'see note in header for 5 byte string and fix required 2-22-2010

        If hMidiOut = 0 Then Exit Sub

        Dim mybyte2 As Integer, mybyte3 As Integer, mystatus As Integer, y As Integer
        Dim myMsg As Integer

        mystatus = Val("&H" & Mid(MidiString, 1, 2)) 'get event type and channel
        mybyte2 = Val("&H" & Mid(MidiString, 3, 2)) 'notes
        If Len(MidiString) = 4 Then
            mybyte3 = 0
        Else        '5-byte msg
            mybyte3 = Val("&H" & Mid(MidiString, 5, 2)) 'velocity
        End If
        myMsg = CInt(packdword(0, mybyte3, mybyte2, mystatus))
        y = midiOutShortMsg(hMidiOut, myMsg)
        If y <> 0 Then
            Dim myerr As String = "Short Message"
            MidiInOut.MidiErrOut(myerr, y)
        End If
    End Sub
    ''' <summary>
    ''' Returns i2 * 65536 + i3 * 256 + i4. With byte-sized parts the result stays below
    ''' &amp;H1000000, so the caller's CInt cannot overflow. For example, packdword(0, &amp;H64,
    ''' &amp;H3C, &amp;H90) = 6553600 + 15360 + 144 = 6569104 = &amp;H643C90.
    ''' </summary>
    Public Function packdword(ByVal i1 As Integer, ByVal i2 As Integer, ByVal i3 As Int32, ByVal i4 As Integer) As Long
        'the potential for error arises from converting 32-bit unsigned value to 
        ' a signed value. The Midi message with GS header and checksum runs into this
        ' error. The correct (unsigned) value can be obtained from this function

        'A convenience call of this is: myMsg = CInt(packdword(0, mybyte3, midbyte2, mystatus))

        packdword = i2 * 65536 + i3 * 256 + i4

    End Function
    ''' <summary>
    ''' Sends size bytes of msg as one long message. size must not exceed msg.Length or Marshal.Copy
    ''' throws. The bytes are copied into unmanaged memory so the driver receives a fixed address.
    ''' Returns without sending when no output is open.
    ''' </summary>
    Public Sub MidiSendLong(ByVal msg As Byte(), ByVal size As Integer)
        'see Most recent msgbox in MidiInCallBack which shows data rearranged properly 

        If hMidiOut = 0 Then Exit Sub

        Dim hdr As New MIDIHDR, x As Integer, ptr As IntPtr, sze As Integer, y As Integer

        ptr = MidiInOut.GlobalAlloc(0, size)
        Marshal.Copy(msg, 0, ptr, size)
        hdr.lpData = ptr
        hdr.dwBufferLength = size
        hdr.dwBytesRecorded = 0
        hdr.dwFlags = 0

        sze = Marshal.SizeOf(hdr)
        x = midiOutPrepareHeader(hMidiOut, hdr, sze)
        If x = 0 Then x = midiOutLongMsg(hMidiOut, hdr, sze)
        ' Unprepare runs even when prepare failed. The buffer is freed only after unprepare, never
        ' while the header is still prepared: while the driver still plays it, unprepare reports
        ' so and is tried again.
        y = midiOutUnprepareHeader(hMidiOut, hdr, sze)
        Do While y = MIDIERR_STILLPLAYING
            Sleep(1)
            y = midiOutUnprepareHeader(hMidiOut, hdr, sze)
        Loop
        GlobalFree(hdr.lpData)

    End Sub

    Public Sub LongMidiMsg(ByRef AnyNumber As Integer)


    End Sub

    Public Sub OpenMidiPort()

        Dim retCode As Integer
        Dim mButtonPressed As String

        ' Counters are reset before opening so the callback's indices start again at slot 0, and
        ' the slots' sysex lengths are cleared so that no message of the last opening is read again.
        InCount = 0
        LastCount = 0
        Array.Clear(InVector, 0, InVector.Length)
        UiContext = System.Threading.SynchronizationContext.Current
        MoreData = 0
        ErrFlag = 0
        InSyx = 0
        SyxCount = 0
        HdrCount = 0
        SaveCount = 0

        If MidiOpenIn = False Then
            retCode = midiInOpen(hMidiIn, mDevIn, MyDelegate, 0, CALLBACK_FUNCTION)
            If retCode <> 0 Then
                mButtonPressed = "Opening 'MIDI IN'"
                MidiErrIn(mButtonPressed, retCode)
                Exit Sub
            Else
                Midi_Startup.Lbl_Midi_In.BackColor = Color.LawnGreen
            End If

        End If

        MidiOpenIn = True     'midi system handles MidiOpen (added for new button hide for false). 
        Dim i As Integer

        ' Input is started before the output is opened and before sysex headers are queued, so
        ' messages can arrive before either is in place.
        retCode = midiInStart(hMidiIn)
        If retCode <> 0 Then
            mButtonPressed = "Start In"
            MidiErrIn(mButtonPressed, retCode)
        Else

            If MidiOpenOut = False Then
                retCode = MIDIOutOpen(hMidiOut, mDevOut, 0, 0, 0)
                If retCode <> 0 Then
                    mButtonPressed = "Opening 'MIDI OUT'"
                    MidiErrOut(mButtonPressed, retCode)
                    Exit Sub
                Else
                    Midi_Startup.Lbl_Midi_Out.BackColor = Color.LawnGreen
                End If
            End If

            MidiOpenOut = True 'midi system handles MidiOpen (added for new button hide for false). 
            frmMain.Btn_TestTone.Enabled = True

            Midi_Startup.Lbl_Port_Msgs.Text = "Midi Port Open "

            Midi_Startup.Lbl_Port_Msgs.BackColor = Color.LawnGreen

            If MidiAlloc = False Then
                ' The pool is pinned before any header is prepared because the driver keeps the
                ' address of each mHdrs element. If the array moved, the driver would write to
                ' stale memory. MidiAlloc prevents a second pin and a second allocation on reopen,
                ' and CloseMidiPort frees the handle.
                mHdrsHandle = GCHandle.Alloc(mHdrs, GCHandleType.Pinned)

                For i = 0 To NUMHDRS
                    SysExAdd(i, True)   'note maybe Myalloc unnecessary since buffers created at opening port.
                Next
            End If
            MidiAlloc = True
            Midi_Startup.Lbl_Port_Msgs.Text = "Midi Ports Open"

        End If
    End Sub
    ''' <summary>
    ''' The order matters. Stop first, then reset so the driver hands back every queued header, then
    ''' unprepare and free each buffer, then close. Unpreparing a header that is still queued fails.
    ''' </summary>
    Public Sub CloseMidiPort()
        Dim retCode As Integer, i As Short, retPointer As IntPtr
        Dim MidiCloseString As String

        If MidiOpenIn = True Or MidiOpenOut = True Then
            Midi_Startup.Lbl_Port_Msgs.Text = "Please wait ..."
        End If
        ' Lets the form repaint "Please wait ..." before the close calls block.
        Application.DoEvents()

        If MidiOpenIn = True Then
            retCode = midiInStop(hMidiIn)
            If retCode <> 0 Then
                MidiCloseString = "Stop In"
                MidiInOut.MidiErrIn(MidiCloseString, retCode)
            End If
            retCode = midiInReset(hMidiIn)
            If retCode <> 0 Then
                MidiCloseString = "Reset In"
                MidiInOut.MidiErrIn(MidiCloseString, retCode)
            End If
            If MidiAlloc = True Then   'will only be true when called from Midi_startup form.
                For i = 0 To NUMHDRS
                    retCode = midiInUnprepareHeader(hMidiIn, mHdrs(i).hdr, Marshal.SizeOf(mHdrs(i).hdr))
                    If retCode <> 0 Then
                        ' Only the first failure is shown, so a failing close raises one message
                        ' box rather than one per header. The buffer is freed whether or not
                        ' unprepare succeeded.
                        If i = 0 Then
                            MidiCloseString = "Unprepare In"
                            MidiInOut.MidiErrIn(MidiCloseString, retCode)
                        End If
                    End If
                    retPointer = GlobalFree(mHdrs(i).ptr)
                Next
                mHdrsHandle.Free()
                MidiAlloc = False

            End If
            retCode = MidiInOut.MidiInClose(hMidiIn)
            If retCode <> 0 Then
                MidiCloseString = "Close In"
                MidiInOut.MidiErrIn(MidiCloseString, retCode)
            End If
            MidiOpenIn = False
            Midi_Startup.Lbl_Midi_In.BackColor = Color.Gold
        End If

        If MidiOpenOut = True Then
            retCode = midiOutClose(hMidiOut)
            If retCode <> 0 Then
                MidiCloseString = "Close Out"
                MidiInOut.MidiErrOut(MidiCloseString, retCode)
            End If
            MidiOpenOut = False
            frmMain.Btn_TestTone.Enabled = False
            Midi_Startup.Lbl_Midi_Out.BackColor = Color.Gold

        End If

        If MidiOpenIn = False And MidiOpenOut = False Then
            Midi_Startup.ComboBox_Midi_In.Enabled = True
            Midi_Startup.ComboBox_Midi_Out.Enabled = True
            Midi_Startup.Lbl_Port_Msgs.BackColor = Color.Gold
            Midi_Startup.Lbl_Port_Msgs.Text = "Midi Ports Closed - To open, select in combobox below"
        End If

    End Sub
    ''' <summary>
    ''' Builds a string with one character per space-separated hex token, taken from the first two
    ''' characters of each token. Runs of spaces are skipped. For example, "F0 41" gives
    ''' Chr(&amp;HF0) &amp; Chr(&amp;H41). Byte.Parse throws on any token that is not hex, before
    ''' the loop runs.
    ''' </summary>
    Function hexListToString(ByVal sHexList As String) As String
        Dim i As Integer
        ' INPUT PARAMETER: String of hex values separated by spaces
        ' RETURN VALUE: String of characters which represent the hex values in the sequence given.
        Dim iNextSpace As Integer
        Dim iTemp As Integer
        Dim sAscii As String = ""
        hexListToString = ""

        ' Split the string into an array of hex values.
        Dim split() As String = sHexList.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        ' Convert each hex value to a byte.
        Dim bytes() As Byte = (From x In split Select Byte.Parse(x, System.Globalization.NumberStyles.HexNumber)).ToArray()

        ' Convert the byte array to printable ASCII equivalent
        sAscii = System.Text.Encoding.ASCII.GetString(bytes)

        i = 1
        Do While i < Len(sHexList)
            iNextSpace = InStr(i, sHexList, " ")
            iTemp = Val("&H" & Mid(sHexList, i, 2))
            hexListToString = hexListToString & Chr(iTemp)

            Do While Mid(sHexList, iNextSpace + 1, 1) = " "
                iNextSpace = iNextSpace + 1
            Loop
            ' InStr returns 0 when no space follows, which ends the scan after the last token.
            If iNextSpace = 0 Then Exit Do
            i = iNextSpace + 1

        Loop

    End Function
#End Region

End Module
