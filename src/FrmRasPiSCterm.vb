''' <summary>
''' Runs a serial terminal to a Raspberry Pi console over comm1 and switches its GPIO pins by
''' sending sysfs echo commands. The system's port names fill ComboBox1 and ListBox2, and picking
''' one copies the name to TextBox1, whose change handler reopens comm1 and starts Timer1. Timer1
''' moves received bytes into ListBox1 rows. Every outgoing command passes through Button3_Click,
''' which sends TextBox2 as one line; the login, sudo and GPIO buttons only fill TextBox2 and call
''' it. Pin numbers come from gpio.txt, and each exported pin is added to ListBox4, whose first four
''' entries the on/off buttons address by index.
''' </summary>
Public Class FrmRasPiSCterm

#Region "Declaration"
    Private portCount As Integer
    Private portName As String
    ''' <summary>
    ''' Form-level loop counter used by Button1_Click.
    ''' </summary>
    Private i As Integer
    Private rcvByte As Integer
    Private rcvChar As String
    ''' <summary>
    ''' Set to 1 by Timer1_Tick when the current byte ends a row; any nonzero value flushes RcvLine
    ''' into ListBox1.
    ''' </summary>
    Private getdata As Integer
    Private id As String
    Private ps As String
    ''' <summary>
    ''' Each of these holds only the last command its button built; the text actually sent is
    ''' TextBox2.
    ''' </summary>
    Private sucom As String
    Private gpio As String
    Private dircom As String
    Private cgpio As String
    Private onHLco As String
    Private ofHLco As String
