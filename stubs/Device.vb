''' <summary>
''' Stand-in for the receiver that serves up to four units of the device. It opens a
''' pseudo-terminal, links it under a COM name in its folder (the program's folder, where Mono opens
''' the port name as a file) and registers that port for the WMI stand-in until it stops.
''' Arguments: the number of units present (1 to 4, default 1) and the port name (default COM7).
''' It stops on Ctrl+C or when its standard input closes.
''' </summary>
Module Device
    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private Const PNP_DEVICE_ID As String = "USB\VID_0DB0&PID_4C42\STANDIN"

    <DllImport("libc", SetLastError:=True)> Private Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="open")> Private Function open_file(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function tcgetattr(ByVal fd As Integer, ByVal termios() As Byte) As Integer
    End Function
    <DllImport("libc")> Private Sub cfmakeraw(ByVal termios() As Byte)
    End Sub
    <DllImport("libc")> Private Function tcsetattr(ByVal fd As Integer, ByVal action As Integer, ByVal termios() As Byte) As Integer
    End Function
    <DllImport("libc", EntryPoint:="read")> Private Function read_bytes(ByVal fd As Integer, ByVal buffer() As Byte, ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="write")> Private Function write_bytes(ByVal fd As Integer, ByVal buffer() As Byte, ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Function symlink(ByVal target As String, ByVal link As String) As Integer
    End Function

    Private master As Integer
    Private units As Integer = 1
    Private link As String
    Private registry As String

    Sub Main(ByVal args() As String)
        If args.Length > 0 Then units = CInt(args(0))
        Dim portName As String = If(args.Length > 1, args(1), "COM7")
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory

        master = posix_openpt(O_RDWR Or O_NOCTTY)
        grantpt(master)
        unlockpt(master)
        Dim slavePath As String = Marshal.PtrToStringAnsi(ptsname(master))
        ' The slave end stays open here, so the master never reads end-of-file between the
        ' program's connections.
        Dim slave As Integer = open_file(slavePath, O_RDWR Or O_NOCTTY)
        Dim termios(63) As Byte
        tcgetattr(slave, termios)
        cfmakeraw(termios)
        tcsetattr(slave, 0, termios)

        link = Path.Combine(folder, portName)
        registry = Path.Combine(folder, "serialports.txt")
        File.Delete(link)
        symlink(slavePath, link)
        File.WriteAllText(registry, portName & "," & PNP_DEVICE_ID & vbLf)
        AddHandler Console.CancelKeyPress, Sub(sender, e) Unregister()
        Dim watchInput As New Threading.Thread(Sub()
                                                   Do While Console.In.ReadLine() IsNot Nothing
                                                   Loop
                                                   Unregister()
                                                   Environment.Exit(0)
                                               End Sub)
        watchInput.IsBackground = True
        watchInput.Start()
        Console.WriteLine("device stand-in: {0} unit(s) on {1} ({2})", units, portName, slavePath)

        Dim frame As New List(Of Byte)
        Dim buffer(255) As Byte
        Do
            Dim count As Integer = read_bytes(master, buffer, New IntPtr(buffer.Length)).ToInt32()
            If count <= 0 Then
                Threading.Thread.Sleep(50)
                Continue Do
            End If
            For i As Integer = 0 To count - 1
                frame.Add(buffer(i))
                ' A frame starts with 42 4D; bytes before that are dropped.
                If (frame.Count = 1 And frame(0) <> &H42) Or (frame.Count = 2 And frame(frame.Count - 1) <> &H4D) Then frame.Clear()
                If frame.Count = 12 Then
                    Answer(frame.ToArray())
                    frame.Clear()
                End If
            Next
        Loop
    End Sub

    Private Sub Unregister()
        File.Delete(link)
        File.Delete(registry)
        Console.WriteLine("device stand-in stopped")
    End Sub

    ''' <summary>
    ''' Byte 2 is unit * 16 + kind: 0 connection test, 1 to 3 a button step, 4 the light. A unit that
    ''' is not present gives no answer.
    ''' </summary>
    Private Sub Answer(ByVal frame() As Byte)
        If frame(10) <> &H4D Or frame(11) <> &H42 Then
            Console.WriteLine("bad frame: " & BitConverter.ToString(frame))
            Return
        End If
        Dim unit As Integer = frame(2) >> 4
        Dim kind As Integer = frame(2) And &HF
        If unit < 1 Or unit > units Then Return
        Dim reply() As Byte = CType(frame.Clone(), Byte())
        Select Case kind
            Case 0
                For i As Integer = 3 To 9
                    reply(i) = &HFF
                Next
                Console.WriteLine("unit {0}: connection test answered", unit)
            Case 1 To 3
                Console.WriteLine("unit {0} button {1} slot {2}: step {3} key {4} duration {5} repeat {6} delay {7}",
                                  unit, kind, frame(3) >> 4, frame(3) And &HF, frame(4), frame(5) * 256 + frame(6), frame(7), frame(8) * 256 + frame(9))
            Case 4
                Console.WriteLine("unit {0} light: R {1} G {2} B {3} mode {4} speed {5} brightness {6} {7}",
                                  unit, frame(3), frame(4), frame(5), frame(6), frame(7), frame(8), frame(9))
            Case Else
                Return
        End Select
        write_bytes(master, reply, New IntPtr(reply.Length))
    End Sub
End Module
