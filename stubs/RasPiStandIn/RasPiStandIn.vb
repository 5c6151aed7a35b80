' Stand-in for the Raspberry Pi at the other end of the serial cable. It is no Pi: a plain console
' that logs in pi / raspberry, keeps /sys/class/gpio as a plain folder under a root folder of its
' own and runs any other command line with bash there. socat links a pseudo-terminal at a /dev name
' that Mono lists as a serial port; when the program closes the port, socat ends and the stand-in
' serves the port again with a new login, as getty does after a hang-up.
' Usage: RasPiStandIn.exe [device, default /dev/ttyUSBRasPi] [root folder, default ./raspi]
Module RasPiStandIn
    Private Root As String
    Private Link As Stream
    Private State As String
    Private User As String
    Private LoginName As String
    Private Cwd As String
    Private Typed As String
    Private LastWasCr As Boolean

    Sub Main(ByVal args() As String)
        Dim device As String = If(args.Length > 0, args(0), "/dev/ttyUSBRasPi")
        Root = Path.GetFullPath(If(args.Length > 1, args(1), "raspi"))
        Directory.CreateDirectory(Root & "/sys/class/gpio")
        Directory.CreateDirectory(Root & "/home/pi")
        Do
            Serve(device)
        Loop
    End Sub

    Private Sub Serve(ByVal device As String)
        Dim info As New ProcessStartInfo("socat", "-d -d PTY,link=" & device & ",raw,echo=0,wait-slave STDIO")
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        Using socat As Process = Process.Start(info)
            ' socat tells when the program has opened the port. Open flushes the line, so the
            ' banner waits a little longer.
            Dim logLine As String = ""
            Do Until logLine.Contains("starting data transfer loop")
                logLine = socat.StandardError.ReadLine()
                If logLine Is Nothing Then Throw New IOException("socat ended before the port was opened")
            Loop
            Threading.Thread.Sleep(300)
            Link = socat.StandardInput.BaseStream
            State = "login"
            Typed = ""
            Send(vbCrLf & "Raspbian GNU/Linux 10 raspberrypi ttyAMA0" & vbCrLf & vbCrLf)
            Prompt()
            Try
                Dim input As Stream = socat.StandardOutput.BaseStream
                Dim b As Integer = input.ReadByte()
                Do While b >= 0
                    Receive(ChrW(b))
                    b = input.ReadByte()
                Loop
            Catch ex As IOException
                ' The program closed the port while an answer was on its way.
            End Try
            socat.WaitForExit()
        End Using
    End Sub

    ' A serial console echoes what is typed, but not the password, and takes CR, LF or CR LF as
    ' the end of a line.
    Private Sub Receive(ByVal c As Char)
        If c = vbLf AndAlso LastWasCr Then
            LastWasCr = False
            Return
        End If
        LastWasCr = (c = vbCr)
        If c = vbCr OrElse c = vbLf Then
            Send(vbCrLf)
            Dim line As String = Typed
            Typed = ""
            Run(line)
            Prompt()
        Else
            Typed &= c
            If State <> "password" Then Send(c)
        End If
    End Sub

    Private Sub Run(ByVal line As String)
        Select Case State
            Case "login"
                If line <> "" Then
                    LoginName = line
                    State = "password"
                End If
            Case "password"
                If LoginName = "pi" AndAlso line = "raspberry" Then
                    State = "shell"
                    User = "pi"
                    Cwd = "/home/pi"
                Else
                    State = "login"
                    Send(vbCrLf & "Login incorrect" & vbCrLf)
                End If
            Case Else
                Shell(line.Trim())
        End Select
    End Sub

    Private Sub Prompt()
        Select Case State
            Case "login"
                Send("raspberrypi login: ")
            Case "password"
                Send("Password: ")
            Case Else
                Dim shown As String = Cwd
                If User = "pi" AndAlso (Cwd & "/").StartsWith("/home/pi/") Then shown = "~" & Cwd.Substring(8)
                Send(User & "@raspberrypi:" & shown & If(User = "root", "# ", " $ "))
        End Select
    End Sub

    Private Sub Shell(ByVal line As String)
        Dim words() As String = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim redirect As Match = Regex.Match(line, "^echo\s+(\S+)\s*>\s*(\S+)$")
        If words.Length = 0 Then
        ElseIf line = "sudo su" Then
            User = "root"
        ElseIf line = "exit" Then
            If User = "root" Then User = "pi" Else State = "login"
        ElseIf words(0) = "cd" Then
            Dim target As String = Resolve(If(words.Length > 1, words(1), "~"))
            If Directory.Exists(Root & target) Then
                Cwd = target
            Else
                Send("-bash: cd: " & words(1) & ": No such file or directory" & vbCrLf)
            End If
        ElseIf redirect.Success Then
            Write(redirect.Groups(1).Value, redirect.Groups(2).Value)
        Else
            RunBash(line)
        End If
    End Sub

    ' Writing N to export makes gpioN with its direction and value files, writing N to unexport
    ' removes it, and any other file keeps what was written.
    Private Sub Write(ByVal value As String, ByVal target As String)
        Dim file As String = Resolve(target)
        Dim pin As String = Root & "/sys/class/gpio/gpio" & value
        If file = "/sys/class/gpio/export" Then
            If Not Directory.Exists(pin) Then
                Directory.CreateDirectory(pin)
                IO.File.WriteAllText(pin & "/direction", "in" & vbLf)
                IO.File.WriteAllText(pin & "/value", "0" & vbLf)
            End If
        ElseIf file = "/sys/class/gpio/unexport" Then
            If Directory.Exists(pin) Then Directory.Delete(pin, True)
        ElseIf Directory.Exists(Path.GetDirectoryName(Root & file)) Then
            IO.File.WriteAllText(Root & file, value & vbLf)
        Else
            Send("-bash: " & target & ": No such file or directory" & vbCrLf)
        End If
    End Sub

    Private Sub RunBash(ByVal line As String)
        Dim info As New ProcessStartInfo("bash")
        info.WorkingDirectory = Root & Cwd
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        Using bash As Process = Process.Start(info)
            bash.StandardInput.Write("exec 2>&1" & vbLf & line & vbLf)
            bash.StandardInput.Close()
            Dim output As String = bash.StandardOutput.ReadToEnd()
            bash.WaitForExit()
            Send(output.Replace(vbLf, vbCrLf))
        End Using
    End Sub

    ' The path as the Pi sees it, from / and without . or ..
    Private Function Resolve(ByVal target As String) As String
        If target = "~" OrElse target.StartsWith("~/") Then target = "/home/pi" & target.Substring(1)
        Dim parts As New List(Of String)
        If Not target.StartsWith("/") Then parts.AddRange(Cwd.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries))
        For Each part As String In target.Split("/"c)
            If part = ".." Then
                If parts.Count > 0 Then parts.RemoveAt(parts.Count - 1)
            ElseIf part <> "" AndAlso part <> "." Then
                parts.Add(part)
            End If
        Next
        Return "/" & String.Join("/", parts)
    End Function

    Private Sub Send(ByVal text As String)
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(text)
        Link.Write(bytes, 0, bytes.Length)
        Link.Flush()
    End Sub
End Module
