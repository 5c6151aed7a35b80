' One test for each of the form's jobs, through the form against the Raspberry Pi stand-in.
Public Class JobTests
    Implements IClassFixture(Of PiStandIn), IDisposable

    Private Const Spare As String = "/dev/ttyUSBRasPiSpare"

    ' Mono's SerialPort does not join the form's components, so the port is closed by clearing
    ' TextBox1, as PoartClose does.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The open forms are copied into an array first, because closing a form removes it from
        ' Application.OpenForms while the loop is still running; the cast expects every open form
        ' to be an FrmRasPiSCterm.
        For Each form As FrmRasPiSCterm In Application.OpenForms.Cast(Of Form).ToArray()
            form.TextBox1.Text = ""
            form.Close()
        Next
        PiStandIn.AwaitNewPort()
    End Sub

    ''' <summary>
    ''' The items are copied to a String array so that Assert.Equal compares their contents and
    ''' order; the cast throws if any item is not a String.
    ''' </summary>
    Private Shared Function Items(ByVal list As IEnumerable) As String()
        Return list.Cast(Of String).ToArray()
    End Function

    <Fact>
    Public Sub StartFillsThePortAndPinLists()
        Dim form As New FrmRasPiSCterm
        form.Show()
        Assert.Contains(PiStandIn.Port, Items(form.ComboBox1.Items))
        Assert.Equal(Items(form.ComboBox1.Items), Items(form.ListBox2.Items))
        ' These four pins are also the ones GpioSetting expects to be exported.
        Assert.Equal({"22", "23", "24", "25"}, Items(form.ComboBox2.Items))
        Assert.Equal({"22", "23", "24", "25"}, Items(form.ListBox3.Items))
    End Sub

    <Fact>
    Public Sub ComNoGetRebuildsThePortLists()
        Dim form As New FrmRasPiSCterm
        form.Show()
        ' An empty file at the spare path is enough for it to be listed. Button1 must rebuild both
        ' lists from what exists at each click, so the spare name appears after the first click
        ' and is gone after the second.
        IO.File.WriteAllText(Spare, "")
        form.Button1.PerformClick()
        Assert.Contains(Spare, Items(form.ListBox2.Items))
        IO.File.Delete(Spare)
        form.Button1.PerformClick()
        Assert.DoesNotContain(Spare, Items(form.ComboBox1.Items))
        Assert.Equal(Items(form.ComboBox1.Items), Items(form.ListBox2.Items))
    End Sub

    <Fact>
    Public Sub DeviceArrivalAndRemovalRebuildTheListsAndRemovalClosesThePort()
        Dim form As FrmRasPiSCterm = PiStandIn.OpenForm()
        ' WndProc is protected, so it is found by reflection and called directly with built
        ' messages.
        Dim wndProc As Reflection.MethodInfo = GetType(FrmRasPiSCterm).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        IO.File.WriteAllText(Spare, "")
        ' Message &H219 with &H8000 must rebuild the lists so they show the spare name, and must
        ' leave the open port open.
        wndProc.Invoke(form, {Message.Create(form.Handle, &H219, New IntPtr(&H8000), IntPtr.Zero)})
        Assert.Contains(Spare, Items(form.ComboBox1.Items))
        Assert.Equal("Port Open", form.Label1.Text)
        ' A different message number with the same &H8004 parameter must change nothing, so the
        ' form has to check the message number as well as the parameter.
        wndProc.Invoke(form, {Message.Create(form.Handle, &H400, New IntPtr(&H8004), IntPtr.Zero)})
        Assert.Equal("Port Open", form.Label1.Text)
        IO.File.Delete(Spare)
        ' After the spare name is deleted, &H219 with &H8004 must rebuild the lists, clear
        ' TextBox1 and report the port as closed.
        wndProc.Invoke(form, {Message.Create(form.Handle, &H219, New IntPtr(&H8004), IntPtr.Zero)})
        Assert.DoesNotContain(Spare, Items(form.ListBox2.Items))
        Assert.Equal("", form.TextBox1.Text)
        Assert.Equal("Port Close", form.Label1.Text)
    End Sub

    <Fact>
    Public Sub ChoosingThePortOpensIt()
        Dim form As FrmRasPiSCterm = PiStandIn.OpenForm()
        Assert.Equal(PiStandIn.Port, form.TextBox1.Text)
        Assert.Equal("Port Open", form.Label1.Text)
        ' Opening enables Button3, which sends, Button14, which closes the port, and Timer1, which
        ' reads the port.
        Assert.True(form.Button3.Enabled AndAlso form.Button14.Enabled AndAlso form.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub PortCloseClosesThePortAndListBox2OpensItAgain()
        Dim form As FrmRasPiSCterm = PiStandIn.OpenForm()
        form.Button14.PerformClick()
        Assert.Equal("Port Close", form.Label1.Text)
        Assert.False(form.Button3.Enabled OrElse form.Button14.Enabled)
        PiStandIn.AwaitNewPort()
        ' The first session also ended on a login prompt, so without this clear the wait below
        ' would pass at once.
        form.ListBox1.Items.Clear()
        form.ListBox2.SelectedItem = PiStandIn.Port
        Assert.Equal("Port Open", form.Label1.Text)
        PiStandIn.WaitFor(Function() PiStandIn.LastRow(form) = "raspberrypi login: ")
    End Sub

    ' Rows end at LF, keeping the CR, after # and $, and at the login and password prompts; the
    ' echo of a sent line continues the prompt row.
    <Fact>
    Public Sub TerminalViewSplitsRowsAndCopiesTheNewestRow()
        Dim form As FrmRasPiSCterm = PiStandIn.LogIn(False)
        Dim rows() As String = Items(form.ListBox1.Items)
        ' The password is not echoed, so its row keeps only the CR of the CR LF. The prompt row
        ' ends after $, without the space that follows it.
        Assert.Equal({"raspberrypi login:  pi" & vbCr, "Password:  " & vbCr, "pi@raspberrypi:~ $"}, rows.Skip(rows.Length - 3))
        form.TextBox2.Text = "echo x#y"
        form.Button3.PerformClick()
        PiStandIn.WaitFor(Function() Items(form.ListBox1.Items).Length >= 5 AndAlso PiStandIn.LastRow(form) = "pi@raspberrypi:~ $")
        rows = Items(form.ListBox1.Items)
        ' For "echo x#y", the row breaks after # in both the echoed line and the output, which
        ' gives "echo x#" then "y" plus CR, twice, and then the prompt: five rows.
        Assert.Equal({"pi@raspberrypi:~ $ echo x#", "y" & vbCr, "x#", "y" & vbCr, "pi@raspberrypi:~ $"}, rows.Skip(rows.Length - 5))
        Assert.Equal("pi@raspberrypi:~ $", form.TextBox3.Text)
        ' OnDoubleClick is protected, so it is raised through reflection; a double-click copies
        ' the newest row from TextBox3 into the input box.
        PiStandIn.Raise(form.TextBox3, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("pi@raspberrypi:~ $", form.TextBox2.Text)
        ' Button13 clears the terminal rows and the newest-row box together.
        form.Button13.PerformClick()
        Assert.Empty(form.ListBox1.Items)
        Assert.Equal("", form.TextBox3.Text)
    End Sub

    <Fact>
    Public Sub SendWritesTheLineAndKeepsTheHistory()
        Dim form As FrmRasPiSCterm = PiStandIn.LogIn(False)
        form.TextBox2.Text = "echo hello"
        form.Button3.PerformClick()
        Assert.Equal("", form.TextBox2.Text)
        PiStandIn.WaitFor(Function() Items(form.ListBox1.Items).Contains("hello" & vbCr))
        Assert.Contains("pi@raspberrypi:~ $ echo hello" & vbCr, Items(form.ListBox1.Items))
        form.TextBox2.Text = "echo bye"
        ' Releasing Enter in the input box must send the line just as Button3 does.
        PiStandIn.Raise(form.TextBox2, "OnKeyUp", New KeyEventArgs(Keys.Enter))
        PiStandIn.WaitFor(Function() Items(form.ListBox1.Items).Contains("bye" & vbCr))
        ' The history is newest first and includes "raspberry" and "pi", so lines sent by the
        ' login helpers are kept in it too.
        Assert.Equal({"echo bye", "echo hello", "raspberry", "pi"}, Items(form.ListBox5.Items))
        form.ListBox5.SelectedIndex = 1
        Assert.Equal("echo hello", form.TextBox2.Text)
        ' Button24 clears both the history and the input box.
        form.Button24.PerformClick()
        Assert.Empty(form.ListBox5.Items)
        Assert.Equal("", form.TextBox2.Text)
    End Sub

    <Fact>
    Public Sub SendWithThePortClosedShowsPortNotOpen()
        Dim form As New FrmRasPiSCterm
        form.Show()
        Dim shown As String = Nothing
        ' With no port open, Button12 shows a modal message box and PerformClick does not return
        ' until the box closes. This timer ticks in the box's own message loop, finds the form
        ' that has a msgbox_text field, reads that field and closes the form.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms
                                        Dim text As Reflection.FieldInfo = open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                        If text IsNot Nothing Then
                                            shown = CStr(text.GetValue(open))
                                            open.Close()
                                            ' The loop stops right after Close, because closing
                                            ' changes the collection being looped over.
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        form.Button12.PerformClick()
        closer.Stop()
        Assert.Equal("Port not Open", shown)
    End Sub

    <Fact>
    Public Sub LoginHelpersLogInAndBecomeRoot()
        Dim form As FrmRasPiSCterm = PiStandIn.OpenForm()
        ' An item is put in ListBox4 here so that the test shows Button10 clearing it.
        form.ListBox4.Items.Add("22")
        form.Button10.PerformClick()
        Assert.Empty(form.ListBox4.Items)
        PiStandIn.WaitFor(Function() PiStandIn.LastRow(form) = "Password: ")
        form.Button11.PerformClick()
        PiStandIn.WaitFor(Function() PiStandIn.LastRow(form) = "pi@raspberrypi:~ $")
        form.Button12.PerformClick()
        PiStandIn.WaitFor(Function() PiStandIn.LastRow(form) = "root@raspberrypi:/home/pi#")
        Assert.Contains("pi@raspberrypi:~ $ sudo su" & vbCr, Items(form.ListBox1.Items))
    End Sub

    ' gpio.txt is read from the current folder; commas and lines both separate pins, and empty
    ' fields are skipped.
    <Fact>
    Public Sub PortNoAddReloadsGpioTxt()
        Dim form As New FrmRasPiSCterm
        form.Show()
        ' The file as shipped is put back in Finally, so later tests read it unchanged even if an
        ' assertion fails.
        Dim shipped As String = IO.File.ReadAllText("gpio.txt")
        Try
            ' Split on commas and on line ends, "5,6", an empty line and "13" give the fields 5,
            ' 6, empty, 13 and empty; with the empty ones skipped, 5, 6 and 13 are left.
            IO.File.WriteAllText("gpio.txt", "5,6" & vbLf & vbLf & "13" & vbLf)
            form.Button5.PerformClick()
            Assert.Equal({"5", "6", "13"}, Items(form.ComboBox2.Items))
            Assert.Equal({"5", "6", "13"}, Items(form.ListBox3.Items))
            form.ComboBox2.SelectedIndex = 1
            Assert.Equal("6", form.TextBox4.Text)
        Finally
            IO.File.WriteAllText("gpio.txt", shipped)
        End Try
    End Sub

    <Fact>
    Public Sub GpioByPinExportsAndSetsThePin()
        Dim form As FrmRasPiSCterm = PiStandIn.LogIn(True)
        form.TextBox4.Text = "22"
        form.Button4.PerformClick()
        PiStandIn.WaitFor(Function() PiStandIn.Pin("22", "direction") = "out")
        form.Button8.PerformClick()
        PiStandIn.WaitFor(Function() PiStandIn.Pin("22", "value") = "1")
        form.Button9.PerformClick()
        PiStandIn.WaitFor(Function() PiStandIn.Pin("22", "value") = "0")
        IO.File.WriteAllText(Path.Combine(PiStandIn.Root, "sys/class/gpio/gpio22/direction"), "in")
        form.Button7.PerformClick()
        form.Button6.PerformClick()
        PiStandIn.WaitFor(Function() PiStandIn.Pin("22", "direction") = "out")
        form.ListBox3.SelectedIndex = 1
        PiStandIn.WaitFor(Function() PiStandIn.Pin("23", "direction") = "out")
        ' After the pin is chosen from ListBox3, ListBox4 lists only 23.
        Assert.Equal({"23"}, Items(form.ListBox4.Items))
        form.TextBox4.Text = ""
        ' TextBox4 is cleared first, so "23" can only come from choosing the pin in ListBox4.
        form.ListBox4.SelectedIndex = 0
        Assert.Equal("23", form.TextBox4.Text)
    End Sub

    Private Shared Function LedButtons(ByVal form As FrmRasPiSCterm) As Button()
        Return {form.Button15, form.Button16, form.Button17, form.Button18, form.Button19, form.Button20, form.Button21, form.Button22}
    End Function

    Private Shared Function GpioSetting() As FrmRasPiSCterm
        Dim form As FrmRasPiSCterm = PiStandIn.LogIn(True)
        form.Button23.PerformClick()
        ' Button23 must export all four pins and set each of them to out before the form is handed
        ' to a test.
        PiStandIn.WaitFor(Function() {"22", "23", "24", "25"}.All(Function(n) PiStandIn.Pin(n, "direction") = "out"))
        Return form
    End Function

    <Fact>
    Public Sub GpioSettingExportsTheFirstFourPinsAndEnablesTheLedButtons()
        Dim form As FrmRasPiSCterm = GpioSetting()
        Assert.Equal({"22", "23", "24", "25"}, Items(form.ListBox4.Items))
        Assert.True(LedButtons(form).All(Function(b) b.Enabled))
        ' The login helper also turns the LED buttons off again.
        form.Button10.PerformClick()
        Assert.False(LedButtons(form).Any(Function(b) b.Enabled))
    End Sub

    <Fact>
    Public Sub LedButtonsSetTheValueOfTheirOwnPin()
        Dim form As FrmRasPiSCterm = GpioSetting()
        Dim pins() As String = {"22", "23", "24", "25"}
        ' The buttons are not in numeric order: Button22 drives pin 24 and Button20 drives pin 25.
        Dim ones() As Button = {form.Button16, form.Button18, form.Button22, form.Button20}
        Dim zeros() As Button = {form.Button15, form.Button17, form.Button21, form.Button19}
        For row As Integer = 0 To 3
            Dim own As String = pins(row)
            ones(row).PerformClick()
            PiStandIn.WaitFor(Function() PiStandIn.Pin(own, "value") = "1")
            ' Only the later pins are checked, because the earlier ones are already 1; if they are
            ' still 0, each button set only its own pin.
            Assert.True(pins.Skip(row + 1).All(Function(n) PiStandIn.Pin(n, "value") = "0"))
        Next
        For row As Integer = 0 To 3
            Dim own As String = pins(row)
            zeros(row).PerformClick()
            PiStandIn.WaitFor(Function() PiStandIn.Pin(own, "value") = "0")
            ' Going back the other way, the later pins must still be 1 when each pin is cleared to
            ' 0.
            Assert.True(pins.Skip(row + 1).All(Function(n) PiStandIn.Pin(n, "value") = "1"))
        Next
    End Sub

    <Fact>
    Public Sub GpioCloseUnexportsThePinsAndDisablesTheLedButtons()
        Dim form As FrmRasPiSCterm = GpioSetting()
        form.Button25.PerformClick()
        ' The test waits for gpio25 to be removed and then expects no pin folder at all.
        PiStandIn.WaitFor(Function() Not Directory.Exists(Path.Combine(PiStandIn.Root, "sys/class/gpio/gpio25")))
        Assert.Empty(Directory.GetDirectories(Path.Combine(PiStandIn.Root, "sys/class/gpio")))
        Assert.Empty(form.ListBox4.Items)
        Assert.False(LedButtons(form).Any(Function(b) b.Enabled))
    End Sub

    ' END ends the whole process, so it is clicked in the program as started on its own.
    <Fact>
    Public Sub EndStopsTheProgram()
        Dim form As New FrmRasPiSCterm
        form.Show()
        ' The centre of END is taken from a form laid out in this process and made relative to the
        ' form's location, which gives a point inside the window that the separately started
        ' program opens.
        Dim endButton As Point = form.Button2.PointToScreen(New Point(form.Button2.Width \ 2, form.Button2.Height \ 2)) - New Size(form.Location)
        ' The in-process form is closed before the program starts, so it is not among the visible
        ' windows searched below.
        form.Close()
        Using program As Process = Process.Start(New ProcessStartInfo("mono", "RasPiSCterm.exe") With {.UseShellExecute = False})
            Dim window As String = ""
            PiStandIn.WaitFor(Function()
                                  ' xdotool prints one window id per line and nothing until a
                                  ' window matches, so the wait keeps searching until the first id
                                  ' appears.
                                  window = Xdotool("search --onlyvisible --name RasPi").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault()
                                  Return window IsNot Nothing
                              End Function)
            Xdotool("mousemove --window " & window & " " & endButton.X & " " & endButton.Y & " click 1")
            ' WaitForExit returns False if the program is still running after ten seconds.
            Assert.True(program.WaitForExit(10000))
        End Using
    End Sub

    Private Shared Function Xdotool(ByVal arguments As String) As String
        Using tool As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' The output is read to the end before waiting for the process to exit, so a full pipe
            ' cannot block xdotool while this method waits for it.
            Dim output As String = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output
        End Using
    End Function
End Class
