''' <summary>
''' Connects Form1 over a serial port to a StandIn board and clicks its buttons through
''' Person.Click, because the form is never shown. Each test then checks the status and error
''' labels, which buttons are enabled, and the image file the board keeps. The board persists the
''' image, so reading board.Image shows what a write actually stored.
''' </summary>
Public Class SerialJobsTests
    Private Shared Function Opened(bytes As Byte()) As Form1
        Dim form As New Form1()
        OpenFile(form, bytes)
        Return form
    End Function

    Private Shared Function Enabled(form As Form1) As Boolean()
        ' The expected arrays below follow this order: read, erase, protect, unprotect, write,
        ' verify.
        Return {form.readbutton, form.erasebutton, form.protectbutton, form.unprotectbutton, form.writebutton, form.verifybutton}.Select(Function(b) b.Enabled).ToArray()
    End Function

    <Fact>
    Public Sub ConnectShowsTheBoardAndCloseDisconnects()
        Using board As New StandIn()
            Dim form = board.Connect(New Form1())
            Assert.StartsWith("Connected to: EEPROM programmer stand-in", form.connectionlabel.Text)
            ' Write and Verify stay off until data is loaded.
            Assert.Equal({True, True, True, True, False, False}, Enabled(form))
            ' Clicking connect while connected disconnects and turns every button off.
            Click(form.connectbutton)
            Assert.Equal("Not Connected", form.connectionlabel.Text)
            Assert.Equal({False, False, False, False, False, False}, Enabled(form))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectToAMissingOrSilentPortSaysWhyAndStaysDisconnected()
        Dim silent = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' socat makes a pseudo-terminal linked at this path with "sleep 30" on its far end, so the
        ' port opens but never answers.
        Dim socat = Process.Start("socat", $"PTY,link={silent},raw,echo=0 EXEC:""sleep 30""")
        Do Until File.Exists(silent)
            Threading.Thread.Sleep(50)
        Loop
        ' The ".missing" name never exists, so one pass covers an absent port and the other a
        ' silent one.
        For Each port In {silent & ".missing", silent}
            Dim form As New Form1()
            Dim said = False
            ' The timer stops after one answer, so each pass queues its own.
            Answer("Not Connected", Sub(w)
                                        said = True
                                        Press(w, "OK")
                                    End Sub)
            form.ComboBox1.Text = port
            Click(form.connectbutton)
            Assert.True(said)
            Assert.Equal("Not Connected", form.connectionlabel.Text)
            Assert.Equal({False, False, False, False, False, False}, Enabled(form))
        Next
        socat.Kill()
    End Sub

    <Fact>
    Public Sub WriteStoresTheFileInTheImage()
        Using board As New StandIn()
            Dim data = StandIn.Bytes(8192, 7)
            Dim form = board.Connect(Opened(data))
            Assert.True(form.writebutton.Enabled)
            Click(form.writebutton)
            Assert.StartsWith("Finished writing in", form.statuslabel.Text)
            Assert.Equal(data, File.ReadAllBytes(board.Image))
        End Using
    End Sub

    <Fact>
    Public Sub ReadShowsWhatTheImageHolds()
        ' The image is written before the board starts, so a read returns these bytes.
        Using board As New StandIn(StandIn.Bytes(8192, 3))
            Dim form = board.Connect(New Form1())
            Click(form.readbutton)
            Assert.StartsWith("Finished reading in", form.statuslabel.Text)
            Assert.Equal("Size: 8192 bytes", form.sizeLabel.Text)
            Assert.Equal(512, form.DataGridView1.Rows.Count)
            Assert.Equal("03", form.DataGridView1.Rows(0).Cells(1).Value)
            ' (8191 * 3 + 3) = 24576 = 96 * 256, so the last byte is 0.
            Assert.Equal((8191 * 3 + 3) Mod 256, Convert.ToInt32(CStr(form.DataGridView1.Rows(511).Cells(16).Value), 16))
            Assert.True(form.writebutton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub VerifySucceedsOnEqualDataAndCountsTheChunksThatDiffer()
        Dim data = StandIn.Bytes(8192, 5)
        Using board As New StandIn(data)
            ' The image already holds the original bytes. The three changes fall in 64-byte chunks
            ' 0, 62 and 127, so verify reports 3 errors, one per differing chunk; none of the
            ' increments overflows.
            data(5) += 1
            data(4000) += 1
            data(8191) += 1
            Dim form = board.Connect(Opened(data))
            Click(form.verifybutton)
            Assert.Equal("Verification failed! ", form.statuslabel.Text)
            Assert.Equal("Errors: 3", form.errorlabel.Text)
            ' Reading loads the board's own bytes into the form, so the next verify matches.
            Click(form.readbutton)
            Click(form.verifybutton)
            Assert.StartsWith("Verified successfully in", form.statuslabel.Text)
            Assert.False(form.errorlabel.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ProtectMakesWriteFailUntilUnprotect()
        Dim before = StandIn.Bytes(8192, 9)
        Using board As New StandIn(before)
            Dim data = StandIn.Bytes(8192, 11)
            Dim form = board.Connect(Opened(data))
            Click(form.protectbutton)
            Assert.Equal("Protecting enabled in 1 second", form.statuslabel.Text)
            Click(form.writebutton)
            Assert.Equal("Writing failed! ", form.statuslabel.Text)
            ' All 8192 / 64 = 128 chunks are refused while the board is protected.
            Assert.Equal("Errors: 128", form.errorlabel.Text)
            Assert.Equal(before, File.ReadAllBytes(board.Image))

            Click(form.unprotectbutton)
            Assert.Equal("Protecting disabled in 1 second", form.statuslabel.Text)
            Click(form.writebutton)
            Assert.Equal(data, File.ReadAllBytes(board.Image))
        End Using
    End Sub

    <Fact>
    Public Sub EraseLeavesAll0xFF()
        Using board As New StandIn(StandIn.Bytes(8192, 13))
            Dim form = board.Connect(New Form1())
            Click(form.erasebutton)
            Assert.Equal("Finished erasing in 1 second", form.statuslabel.Text)
            Click(form.readbutton)
            Assert.All(File.ReadAllBytes(board.Image), Sub(b) Assert.Equal(&HFF, b))
            Assert.Equal("FF", form.DataGridView1.Rows(0).Cells(1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub UnattendedWriteWritesTheLowHalfAndExits()
        Using board As New StandIn()
            Dim path = IO.Path.Combine(board.Folder, "my rom.bin")
            Dim data = StandIn.Bytes(16384, 7)
            File.WriteAllBytes(path, data)
            ' The port and the path, quoted because of its space, go as arguments with no dialog
            ' answered; the program must write the low 8 KB and exit within a minute.
            Dim program = Process.Start(New ProcessStartInfo("mono", $"""{IO.Path.Combine(StandIn.Root, "src", "bin", "Debug", "net48", "EEPROMProgrammer.exe")}"" {board.Port} ""{path}""") With {.UseShellExecute = False})
            Assert.True(program.WaitForExit(60000))
            Assert.Equal(data.Take(8192), File.ReadAllBytes(board.Image))
        End Using
    End Sub
End Class
