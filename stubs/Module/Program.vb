' Stand-in for the ignition module, a device that isn't here. It opens the other end of the
' serial line at 38400 baud and answers the frames Form1 writes, reading each by its letter and
' fixed length, since a data byte may be 10 (LF):
'   "S"+LF -> 's', RPM low, RPM high, NOx input, launch input, temperature, LF
'   "W"+12 bytes+LF keeps the settings;  "R"+LF -> 'r' + those 12 bytes + LF
'   "L"+21 bytes+LF keeps the curve;     "D"+LF -> 'd' + those 21 bytes + LF
' It starts blank, with every byte 0.
' Usage: Module.exe PORT RPM TEMPERATURE NOX LAUNCH   (the inputs as 0 or 255)

Module Program

    Function Main(args As String()) As Integer
        If args.Length <> 5 Then
            Console.Error.WriteLine("Usage: Module.exe PORT RPM TEMPERATURE NOX LAUNCH")
            Return 2
        End If
        Dim rpm = CInt(args(1))
        Dim status As Byte() = {CByte(rpm And 255), CByte(rpm >> 8), CByte(args(3)), CByte(args(4)), CByte(args(2))}
        Dim settings(11) As Byte
        Dim curve(20) As Byte
        Using port As New SerialPort(args(0), 38400)
            port.Open()
            Console.WriteLine("Module on " & args(0))
            Do
                Select Case ChrW(port.ReadByte())
                    Case "S"c
                        port.ReadByte()
                        Reply(port, "s"c, status)
                    Case "W"c
                        ReadData(port, settings)
                    Case "R"c
                        port.ReadByte()
                        Reply(port, "r"c, settings)
                    Case "L"c
                        ReadData(port, curve)
                    Case "D"c
                        port.ReadByte()
                        Reply(port, "d"c, curve)
                End Select
            Loop
        End Using
    End Function

    ''' <summary>Reads the frame's data bytes into data, then its closing LF.</summary>
    Private Sub ReadData(port As SerialPort, data As Byte())
        For i = 0 To data.Length - 1
            data(i) = CByte(port.ReadByte())
        Next
        port.ReadByte()
    End Sub

    Private Sub Reply(port As SerialPort, letter As Char, data As Byte())
        Dim frame As New List(Of Byte) From {AscW(letter)}
        frame.AddRange(data)
        frame.Add(10)
        port.Write(frame.ToArray(), 0, frame.Count)
    End Sub

End Module