#End Region

    ''' <summary>
    ''' Windows device-change message and its two event codes, tested in WndProc.
    ''' </summary>
    Const WM_DEVICECHANGE As Integer = &H219
    Const DBT_DEVICEARRIVAL As Integer = &H8000
    Const DBT_DEVICEREMOVECOMPLETE As Integer = &H8004


    ''' <summary>
    ''' Clears and rebuilds both port lists, so the repeated calls from Load and WndProc never pile
    ''' up duplicates.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '検出されたすて゛でのシリアルホ゜ート名をコンホ゛ホ゛ックスに追加
        ComboBox1.Items.Clear()
        ListBox2.Items.Clear()
        'シリアルポート名取得準備
        portCount = My.Computer.Ports.SerialPortNames.Count '接続可能なシリアルポートの数を取得

        ' With zero ports the loop body never runs and both lists stay empty.
        For i = 0 To portCount - 1
            'シリアルポート数分繰り返す
            portName = My.Computer.Ports.SerialPortNames(i)  '接続可能なシリアルポート名を格納
            ComboBox1.Items.Add(portName)                    'シリアルボートコントロールにシリアルポートを追加
            ListBox2.Items.Add(portName)
        Next

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        With m
            ' For WM_DEVICECHANGE, WParam carries the DBT code. Arrival and removal both rebuild the
            ' port lists.
            If .Msg = WM_DEVICECHANGE AndAlso .WParam.ToInt32 = DBT_DEVICEARRIVAL Then
                'CMP arrive Message capture
                Button1_Click(Button1, New EventArgs)  'COMPno Get Routine

            End If

            ' After a removal TextBox1 is emptied, which through TextBox1_TextChanged closes
            ' comm1, stops Timer1 and disables the send buttons.
            If .Msg = WM_DEVICECHANGE AndAlso .WParam.ToInt32 = DBT_DEVICEREMOVECOMPLETE Then
                'COMP Remove Message capture
                Button1_Click(Button1, New EventArgs)  'COMPno Get Routine
                TextBox1.Text = ""
            End If
        End With
        ' Base handling still runs for every message, including the device-change ones handled
        ' above.
        MyBase.WndProc(m)
    End Sub


    ''' <summary>
    ''' End stops the whole program at once; this handler does not close comm1 first.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        End
    End Sub

    ''' <summary>
    ''' Bound to both events so typing or picking a port copies it to TextBox1; typed text that
    ''' matches no item leaves SelectedItem as Nothing, which empties TextBox1 and closes the port.
    ''' </summary>
    Private Sub ComboBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged, ComboBox1.SelectedIndexChanged
        TextBox1.Text = CType(ComboBox1.SelectedItem, String)
    End Sub

    ''' <summary>
    ''' Start-up fills the port lists and reads gpio.txt, so that file must exist in the working
    ''' directory before the form loads.
    ''' </summary>
    Private Sub FrmRasPiSCterm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button1_Click(Button1, New EventArgs)   'COMPno Get Routine
        Button5_Click(Button5, New EventArgs)   'GPIOno Get Routine

    End Sub

    ''' <summary>
    ''' Close comes before the PortName change because SerialPort does not allow renaming an open
    ''' port; Open throws if the named port is busy or gone.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If TextBox1.Text <> "" Then
            comm1.Close()
            comm1.PortName = TextBox1.Text
            comm1.Open()
            Timer1.Enabled = True
            Button3.Enabled = True
            Button14.Enabled = True
            Label1.Text = "Port Open"

        Else
            comm1.Close()
            Timer1.Enabled = False
            Button3.Enabled = False
            Button14.Enabled = False
            Label1.Text = "Port Close"
        End If
    End Sub

    ''' <summary>
    ''' Central send path. WriteLine appends comm1's NewLine, so the Pi shell receives one entered
    ''' line. An empty TextBox2 still sends a bare newline but is kept out of the ListBox5 history,
    ''' where the newest command goes to index 0.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim command As String
        If comm1.IsOpen Then
            command = Me.TextBox2.Text
            comm1.WriteLine(command)                                        'RasPiへシリアル出力
            If Me.TextBox2.Text <> "" Then
                ListBox5.Items.Insert(0, TextBox2.Text)
            End If
            TextBox2.Text = ""


            ' Timer1 always selects the newest row, so this usually runs. The last row, normally a
            ' prompt such as "~ $", is taken back into RcvLine with a space, and the command's
            ' echo then continues on that same row.
            If (Me.ListBox1.SelectedIndex <> -1) Then
                RcvLine = ListBox1.Items(ListBox1.Items.Count - 1) + " "

                Me.ListBox1.Items.RemoveAt(ListBox1.Items.Count - 1)        'リストの行を抜き取る
            End If
        Else
            MsgBox("Port not Open")
        End If
    End Sub

    ''' <summary>
    ''' Each tick drains every pending byte, with BytesToRead tested as a Boolean. Chr turns one
    ''' byte into one character, so multibyte text arrives as separate characters.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If comm1.IsOpen Then
            Do While comm1.BytesToRead
                getdata = 0
                rcvByte = comm1.ReadByte                                                    'シリアル読込
                rcvChar = Chr(rcvByte)                                                      '読込データ
                ' A row ends at LF, after a # or $ prompt character, or at a space once the buffer
                ' holds the login or password prompt, so prompts that wait for input are still
                ' shown. vbCr is not special and stays in the row.
                Select Case rcvChar
                    Case vbLf
                        getdata = 1
                    ' The space is appended by hand because the flush path never adds rcvChar;
                    ' spaces elsewhere reach the Else branch and are kept in the row.
                    Case Chr(32)
                        If 0 <= RcvLine.IndexOf("raspberrypi login:") Then
                            getdata = 1
                            RcvLine = RcvLine + " "
                        End If
                        If 0 <= RcvLine.IndexOf("Password:") Then
                            getdata = 1
                            RcvLine = RcvLine + " "
                        End If

                    ' As with the login space, the prompt character is added before the flush so
                    ' it stays on its row.
                    Case "#"
                        RcvLine = RcvLine + rcvChar
                        getdata = 1
                    Case "$"
                        RcvLine = RcvLine + rcvChar
                        getdata = 1
                End Select

                If getdata Then
                    ' An empty row, for example an LF that comes right after a prompt flush, is
                    ' stored as one space so it still takes a list entry.
                    If RcvLine = "" Then
                        RcvLine = " "
                    End If

                    Me.ListBox1.Items.Add(RcvLine)
                    ' Selecting the newest row scrolls it into view, mirrors it into TextBox3, and
                    ' gives Button3_Click a selection to act on.
                    Me.ListBox1.SelectedIndex = ListBox1.Items.Count - 1
                    RcvLine = ""
                Else
                    RcvLine = RcvLine + rcvChar
                End If
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Enter sends only while Button3 is enabled, which is while TextBox1 names an open port.
    ''' </summary>
    Private Sub TextBox2_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyUp
        If Me.Button3.Enabled = True Then
            If e.KeyCode = Keys.Enter Then
                Button3_Click(Button3, New EventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' VB's Input splits on commas as well as line breaks, so each field of gpio.txt becomes one
    ''' pin entry; empty fields are skipped.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim filename As String = "./gpio.txt"               'gpioファイル
        Dim fileNumber As Integer
        fileNumber = FreeFile()
        FileOpen(fileNumber, filename, OpenMode.Input)      'ファイルオープン
        System.Threading.Thread.Sleep(100)

        ComboBox2.Items.Clear()                             'コンボボックスのリストを全クリア
        ListBox3.Items.Clear()
        Dim gpiodat As String = ""                          'gpio行変数の初期化
        While Not EOF(fileNumber)
            Input(fileNumber, gpiodat)                      '読み込み
            If gpiodat <> "" Then
                ComboBox2.Items.Add(gpiodat)         'コンボボックスにgpio行を追加
                ListBox3.Items.Add(gpiodat)
            End If
        End While
        FileClose(fileNumber)
    End Sub

    Private Sub ComboBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.TextChanged
        TextBox4.Text = CType(ComboBox2.SelectedItem, String)
    End Sub

    ''' <summary>
    ''' Sends a fixed user name, then clears ListBox4 and disables the LED buttons until Button23
    ''' runs again.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        id = "pi"
        TextBox2.Text = id
        Button3_Click(Button3, New EventArgs)
        ' A new login empties the pin list and disables the LED buttons until Button23 runs again.
        ListBox4.Items.Clear()
        Button15.Enabled = False
        Button16.Enabled = False
        Button17.Enabled = False
        Button18.Enabled = False
        Button19.Enabled = False
        Button20.Enabled = False
        Button21.Enabled = False
        Button22.Enabled = False

    End Sub

    ''' <summary>
    ''' Sends a fixed password in the same way as the user name.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ps = "raspberry"
        TextBox2.Text = ps
        Button3_Click(Button3, New EventArgs)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        sucom = "sudo su"
        TextBox2.Text = sucom
        Button3_Click(Button3, New EventArgs)
    End Sub

    ''' <summary>
    ''' Export runs first because it creates the gpioN directory that the second command writes to.
    ''' For example, TextBox4 "22" sends "echo 22 &gt; /sys/class/gpio/export" and then "echo out
    ''' &gt; /sys/class/gpio/gpio22/direction".
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        gpio = TextBox4.Text
        gpio = "echo " & gpio & " > /sys/class/gpio/export"
        TextBox2.Text = gpio
        Button3_Click(Button3, New EventArgs)

        gpio = TextBox4.Text
        gpio = "echo out > /sys/class/gpio/gpio" & gpio
        gpio = gpio + "/direction"
        TextBox2.Text = gpio
        Button3_Click(Button3, New EventArgs)

    End Sub

    ''' <summary>
    ''' The path here is relative, so it only reaches a pin after Button7 has changed into that
    ''' pin's directory on the Pi.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        dircom = "echo out > direction"
        TextBox2.Text = dircom
        Button3_Click(Button3, New EventArgs)
    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        cgpio = TextBox4.Text
        cgpio = "cd /sys/class/gpio/gpio" & cgpio
        TextBox2.Text = cgpio
        Button3_Click(Button3, New EventArgs)
    End Sub

    ''' <summary>
    ''' Writes 1 to the value file of the pin named in TextBox4; the LED buttons set TextBox4
    ''' through ListBox4 before calling this.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        onHLco = TextBox4.Text
        onHLco = "echo 1 > /sys/class/gpio/gpio" & onHLco
        onHLco = onHLco + "/value"
        TextBox2.Text = onHLco
        Button3_Click(Button3, New EventArgs)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ofHLco = TextBox4.Text
        ofHLco = "echo 0 > /sys/class/gpio/gpio" & ofHLco
        ofHLco = ofHLco + "/value"
        TextBox2.Text = ofHLco
        Button3_Click(Button3, New EventArgs)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        ListBox1.Items.Clear()
        TextBox3.Text = ""

    End Sub

    ''' <summary>
    ''' ListBox1.Text is the selected row; double-clicking TextBox3 then copies it into the command
    ''' box.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        TextBox3.Text = ListBox1.Text
    End Sub


    ''' <summary>
    ''' While a port is open, picking a pin exports it, sets it to output and appends it to
    ''' ListBox4; picking the same pin twice adds it twice.
    ''' </summary>
    Private Sub ListBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox3.SelectedIndexChanged

        If Me.Button3.Enabled = True Then
            TextBox4.Text = CType(ListBox3.SelectedItem, String)
            Button4_Click(Button4, New EventArgs)


            ListBox4.Items.Add(TextBox4.Text)
        End If
    End Sub

    ''' <summary>
    ''' Only loads TextBox4, and sends nothing; the LED buttons send after setting the index here.
    ''' </summary>
    Private Sub ListBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox4.SelectedIndexChanged

        If Me.Button3.Enabled = True Then
            TextBox4.Text = CType(ListBox4.SelectedItem, String)


        End If
    End Sub


    ''' <summary>
    ''' Setting TextBox1 reopens comm1 on the picked port through TextBox1_TextChanged.
    ''' </summary>
    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged

        TextBox1.Text = CType(ListBox2.SelectedItem, String)
    End Sub

    Private Sub ListBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox5.SelectedIndexChanged

        TextBox2.Text = CType(ListBox5.SelectedItem, String)
    End Sub

    ''' <summary>
    ''' Emptying TextBox1 is what closes the port.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click

        TextBox1.Text = ""

    End Sub

    ''' <summary>
    ''' Each index change fires ListBox3_SelectedIndexChanged, exporting the first four pins of
    ''' gpio.txt into ListBox4 in order. This needs at least four entries and an open port, and an
    ''' index that is already selected fires no event. The LED buttons are enabled in every case.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ListBox3.SelectedIndex = 0
        ListBox3.SelectedIndex = 1
        ListBox3.SelectedIndex = 2
        ListBox3.SelectedIndex = 3
        Button15.Enabled = True
        Button16.Enabled = True
        Button17.Enabled = True
        Button18.Enabled = True
        Button19.Enabled = True
        Button20.Enabled = True
        Button21.Enabled = True
        Button22.Enabled = True
    End Sub

    ''' <summary>
    ''' Button16, 18, 22 and 20 switch ListBox4 entries 0 to 3 on; the index follows the order in
    ''' which the pins were added.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ListBox4.SelectedIndex = 0
        Button8_Click(Button8, New EventArgs)
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ListBox4.SelectedIndex = 1
        Button8_Click(Button8, New EventArgs)
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        ListBox4.SelectedIndex = 2
        Button8_Click(Button8, New EventArgs)
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ListBox4.SelectedIndex = 3
        Button8_Click(Button8, New EventArgs)
    End Sub

    ''' <summary>
    ''' Button15, 17, 21 and 19 are the off counterparts, using the same indices with Button9_Click.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ListBox4.SelectedIndex = 0
        Button9_Click(Button9, New EventArgs)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ListBox4.SelectedIndex = 1
        Button9_Click(Button9, New EventArgs)
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ListBox4.SelectedIndex = 2
        Button9_Click(Button9, New EventArgs)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        ListBox4.SelectedIndex = 3
        Button9_Click(Button9, New EventArgs)
    End Sub

    Private Sub TextBox3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.DoubleClick

        TextBox2.Text = TextBox3.Text

    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click

        Me.ListBox5.Items.Clear()
        Me.TextBox2.Text = ""
    End Sub



    ''' <summary>
    ''' Unexports pins 22 to 25 whatever ListBox4 holds, then resets ListBox4 and the LED buttons in
    ''' the same way as Button10.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click

        TextBox2.Text = "echo 22 > /sys/class/gpio/unexport"
        Button3_Click(Button3, New EventArgs)

        TextBox2.Text = "echo 23 > /sys/class/gpio/unexport"
        Button3_Click(Button3, New EventArgs)

        TextBox2.Text = "echo 24 > /sys/class/gpio/unexport"
        Button3_Click(Button3, New EventArgs)

        TextBox2.Text = "echo 25 > /sys/class/gpio/unexport"
        Button3_Click(Button3, New EventArgs)

        ListBox4.Items.Clear()
        Button15.Enabled = False
        Button16.Enabled = False
        Button17.Enabled = False
        Button18.Enabled = False
        Button19.Enabled = False
        Button20.Enabled = False
        Button21.Enabled = False
        Button22.Enabled = False
    End Sub
End Class
