Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' The stand-in ARVIGOs of stubs/lan.sh: what they hold, read over their own ports as a user's
''' terminal would, and stopping or starting them.
''' </summary>
Public Module Devices
    Public Const Older As String = "10.77.0.11"
    Public Const Newer As String = "10.77.0.12"
    Public Const ThisComputer As String = "10.77.0.1"

    ''' <summary>The setup console's first page, the configuration summary.</summary>
    Public Function ConsoleSummary(ByVal address As String) As String
        Using tcp As New TcpClient(address, 9999)
            Dim stream As NetworkStream = tcp.GetStream()
            ' A bare carriage return makes the console print its summary, and 8 then ends the
            ' session without saving, so reading never changes what the unit holds.
            Dim text As String = Ask(stream, vbCr)
            Ask(stream, "8" & vbCr)
            Return text
        End Using
    End Function

    Public Function DspAddress(ByVal address As String) As String
        ' Takes the dotted address between the Remote IP Adr label and the comma; where the
        ' summary lacks it, the group's Value is an empty string.
        Return Regex.Match(ConsoleSummary(address), "Remote IP Adr: ([0-9.]+),").Groups(1).Value
    End Function

    ''' <summary>Every value the panel holds, by its tag.</summary>
    Public Function PanelValues(ByVal address As String) As Dictionary(Of String, String)
        Dim reply As String
        If address = Older Then
            Using udp As New UdpClient()
                ' The older unit answers over UDP 10001 and the newer over TCP 250; the two-second
                ' timeout makes a silent unit throw a SocketException instead of blocking the
                ' test.
                udp.Client.ReceiveTimeout = 2000
                Dim query As Byte() = Encoding.ASCII.GetBytes("#]" & vbCr)
                udp.Send(query, query.Length, address, 10001)
                reply = Encoding.ASCII.GetString(udp.Receive(Nothing))
            End Using
        Else
            Using tcp As New TcpClient(address, 250)
                reply = Ask(tcp.GetStream(), "#]" & vbCr)
            End Using
        End If
        ' Tag and value split, e.g. F10101 gives F1 and 0101, DSP:1 gives DSP and 1, and H14321
        ' gives H and 14321, since DSP and H are tried before a letter and digit.
        Return reply.Split({vbCr}, StringSplitOptions.RemoveEmptyEntries).
            ToDictionary(Function(l) Regex.Match(l, "^(DSP|H|[A-Z]\d)").Value,
                         Function(l) Regex.Replace(l, "^(DSP:|H|[A-Z]\d)", ""))
    End Function

    Private Function Ask(ByVal stream As NetworkStream, ByVal text As String) As String
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
        ' Waits 300 ms and then does a single Read, so anything arriving after that read is not
        ' part of the answer.
        Thread.Sleep(300)
        Dim buffer(9999) As Byte
        Return Encoding.ASCII.GetString(buffer, 0, stream.Read(buffer, 0, buffer.Length))
    End Function

    ''' <summary>Runs "stubs/lan.sh stop|start NAME"; a started stand-in holds its first values.</summary>
    Public Sub Lan(ByVal ParamArray args As String())
        Dim dir As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Climbs from the test's output folder to the first one holding stubs/lan.sh; with none up
        ' to the root, Parent gives Nothing and the loop throws.
        Do Until IO.File.Exists(IO.Path.Combine(dir.FullName, "stubs", "lan.sh"))
            dir = dir.Parent
        Loop
        Using p As Process = Process.Start("bash", IO.Path.Combine(dir.FullName, "stubs", "lan.sh") & " " & String.Join(" ", args))
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub
End Module
