Imports System.IO
Imports NUnit.Framework

' Drives the real frmHome over a serial line to the keypad stand-in (stubs/Keypad), which socat
' puts on a pseudo-terminal linked as a serial port. The run preloads stubs/Keypad/bin/ptyshim.so
' (README), so that SerialPort can open that line.
<TestFixture>
Public Class KeypadLineTests
    ''' <summary>
    ''' socat creates this path as a link to its pseudo-terminal. The tests treat the link existing
    ''' as "line ready", and StopLine deletes it so the next wait cannot pass on a stale link.
    ''' </summary>
    Const Port As String = "/dev/ttyUSB90"
    Private line As Process
    Private form As frmHome

    ''' <summary>
    ''' Runs the message loop until done() is true or 40 seconds pass. DoEvents on each pass lets
    ''' the form's timers and serial handling, which run on this thread, make progress. On timeout
    ''' it returns silently, so the caller's assertions report the failure.
    ''' </summary>
    Private Shared Sub Pump(ByVal done As Func(Of Boolean))
        Dim limit = DateTime.Now.AddSeconds(40)
        Do Until done() OrElse DateTime.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' Puts the port on a pseudo-terminal whose other end is the given socat address.
    Private Sub StartLine(ByVal other As String)
        ' With -u, data flows only from the pseudo-terminal to the other address. With
        ' OPEN:/dev/null, whatever the form sends is discarded and nothing ever comes back.
        line = Process.Start("socat", "-u pty,raw,echo=0,link=" & Port & " " & other)
        Pump(Function() File.Exists(Port))
    End Sub

    Private Sub StartKeypad(ByVal ParamArray options() As String)
        Dim exe = Path.Combine(TestContext.CurrentContext.TestDirectory, "Keypad.exe")
        ' Without -u the line is two-way, and the keypad program run under mono talks through its
        ' standard input and output. Options are joined with spaces inside the doubled quotes, so
        ' an option containing a space would split into two.
        line = Process.Start("socat", "pty,raw,echo=0,link=" & Port & " EXEC:""mono " & exe & " " & String.Join(" ", options) & """")
        Pump(Function() File.Exists(Port))
    End Sub

    Private Sub StopLine()
        ' Waiting for exit before deleting the link ensures socat is gone. Then a later StartLine
        ' that finds the link knows it belongs to a new socat.
        line.Kill()
        line.WaitForExit()
        File.Delete(Port)
        line = Nothing
    End Sub

    Private Sub OpenForm()
        form = New frmHome()
        form.Show()
        Application.DoEvents()
        ' Every test starts the line before calling this, so the link already exists when the form
        ' builds its port list.
        form.portsCB.SelectedItem = Port
    End Sub

    Private Sub GetConfig()
        form.cmdGET.PerformClick()
        ' The read counts as finished once none of these ten timers is enabled. If none is enabled
        ' when the click returns, Pump returns at once.
        Dim timers = {form.tmrSW_ADDR, form.tmrPB1, form.tmrPB2, form.tmrPB3, form.tmrPB4, form.tmrPB5, form.tmrPB6, form.tmrPB7, form.tmrPB8, form.tmrSGA}
        Pump(Function() Not timers.Any(Function(t) t.Enabled))
    End Sub

    ' Answers the next dialog or message box as a user would: types the file name, if one is
    ' given, and presses the button of that text.
    Private Sub AnswerDialog(ByVal button As String, Optional ByVal fileName As String = Nothing)
        ' Must be armed before the click that opens the dialog, since a modal dialog blocks
        ' PerformClick until it closes. This WinForms timer still ticks inside the dialog's
        ' message loop, every 300 ms, until some form other than the main one is open.
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                ' ToList takes a snapshot, because pressing the button closes the dialog and
                ' changes Application.OpenForms during the loop.
                For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot form).ToList()
                    ' Stopping first makes each call answer exactly one dialog; a later dialog
                    ' needs another AnswerDialog.
                    timer.Stop()
                    ' The file name goes into the first editable combo box; First throws if there
                    ' is none, or if no button has the given text.
                    If fileName IsNot Nothing Then box.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                    box.Controls.OfType(Of Button).First(Function(b) b.Text = button).PerformClick()
                Next
            End Sub
        timer.Start()
    End Sub

    Private Sub OpenConnected()
        ' Connects over a line where nothing answers, for tests that only check what the form does
        ' by itself.
        StartLine("OPEN:/dev/null")
        OpenForm()
        form.cmdCONNECT.PerformClick()
    End Sub

    <TearDown>
    Public Sub Close()
        ' Both parts are guarded because some tests never open a form or stop the line themselves.
        If form IsNot Nothing Then
            form.Close()
            form.Dispose()
            form = Nothing
        End If
        If line IsNot Nothing Then StopLine()
    End Sub

    ' A move, Go to IP #, Go to %, a Jog value, a pulse count, locks with priority (button 7's
    ' hold changed after its press), the four targets and a Sequence, spread over the eight buttons.
    Private Sub SetMixedConfiguration()
        ' AssertMixedConfiguration also checks cbOP6 at 19, rb29 and cbOP8 at 0, which are not set
        ' here. Those values come from the form reacting to these settings or from its defaults.
        form.cbOP1.SelectedIndex = 1
        form.cbOH1.SelectedIndex = 3
        form.cbOR1.SelectedIndex = 2
        form.cbOP2.SelectedIndex = 4
        form.t6.Text = "5"
        form.rb6.Checked = True
        form.t10.Text = "0A1B2C"
        form.cbOP3.SelectedIndex = 12
        form.t11.Text = "40"
        form.rb12.Checked = True
        form.t15.Text = "123456"
        form.cbOH4.SelectedIndex = 8
        form.t17.Text = "20"
        form.cbOP5.SelectedIndex = 14
        form.t24.Text = "3"
        form.c6.Checked = True
        form.rb27.Checked = True
        form.txtPP.Text = "ABCDEF"
        form.cbOR2.SelectedItem = "Go to Pulse #"
        form.t8.Text = "65300"
        form.cbOH7.SelectedItem = "Up"
        form.cbOP7.SelectedItem = "Lock @ Up"
        form.t34.Text = "2"
        form.cbOH7.SelectedItem = "On Hold"
    End Sub

    Private Sub AssertMixedConfiguration()
        ' Most lists are checked by index, but button 7's press is checked by text, as it was set
        ' by item.
        CollectionAssert.AreEqual({1, 3, 2}, {form.cbOP1.SelectedIndex, form.cbOH1.SelectedIndex, form.cbOR1.SelectedIndex})
        Assert.AreEqual(4, form.cbOP2.SelectedIndex)
        Assert.AreEqual("5", form.t6.Text)
        Assert.IsTrue(form.rb6.Checked)
        Assert.AreEqual("0A1B2C", form.t10.Text)
        Assert.AreEqual(12, form.cbOP3.SelectedIndex)
        Assert.AreEqual("40", form.t11.Text)
        Assert.IsTrue(form.rb12.Checked)
        Assert.AreEqual("123456", form.t15.Text)
        Assert.AreEqual(8, form.cbOH4.SelectedIndex)
        Assert.AreEqual("20", form.t17.Text)
        Assert.AreEqual(14, form.cbOP5.SelectedIndex)
        Assert.AreEqual("3", form.t24.Text)
        Assert.IsTrue(form.c6.Checked)
        Assert.AreEqual(19, form.cbOP6.SelectedIndex)
        Assert.IsTrue(form.rb27.Checked)
        Assert.AreEqual("ABCDEF", form.txtPP.Text)
        Assert.IsTrue(form.rb29.Checked)
        Assert.AreEqual(0, form.cbOP8.SelectedIndex)
        Assert.AreEqual("65300", form.t8.Text)
        Assert.AreEqual("Lock @ Up", form.cbOP7.Text)
        Assert.AreEqual("2", form.t34.Text)
    End Sub

    <Test>
    Public Sub ConnectOpensThePortAndCloseClosesIt()
        StartLine("OPEN:/dev/null")
        OpenForm()
        ' The port was listed at load but is gone now, so Connect must fail: port closed, an ERROR
        ' message, and the configuration panel kept disabled.
        StopLine()
        form.cmdCONNECT.PerformClick()
        Assert.AreEqual("Disconnected", form.lblCD.Text)
        Assert.IsFalse(form.SerialPort1.IsOpen)
        StringAssert.StartsWith("ERROR", form.lblEPu.Text)
        Assert.IsFalse(form.frmCONFIG.Enabled)

        StartLine("OPEN:/dev/null")
        form.cmdCONNECT.PerformClick()
        Assert.AreEqual("Connected", form.lblCD.Text)
        Assert.AreEqual(Drawing.Color.Lime.ToArgb(), form.lblCD.ForeColor.ToArgb())
        Assert.IsTrue(form.SerialPort1.IsOpen)
        Assert.IsTrue(form.frmCONFIG.Enabled)
        Assert.IsTrue(form.cbOP1.Enabled AndAlso form.cbOP8.Enabled)
        ' A second click while connected leaves the port connected; the button does not switch to
        ' disconnecting.
        form.cmdCONNECT.PerformClick()
        Assert.AreEqual("Connected", form.lblCD.Text)

        ' The port is taken before closing so the test can check that closing the form closes it.
        Dim serial = form.SerialPort1
        form.Close()
        Assert.IsFalse(serial.IsOpen)
    End Sub

    <Test>
    Public Sub SetConfigThenGetConfigBringsItBack()
        StartKeypad("--slow")
        OpenForm()
        form.cmdCONNECT.PerformClick()
        form.csw.Checked = True
        SetMixedConfiguration()
        form.cmdSET.PerformClick()
        ' An empty message label is how the form reports a send with no error.
        Assert.AreEqual("", form.lblEPu.Text)
        ' Clearing first means that everything checked after GetConfig must have come back from
        ' the keypad, not from what is left in the fields.
        form.cmdCLR.PerformClick()
        Assert.AreEqual(0, form.cbOP2.SelectedIndex)
        Assert.AreEqual("", form.txtPP.Text)
        GetConfig()
        Assert.AreEqual("ILT3 New", form.lblFM.Text)
        Assert.AreEqual("5.2", form.txtFM.Text)
        Assert.AreEqual("000001", form.txtADDR.Text)
        AssertMixedConfiguration()
    End Sub

    <Test>
    Public Sub SetConfigRefusesMixedLocksAndValuesOutOfRange()
        StartKeypad()
        OpenForm()
        form.cmdCONNECT.PerformClick()
        form.csw.Checked = True
        ' The form refuses this pair itself, with a message naming the switch and the button.
        form.cbOP1.SelectedIndex = 14
        form.cbOH1.SelectedIndex = 1
        form.cmdSET.PerformClick()
        Assert.AreEqual("ERROR, SWITCH, DC #1, CAN NOT MIX LOCK AND NON-LOCK COMMANDS", form.lblEPu.Text)

        form.cbOP1.SelectedIndex = 1
        form.cbOP2.SelectedIndex = 8
        ' "300" is out of range for this action; the form puts ERR in the field and reports Data
        ' Error.
        form.t6.Text = "300"
        form.cmdSET.PerformClick()
        Assert.AreEqual("ERR", form.t6.Text)
        Assert.AreEqual("Data Error", form.lblEPu.Text)

        ' The keypad still holds nothing: it answers FF, the first entry of every list.
        GetConfig()
        Assert.AreEqual(0, form.cbOP1.SelectedIndex)
        Assert.AreEqual(0, form.cbOP2.SelectedIndex)

        ' With the line gone, Set must report that nothing was sent rather than fail silently.
        StopLine()
        form.cmdSET.PerformClick()
        Assert.AreEqual("ERROR, CONFIGURATION NOT SENT", form.lblEPu.Text)
    End Sub

    <Test>
    Public Sub SetConfigWithoutSwitchAddressAsksFirstThenAddressesEveryKeypad()
        StartKeypad()
        OpenForm()
        form.cmdCONNECT.PerformClick()
        form.txtADDR.Text = "0A0B0C"
        form.cbOP1.SelectedItem = "Down"
        ' With the switch address unchecked, Set asks first. Cancel must send nothing, so the read
        ' below still shows the keypad's own address and button 1 on its first entry.
        AnswerDialog("Cancel")
        form.cmdSET.PerformClick()
        GetConfig()
        Assert.AreEqual("000001", form.txtADDR.Text)
        Assert.AreEqual(0, form.cbOP1.SelectedIndex)

        form.txtADDR.Text = "0A0B0C"
        form.cbOP1.SelectedItem = "Down"
        ' Answering OK sends the address and the button, which the following read brings back
        ' after Clear.
        AnswerDialog("OK")
        form.cmdSET.PerformClick()
        form.cmdCLR.PerformClick()
        GetConfig()
        Assert.AreEqual("0A0B0C", form.txtADDR.Text)
        Assert.AreEqual("Down", form.cbOP1.Text)
    End Sub

    <Test>
    Public Sub GetConfigWithNoKeypadAnsweringSaysSo()
        StartLine("OPEN:/dev/null")
        OpenForm()
        form.cmdCONNECT.PerformClick()
        GetConfig()
        Assert.AreEqual("KEYPAD NOT FOUND", form.lblEPu.Text)

        form.csw.Checked = True
        ' With the switch address checked and a five-character address, the read must still end
        ' with the same message.
        form.txtADDR.Text = "12345"
        GetConfig()
        Assert.AreEqual("KEYPAD NOT FOUND", form.lblEPu.Text)
        ' The cursor must be back to default after a failed read.
        Assert.AreEqual(Cursors.Default, form.Cursor)
    End Sub

    <Test>
    Public Sub LegacyKeypadIsFoundAndKeepsItsConfiguration()
        StartKeypad("--legacy")
        OpenForm()
        form.cmdCONNECT.PerformClick()
        GetConfig()
        Assert.AreEqual("Legacy ILT2", form.lblFM.Text)
        ' After reading a legacy keypad, the type buttons follow it; the round trip below must
        ' still keep every setting.
        Assert.IsTrue(form.RBILT2.Checked)
        form.csw.Checked = True
        SetMixedConfiguration()
        form.cmdSET.PerformClick()
        form.cmdCLR.PerformClick()
        GetConfig()
        Assert.AreEqual("Legacy ILT2", form.lblFM.Text)
        AssertMixedConfiguration()
    End Sub

    <Test>
    Public Sub SetGroupAllAddressGivesTheKeypadTheNewAddress()
        StartKeypad()
        OpenForm()
        form.cmdCONNECT.PerformClick()
        form.txtADDR.Text = "0A0B0C"
        AnswerDialog("OK")
        ' A six-character address is accepted after the confirmation, and the empty label shows no
        ' error.
        form.cmdSGA.PerformClick()
        Assert.AreEqual("", form.lblEPu.Text)

        form.txtADDR.Text = "12345"
        ' No dialog is armed for this click, so padding a short address must finish without one.
        ' It writes the padded address back and reports the error.
        form.cmdSGA.PerformClick()
        Assert.AreEqual("ERROR, INVALID GROUP ADDRESS, 0 ADDED", form.lblEPu.Text)
        Assert.AreEqual("123450", form.txtADDR.Text)
        ' Cancelling the next confirmation must keep the keypad's earlier address, which the final
        ' read checks.
        AnswerDialog("Cancel")
        form.cmdSGA.PerformClick()

        GetConfig()
        Assert.AreEqual("0A0B0C", form.txtADDR.Text)
    End Sub

    <Test>
    Public Sub SetKeypadTypeSendsTheChosenType()
        StartKeypad()
        OpenForm()
        form.cmdCONNECT.PerformClick()
        GetConfig()
        Assert.AreEqual("ILT3 New", form.lblFM.Text)
        form.RBILT2.Checked = True
        ' The type is sent only by this button; each later read shows the keypad's reported type.
        form.cmdKEYPAD.PerformClick()
        GetConfig()
        Assert.AreEqual("ILT2 New", form.lblFM.Text)
        form.RBILT3.Checked = True
        form.cmdKEYPAD.PerformClick()
        GetConfig()
        Assert.AreEqual("ILT3 New", form.lblFM.Text)
    End Sub

    <Test>
    Public Sub ChosenTypeOffsetsGoToIpNumbers()
        StartKeypad()
        OpenForm()
        form.cmdCONNECT.PerformClick()
        form.csw.Checked = True
        form.RBILT2.Checked = True
        form.cbOP1.SelectedItem = "Go to IP #"
        form.t1.Text = "5"
        form.cbOH7.SelectedItem = "Up"
        form.cbOH8.SelectedItem = "Go to %"
        form.t37.Text = "50"
        ' The read shows the IP number as typed, so whatever the ILT2 type does to it on the way
        ' out is undone on the way back.
        form.cmdSET.PerformClick()
        form.cmdCLR.PerformClick()
        GetConfig()
        Assert.AreEqual("ILT2 New", form.lblFM.Text)
        Assert.AreEqual("Go to IP #", form.cbOP1.Text)
        Assert.AreEqual("5", form.t1.Text)
        Assert.AreEqual("Go to %", form.cbOH8.Text)
        Assert.AreEqual("50", form.t37.Text)
    End Sub

    <Test>
    Public Sub EditingAButtonShowsWhatItsActionNeeds()
        OpenConnected()
        form.cbOP1.SelectedItem = "Group"
        Assert.IsTrue(form.rb2.Checked)
        Assert.IsTrue(form.t5.Visible)
        ' Group forces rb2 and shows t5 while locking the other options; choosing Up enables them
        ' again.
        Assert.IsFalse(form.rb1.Enabled Or form.rb3.Enabled Or form.rb4.Enabled Or form.c1.Enabled)
        form.cbOP1.SelectedItem = "Up"
        Assert.IsTrue(form.rb1.Enabled And form.rb3.Enabled And form.rb4.Enabled And form.c1.Enabled)

        form.c2.Checked = True
        ' Ticking c2 turns all three lists of button 2 to the Command entries.
        CollectionAssert.AreEqual({"Command #1", "Command #2", "Command #3"}, {form.cbOP2.Text, form.cbOH2.Text, form.cbOR2.Text})

        form.cbOP3.SelectedItem = "Lock @ Up"
        ' Lock @ Up and Go to % each show their own value box and hide the other.
        Assert.IsTrue(form.t14.Visible)
        Assert.IsFalse(form.t11.Visible)
        form.cbOP3.SelectedItem = "Go to %"
        Assert.IsFalse(form.t14.Visible)
        Assert.IsTrue(form.t11.Visible)
    End Sub

    <Test>
    Public Sub ClearDataFieldsAndAnimeoDefaultResetTheForm()
        OpenConnected()
        ' Both actions get the same edits and must leave the same defaults: first entries, t1 at
        ' "1", rb1 chosen, boxes unticked, txtPP empty.
        For Each clearing In New Action() {AddressOf form.cmdCLR.PerformClick, AddressOf form.rbAD.PerformClick}
            form.cbOP1.SelectedItem = "Go to IP #"
            form.t1.Text = "9"
            form.rb4.Checked = True
            form.c8.Checked = True
            form.txtPP.Text = "ABCDEF"
            clearing()
            Assert.AreEqual(0, form.cbOP1.SelectedIndex)
            Assert.AreEqual("1", form.t1.Text)
            Assert.IsTrue(form.rb1.Checked)
            Assert.IsFalse(form.c8.Checked)
            Assert.AreEqual(0, form.cbOP8.SelectedIndex)
            Assert.AreEqual("", form.txtPP.Text)
        Next
    End Sub

    <Test>
    Public Sub SaveSettingsThenImportSettingsBringsTheConfigurationBack()
        OpenConnected()
        form.csw.Checked = True
        form.RBILT2.Checked = True
        form.txtADDR.Text = "0C0D0E"
        SetMixedConfiguration()
        ' A unique temporary name keeps separate runs from overwriting each other's settings file.
        Dim settings = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        AnswerDialog("Save", settings)
        form.cmdSAVE.PerformClick()
        form.cmdCLR.PerformClick()
        ' The type is switched away first, so the import itself must restore RBILT2, along with
        ' the switch address and the address.
        form.RBILT3.Checked = True
        Assert.AreEqual(0, form.cbOP2.SelectedIndex)

        AnswerDialog("Open", settings)
        form.cmdIMP.PerformClick()
        AssertMixedConfiguration()
        Assert.IsTrue(form.csw.Checked)
        Assert.IsTrue(form.RBILT2.Checked)
        Assert.AreEqual("0C0D0E", form.txtADDR.Text)

        ' A file that is not settings must be refused with its own message.
        File.WriteAllText(settings, "not settings")
        AnswerDialog("Open", settings)
        form.cmdIMP.PerformClick()
        Assert.AreEqual("ERROR, NOT A SETTINGS FILE", form.lblEPu.Text)
        ' The file is deleted only when every assertion before it passes.
        File.Delete(settings)
    End Sub
End Class
