' A form that loads an 8192-byte image from a .bin file or reads one from a programmer over a
' serial port, shows it as a hex and ASCII grid, and sends it back to be written or verified. The
' shared databuffer holds the image: file loading and reading fill it, while writeOrVerify and
' Save consume it. The connected flag ties the two sides together, so Write and Verify are enabled
' only when a port is open and data is loaded. Each button sends one command byte: 3 read, 1
' write, 4 verify, 5 protect, 6 unprotect, 7 erase. With command-line arguments the form connects,
' loads the file, writes it from Timer1, closes the port, and Timer2 then closes the form.
Imports System.IO
Imports System.IO.Ports
Public Class Form1
    ''' <summary>
    ''' Stays Nothing until the first connect. The command handlers rely on their buttons being
    ''' disabled until then.
    ''' </summary>
    Private mySerialPort As SerialPort
    ''' <summary>
    ''' Stays Nothing until a file is loaded or a read finishes. After a file load it always holds
    ''' exactly 8192 bytes.
    ''' </summary>
    Private databuffer As List(Of Byte)
    ''' <summary>
    ''' True only between a successful connect and the next close. File loading and reading copy it
    ''' into the Write and Verify buttons' Enabled state.
    ''' </summary>
    Dim connected As Boolean = False
    ''' <summary>
    ''' Set only from the command line. It makes the Open handler skip the file dialog and the
    ''' half-choice dialog, which always gives the low half.
    ''' </summary>
    Dim binFileFromArgument As String = ""
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        Dim rowtoadd As New List(Of String)
        ' A Short is enough because the counter stops at 8192.
        Dim databytecounter As Short = 0
        Dim textascii As String
        Dim dumpsize As Long
        Dim binFile As String = ""
        ' The grid is cleared before a file is chosen, so cancelling the dialog leaves an empty
        ' grid while databuffer keeps its old contents.
        DataGridView1.Rows.Clear()
        Dim filebuffer As New List(Of Byte)
        Dim column As Integer
        databytecounter = 0
        OpenFileDialog1.Title = "Open a bin file"
        OpenFileDialog1.Filter = "Bin Files|*.bin"
        Dim romBlock As Long = 0
        If binFileFromArgument.Length > 0 Then
            binFile = binFileFromArgument
        Else
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                binFile = OpenFileDialog1.FileName
            End If
        End If
        If binFile.Length > 0 Then
            ' Replaces databuffer before any size check. A failing read throws out of the handler.
            databuffer = File.ReadAllBytes(binFile).ToList
            filenamelabel.Text = "File: " & binFile
            Dim fi As New FileInfo(binFile)
            Dim filesize As Long = fi.Length
            ' Only files of 8193 bytes or more are cut to one half. Files of 8192 bytes or fewer
            ' are kept whole.
            If filesize > (8192) Then
                '' More than one rom chunk need to ask wich one to show
                '' First ask wich chunk to show
                If binFileFromArgument.Length > 0 Then
                    romBlock = 0
                Else
                    ' Any result other than Cancel leaves romBlock at 0, which selects the low
                    ' half. Cancel selects the high half.
                    Dim result = Dialog1.ShowDialog()
                    If result = DialogResult.Cancel Then
                        romBlock = 8192
                    End If
                End If
                If romBlock = 0 Then
                    filenamelabel.Text &= " (Low ROM)"
                    ' The first 8192 bytes go through filebuffer and back into databuffer, which
                    ' drops the rest of the file.
                    filebuffer.InsertRange(0, databuffer.GetRange(0, 8192))
                    databuffer.Clear()
                    databuffer.InsertRange(0, filebuffer.GetRange(0, filebuffer.Count))
                Else
                    filenamelabel.Text &= " (High ROM)"
                    ' The high half is file bytes 8192 to 16383, or to the end of a shorter file.
                    filebuffer.InsertRange(0, databuffer.GetRange(8192, Math.Min(8192, databuffer.Count - 8192)))
                    ' For a 10000-byte file the high half is bytes 8192 to 9999, which is 1808
                    ' bytes.
                    databuffer.Clear()
                    databuffer.InsertRange(0, filebuffer.GetRange(0, filebuffer.Count))
                End If
            End If
            dumpsize = 8192

            DataGridView1.Columns.Item("ascii").Width = 120
            ' Shows the count before padding, so the 1808-byte high half above reads "Size: 1808
            ' bytes" and is then padded with 6384 bytes of &HFF.
            sizeLabel.Text = "Size: " & databuffer.Count.ToString & " bytes"
            ' Less than 8192 bytes is filled up with &HFF, the erased value, for the dump, Write and Verify.
            If databuffer.Count < dumpsize Then databuffer.AddRange(Enumerable.Repeat(CByte(&HFF), dumpsize - databuffer.Count))
            ' Each pass builds one row: the offset as 8 hex digits, 16 hex byte cells and an ASCII
            ' column, giving 8192 / 16 = 512 rows. The second row's offset is "00000010".
            Do While databytecounter < dumpsize
                rowtoadd.Clear()
                textascii = ""
                rowtoadd.Add(databytecounter.ToString("X8"))
                For column = 1 To 16     'Displays all bytes
                    rowtoadd.Add(databuffer(databytecounter).ToString("X2"))
                    'Adds all bytes as characters
                    If (databuffer(databytecounter) > 31) And (databuffer(databytecounter) < &H7F) Then
                        ' Bytes 32 to 126 show as themselves, for example &H41 as "A". All other
                        ' bytes show as a dot.
                        textascii &= Chr(databuffer(databytecounter))
                    Else
                        textascii &= "."
                    End If
                    databytecounter += 1
                Next column
                rowtoadd.Add(textascii)
                DataGridView1.Rows.Add(rowtoadd.ToArray)
            Loop
            writebutton.Enabled = connected
            verifybutton.Enabled = connected
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub filenamelabel_Click(sender As Object, e As EventArgs) Handles filenamelabel.Click

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every port found is added, and the last one listed ends up selected.
        Dim ports As String() = SerialPort.GetPortNames()
        For Each port As String In ports
            ComboBox1.Items.Add(port)
            ComboBox1.Text = port
        Next
        ' Command line is "<port> <binfile>", split at the first space, so the file name may hold
        ' spaces and quotes around it are dropped. It connects first so that the file load enables
        ' Write, and it sets the file name before opening so no dialog appears. Once connected,
        ' Timer1 starts the unattended write.
        If Command.Length > 1 Then
            ' Splitting with a count of 2 turns "COM3 my rom.bin" into "COM3" and "my rom.bin".
            Dim parameters = Command.Split({" "c}, 2)
            If parameters.Length > 1 Then
                ComboBox1.Text = parameters(0)
                connectbutton_Click(sender, e)
                binFileFromArgument = parameters(1).Trim(""""c)
                OpenToolStripMenuItem_Click(sender, e)
                ' If connecting failed, Timer1 stays off and the form stays open with the file
                ' loaded.
                Timer1.Enabled = connected
            End If
        End If
    End Sub
    ''' <summary>
    ''' Toggles the port: an open port is closed and all command buttons are disabled; otherwise a
    ''' new port is opened and handshaken.
    ''' </summary>
    Private Sub connectbutton_Click(sender As Object, e As EventArgs) Handles connectbutton.Click
        If IsNothing(mySerialPort) And connectbutton.Text = "Connect" Then
            mySerialPort = New SerialPort(ComboBox1.Text, 115200)
        End If
        If mySerialPort.IsOpen Then
            mySerialPort.Close()
            Me.connectbutton.Text = "Connect"
            connectionlabel.Text = "Not Connected"
            readbutton.Enabled = False
            erasebutton.Enabled = False
            protectbutton.Enabled = False
            unprotectbutton.Enabled = False
            writebutton.Enabled = False
            verifybutton.Enabled = False
            connected = False
        Else
            mySerialPort = New SerialPort(ComboBox1.Text, 115200, Parity.None, 8, StopBits.One)
            mySerialPort.DtrEnable = True
            ' Code page 28591 maps characters 0 to 255 one-to-one onto bytes, so Chr(&H5) and
            ' Chr(mode) go out as single raw bytes.
            mySerialPort.Encoding = System.Text.Encoding.GetEncoding(28591)
            ' Waits up to 5 seconds for the programmer's first line, which is shown as its identity.
            mySerialPort.ReadTimeout = 5000
            Dim Readstring As String = ""
            Try
                mySerialPort.Open()
                ' Blocks until the programmer sends a full line or the 5-second timeout raises an
                ' exception.
                Readstring = mySerialPort.ReadLine
            Catch ex As Exception
                ' A missing or busy port, or one where no programmer answers, leaves it disconnected.
                mySerialPort.Close()
                MsgBox(ex.Message, MsgBoxStyle.ApplicationModal, "Not Connected")
                Exit Sub
            End Try
            connectionlabel.Text = "Connected to: " & Readstring
            Me.connectbutton.Text = "Close"
            readbutton.Enabled = True
            erasebutton.Enabled = True
            protectbutton.Enabled = True
            unprotectbutton.Enabled = True
            connected = True
            ' Write and Verify are enabled only if an image is already loaded.
            If databuffer IsNot Nothing Then
                If databuffer.Count > 0 Then
                    writebutton.Enabled = True
                    verifybutton.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends command byte 5 and reads no reply. The progress bar then rises 100 per pbtimer tick to
    ''' 1000, ten ticks, before the status text appears.
    ''' </summary>
    Private Sub protectbutton_Click(sender As Object, e As EventArgs) Handles protectbutton.Click
        errorlabel.Visible = False
        mySerialPort.Write(Chr(&H5))
        pbar1.Value = 0
        pbar1.Maximum = 1000
        pbtimer.Enabled = True
        statuslabel.Text = "Protecting enabled in 1 second"
    End Sub

    Private Sub unprotectbutton_Click(sender As Object, e As EventArgs) Handles unprotectbutton.Click
        errorlabel.Visible = False
        ' Command byte 6, with the same timed progress display as protecting.
        mySerialPort.Write(Chr(&H6))
        pbar1.Value = 0
        pbar1.Maximum = 1000
        pbtimer.Enabled = True
        statuslabel.Text = "Protecting disabled in 1 second"
    End Sub

    Private Sub erasebutton_Click(sender As Object, e As EventArgs) Handles erasebutton.Click
        errorlabel.Visible = False
        statuslabel.Visible = False
        ' Command byte 7. No reply is read, and completion is shown purely by the timer.
        mySerialPort.Write(Chr(&H7))
        pbar1.Value = 0
        pbar1.Maximum = 1000
        pbtimer.Enabled = True
        statuslabel.Text = "Finished erasing in 1 second"
    End Sub

    Private Sub readbutton_Click(sender As Object, e As EventArgs) Handles readbutton.Click
        'button click reads the eeprom and shows it in the grid
        errorlabel.Visible = False
        statuslabel.Visible = False
        DataGridView1.Rows.Clear()
        Dim readstring As String = ""
        ' Discards any stale input so the reply to command 3 starts clean.
        If mySerialPort.BytesToRead > 0 Then readstring = mySerialPort.ReadExisting
        mySerialPort.Write(Chr(&H3))
        readstring = ""
        Dim textascii As String
        Dim StartTime As Date = Now

        pbar1.Maximum = 3000
        pbar1.Value = 1
        pbtimer.Enabled = True
        ' Accumulates text until the "-1" end marker arrives. DoEvents keeps the form, and
        ' pbtimer's animation, running while it waits.
        While Not readstring.Contains("-1") 'read until -1 
            If mySerialPort.BytesToRead > 0 Then
                readstring &= mySerialPort.ReadExisting
            End If
            Application.DoEvents()
        End While

        readstring = readstring.Replace("-1", "")
        If IsNothing(databuffer) Then databuffer = New List(Of Byte)
        databuffer.Clear()
        ' Each piece is trimmed, so line-end characters and blanks left over from the split drop
        ' out. Each non-empty piece is a decimal byte value, for example "65" becomes &H41.
        Dim chunk As String() = readstring.Split(vbCrLf)
        For Each databy As String In chunk
            If databy.Trim.Length > 0 Then databuffer.Add(CByte(databy.Trim))
        Next


        sizeLabel.Text = "Size: " & databuffer.Count.ToString & " bytes"

        Dim databytecounter As Long = 0
        Dim rowtoadd As New List(Of String)
        'fill the grid

        Do While databytecounter < databuffer.Count
            rowtoadd.Clear()
            textascii = ""
            rowtoadd.Add(databytecounter.ToString("X8"))
            For column = 1 To 16     'Displays all bytes
                rowtoadd.Add(databuffer(databytecounter).ToString("X2"))
                'Adds all bytes as characters
                If (databuffer(databytecounter) > 31) And (databuffer(databytecounter) < &H7F) Then
                    textascii &= Chr(databuffer(databytecounter))
                Else
                    textascii &= "."
                End If
                databytecounter += 1
            Next column
            rowtoadd.Add(textascii)
            DataGridView1.Rows.Add(rowtoadd.ToArray)
        Loop
        Dim elapsedtime = Now.Subtract(StartTime)
        statuslabel.Text = "Finished reading in " & elapsedtime.TotalSeconds.ToString("0.00") & " seconds"
        pbar1.Value = pbar1.Maximum
        writebutton.Enabled = connected
        verifybutton.Enabled = connected
    End Sub

    Private Sub pbtimer_Tick(sender As Object, e As EventArgs) Handles pbtimer.Tick
        ' With a maximum of 1000 and a value of 950, 950 is not below 900, so the bar is set to
        ' full, this timer stops, the status appears, and resettimer is started.
        If pbar1.Value < (pbar1.Maximum - 100) Then
            pbar1.Value += 100
        Else
            pbar1.Value = pbar1.Maximum
            pbtimer.Enabled = False
            statuslabel.Visible = True
            resettimer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A single tick empties the bar and then stops this timer.
    ''' </summary>
    Private Sub resettimer_Tick(sender As Object, e As EventArgs) Handles resettimer.Tick
        pbar1.Value = 0
        resettimer.Enabled = False
    End Sub

    Private Sub writebutton_Click(sender As Object, e As EventArgs) Handles writebutton.Click
        writeOrVerify(1)
    End Sub

    Private Sub verifybutton_Click(sender As Object, e As EventArgs) Handles verifybutton.Click
        writeOrVerify(4) 'verify
    End Sub

    ''' <summary>
    ''' Sends the mode byte (1 write, 4 verify), then 8192 bytes as 128 chunks of 64, one byte per
    ''' Write call. After each chunk it waits for a reply, and a reply starting with "0" counts as
    ''' an error. databuffer must hold at least 8192 bytes.
    ''' </summary>
    Private Sub writeOrVerify(mode As Integer)
        Dim eightbuffer As Byte()
        Dim elapsedtime As TimeSpan
        eightbuffer = databuffer.ToArray
        statuslabel.Visible = False
        Dim StartTime As Date = Now
        Dim chunksize As Integer = 64
        Dim chunkcount As Integer = 128 'for 8 Kb
        Dim errorcount As Integer
        Dim currentchunk As Integer
        Dim chunkstring As String
        Dim chunkposition As Integer

        errorcount = 0
        errorlabel.Visible = False
        errorlabel.Text = "Errors: " & errorcount.ToString


        ' The value is set to the chunk number plus 1 and guarded by the maximum, so the last
        ' chunk, which would give 128, is skipped. The bar is filled at the end instead.
        pbar1.Maximum = 127
        pbar1.Value = 0

        Dim readstring As String = ""
        If mySerialPort.BytesToRead > 0 Then readstring = mySerialPort.ReadExisting
        mySerialPort.Write(Chr(mode))
        ' Timing restarts here, so the reported time includes the 100 ms pause after the command
        ' byte.
        StartTime = Now
        Do While Now < StartTime.AddMilliseconds(100)
            Application.DoEvents()
        Loop
        'send a write command
        For currentchunk = 0 To chunkcount - 1
            If pbar1.Value < pbar1.Maximum Then pbar1.Value = currentchunk + 1
            For chunkposition = currentchunk * chunksize To (currentchunk * chunksize) + (chunksize - 1)
                mySerialPort.Write(eightbuffer, chunkposition, 1)
            Next
            chunkstring = ""
            ' Waits without a timeout for the programmer's reply to this chunk.
            Do While chunkstring = ""
                If mySerialPort.BytesToRead > 0 Then chunkstring = mySerialPort.ReadExisting
                Application.DoEvents()
            Loop
            If chunkstring.StartsWith("0") Then
                errorcount += 1
                errorlabel.Visible = True
                errorlabel.Text = "Errors: " & errorcount.ToString
            End If

            ' Drains further input so the next chunk's reply is read fresh.
            If mySerialPort.BytesToRead > 0 Then readstring = mySerialPort.ReadExisting
            Application.DoEvents()

        Next
        elapsedtime = Now.Subtract(StartTime)
        ' The mode chooses the wording of the status. A single error chunk marks the whole run as
        ' failed.
        If mode = 1 Then 'writing mode
            If errorcount > 0 Then
                statuslabel.Text = "Writing failed! "
            Else
                statuslabel.Text = "Finished writing in " & elapsedtime.TotalSeconds.ToString("0.00") & " seconds"
            End If
        Else
            If errorcount > 0 Then
                statuslabel.Text = "Verification failed! "
            Else
                statuslabel.Text = "Verified successfully in " & elapsedtime.TotalSeconds.ToString("0.00") & " seconds"
            End If
        End If


        pbar1.Value = pbar1.Maximum
        statuslabel.Visible = True
        resettimer.Enabled = True

    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        If databuffer Is Nothing Then
            MsgBox("No Data to save", MsgBoxStyle.ApplicationModal, "Nothing to save")
            Exit Sub
        End If
        If databuffer.Count = 0 Then
            MsgBox("No Data to save", MsgBoxStyle.ApplicationModal, "Nothing to save")
            Exit Sub
        End If
        SaveFileDialog1.Filter = "Bin Files|*.bin"
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            ' Writes databuffer as it stands: 8192 padded bytes after a file load, or whatever
            ' count a read produced.
            File.WriteAllBytes(SaveFileDialog1.FileName, databuffer.ToArray)
        End If
    End Sub



    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disabled first because the DoEvents calls inside writeOrVerify could otherwise let this
        ' tick run again during the write.
        Timer1.Enabled = False
        writeOrVerify(1)

        mySerialPort.Close()
        ' The port is closed before Timer2 closes the form, which ends the unattended run.
        Timer2.Enabled = True
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

        Me.Close()
    End Sub
End Class
