Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

''' <summary>
''' Leaving the program ends its process (End), so these run the program itself as a child
''' process with the MIDI stand-in, answer as the organ, and act on its window as a user would.
''' </summary>
Public Class ExitTests

    Friend Shared Function RunProgram(act As Action(Of String), Optional settings As String = Nothing) As String()
        ' The program in this process hides its windows, so that the clicks reach the child's.
        Ui.Run(Sub()
                   For Each f In Application.OpenForms.Cast(Of Form).ToList()
                       f.Hide()
                   Next
                   Ui.Pump(200)
               End Sub)
        Dim dir = Ui.Folder()
        Dim inFile = Path.Combine(dir, "in"), outFile = Path.Combine(dir, "out")
        File.WriteAllText(inFile, "")
        File.WriteAllText(outFile, "")
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VelvaTro.exe") & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("MIDI_STUB_IN") = inFile
        start.EnvironmentVariables("MIDI_STUB_OUT") = outFile
        start.EnvironmentVariables("XDG_DATA_HOME") = If(settings, dir) ' where the program keeps its settings
        Dim organ As New ProcessStartInfo("bash", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "stubs", "organ.sh")) With {.UseShellExecute = False}
        organ.EnvironmentVariables("MIDI_STUB_IN") = inFile
        organ.EnvironmentVariables("MIDI_STUB_OUT") = outFile
        Using organSide = Process.Start(organ), program = Process.Start(start)
            Try
                Dim window = Find("HSx Midi - by Alex Keys")
                Find("^Yamaha Electone HS8$") ' the start screen has found the organ
                act(window)
                Assert.True(program.WaitForExit(60000), "the program ends")
            Finally
                If Not program.HasExited Then program.Kill()
                Process.Start("pkill", "-P " & organSide.Id).WaitForExit()
                Process.Start("kill", organSide.Id.ToString()).WaitForExit()
            End Try
        End Using
        Return File.ReadAllLines(outFile)
    End Function

    ''' <summary>
    ''' Waits a minute at most for a visible window whose title holds the text, and gives its id.
    ''' A search ends without an answer when a window goes away while it looks: it is made again.
    ''' </summary>
    Friend Shared Function Find(title As String) As String
        Dim sw = Stopwatch.StartNew()
        Do
            Dim search = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name """ & title & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim id = search.StandardOutput.ReadLine()
            search.WaitForExit()
            If id IsNot Nothing OrElse sw.Elapsed.TotalSeconds > 60 Then Return id
            Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>The start screen's File, Exit.</summary>
    Friend Shared Sub FileExit(window As String)
        Xdotool("mousemove --window " & window & " 20 12 click 1")
        Thread.Sleep(1000)
        Xdotool("mousemove --window " & window & " 40 57 click 1")
    End Sub

    Friend Shared Sub Xdotool(args As String)
        Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    <Fact>
    Sub ExitAndClosingTheWindowSilenceTheOrganAndEndTheProgram()
        Dim notesOff = {"B1 7B 00", "B2 7B 00", "B3 7B 00", "BF 7B 00", "FC"}
        Dim sent = RunProgram(AddressOf FileExit)
        Assert.Equal(notesOff, sent.Skip(sent.Length - 5))
        sent = RunProgram(AddressOf CloseWindow)
        Assert.Equal(notesOff, sent.Skip(sent.Length - 5))
    End Sub

    <Fact>
    Sub MainScreenExitAsksThenSilencesTheOrganAndEndsTheProgram()
        Dim sent = RunProgram(Sub(w)
                                  Find("HERE TO START") ' the Ready button shows once the organ is found
                                  Xdotool("mousemove --window " & w & " 330 125 click 1")
                                  Dim main = Find("HSx Midi - by Pat Doe")
                                  Thread.Sleep(1000)
                                  Xdotool("mousemove --window " & main & " 20 12 click 1") ' File
                                  Thread.Sleep(1000)
                                  Xdotool("mousemove --window " & main & " 40 35 click 1") ' Exit
                                  Xdotool("windowfocus " & Find("Closing Application") & " key Return") ' Yes
                              End Sub)
        Assert.Equal({"B1 7B 00", "B2 7B 00", "B3 7B 00", "BF 7B 00", "FC"}, sent.Skip(sent.Length - 5))
    End Sub

    ' What a window manager does when the user closes a window: WM_DELETE_WINDOW.
    Private Shared Sub CloseWindow(window As String)
        Dim display = XOpenDisplay(IntPtr.Zero)
        Dim ev As New XClientMessageEvent With {.type = 33, .window = New IntPtr(Long.Parse(window)), .format = 32,
            .message_type = XInternAtom(display, "WM_PROTOCOLS", False), .l0 = XInternAtom(display, "WM_DELETE_WINDOW", False)}
        XSendEvent(display, ev.window, False, IntPtr.Zero, ev)
        XCloseDisplay(display)
    End Sub

    <StructLayout(LayoutKind.Sequential, Size:=192)>
    Private Structure XClientMessageEvent
        Dim type As Integer, serial As IntPtr, send_event As Integer, display As IntPtr, window As IntPtr
        Dim message_type As IntPtr, format As Integer, l0 As IntPtr
    End Structure
    <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XInternAtom(d As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XSendEvent(d As IntPtr, w As IntPtr, propagate As Boolean, mask As IntPtr, ByRef ev As XClientMessageEvent) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XCloseDisplay(d As IntPtr) As Integer
    End Function

End Class
