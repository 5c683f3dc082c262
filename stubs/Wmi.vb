''' <summary>
''' Stand-in for the WMI scripting objects, which Mono lacks. CreateObject("WbemScripting.SWbemLocator")
''' finds this class in the program's folder. InstancesOf("win32_serialport") answers with the
''' serial ports registered in serialports.txt beside it, one a line: DeviceID,PNPDeviceID. The
''' device stand-in writes that file while it runs.
''' </summary>
<ProgId("WbemScripting.SWbemLocator")>
Public Class SWbemLocator

    Public Function ConnectServer() As SWbemLocator
        Return Me
    End Function

    Public Function InstancesOf(ByVal className As String) As ArrayList
        Dim instances As New ArrayList
        Dim registry As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "serialports.txt")
        If String.Compare(className, "win32_serialport", True) <> 0 OrElse Not File.Exists(registry) Then Return instances
        For Each line As String In File.ReadAllLines(registry)
            Dim fields() As String = line.Split(","c)
            If fields.Length = 2 Then instances.Add(New Win32SerialPort With {.DeviceID = fields(0), .PNPDeviceID = fields(1)})
        Next
        Return instances
    End Function
End Class

Public Class Win32SerialPort
    Public Property DeviceID As String
    Public Property PNPDeviceID As String
End Class
