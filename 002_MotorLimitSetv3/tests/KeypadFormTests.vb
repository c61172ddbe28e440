Imports System.IO.Ports
Imports NUnit.Framework

' Drives the real frmHome: shown, its controls set, its buttons clicked.
<TestFixture>
Public Class KeypadFormTests
    ''' <summary>
    ''' Holds a fresh form for each test, created in Open and disposed in Close.
    ''' </summary>
    Private form As frmHome

    <SetUp>
    Public Sub Open()
        ' Show plus one DoEvents lets the form's load handling and pending window messages run
        ' before any assertion reads its controls.
        form = New frmHome()
        form.Show()
        Application.DoEvents()
    End Sub

    <TearDown>
    Public Sub Close()
        form.Close()
        form.Dispose()
    End Sub

    <Test>
    Public Sub OpensDisconnectedListingTheSerialPorts()
        StringAssert.StartsWith("Sydera SDN Keypad Configuration - Version ", form.Text)
        Assert.AreEqual("Disconnected", form.lblCD.Text)
        ' Colors are compared as ARGB values because Color equality also compares the name, so a
        ' named Red would not equal an equal unnamed colour.
        Assert.AreEqual(Drawing.Color.Red.ToArgb(), form.lblCD.ForeColor.ToArgb())
        ' AreEquivalent ignores order, so the list only has to hold the same port names.
        CollectionAssert.AreEquivalent(SerialPort.GetPortNames(), form.portsCB.Items)
        Assert.IsFalse(form.cmdCONNECT.Enabled)
        Assert.IsFalse(form.frmCONFIG.Enabled)
    End Sub
End Class
