''' <summary>
''' A Windows Forms serial console that polls a device and edits its parameters and a 21-point
''' curve. Button1 opens the chosen port and starts two timers: Timer2 cycles through sending "S",
''' "R" and "D" requests (the last two only until their reply arrives), and Timer1 reads
''' newline-ended lines into the shared buffer entrada and decodes them by length and first letter.
''' Decoded values go to labels, to the parameter fields and to the curve in Chart1. Button3 and
''' Button2 write the fields ("W") and the curve ("L"), clear rx_ok so the matching readback is
''' requested again, and set res_ok or res_tabla_ok to 0 so that readback is compared with what was
''' sent. Arrow or Q/A keys edit the curve on the chart.
''' </summary>
Public Class Form1

    Dim aux() As String
    ''' <summary>
    ''' X labels for the 21 curve points, set in Form1_Load to 2000 through 12000 in steps of 500
    ''' (index 20 gives 20*500+2000 = 12000).
    ''' </summary>
    Dim xValues(20) As String
    ''' <summary>
    ''' Data for Series2: yValues(eje) at index eje and -1 everywhere else, rebuilt on each key so
    ''' only the selected point is marked.
    ''' </summary>
    Dim y2Values(20) As Double
    Dim y3Values(20) As Double
    ''' <summary>
    ''' The 21 curve values: kept within 0 to 30 by key edits, overwritten by each 'd' frame, and
    ''' sent as one character each by Button2.
    ''' </summary>
    Dim yValues(20) As Integer
    ''' <summary>
    ''' Reply flags: index 0 is set by a 'd' frame, 1 by an 'r' frame and 2 by an 's' frame. Timer2
    ''' stops requesting R and D once flags 1 and 0 are set, and the code that connects or writes
    ''' clears indexes 0 to 3 so the requests start again.
    ''' </summary>
    Dim rx_ok(4) As Boolean
    ''' <summary>
    ''' Index of the selected curve point, kept within 0 to 20 by the Left and Right keys.
    ''' </summary>
    Dim eje As Integer = 0
    ''' <summary>
    ''' Receive buffer: Timer1 appends each line plus vbLf, and it is emptied when a frame is
    ''' recognised or when Timer2 sends a request.
    ''' </summary>
    Dim entrada As String
    ''' <summary>
    ''' 0 after a click on the chart and 1 after any edit of TextBox1 to TextBox4. While it is 0,
    ''' every key press also moves focus to TextBox5.
    ''' </summary>
    Dim foco As Integer
    ''' <summary>
    ''' 100 or more means no write is pending and a readback shows "Lectura OK". Button3 sets it to
    ''' 0, each mismatching field in the next 'r' frame adds 1, and that frame then sets it back to
    ''' 100.
    ''' </summary>
    Dim res_ok As Integer = 100
    ''' <summary>
    ''' Same scheme for the curve: Button2 sets it to 0, and the next 'd' frame adds 1 per point
    ''' that differs and then sets it back to 100.
    ''' </summary>
    Dim res_tabla_ok As Integer = 100
    ''' <summary>
    ''' Phase of the Timer2 cycle: 0 sends S, 1 sends R and 2 sends D, then it wraps back to 0.
    ''' </summary>
    Dim tx_tiempo As Integer

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim i As Integer
        ' After a chart click, focus moves to TextBox5 before the key is applied to the curve.
        If foco = 0 Then
            TextBox5.Select()
        End If
        ' Up and down clamp at 30 and 0, so a value on a key press never leaves that range, which
        ' keeps each point within one character when Button2 sends it.
        If e.KeyCode = Keys.Q Or e.KeyCode = Keys.Up Then
            If yValues(eje) < 30 Then
                yValues(eje) += 1
            End If
        End If
        If e.KeyCode = Keys.A Or e.KeyCode = Keys.Down Then
            If yValues(eje) > 0 Then
                yValues(eje) -= 1
            End If
        End If


        If e.KeyCode = Keys.Left Then
            If eje > 0 Then
                eje -= 1
            End If
        End If
        If e.KeyCode = Keys.Right Then
            If eje < 20 Then
                eje += 1
            End If
        End If

        ' Example: with eje = 3 and yValues(3) = 12, y2Values becomes 12 at index 3 and -1 at the
        ' other 20 indexes.
        For i = 0 To 20
            If eje = i Then
                y2Values(i) = yValues(i)
            Else
                y2Values(i) = -1
            End If
        Next i


        ' Both series are rebound on every key, so the chart reflects the arrays even when the key
        ' changed nothing.
        Chart1.Series("Series2").Points.DataBindXY(xValues, y2Values)
        Chart1.Series("Series1").Points.DataBindXY(xValues, yValues)

    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Code page 1252 uses one byte per character, so GetBytes in Timer1 yields one byte per
        ' received character and frames can be recognised by byte count.
        SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)

        Dim i As Integer
        For i = 0 To 20
            xValues(i) = CStr(i * 500 + 2000)
            yValues(i) = 0
        Next i
        Dim portnames() As String
        portnames = IO.Ports.SerialPort.GetPortNames
        ' Any exception while listing port names is ignored, which leaves the combo box as it is.
        Try
            ComboBox1.Items.AddRange(portnames)
        Catch ex As Exception
        End Try

        Chart1.Series("Series1").Points.DataBindXY(xValues, yValues)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If (SerialPort1.IsOpen = False) Then
            Try
                SerialPort1.PortName = ComboBox1.Text
                SerialPort1.Open()
                Timer1.Enabled = True
                Timer2.Enabled = True
                Button1.Text = "Desconectar"

            Catch ex As Exception
                MessageBox.Show("Puerto " + SerialPort1.PortName + " ERROR")
            End Try
        Else
            SerialPort1.Close()
            Timer1.Enabled = False
            Timer2.Enabled = False
            Button1.Text = "Conectar"
        End If
        ' The flags are cleared whether the port was opened or closed, so the R and D requests
        ' resume after a reconnect.
        Dim j As Integer
        For j = 0 To 3
            rx_ok(j) = False
        Next j
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim i As Integer
        ' The timer stays off for the whole tick and is switched back on at the end, even after an
        ' error, so no tick can start while the error message box is open.
        Timer1.Enabled = False

        Dim enc As Integer
        Try
            'COMPRUEBA QUE EL PUERTO ESTE ABIERTO
            If SerialPort1.IsOpen Then

                'COMPRUEBA LA RECEPCION DE DATOS
                If SerialPort1.BytesToRead Then
                    Try
                        ' ReadLine drops the newline, so it is appended again. If ReadLine throws,
                        ' the exception is ignored and entrada keeps what it had. Because entrada
                        ' accumulates, a data byte of 10 that splits a frame over two reads still
                        ' adds up to the full frame length on the later tick, provided no request
                        ' clears entrada in between.
                        entrada = entrada + SerialPort1.ReadLine

                        entrada = entrada + vbLf
                    Catch ex As Exception
                    End Try
                    enc = 1
                End If
                If enc = 1 Then
                    enc = 0
                    ' Frame lengths include the trailing vbLf: 'd' is 1+21+1 = 23, 's' is 1+5+1 =
                    ' 7 and 'r' is 1+12+1 = 14. Any other content stays in entrada until a request
                    ' clears it.
                    Dim bytes() As Byte = SerialPort1.Encoding.GetBytes(entrada)
                    If bytes.Length Then

                        If bytes.Length = 23 And Chr(bytes(0)) = "d" Then
                            entrada = ""
                            rx_ok(0) = True
                            ' bytes(i) becomes curve point i-1, so bytes 1 to 21 fill points 0 to
                            ' 20.
                            For i = 1 To 21
                                If yValues(i - 1) <> bytes(i) Then
                                    res_tabla_ok += 1
                                End If
                                yValues(i - 1) = bytes(i)
                            Next i
                            Chart1.Series("Series1").Points.DataBindXY(xValues, yValues)
                            ' Example: after Button2 the count is 0, and an echo that matches all
                            ' 21 points gives "Escritura OK", while 3 differing points give 3 and
                            ' "Escritura ERROR". With no write pending the count starts at 100 or
                            ' more, so "Lectura OK" replaces either text.
                            If res_tabla_ok = 0 Then
                                Label3.Text = "Escritura OK"
                            Else
                                Label3.Text = "Escritura ERROR"
                            End If
                            If res_tabla_ok >= 100 Then
                                Label3.Text = "Lectura OK"
                            End If
                            res_tabla_ok = 100

                        End If
                        If bytes.Length = 7 And Chr(bytes(0)) = "s" Then
                            entrada = ""
                            Label1.Text = CStr(bytes(3))
                            ' Byte 2 is the high byte and byte 1 the low byte: 0x19 and 0x64 give 6500.
                            rpm.Text = CStr(bytes(2) * 256 + bytes(1))
                            Label6.Text = CStr(bytes(5))

                            ' A value of 255 in byte 4 or byte 3 turns ComboBox2 or ComboBox3 red.
                            ' Byte 3 is also the number shown in Label1.
                            If bytes(4) = 255 Then
                                ComboBox2.BackColor = Color.Red
                            Else
                                ComboBox2.BackColor = Color.White
                            End If
                            If bytes(3) = 255 Then
                                ComboBox3.BackColor = Color.Red
                            Else
                                ComboBox3.BackColor = Color.White
                            End If
                            ' Timer2 sends S on every cycle, whatever this flag holds.
                            rx_ok(2) = True
                        End If

                        ' Layout: bytes 1-2 are the low and high bytes of TextBox1, bytes 3-4
                        ' those of TextBox2, byte 5 is TextBox3, byte 7 is TextBox4 and bytes 8 to
                        ' 12 are the indexes of ComboBox2 to ComboBox6. Byte 6 is not read here.
                        If bytes.Length = 14 And Chr(bytes(0)) = "r" Then
                            rx_ok(1) = True
                            entrada = ""
                            ' The fields are compared as the user left them, before the readback
                            ' overwrites them below, so after a write the red fields are those the
                            ' device returned differently. Val of an empty box gives 0.
                            If Val(TextBox1.Text) <> bytes(2) * 256 + bytes(1) Then
                                res_ok += 1
                                TextBox1.ForeColor = Color.Red
                            Else
                                TextBox1.ForeColor = Color.Black
                            End If
                            If Val(TextBox2.Text) <> bytes(4) * 256 + bytes(3) Then
                                res_ok += 1
                                TextBox2.ForeColor = Color.Red
                            Else
                                TextBox2.ForeColor = Color.Black
                            End If
                            If Val(TextBox3.Text) <> bytes(5) Then
                                res_ok += 1
                                TextBox3.ForeColor = Color.Red
                            Else
                                TextBox3.ForeColor = Color.Black
                            End If
                            If Val(TextBox4.Text) <> bytes(7) Then
                                res_ok += 1
                                TextBox4.ForeColor = Color.Red
                            Else
                                TextBox4.ForeColor = Color.Black
                            End If
                            If bytes(8) <> ComboBox2.SelectedIndex Then
                                res_ok += 1
                                ComboBox2.ForeColor = Color.Red
                            Else
                                ComboBox2.ForeColor = Color.Black
                            End If
                            If bytes(9) <> ComboBox3.SelectedIndex Then
                                res_ok += 1
                                ComboBox3.ForeColor = Color.Red
                            Else
                                ComboBox3.ForeColor = Color.Black
                            End If
                            If bytes(10) <> ComboBox4.SelectedIndex Then
                                res_ok += 1
                                ComboBox4.ForeColor = Color.Red
                            Else
                                ComboBox4.ForeColor = Color.Black
                            End If
                            If bytes(11) <> ComboBox5.SelectedIndex Then
                                res_ok += 1
                                ComboBox5.ForeColor = Color.Red
                            Else
                                ComboBox5.ForeColor = Color.Black
                            End If
                            If bytes(12) <> ComboBox6.SelectedIndex Then
                                res_ok += 1
                                ComboBox6.ForeColor = Color.Red
                            Else
                                ComboBox6.ForeColor = Color.Black
                            End If

                            If res_ok = 0 Then
                                respuesta.Text = "Escritura OK"
                            Else
                                respuesta.Text = "Escritura ERROR"
                            End If
                            ' On a plain read, all colours from earlier comparisons are reset to
                            ' black.
                            If res_ok >= 100 Then
                                respuesta.Text = "Lectura OK"
                                TextBox1.ForeColor = Color.Black
                                TextBox2.ForeColor = Color.Black
                                TextBox3.ForeColor = Color.Black
                                TextBox4.ForeColor = Color.Black
                                ComboBox2.ForeColor = Color.Black
                                ComboBox3.ForeColor = Color.Black
                                ComboBox4.ForeColor = Color.Black
                                ComboBox5.ForeColor = Color.Black
                                ComboBox6.ForeColor = Color.Black
                            End If
                            ' The write is checked once; later readbacks are plain reads.
                            res_ok = 100
                            ' Setting these texts raises TextChanged, which sets foco to 1.
                            TextBox1.Text = CStr(bytes(2) * 256 + bytes(1))
                            TextBox2.Text = CStr(bytes(4) * 256 + bytes(3))
                            TextBox3.Text = CStr(bytes(5))
                            TextBox4.Text = CStr(bytes(7))


                            ' Any byte other than 1 selects index 0.
                            If bytes(8) = 1 Then
                                ComboBox2.SelectedIndex = 1
                            Else
                                ComboBox2.SelectedIndex = 0
                            End If
                            If bytes(9) = 1 Then
                                ComboBox3.SelectedIndex = 1
                            Else
                                ComboBox3.SelectedIndex = 0
                            End If
                            If bytes(10) = 1 Then
                                ComboBox4.SelectedIndex = 1
                            Else
                                ComboBox4.SelectedIndex = 0
                            End If
                            If bytes(11) = 1 Then
                                ComboBox5.SelectedIndex = 1
                            Else
                                ComboBox5.SelectedIndex = 0
                            End If
                            If bytes(12) = 1 Then
                                ComboBox6.SelectedIndex = 1
                            Else
                                ComboBox6.SelectedIndex = 0
                            End If

                        End If
                    End If
                End If

            End If
        Catch ex As Exception
            ' Any exception in decoding shows this message, and the timer restarts below.
            MessageBox.Show("Puerto error")
        End Try
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds the 14-character 'W' frame from the fields and combo boxes, using the same positions
    ''' the 'r' readback uses.
    ''' </summary>
    Private Sub tx_estados()
        Dim f0 As String
        Dim f1 As String
        Dim r0 As String
        Dim r1 As String
        If SerialPort1.IsOpen Then

            Dim RPM_des As Integer = CInt(Val(TextBox1.Text))
            Dim RPM_asc As Integer = CInt(Val(TextBox2.Text))
            Dim avance_asc As Integer = CInt(Val(TextBox3.Text))
            Dim num_cil As Integer = CInt(Val(TextBox4.Text))
            Dim largador1 As Integer = ComboBox2.SelectedIndex
            Dim atraso_noX As Integer = ComboBox3.SelectedIndex
            Dim PMS As Integer = ComboBox4.SelectedIndex
            Dim fase As Integer = ComboBox5.SelectedIndex
            Dim secuencia As Integer = ComboBox6.SelectedIndex

            ' X4 gives four hex digits. The right pair is the low byte and the left pair the high
            ' byte: 6500 gives "1964", so f0 = "64" and f1 = "19" are sent as characters 100 and
            ' 25, low byte first.
            f0 = Microsoft.VisualBasic.Strings.Right(Format(RPM_des, "X4"), 2)
            f1 = Microsoft.VisualBasic.Strings.Left(Format(RPM_des, "X4"), 2)
            r0 = Microsoft.VisualBasic.Strings.Right(Format(RPM_asc, "X4"), 2)
            r1 = Microsoft.VisualBasic.Strings.Left(Format(RPM_asc, "X4"), 2)
            ' Positions: W, low and high of RPM_des, low and high of RPM_asc, avance_asc, the
            ' constant 16, num_cil, the five combo indexes, then vbLf.
            SerialPort1.Write("W" + Chr(Convert.ToInt32(f0, 16)) + Chr(Convert.ToInt32(f1, 16)) + Chr(Convert.ToInt32(r0, 16)) + Chr(Convert.ToInt32(r1, 16)) + Chr(avance_asc) + Chr(16) + Chr(num_cil) + Chr(largador1) + Chr(atraso_noX) + Chr(PMS) + Chr(fase) + Chr(secuencia) + vbLf)
            ' Clearing the flags makes Timer2 request R again, and the reply is compared against
            ' these fields in Timer1.
            Dim j As Integer
            For j = 0 To 3
                rx_ok(j) = False
            Next j
        End If
        ' Timer2 is switched back on here because Button3 turns it off before sending.
        Timer2.Enabled = True
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If tx_tiempo = 0 Then
            If SerialPort1.IsOpen Then
                SerialPort1.Write("S" + vbLf)
                ' Emptying the buffer at each request discards any leftover partial line, so the
                ' reply is decoded on its own.
                entrada = ""

            End If
        End If
        If tx_tiempo = 1 And rx_ok(1) = False Then
            If SerialPort1.IsOpen Then
                SerialPort1.Write("R" + vbLf)
                entrada = ""

            End If
        End If
        If tx_tiempo = 2 And rx_ok(0) = False Then
            If SerialPort1.IsOpen Then
                SerialPort1.Write("D" + vbLf)
                entrada = ""

            End If

        End If
        ' 2 becomes -1 and then 0 on the next line, which closes the three-phase cycle.
        If tx_tiempo = 2 Then
            tx_tiempo = -1
        End If
        tx_tiempo = tx_tiempo + 1
    End Sub
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If SerialPort1.IsOpen Then
            Label3.Text = "Enviado...."
            ' The frame is "L", 21 single-character points and vbLf: 23 characters, the same
            ' length as the 'd' reply.
            SerialPort1.Write("L" + Chr(yValues(0)) + Chr(yValues(1)) + Chr(yValues(2)) + Chr(yValues(3)) + Chr(yValues(4)) + Chr(yValues(5)) + Chr(yValues(6)) + Chr(yValues(7)) + Chr(yValues(8)) + Chr(yValues(9)) + Chr(yValues(10)) + Chr(yValues(11)) + Chr(yValues(12)) + Chr(yValues(13)) + Chr(yValues(14)) + Chr(yValues(15)) + Chr(yValues(16)) + Chr(yValues(17)) + Chr(yValues(18)) + Chr(yValues(19)) + Chr(yValues(20)) + vbLf)
        End If
        ' Clearing flag 0 makes Timer2 request D again, and that reply is compared with the curve
        ' just sent.
        Dim j As Integer
        For j = 0 To 3
            rx_ok(j) = False
        Next j
        ' The first two values are joined without a separator: 5 and 12 show "L512".
        Label2.Text = "L" + CStr(yValues(0)) + CStr(yValues(1))
        ' A count of 0 tells the next 'd' frame to report the write result instead of "Lectura
        ' OK".
        res_tabla_ok = 0
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click


        ' Polling stops so no request interleaves with the two W frames. tx_estados switches it
        ' back on.
        Timer2.Enabled = False
        ' TextBox3 is capped at 29 and TextBox4 at 8 before they are sent.
        If Val(TextBox3.Text) > 29 Then
            TextBox3.Text = CStr(29)
        End If
        If Val(TextBox4.Text) > 8 Then
            TextBox4.Text = CStr(8)
        End If
        If SerialPort1.IsOpen Then
            ' The frame is sent twice, with half-second pauses before each copy, so the interface
            ' blocks for about a second.
            Threading.Thread.Sleep(500)
            tx_estados()
            Threading.Thread.Sleep(500)
            tx_estados()
            respuesta.Text = "Enviado...."
        End If
        ' Arms the comparison for the next 'r' frame.
        res_ok = 0
    End Sub
    ''' <summary>
    ''' Digits and control keys such as backspace pass through. Both remaining branches set Handled,
    ''' so every other key, a decimal point included, is refused.
    ''' </summary>
    Public Sub NumConFrac(ByVal CajaTexto As TextBox, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) Then
            e.Handled = False
        ElseIf Char.IsControl(e.KeyChar) Then
            ' Para activar el retroceso (salta un caracter hacia atrás)
            e.Handled = False
        ElseIf e.KeyChar = "." = True And Not CajaTexto.Text.IndexOf(".") Then
            e.Handled = True
        Else
            ' Desactivamos la entrada de cualquier carácter no numérico
            e.Handled = True
        End If
    End Sub

    Private Sub Chart1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chart1.Click
        foco = 0
    End Sub

    ''' <summary>
    ''' Each of the four parameter boxes routes its key presses through NumConFrac.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Call NumConFrac(TextBox1, e)
    End Sub

    ''' <summary>
    ''' Any text change, typed or set by an 'r' frame, sets foco to 1, which stops keys from moving
    ''' focus to TextBox5.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
        foco = 1
    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Call NumConFrac(TextBox2, e)
    End Sub

    Private Sub TextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox2.TextChanged
        foco = 1
    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        Call NumConFrac(TextBox3, e)
    End Sub

    Private Sub TextBox3_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox3.TextChanged
        foco = 1
    End Sub

    Private Sub TextBox4_KeyPress(sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        Call NumConFrac(TextBox4, e)
    End Sub

    Private Sub TextBox4_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox4.TextChanged
        foco = 1
    End Sub
End Class
