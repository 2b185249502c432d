Public Class MidiInOutTests

    <Fact>
    Sub TypedHexCommandBecomesTheBytesThatGoOut()
        ' Runs of spaces are skipped; each token gives one byte.
        Dim s As String = MidiInOut.hexListToString("F0 43  70 70 30 F7")
        Assert.Equal(New Integer() {&HF0, &H43, &H70, &H70, &H30, &HF7}, s.Select(Function(c) AscW(c)).ToArray())
        ' A short message is packed status | data1 << 8 | data2 << 16.
        Assert.Equal(&H643C90L, MidiInOut.packdword(0, &H64, &H3C, &H90))
    End Sub

End Class
