Imports NUnit.Framework

' Drives the real frmHOME: shown, its controls set, its buttons clicked.
<TestFixture>
Public Class FrameTests
    ''' <summary>
    ''' Drives frmHOME through NUnit. Each test gets a freshly shown form from Open, changes its
    ''' controls or clicks its buttons, and then compares the text of the frame and acknowledgement
    ''' boxes. Close then closes and disposes the form. Command changes go through Choose, which
    ''' sets cbMOVE's selection and pumps the message queue so the form's handlers have rebuilt
    ''' txtFRAME and txtACK before the asserts read them. No state carries between tests, since each
    ''' SetUp replaces the form field.
    ''' </summary>
    Private form As frmHOME

    <SetUp>
    Public Sub Open()
        form = New frmHOME()
        form.Show()
        ' Pumps queued window messages so the form's load and show handlers have filled its lists
        ' before any test reads them.
        Application.DoEvents()
    End Sub

    <TearDown>
    Public Sub Close()
        form.Close()
        form.Dispose()
    End Sub

    Private Sub Choose(ByVal command As String)
        form.cbMOVE.SelectedItem = command
        Application.DoEvents()
    End Sub

    <Test>
    Public Sub StartShowsVersionAndFillsBothLists()
        StringAssert.StartsWith("Sydera SDN String Calculator - Version ", form.Text)
        StringAssert.IsMatch("Version \d+\.\d+$", form.Text)
        Assert.AreEqual(19, form.cbMOVE.Items.Count)
        ' Index 18 is the last of the 19 items, so Unlock ends the command list.
        Assert.AreEqual("Unlock", form.cbMOVE.Items(18))
        Assert.AreEqual(3, form.cbFB.Items.Count)
        Assert.AreEqual("--", form.cbMOVE.Text)
    End Sub

    <Test>
    Public Sub UpGivesFrameAndAckWithTheirChecksums()
        Choose("Up")
        Assert.AreEqual("FC F0 FF 808080 ADAEF5 FE FF FF FF 0AB6", form.txtFRAME.Text)
        Assert.AreEqual("80 F4 8F ADAEF5 808080 05D3", form.txtACK.Text)
        Assert.IsFalse(form.cmdCalc.Visible)
        Choose("Stop")
        Assert.AreEqual("FD F3 FF 808080 ADAEF5 FF 07BE", form.txtFRAME.Text)
    End Sub

    <Test>
    Public Sub ValueCommandShowsDataBoxAndCalculateRebuildsIt()
        Choose("Go to %")
        Assert.IsTrue(form.txtDATA.Visible)
        Assert.IsTrue(form.cmdCalc.Visible)
        ' 15 = 000F, complemented FFF0, sent low byte first as F0 FF.
        Assert.AreEqual("FC F0 FF 808080 ADAEF5 FB F0FF FF 0AA4", form.txtFRAME.Text)
        form.txtDATA.Text = "50"
        ' Editing the value empties the frame, and it stays empty until Calculate is clicked.
        Assert.AreEqual("", form.txtFRAME.Text)
        form.cmdCalc.PerformClick()
        Assert.AreEqual("FC F0 FF 808080 ADAEF5 FB CDFF FF 0A81", form.txtFRAME.Text)
        Assert.AreEqual("80 F4 8F ADAEF5 808080 05D3", form.txtACK.Text)
    End Sub

    <Test>
    Public Sub LockCommandsSendComplementedPriorityAndIp()
        Choose("Lock Up")
        Assert.IsTrue(form.txtPRI.Visible)
        Assert.AreEqual("F9 EF FF 808080 ADAEF5 FE FF FF FE FF 0BB0", form.txtFRAME.Text)
        form.txtPRI.Text = "3"
        ' Both entries are set before the next command is chosen, so that command's frame is built
        ' from priority 3 and value 5.
        form.txtDATA.Text = "5"
        Choose("Lock @ IP #")
        Assert.IsTrue(form.txtDATA.Visible)
        Assert.AreEqual("F9 EF FF 808080 ADAEF5 FB FA FF FC FF 0BA6", form.txtFRAME.Text)
    End Sub

    <Test>
    Public Sub AckDropsTheLengthTopBitAndShowsTheAck()
        form.cbACK.Checked = True
        Assert.IsTrue(form.txtACK.Visible)
        Choose("Up")
        ' The second byte falls from F0 to 70 and the checksum from 0AB6 to 0A36, both by 80 hex,
        ' so the checksum follows the byte sum.
        Assert.AreEqual("FC 70 FF 808080 ADAEF5 FE FF FF FF 0A36", form.txtFRAME.Text)
        Assert.AreEqual("80 F4 8F ADAEF5 808080 05D3", form.txtACK.Text)
        Choose("Stop")
        StringAssert.StartsWith("FD 73 ", form.txtFRAME.Text)
        Choose("Unlock")
        StringAssert.StartsWith("F9 6F ", form.txtFRAME.Text)
        form.cbFB.SelectedItem = "Get Limit"
        StringAssert.StartsWith("DE 74 ", form.txtFRAME.Text)
    End Sub

    <Test>
    Public Sub GroupModeFixesTheDestinationAndMotorModeFreesIt()
        form.rbGROUP.Checked = True
        Assert.AreEqual("000000", form.txtDADDR.Text)
        Assert.IsFalse(form.txtDADDR.Enabled)
        Choose("Up")
        ' The destination bytes show as FFFFFF. The checksum rises from 0AB6 to 0B63, by 173,
        ' which is the sum of FF FF FF (765) less that of AD AE F5 (592).
        Assert.AreEqual("FC F0 FF 808080 FFFFFF FE FF FF FF 0B63", form.txtFRAME.Text)
        form.rbMOTOR.Checked = True
        Assert.IsTrue(form.txtDADDR.Enabled)
    End Sub

    <Test>
    Public Sub FeedbackBuildsQueryAndExpectedReply()
        form.cbFB.SelectedItem = "Get Position"
        Assert.AreEqual("F3 F4 FF 808080 ADAEF5 06B6", form.txtFRAME.Text)
        Assert.AreEqual("F2 EF 8F ADAEF5 808080 6CFF DE 00 FF 0988", form.txtACK.Text)
        form.txtLIMIT.Text = "450"
        form.cbFB.SelectedItem = "Get Limit"
        Assert.AreEqual("DE F4 FF 808080 ADAEF5 06A1", form.txtFRAME.Text)
        Assert.AreEqual("CE F0 8F ADAEF5 808080   FFFF 3DFE FF 0A55", form.txtACK.Text)
        form.txtLIMIT.Text = "500"
        Assert.IsTrue(form.cmdDET.Visible)
        form.cmdDET.PerformClick()
        ' Raising the limit from 450 to 500 lowers that byte from 3D to 0B and the checksum from
        ' 0A55 to 0A23, each by 50.
        Assert.AreEqual("CE F0 8F ADAEF5 808080   FFFF 0BFE FF 0A23", form.txtACK.Text)
        Assert.IsFalse(form.cmdDET.Visible)
    End Sub

    <Test>
    Public Sub BadAddressDigitIsReported()
        form.txtDADDR.Text = "0G5152"
        Choose("Up")
        Assert.AreEqual("ERROR, Invalid Address Input", form.lblNOTE.Text)
        ' A bad digit leaves the source address box showing asterisks instead of an address.
        Assert.AreEqual("******", form.txtSADDR.Text)
    End Sub

    <Test>
    Public Sub OneDigitNodeIsPadded()
        form.txtNode.Text = "5"
        Choose("Up")
        Assert.AreEqual("05", form.txtNode.Text)
        ' The padded node is sent as FA, five below FF, and the checksum drops by the same five,
        ' from 0AB6 to 0AB1.
        Assert.AreEqual("FC F0 FA 808080 ADAEF5 FE FF FF FF 0AB1", form.txtFRAME.Text)
    End Sub
End Class
