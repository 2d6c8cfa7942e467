' Drives Form1 as the program joins it: its own controls, and SerialPort1 on the app end of the
' serial line that tests/run makes. Each test plays the module on the other end, answering
' Form1's polls with the frames it wants handled.

Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own form and
    ''' its own module end of the line, opened in the constructor.
    ''' </summary>
    Private ReadOnly form As New Multichispa.Form1()
    ''' <summary>
    ''' This port uses the same 38400 baud as the module program, on the end named by LINE_MODULE.
    ''' </summary>
    Private ReadOnly modulePort As New SerialPort(Environment.GetEnvironmentVariable("LINE_MODULE"), 38400)
    Private ReadOnly received As New List(Of Byte)
    ''' <summary>
    ''' This is a Windows Forms timer, so it ticks only while messages are pumped, which in these
    ''' tests means inside Await.
    ''' </summary>
    Private WithEvents dialogCloser As New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
    Private dialogsShown As Integer

    Public Sub New()
        form.Show()
        modulePort.Open()
    End Sub

    ''' <summary>
    ''' The timer stops first so it can't tick during teardown. Form1 is disconnected through its
    ''' own button so that it closes its port itself. The dialog check comes last, so the ports are
    ''' released even when it fails.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        dialogCloser.Dispose()
        If form.SerialPort1.IsOpen Then form.Button1.PerformClick()
        form.Dispose()
        modulePort.Dispose()
        Assert.Equal(0, dialogsShown)
    End Sub

    ''' <summary>Closes any message box that Form1 shows, so that no test waits on it; Dispose
    ''' then fails the test.</summary>
    Private Sub CloseDialogs() Handles dialogCloser.Tick
        ' The open forms are copied with ToList because closing a dialog changes
        ' Application.OpenForms while it is being enumerated.
        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
            dialogsShown += 1
            dialog.Close()
        Next
    End Sub

    ''' <summary>Pumps Form1's messages, collecting what it writes, until the condition holds or
    ''' five seconds pass.</summary>
    Private Sub Await(condition As Func(Of Boolean))
        ' Await returns quietly on timeout. Each caller that needs the condition asserts it again
        ' afterwards.
        Dim deadline = DateTime.Now.AddSeconds(5)
        Do Until condition() OrElse DateTime.Now > deadline
            ' DoEvents lets Form1's timers and serial handlers run on this thread between checks.
            Application.DoEvents()
            If modulePort.BytesToRead > 0 Then
                Dim buffer(modulePort.BytesToRead - 1) As Byte
                ' Read may return fewer bytes than BytesToRead reported, so only the count it
                ' returns is kept.
                received.AddRange(buffer.Take(modulePort.Read(buffer, 0, buffer.Length)))
            End If
            Thread.Sleep(5)
        Loop
    End Sub

    Private Function Polled(letter As String) As Boolean
        ' Every byte becomes one character, and a poll is its letter directly followed by LF. For
        ' example, Polled("S") matches the bytes 83, 10.
        Return New String(received.Select(Function(b) ChrW(b)).ToArray()).Contains(letter & vbLf)
    End Function

    Private Sub Connect()
        form.ComboBox1.Text = Environment.GetEnvironmentVariable("LINE_APP")
        form.Button1.PerformClick()
    End Sub

    ''' <summary>Waits for Form1's next poll for this letter and answers it with the reply's
    ''' letter, the data and LF.</summary>
    Private Sub Answer(letter As String, ParamArray data As Byte())
        ' Clearing first keeps a poll from before this call from being answered as the next one.
        received.Clear()
        Await(Function() Polled(letter))
        Assert.True(Polled(letter), "no " & letter & " poll")
        ' The reply takes the lower-case letter. Answer("S", 1, 2) writes 's', 1, 2, 10.
        Dim reply = Frame(letter.ToLower(), data)
        modulePort.Write(reply, 0, reply.Length)
    End Sub

    ''' <summary>Answers the poll with the readback of a write and gives the status it leads to.</summary>
    Private Function Readback(letter As String, data As Byte(), status As Label) As String
        Answer(letter, data)
        ' The label leaves "Enviado...." once Form1 has compared the readback. After five seconds
        ' the text is returned as it stands.
        Await(Function() status.Text <> "Enviado....")
        Return status.Text
    End Function

    Private Shared Function Frame(letter As String, data As IEnumerable(Of Byte)) As Byte()
        ' The frame holds the letter, the data and LF. Twelve settings bytes give 14, and 21 curve
        ' points give 23.
        Return {CByte(AscW(letter))}.Concat(data).Concat({CByte(10)}).ToArray()
    End Function

    ''' <summary>Raises a key event on the control as its window would, since Mono's SendKeys
    ''' needs a window manager. KeyDown reaches Form1's handler as with KeyPreview.</summary>
    Private Shared Sub Raise(control As Control, handler As String, e As EventArgs)
        ' OnKeyDown and OnKeyPress are protected members of Control, so they are reached through
        ' reflection.
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(control, {e})
    End Sub

    Private Sub Press(ParamArray keys As Keys())
        For Each key In keys
            Raise(form, "OnKeyDown", New KeyEventArgs(key))
        Next
    End Sub

    Private Function Curve(series As String) As Double()
        Return form.Chart1.Series(series).Points.Select(Function(p) p.YValues(0)).ToArray()
    End Function

    <Fact>
    Public Sub Start_ListsPortsAndShowsBlankCurve()
        Assert.Equal("MultiSpark 200", form.Text)
        Assert.Equal(SerialPort.GetPortNames(), form.ComboBox1.Items.Cast(Of String)())
        ' New Double(20) {} is 21 zeros, one per point of the curve.
        Assert.Equal(New Double(20) {}, Curve("Series1"))
        Assert.Equal(Enumerable.Range(0, 21).Select(Function(i) CStr(2000 + 500 * i)),
                     form.Chart1.Series("Series1").Points.Select(Function(p) p.AxisLabel))
    End Sub

    <Fact>
    Public Sub Connect_PollsUntilDisconnected()
        Connect()
        Assert.Equal("Desconectar", form.Button1.Text)
        ' All three polls must be seen within one five-second wait.
        Await(Function() Polled("S") AndAlso Polled("R") AndAlso Polled("D"))
        Assert.True(Polled("S") AndAlso Polled("R") AndAlso Polled("D"), "polls missing")
        form.Button1.PerformClick()
        Assert.Equal("Conectar", form.Button1.Text)
        Assert.False(form.SerialPort1.IsOpen)
    End Sub

    <Fact>
    Public Sub Status_ShowsRpmTemperatureAndInputs()
        Connect()
        ' 5000 = &H1388: a data byte over &H7F.
        Answer("S", &H88, &H13, 255, 0, 37)
        Await(Function() form.rpm.Text = "5000")
        Assert.Equal({"5000", "37"}, {form.rpm.Text, form.Label6.Text})
        Assert.Equal({Color.White, Color.Red}, {form.ComboBox2.BackColor, form.ComboBox3.BackColor})
        ' &H190A = 6410: its low byte is LF, and below &H10.
        Answer("S", &HA, &H19, 0, 255, 41)
        Await(Function() form.rpm.Text = "6410")
        Assert.Equal({"6410", "41"}, {form.rpm.Text, form.Label6.Text})
        Assert.Equal({Color.Red, Color.White}, {form.ComboBox2.BackColor, form.ComboBox3.BackColor})
    End Sub

    <Fact>
    Public Sub ReadSettings_FillsFieldsWithoutMarks()
        ' A box left empty is filled like the others.
        form.TextBox2.Text = ""
        Connect()
        ' Settings bytes read as 5000 (&H1388), 3500 (&HDAC), 12 for TextBox3, 6 for TextBox4, and
        ' the last five as the indexes of ComboBox2 to ComboBox6. No field is checked for the 16.
        Answer("R", &H88, &H13, &HAC, &HD, 12, 16, 6, 1, 0, 1, 0, 1)
        Await(Function() form.respuesta.Text <> "")
        Assert.Equal("Lectura OK", form.respuesta.Text)
        Assert.Equal({"5000", "3500", "12", "6"}, {form.TextBox1.Text, form.TextBox2.Text, form.TextBox3.Text, form.TextBox4.Text})
        Assert.Equal({1, 0, 1, 0, 1}, {form.ComboBox2.SelectedIndex, form.ComboBox3.SelectedIndex, form.ComboBox4.SelectedIndex, form.ComboBox5.SelectedIndex, form.ComboBox6.SelectedIndex})
        Assert.Equal(Color.Black, form.TextBox1.ForeColor)
    End Sub

    <Fact>
    Public Sub WriteSettings_ClampsSendsTwiceAndChecksReadback()
        Connect()
        ' A readback of twelve zeros completes the first read, so the edits below are not
        ' overwritten by it.
        Answer("R", New Byte(11) {})
        Await(Function() form.respuesta.Text = "Lectura OK")
        form.TextBox1.Text = "6500"
        form.TextBox2.Text = "3000"
        form.TextBox3.Text = "45"
        form.TextBox4.Text = "12"
        form.ComboBox4.SelectedIndex = 1
        received.Clear()
        form.Button3.PerformClick()
        ' The values 45 and 12 are cut to 29 and 8 as soon as the button is clicked, before
        ' anything is read back.
        Assert.Equal({"29", "8"}, {form.TextBox3.Text, form.TextBox4.Text})
        ' These are 6500 as &H64 &H19, 3000 as &HB8 &HB, 29, 16 and 8, then the combo indexes with
        ' ComboBox4's 1 in the third place. The 16 is sent even though the readback gave 0 there.
        Dim settings As Byte() = {&H64, &H19, &HB8, &HB, 29, 16, 8, 0, 0, 1, 0, 0}
        Await(Function() received.Count >= 28)
        ' The same W frame is expected twice in a row, 28 bytes in all.
        Assert.Equal(Frame("W", settings).Concat(Frame("W", settings)), received.Take(28))

        Assert.Equal("Escritura OK", Readback("R", settings, form.respuesta))

        ' A box left empty doesn't stop the write.
        form.TextBox2.Text = ""
        form.Button3.PerformClick()
        ' The empty box is expected to go out as 0, 0. Setting the fifth byte to 20 instead of the
        ' 29 that was sent makes the readback differ.
        settings(2) = 0
        settings(3) = 0
        settings(4) = 20
        Assert.Equal("Escritura ERROR", Readback("R", settings, form.respuesta))
        ' Only the field whose byte differs is expected in red.
        Assert.Equal({Color.Red, Color.Black}, {form.TextBox3.ForeColor, form.TextBox1.ForeColor})
    End Sub

    <Fact>
    Public Sub ReadCurve_SetsItsPoints()
        Connect()
        ' The readback bytes 0 to 20 become the Y values of the 21 points in order.
        Answer("D", Enumerable.Range(0, 21).Select(Function(i) CByte(i)).ToArray())
        Await(Function() form.Label3.Text <> "")
        Assert.Equal("Lectura OK", form.Label3.Text)
        Assert.Equal(Enumerable.Range(0, 21).Select(Function(i) CDbl(i)), Curve("Series1"))
    End Sub

    <Fact>
    Public Sub EditCurve_KeysMoveWithinLimits()
        Press(Keys.Left, Keys.Down)
        ' 31 presses of Up leave the first point at 30, so the test expects the value to stop
        ' there.
        Press(Enumerable.Repeat(Keys.Up, 31).ToArray())
        Assert.Equal(30.0, Curve("Series1")(0))
        ' Series2 holds -1 at every point except the selected one, which shows that point's value.
        Assert.Equal({30.0}.Concat(Enumerable.Repeat(-1.0, 20)), Curve("Series2"))
        ' 25 presses of Right on 21 points leave the selection on the last point.
        Press(Enumerable.Repeat(Keys.Right, 25).ToArray())
        Press(Keys.Q, Keys.Q, Keys.A, Keys.Down, Keys.Down, Keys.Q)
        Dim expected = New Double(20) {}
        expected(0) = 30
        expected(20) = 1
        Assert.Equal(expected, Curve("Series1"))
        Assert.Equal(Enumerable.Repeat(-1.0, 20).Concat({1.0}), Curve("Series2"))
    End Sub

    <Fact>
    Public Sub WriteCurve_SendsPointsAndChecksReadback()
        Connect()
        ' The points run from 30 down to 10.
        Dim points = Enumerable.Range(0, 21).Select(Function(i) CByte(30 - i)).ToArray()
        Answer("D", points)
        Await(Function() form.Label3.Text = "Lectura OK")
        received.Clear()
        form.Button2.PerformClick()
        Await(Function() received.Count >= 23)
        Assert.Equal(Frame("L", points), received.Take(23))

        Assert.Equal("Escritura OK", Readback("D", points, form.Label3))

        form.Button2.PerformClick()
        ' Changing one byte of the readback against what was sent is expected to give the error
        ' status.
        points(7) = 3
        Assert.Equal("Escritura ERROR", Readback("D", points, form.Label3))
    End Sub

    <Fact>
    Public Sub NumericFields_TakeOnlyDigitsAndBackspace()
        ' The keys are '0', '9', backspace, 'a' and '.'. Only 'a' and '.' should be marked
        ' handled, which rejects them.
        For Each key In "09" & ControlChars.Back & "a."
            Dim e As New KeyPressEventArgs(key)
            Raise(form.TextBox1, "OnKeyPress", e)
            Assert.Equal(Not Char.IsDigit(key) AndAlso key <> ControlChars.Back, e.Handled)
        Next
    End Sub
End Class
