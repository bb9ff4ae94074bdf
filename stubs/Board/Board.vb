''' <summary>
''' Stand-in for the programmer board, a device that can't be had here. It speaks the board's side
''' of the serial protocol that Form1 uses, on standard input and output: an identity line on start,
''' then command bytes 3 (read), 1 (write), 4 (verify), 5 (protect), 6 (unprotect) and 7 (erase).
''' The 8192 EEPROM bytes live in the image file named by its argument, the protection flag in a
''' file beside it, so both outlast a connection.
''' </summary>
Module Board
    Private ReadOnly input As Stream = Console.OpenStandardInput()
    Private ReadOnly output As Stream = Console.OpenStandardOutput()
    Private image As String
    Private memory As Byte()

    Sub Main(args As String())
        image = args(0)
        If File.Exists(image) Then memory = File.ReadAllBytes(image) Else Erase8K()
        Say("EEPROM programmer stand-in")
        Do
            Dim command = input.ReadByte()
            Select Case command
                Case -1
                    Exit Do
                Case 3
                    Say(String.Join(vbCrLf, memory) & vbCrLf & "-1")
                Case 1, 4
                    For offset = 0 To memory.Length - 1 Step 64
                        Dim chunk = ReadChunk()
                        If chunk Is Nothing Then Exit Sub
                        If command = 4 Then
                            Say(If(chunk.SequenceEqual(memory.Skip(offset).Take(64)), "1", "0"))
                        ElseIf IsProtected() Then
                            Say("0")
                        Else
                            Array.Copy(chunk, 0, memory, offset, 64)
                            File.WriteAllBytes(image, memory)
                            Say("1")
                        End If
                    Next
                Case 5
                    File.WriteAllText(ProtectionFile(), "")
                Case 6
                    File.Delete(ProtectionFile())
                Case 7
                    If Not IsProtected() Then Erase8K()
            End Select
        Loop
    End Sub

    Private Sub Erase8K()
        memory = Enumerable.Repeat(CByte(&HFF), 8192).ToArray()
        File.WriteAllBytes(image, memory)
    End Sub

    Private Function ProtectionFile() As String
        Return image & ".protected"
    End Function

    Private Function IsProtected() As Boolean
        Return File.Exists(ProtectionFile())
    End Function

    ''' <summary>The next 64 bytes of a write or verify, or Nothing when the input ends first.</summary>
    Private Function ReadChunk() As Byte()
        Dim chunk(63) As Byte
        Dim count = 0
        Do While count < 64
            Dim n = input.Read(chunk, count, 64 - count)
            If n = 0 Then Return Nothing
            count += n
        Loop
        Return chunk
    End Function

    Private Sub Say(line As String)
        Dim bytes = Encoding.ASCII.GetBytes(line & vbCrLf)
        output.Write(bytes, 0, bytes.Length)
        output.Flush()
    End Sub
End Module
