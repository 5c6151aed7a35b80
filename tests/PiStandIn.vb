' Starts the Raspberry Pi stand-in of stubs/ on a port of the tests' own, and drives the form as a
' person would: it waits, pumping the form's messages so that Timer1 reads the port.
Public Class PiStandIn
    Implements IDisposable

    Public Const Port As String = "/dev/ttyUSBRasPiTest"
    Public Shared ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "raspi-tests")
    Private ReadOnly standIn As Process

    Public Sub New()
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        ' setsid makes the stand-in lead a process group of its own, so that Dispose stops its socat too.
        standIn = Process.Start(New ProcessStartInfo("setsid", "mono RasPiStandIn.exe " & Port & " " & Root) With {.UseShellExecute = False})
        WaitFor(Function() File.Exists(Port))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", "-- -" & standIn.Id).WaitForExit()
    End Sub

    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As Date = Now.AddSeconds(15)
        Do Until condition()
            If Now > deadline Then Throw New TimeoutException(String.Join("|", Application.OpenForms.Cast(Of Form).Select(Function(f) String.Join("|", CType(f, FrmRasPiSCterm).ListBox1.Items.Cast(Of String)))))
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' Once the port is closed, socat ends and the stand-in links the port anew.
    Public Shared Sub AwaitNewPort()
        Threading.Thread.Sleep(500)
        WaitFor(Function() File.Exists(Port))
    End Sub

    Public Shared Function LastRow(ByVal form As FrmRasPiSCterm) As String
        If form.ListBox1.Items.Count = 0 Then Return ""
        Return CStr(form.ListBox1.Items(form.ListBox1.Items.Count - 1))
    End Function

    ' A new form opened on the stand-in's port as a person chooses it, showing the login prompt.
    Public Shared Function OpenForm() As FrmRasPiSCterm
        Dim form As New FrmRasPiSCterm
        form.Show()
        form.ComboBox1.SelectedItem = Port
        WaitFor(Function() LastRow(form) = "raspberrypi login: ")
        Return form
    End Function

    ' Logged in as pi, and as root after sudo su, on a Pi with no pin exported.
    Public Shared Function LogIn(ByVal asRoot As Boolean) As FrmRasPiSCterm
        For Each pinFolder As String In Directory.GetDirectories(Path.Combine(Root, "sys/class/gpio"))
            Directory.Delete(pinFolder, True)
        Next
        Dim form As FrmRasPiSCterm = OpenForm()
        form.Button10.PerformClick()
        WaitFor(Function() LastRow(form) = "Password: ")
        form.Button11.PerformClick()
        WaitFor(Function() LastRow(form) = "pi@raspberrypi:~ $")
        If asRoot Then
            form.Button12.PerformClick()
            WaitFor(Function() LastRow(form) = "root@raspberrypi:/home/pi#")
        End If
        Return form
    End Function

    Public Shared Function Pin(ByVal number As String, ByVal file As String) As String
        Dim name As String = Path.Combine(Root, "sys/class/gpio/gpio" & number, file)
        Return If(IO.File.Exists(name), IO.File.ReadAllText(name).Trim(), "")
    End Function

    Public Shared Sub Raise(ByVal control As Control, ByVal handler As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {e})
    End Sub
End Class
