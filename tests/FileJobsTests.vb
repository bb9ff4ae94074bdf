''' <summary>
''' Drives Form1's File menu the way a user would and checks the hex grid, the file and size labels,
''' and the saved file. Each test first queues answers for the modal windows it expects, such as the
''' file dialog, the "Select ROM" question or a message box, and only then clicks the menu item,
''' because the click blocks until those windows close. Test files come from Pattern, so the value
''' of each byte tells its offset modulo 251.
''' </summary>
Public Class FileJobsTests
    Private Shared Function Pattern(size As Integer) As Byte()
        ' 251 doesn't divide 8192, so offset 8192 holds 160 ("A0") rather than 0, and the two
        ' halves of a 16 KB file start with different bytes.
        Return Enumerable.Range(0, size).Select(Function(i) CByte(i Mod 251)).ToArray()
    End Function

    Private Shared Function Cells(form As Form1, row As Integer) As String()
        ' Per the test below, cell 0 holds the eight-digit address, cells 1 to 16 the bytes in
        ' hex, and cell 17 the text.
        Return form.DataGridView1.Rows(row).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray()
    End Function

    <Fact>
    Public Sub OpenShowsAn8KBFileAsADump()
        Dim form As New Form1()
        Dim path = OpenFile(form, Pattern(8192))

        ' 8192 bytes at 16 per row make 512 rows.
        Assert.Equal(512, form.DataGridView1.Rows.Count)
        Assert.Equal({"00000000", "00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "0A", "0B", "0C", "0D", "0E", "0F", "................"}, Cells(form, 0))
        ' Bytes 0x20 to 0x7E show as text; 0x7F and above as dots.
        Assert.Equal(" !""#$%&'()*+,-./", Cells(form, 2)(17))
        ' Row 7 covers offsets 112 to 127, so 0x70 to 0x7E are text and 0x7F is the final dot.
        Assert.Equal("pqrstuvwxyz{|}~.", Cells(form, 7)(17))
        Assert.Equal("File: " & path, form.filenamelabel.Text)
        Assert.Equal("Size: 8192 bytes", form.sizeLabel.Text)
    End Sub

    <Theory>
    <InlineData("High ROM", 8192)>
    <InlineData("Low ROM", 0)>
    Public Sub OpenOfA16KBFileShowsTheHalfDialog1Chooses(half As String, offset As Integer)
        Dim form As New Form1()
        ' The timer finds Dialog1 by its title and presses the button whose text is the wanted
        ' half.
        Answer("Select ROM", Sub(w) Press(w, half))
        Dim path = OpenFile(form, Pattern(16384))

        Assert.Equal("File: " & path & " (" & half & ")", form.filenamelabel.Text)
        Assert.Equal("Size: 8192 bytes", form.sizeLabel.Text)
        Assert.Equal((offset Mod 251).ToString("X2"), Cells(form, 0)(1))
        ' Row 511, cell 16 is the last byte of the half; for High ROM that is offset 16383, and
        ' 16383 Mod 251 = 68 ("44").
        Assert.Equal(((offset + 8191) Mod 251).ToString("X2"), Cells(form, 511)(16))
    End Sub

    <Fact>
    Public Sub OpenFillsAFileOrHighHalfUnder8KBUpWithFF()
        Dim form As New Form1()
        OpenFile(form, Pattern(100))
        Assert.Equal("Size: 100 bytes", form.sizeLabel.Text)
        ' Row 6 starts at offset 96, so cells 4 and 5 are offsets 99 (0x63) and 100, the first
        ' byte of padding.
        Assert.Equal({"63", "FF"}, Cells(form, 6).Skip(4).Take(2))
        Assert.Equal("FF", Cells(form, 511)(16))

        Answer("Select ROM", Sub(w) Press(w, "High ROM"))
        OpenFile(form, Pattern(12000))
        ' 12000 - 8192 leaves 3808 real bytes in the high half.
        Assert.Equal("Size: 3808 bytes", form.sizeLabel.Text)
        ' Row 237, cell 16 is half offset 3807, which is file offset 11999; row 238 starts the
        ' padding.
        Assert.Equal((11999 Mod 251).ToString("X2"), Cells(form, 237)(16))
        Assert.Equal("FF", Cells(form, 238)(1))
    End Sub

    <Fact>
    Public Sub SaveWritesTheBytesOnShow()
        Dim form As New Form1()
        Answer("Select ROM", Sub(w) Press(w, "High ROM"))
        Dim path = OpenFile(form, Pattern(16384))
        Dim saved = IO.Path.ChangeExtension(path, ".saved.bin")
        ChooseFile(saved, "Save")
        form.SaveToolStripMenuItem.PerformClick()

        ' The high half was shown, so the saved file must equal the source from offset 8192 on.
        Assert.Equal(File.ReadAllBytes(path).Skip(8192), File.ReadAllBytes(saved))
    End Sub

    <Fact>
    Public Sub SaveWithNothingLoadedRefuses()
        Dim form As New Form1()
        Dim refused = False
        ' The flag proves the refusal box appeared; pressing OK lets the blocked click return.
        Answer("Nothing to save", Sub(w)
                                      refused = True
                                      Press(w, "OK")
                                  End Sub)
        form.SaveToolStripMenuItem.PerformClick()

        Assert.True(refused)
    End Sub
End Class
