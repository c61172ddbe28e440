' Code-behind for a form that picks, configures and opens a serial port, sends a group-address
' change, and converts between numbers and hexadecimal digits for the messages it exchanges. The
' helpers take no parameters and return nothing; they talk through form fields. data complements
' dat and spreads it over cs and intIPa, checkSum turns cs-length digits taken from b into the two
' byte values c(1) and c(2), CMD maps input(1) to an index in ci, and convert fills aa from
' strInput. A port must be chosen in portsCB before cmdCONNECT can open it and enable the frames.
' After that, ReadReply and Wait work on that open port.
Partial Friend Class frmHome

    ' Enumerate the available serial ports
    Private Function ValidatePort() As Boolean

        ' Set a flag to indicate the success/failure of finding the available ports and adding them to the list.
        Dim passed As Boolean = False

        ' Any exception from listing ports or filling the combo is shown to the user and the
        ' function returns False.
        Try

            ' Get a list of the available ports
            myPort = IO.Ports.SerialPort.GetPortNames()

            ' If the availablePorts is Nothing, there were no COM ports available [on the local machine at least].
            If Not (myPort Is Nothing) Then

                ' Since availablePorts is an array, we can simply add the array to the Items property of the ComboBox control
                Me.portsCB.Items.AddRange(myPort)

                ' Set our passed flag so our calling or other subroutines know we didn't error out
                passed = True

            End If

        Catch ex As Exception

            ' An error occured... display the message
            MsgBox(ex.Message)

            ' Beep (like Access)
            Beep()

        End Try

        ' Return our passed/failed flag
        Return passed

    End Function
    Sub checkSum()

        ' Clears the four digit slots so that a shorter cs cannot leave digits from an earlier
        ' call in intCK.
        intCount = 1
        Do
            intCK(intCount) = 0
            intCount = intCount + 1
        Loop While intCount <= 4

        Dim ii As Integer
        Dim cks As String

        ' The count comes from Len(cs), but the characters are read from b, so b must already hold
        ' cs split into single characters.
        For ii = 1 To Len(cs)
            cks = b(ii)

            ' A character that is not an uppercase hex digit leaves its slot unchanged, which is 0
            ' for slots 1 to 4.
            If cks = "0" Then
                intCK(ii) = 0
            ElseIf cks = "1" Then
                intCK(ii) = 1
            ElseIf cks = "2" Then
                intCK(ii) = 2
            ElseIf cks = "3" Then
                intCK(ii) = 3
            ElseIf cks = "4" Then
                intCK(ii) = 4
            ElseIf cks = "5" Then
                intCK(ii) = 5
            ElseIf cks = "6" Then
                intCK(ii) = 6
            ElseIf cks = "7" Then
                intCK(ii) = 7
            ElseIf cks = "8" Then
                intCK(ii) = 8
            ElseIf cks = "9" Then
                intCK(ii) = 9
            ElseIf cks = "A" Then
                intCK(ii) = 10
            ElseIf cks = "B" Then
                intCK(ii) = 11
            ElseIf cks = "C" Then
                intCK(ii) = 12
            ElseIf cks = "D" Then
                intCK(ii) = 13
            ElseIf cks = "E" Then
                intCK(ii) = 14
            ElseIf cks = "F" Then
                intCK(ii) = 15
            Else

            End If
        Next ii

        ' Four digits give two full bytes, so "12AB" gives c(1) = 1*16+2 = 18 and c(2) = 10*16+11
        ' = 171. Any other length is treated as three digits, so "1A3" gives c(1) = 1 and c(2) =
        ' 10*16+3 = 163.
        If Len(cs) = 4 Then
            intCK(1) = intCK(1) * 16
            intCK(3) = intCK(3) * 16
            c(1) = intCK(1) + intCK(2)
            c(2) = intCK(3) + intCK(4)
        Else
            intCK(2) = intCK(2) * 16
            c(1) = intCK(1)
            c(2) = intCK(2) + intCK(3)

        End If

    End Sub
    Sub Wait()
        ' Busy-waits until GetTickCount passes its starting value plus 125, so the UI thread is
        ' blocked and processes no events meanwhile.
        Dim Finish As Long = GetTickCount() + 125
        Do
        Loop While GetTickCount() <= Finish   'Escape when it's time
    End Sub

    ''' <summary>
    ''' Reads a whole reply of count bytes into rcvBuf from index 0. Read may return fewer bytes
    ''' than asked, so it reads again for the rest; a reply that stops short raises a
    ''' TimeoutException after ReadTimeout. Read returns 0 once the line has hung up, which ends it.
    ''' </summary>
    Sub ReadReply(ByVal count As Integer)
        ' got starts at 0, so the first read fills rcvBuf from index 0. For example, with count 6
        ' and a first Read that returns 4, the next Read asks for 2 bytes at offset 4.
        Dim got, n As Integer
        Do
            n = SerialPort1.Read(rcvBuf, got, count - got)
            got = got + n
        Loop While got < count And n > 0
    End Sub

    Sub CMD()

        ' Maps the first byte of input to a sequential code index. Values not listed, such as 248
        ' or 246, leave ci at whatever it held before.
        If input(1) = 255 Then
            ci = 0
        ElseIf input(1) = 254 Then
            ci = 1
        ElseIf input(1) = 253 Then
            ci = 2
        ElseIf input(1) = 252 Then
            ci = 3
        ElseIf input(1) = 251 Then
            ci = 4
        ElseIf input(1) = 250 Then
            ci = 5
        ElseIf input(1) = 249 Then
            ci = 6
        ElseIf input(1) = 247 Then
            ci = 7
        ElseIf input(1) = 245 Then
            ci = 8
        ElseIf input(1) = 244 Then
            ci = 9
        ElseIf input(1) = 243 Then
            ci = 10
        ElseIf input(1) = 242 Then
            ci = 11
        ElseIf input(1) = 239 Then
            ci = 12
        ElseIf input(1) = 223 Then
            ci = 13
        ElseIf input(1) = 222 Then
            ci = 14
        ElseIf input(1) = 221 Then
            ci = 15
        ElseIf input(1) = 220 Then
            ci = 16
        ElseIf input(1) = 219 Then
            ci = 17
        ElseIf input(1) = 218 Then
            ci = 18
        ElseIf input(1) = 238 Then
            ci = 19
        End If

    End Sub
    Sub HOME(ByRef OO As String)


    End Sub
    Private Sub portsCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles portsCB.SelectedIndexChanged

        Try
            ' Setting PortName on a port that is already open throws, so choosing another port
            ' after connecting only beeps and keeps the open port.
            Me.SerialPort1.PortName = Me.portsCB.Text
            Me.SerialPort1.BaudRate = 4800
            Me.SerialPort1.Parity = IO.Ports.Parity.Odd
            SerialPort1.StopBits = IO.Ports.StopBits.One
            SerialPort1.DataBits = 8
            SerialPort1.Handshake = IO.Ports.Handshake.None
            ' Connect becomes available only once a port has been configured here.
            cmdCONNECT.Enabled = True

            blnConnected = False
        Catch ex As Exception

            ' Beep (like Access)
            Beep()

        End Try

    End Sub
    ''' <summary>
    ''' Opens the port that portsCB set up and enables the configuration frames. A port that will
    ''' not open leaves the form disconnected and says so in lblEPu.
    ''' </summary>
    Private Sub cmdCONNECT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCONNECT.Click
        On Error GoTo ERROR1
        SerialPort1.Open()
        ' Disabled after a successful Open so that the open port cannot be opened a second time.
        cmdCONNECT.Enabled = False
        blnConnected = True
        lblCD.Text = "Connected"
        lblCD.ForeColor = System.Drawing.ColorTranslator.FromOle(GREEN)
        frmCONFIG.Enabled = True
        frm1.Enabled = True
        frm2.Enabled = True
        frm3.Enabled = True
        frm4.Enabled = True
        frm5.Enabled = True
        frm6.Enabled = True
        frm7.Enabled = True
        frm8.Enabled = True
        Exit Sub
' Reached when Open fails, and also by any later failure in the steps above.
ERROR1:
        Beep()
        blnConnected = False
        lblCD.Text = "Disconnected"
        lblCD.ForeColor = System.Drawing.ColorTranslator.FromOle(RED)
        lblEPu.Text = "ERROR, CAN NOT OPEN " & SerialPort1.PortName
    End Sub
    Private Sub c1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1.CheckedChanged
        ' Setting SelectedIndex raises each combo's SelectedIndexChanged. The checked branch needs
        ' cbOP1 to hold at least 21 items and the other two at least 20, or the assignment throws.
        If c1.CheckState = CheckState.Checked Then
            frm1.Text = "Switch, DC 1 is SEQUENCE"
            frm1.ForeColor = Color.DarkViolet
            cbOP1.ForeColor = Color.DarkViolet
            cbOH1.ForeColor = Color.DarkViolet
            cbOR1.ForeColor = Color.DarkViolet
            cbOP1.SelectedIndex = 20
            cbOH1.SelectedIndex = 19
            cbOR1.SelectedIndex = 19
        Else
            frm1.Text = "Switch, DC #1"
            frm1.ForeColor = Color.Black
            cbOP1.ForeColor = Color.Black
            cbOH1.ForeColor = Color.Black
            cbOR1.ForeColor = Color.Black
            cbOP1.SelectedIndex = 0
            cbOH1.SelectedIndex = 0
            cbOR1.SelectedIndex = 0
        End If
    End Sub
    Private Sub cmdSGA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSGA.Click

        On Error GoTo ERROR1

        ' An address that is not six characters gets a "0" appended and the send stops. A
        ' five-character entry therefore passes on the next click, but a seven-character entry
        ' only grows and never passes.
        If Len(txtADDR.Text) <> 6 Then
            txtADDR.Text = txtADDR.Text & "0"

            Beep()
            lblEPu.Text = "ERROR, INVALID GROUP ADDRESS, 0 ADDED"
            Cursor = Cursors.Default

            Exit Sub
        End If

        ' Unless csw is checked, the user must confirm, because the change reaches every keypad.
        If csw.Checked = False Then
            Dim z As Short
            Beep()
            z = MsgBox("*** WARNING ***, THIS WILL CHANGE ADDRESS OF ALL KEYPADS ON THE NETWORK, CANCEL TO QUIT", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ADDRESS CHNAGE!!")
            If z = vbCancel Then
                Exit Sub
            End If
        End If

        ' Clears stale input before the firmware query. The second discard after the two waits
        ' (about 250 ticks) drops the firmware reply, so Set_Group_Address starts with an empty
        ' input buffer.
        SerialPort1.DiscardInBuffer()
        Get_FirmWare()

        Wait()
        Wait()
        SerialPort1.DiscardInBuffer()

        Set_Group_Address()
        lblEPu.Text = ""
        Exit Sub
ERROR1:
        Beep()
        ' Any error in the sequence replaces the address box text with "ERROR".
        txtADDR.Text = "ERROR"
    End Sub
    Sub data()

        ' For dat in 0 to 65535 this flips all 16 bits. For example, 4660 (hex 1234) becomes 60875
        ' (hex EDCB), and intIPa receives 14, 13, 12 and 11.
        dat = 65535 - dat

        ' cs is shared with checkSum, whose byte split depends on Len(cs).
        cs = Hex(dat)

        ' Results of one to three digits are padded to four, so each intIPa entry gets a digit.
        Do While Len(cs) < 4
            cs = "0" & cs
        Loop

        intCount = 1
        ' The local named data shadows the method name inside this method.
        Dim data As String
        Do While intCount <= 4
            data = Mid(cs, intCount, 1)
            If data = "F" Then
                intIPa(intCount) = 15
            ElseIf data = "E" Then
                intIPa(intCount) = 14
            ElseIf data = "D" Then
                intIPa(intCount) = 13
            ElseIf data = "C" Then
                intIPa(intCount) = 12
            ElseIf data = "B" Then
                intIPa(intCount) = 11
            ElseIf data = "A" Then
                intIPa(intCount) = 10
            ElseIf data = "9" Then
                intIPa(intCount) = 9
            ElseIf data = "8" Then
                intIPa(intCount) = 8
            ElseIf data = "7" Then
                intIPa(intCount) = 7
            ElseIf data = "6" Then
                intIPa(intCount) = 6
            ElseIf data = "5" Then
                intIPa(intCount) = 5
            ElseIf data = "4" Then
                intIPa(intCount) = 4
            ElseIf data = "3" Then
                intIPa(intCount) = 3
            ElseIf data = "2" Then
                intIPa(intCount) = 2
            ElseIf data = "1" Then
                intIPa(intCount) = 1
            ElseIf data = "0" Then
                intIPa(intCount) = 0
            Else
            End If

            intCount = intCount + 1
        Loop
    End Sub
    Sub convert()

        For i = 1 To 6

            ' Mid returns an empty string past the end of strInput, so a short input leaves its
            ' later entries holding "", not a digit value.
            aa(i) = Mid(strInput, i, 1)

            ' Each entry holding an uppercase hex character is replaced by that character's value
            ' from 0 to 15. Any other character, lowercase included, is kept as it is.
            Select Case aa(i)

                Case "0"
                    Me.aa(i) = 0
                Case "1"
                    Me.aa(i) = 1
                Case "2"
                    Me.aa(i) = 2
                Case "3"
                    Me.aa(i) = 3
                Case "4"
                    Me.aa(i) = 4
                Case "5"
                    Me.aa(i) = 5
                Case "6"
                    Me.aa(i) = 6
                Case "7"
                    Me.aa(i) = 7
                Case "8"
                    Me.aa(i) = 8
                Case "9"
                    Me.aa(i) = 9
                Case "A"
                    Me.aa(i) = 10
                Case "B"
                    Me.aa(i) = 11
                Case "C"
                    Me.aa(i) = 12
                Case "D"
                    Me.aa(i) = 13
                Case "E"
                    Me.aa(i) = 14
                Case "F"
                    Me.aa(i) = 15
            End Select
        Next
    End Sub

End Class
