' Turns the choices in the press, hold and release lists for button 1, and the press list for
' button 2, into byte codes held in shared form fields. After each choice the handler shows the
' input boxes that choice needs and sets the lock and ip flags. It then passes that button's three
' codes to PV and hides the lock box when pri is "no". cmdGET reads the keypad type and firmware
' over SerialPort1, then builds an 11-byte address frame with a checksum, writes it and starts
' tmrSW_ADDR. cmdCLR resets the keypad kind and the address switch, and two radio handlers show
' t5.
Partial Friend Class frmHome

    Private Sub cbOP1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOP1.SelectedIndexChanged

        strc = cbOP1.Text
        ' Each choice first hides t1, sets it back to "1", clears ip1 and re-enables rb1, rb3, rb4
        ' and c1, so nothing set by an earlier Group or IP choice lingers; the Select then turns
        ' on only what the new choice needs.
        t1.Visible = False
        t1.Text = "1"
        ' lock is shared by all three button 1 handlers. The hold and release handlers clear it
        ' only while the press choice is not a lock.
        lock = "no"
        ip1 = "no"
        rb1.Enabled = True
        rb3.Enabled = True
        rb4.Enabled = True
        c1.Enabled = True
        ' Matching is on the exact item text. "Command #1", or any text not listed, leaves b1cop
        ' at its previous value.
        Select Case strc
            Case Is = "On Press"
                b1cop = &HFF
            Case Is = "Up"
                b1cop = &HFE
            Case Is = "Down"
                b1cop = &HFD
            Case Is = "Stop"
                b1cop = &HFC
            Case Is = "Next IP Up"
                b1cop = &HFA
            Case Is = "Next IP Down"
                b1cop = &HF9
            Case Is = "Go to IP #"
                b1cop = &HFB
                t1.Visible = True
                ip1 = "yes"
            Case Is = "Go to %"
                b1cop = &HEF
                t1.Visible = True
            Case Is = "Jog Up X 10 ms"
                b1cop = &HF5
                t1.Visible = True
            Case Is = "Jog Down X 10 ms"
                b1cop = &HF4
                t1.Visible = True
            Case Is = "Lock @ Up"
                b1cop = &HDE
                lock = "yes"
                t4.Visible = True
            Case Is = "Lock @ Down"
                b1cop = &HDD
                lock = "yes"
                t4.Visible = True
            Case Is = "Lock @ Current"
                b1cop = &HDF
                lock = "yes"
                t4.Visible = True
            Case Is = "Lock @ IP #"
                b1cop = &HDC
                lock = "yes"
                t1.Visible = True
                t4.Visible = True
                ip1 = "yes"
            Case Is = "Unlock"
                b1cop = &HDB
                lock = "yes"
                t4.Visible = True
            Case Is = "Go to Pulse #"
                b1cop = &HF7
                t1.Visible = True
            Case Is = "Jog Up Pulse"
                b1cop = &HF3
                t1.Visible = True
            Case Is = "Jog Down Pulse"
                b1cop = &HF2
                t1.Visible = True
            Case Is = "Set IP #"
                b1cop = &HDA
                t1.Visible = True
                ip1 = "yes"
            ' Group disables rb1, rb3, rb4 and c1 and checks rb2, which makes rb2_CheckedChanged
            ' show t5. A later choice re-enables the controls through the resets above, but rb2
            ' stays checked.
            Case Is = "Group"
                b1cop = &HEE
                rb1.Enabled = False
                rb2.Checked = True
                rb3.Enabled = False
                rb4.Enabled = False
                c1.Enabled = False
            Case Is = "Command #1"
                c1.Checked = True
        End Select

        ' PV always gets all three button 1 codes, so a change to any one list passes the full
        ' press, hold and release set.
        Call PV(b1cop, b1coh, b1cor)
        ' Only this press handler also puts t4.Text back to "0"; the hold and release handlers
        ' just hide t4.
        If pri = "no" Then
            t4.Visible = False
            t4.Text = "0"
        End If

    End Sub

    Private Sub cbOH1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOH1.SelectedIndexChanged

        ' The hold code b1coh uses the same mapping as the press list, with t2 and ip2 in place of
        ' t1 and ip1; there is no Group case, and the first item "On Hold" maps to &HFF.
        strc = cbOH1.Text
        t2.Visible = False
        t2.Text = "1"
        ip2 = "no"
        ' Example: with the press choice at "Lock @ IP #" (&HDC) the test is false and lock stays
        ' "yes" even when the hold choice is no lock; with the press choice at "Up" (&HFE) lock
        ' becomes "no".
        If b1cop < &HDB Or b1cop > &HDF Then lock = "no"
        Select Case strc
            Case Is = "On Hold"
                b1coh = &HFF
            Case Is = "Up"
                b1coh = &HFE
            Case Is = "Down"
                b1coh = &HFD
            Case Is = "Stop"
                b1coh = &HFC
            Case Is = "Next IP Up"
                b1coh = &HFA
            Case Is = "Next IP Down"
                b1coh = &HF9
            Case Is = "Go to IP #"
                b1coh = &HFB
                t2.Visible = True
                ip2 = "yes"
            Case Is = "Go to %"
                b1coh = &HEF
                t2.Visible = True
            Case Is = "Jog Up X 10 ms"
                b1coh = &HF5
                t2.Visible = True
            Case Is = "Jog Down X 10 ms"
                b1coh = &HF4
                t2.Visible = True
            Case Is = "Lock @ Up"
                b1coh = &HDE
                lock = "yes"
                t4.Visible = True
            Case Is = "Lock @ Down"
                b1coh = &HDD
                lock = "yes"
                t4.Visible = True
            Case Is = "Lock @ Current"
                b1coh = &HDF
                lock = "yes"
                t4.Visible = True
            Case Is = "Lock @ IP #"
                b1coh = &HDC
                lock = "yes"
                t2.Visible = True
                t4.Visible = True
                ip2 = "yes"
            Case Is = "Unlock"
                b1coh = &HDB
                lock = "yes"
                t4.Visible = True
            Case Is = "Go to Pulse #"
                b1coh = &HF7
                t2.Visible = True
            Case Is = "Jog Up Pulse"
                b1coh = &HF3
                t2.Visible = True
            Case Is = "Jog Down Pulse"
                b1coh = &HF2
                t2.Visible = True
            Case Is = "Set IP #"
                b1coh = &HDA
                t2.Visible = True
                ip2 = "yes"
            Case Is = "Command #2"
                c1.Checked = True
        End Select
        Call PV(b1cop, b1coh, b1cor)
        If pri = "no" Then
            t4.Visible = False
        End If

    End Sub

    Private Sub cbOR1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOR1.SelectedIndexChanged

        ' The release code b1cor mirrors the hold handler, using t3 and ip3.
        strc = cbOR1.Text
        t3.Visible = False
        t3.Text = "1"
        ip3 = "no"
        If b1cop < &HDB Or b1cop > &HDF Then lock = "no"
        Select Case strc
            Case Is = "On Release"
                b1cor = &HFF
            Case Is = "Up"
                b1cor = &HFE
            Case Is = "Down"
                b1cor = &HFD
            Case Is = "Stop"
                b1cor = &HFC
            Case Is = "Next IP Up"
                b1cor = &HFA
            Case Is = "Next IP Down"
                b1cor = &HF9
            Case Is = "Go to IP #"
                b1cor = &HFB
                t3.Visible = True
                ip3 = "yes"
            Case Is = "Go to %"
                b1cor = &HEF
                t3.Visible = True
            Case Is = "Jog Up X 10 ms"
                b1cor = &HF5
                t3.Visible = True
            Case Is = "Jog Down X 10 ms"
                b1cor = &HF4
                t3.Visible = True
            Case Is = "Lock @ Up"
                b1cor = &HDE
                lock = "yes"
                t4.Visible = True
            Case Is = "Lock @ Down"
                b1cor = &HDD
                lock = "yes"
                t4.Visible = True
            Case Is = "Lock @ Current"
                b1cor = &HDF
                lock = "yes"
                t4.Visible = True
            Case Is = "Lock @ IP #"
                b1cor = &HDC
                lock = "yes"
                t3.Visible = True
                t4.Visible = True
                ip3 = "yes"
            Case Is = "Unlock"
                b1cor = &HDB
                lock = "yes"
                t4.Visible = True
            Case Is = "Go to Pulse #"
                b1cor = &HF7
                t3.Visible = True
            Case Is = "Jog Up Pulse"
                b1cor = &HF3
                t3.Visible = True
            Case Is = "Jog Down Pulse"
                b1cor = &HF2
                t3.Visible = True
            Case Is = "Set IP #"
                b1cor = &HDA
                t3.Visible = True
                ip3 = "yes"
            Case Is = "Command #3"
                c1.Checked = True
        End Select

        ' The three codes pass in the same press, hold, release order as in the other two
        ' handlers.
        Call PV(b1cop, b1coh, b1cor)
        If pri = "no" Then
            t4.Visible = False
        End If

    End Sub

    Private Sub rb4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb4.CheckedChanged

        ' rb2 shows and hides the same t5, so its visibility follows whichever of the two handlers
        ' ran last.
        If rb4.Checked = True Then
            t5.Visible = True
        Else
            t5.Visible = False
        End If

    End Sub

    Private Sub rb2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb2.CheckedChanged

        ' rb2 is also checked by the Group choice in the button 1 and button 2 press handlers.
        If rb2.Checked = True Then
            t5.Visible = True
        Else
            t5.Visible = False
        End If

    End Sub

    Private Sub cmdGET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGET.Click

        ' Within this method the cursor goes back to Default only in ErrHandler; on success it
        ' stays as WaitCursor.
        Me.Cursor = Cursors.WaitCursor
        lblEPu.Text = ""
        whoops = "Y"
        lblFM.Text = ""
        lblCD.Text = ""
        lblEPu.Text = ""
        ' Any run-time error from here on, such as a read timeout, an index outside rcvBuf or a
        ' CByte value outside 0–255, jumps to ErrHandler. The frame is then never sent, the
        ' timer is not started and the form says KEYPAD NOT FOUND.
        On Error GoTo ErrHandler

        ' Each read gives up after 500 ms. The buffer is emptied before each request, so bytes
        ' still waiting from an earlier exchange are dropped.
        SerialPort1.ReadTimeout = 500
        SerialPort1.DiscardInBuffer()

        Wait()
        Wait()
        Wait()


        ' Entry 9 is set to &HFF before the keypad-type read.
        rcvBuf(9) = &HFF
        Get_Keypad_Type()
        SerialPort1.DiscardInBuffer()


        Wait()
        Wait()
        Wait()

        ' Both entries are then zeroed, so the firmware read does not start with the keypad-type
        ' values still in them.
        rcvBuf(9) = &H0
        rcvBuf(10) = &H0



        If csw.Checked = True Then

            Get_FirmWare()
            SerialPort1.DiscardInBuffer()
            Wait()
            Wait()
            Wait()

            ' The address text is uppercased before convert() reads it from strInput.
            txtADDR.Text = UCase(txtADDR.Text)
            strInput = txtADDR.Text

            Call convert()

            ' Each pair of aa entries becomes one byte as high * 16 + low: aa(1) = 1 and aa(2) =
            ' 10 give dah = 26. Values that push a result past 255 make CByte below raise an
            ' error, which lands in ErrHandler.
            ipHb = CDbl(aa(1)) * 16
            ipHb = CDbl(ipHb) + CDbl(aa(2))
            dah = ipHb
            IpMb = CDbl(aa(3)) * 16
            IpMb = CDbl(IpMb) + CDbl(aa(4))
            dam = IpMb
            ipLb = CDbl(aa(5)) * 16
            ipLb = CDbl(ipLb) + CDbl(aa(6))
            dal = ipLb

        Else

            Get_FirmWare()
            SerialPort1.DiscardInBuffer()
            Wait()
            Wait()
            Wait()


            ' Without csw the three address bytes are 0, or 255 each when KP is "L".
            dah = 0
            dam = 0
            dal = 0

            If KP = "L" Then
                dah = 255
                dam = 255
                dal = 255
            End If
        End If
        SerialPort1.DiscardInBuffer()
        ' 1144 is the sum of the six fixed bytes of the &H7F frame (127+244+9+254+255+255). 1406
        ' is the same sum for the &H8F frame (143+244+255+254+255+255). So cs is the hex text of
        ' the sum of the first nine frame bytes: address 0,0,0 gives "478", and KP "L" with
        ' 255,255,255 gives Hex(2171) = "87B".
        cs = Hex(1144 + dah + dam + dal)

        If KP = "L" Then
            cs = Hex(1406 + dah + dam + dal)
        End If

        ' Each hex digit of cs goes into b(1), b(2) and so on in order; checkSum then supplies
        ' c(1) and c(2), the last two frame bytes.
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next intCount
        Call checkSum()

        ' The frame is six fixed bytes, then three address bytes, then two checksum bytes, 11 in
        ' all, which matches the count passed to Write.
        Dim sendByte() As Byte = New Byte() {&H7F, &HF4, &H9, &HFE, _
                                             &HFF, &HFF, CByte(dah), CByte(dam), CByte(dal), CByte(c(1)), CByte(c(2))}
        If KP = "L" Then
            ' For KP "L" the whole frame is rebuilt with &H8F first and &HFF third, the same bytes
            ' whose sum gives the 1406 base above.
            sendByte = New Byte() {&H8F, &HF4, &HFF, &HFE, _
                                   &HFF, &HFF, CByte(dah), CByte(dam), CByte(dal), CByte(c(1)), CByte(c(2))}
        End If

        SerialPort1.Write(sendByte, 0, 11)

        ' The timer starts only after the write succeeds; no reply is read in this method.
        tmrSW_ADDR.Enabled = True

        Exit Sub

' Every run-time error after On Error lands here, including a failed keypad or firmware read.
ErrHandler:
        Beep()
        Me.Cursor = Cursors.Default
        lblFM.Text = ""
        txtFM.Text = ""
        lblEPu.Text = "KEYPAD NOT FOUND"

    End Sub
    Private Sub cmdCLR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLR.Click

        L1.Text = "Motor All Address"
        ' Until KP is "L" again, cmdGET builds the &H7F frame with base 1144.
        KP = "P"
        ' With csw cleared, cmdGET sends address bytes of 0 rather than parsing txtADDR.
        csw.Checked = False
        Call Clear_Data()

    End Sub

    Private Sub cbOP2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOP2.SelectedIndexChanged

        strc = cbOP2.Text
        ' This handler mirrors the button 1 press handler with b2cop, lock2, ip4, t6, t9, rb5 to
        ' rb8 and c2, but it leaves t6.Text and t9.Text as they are.
        t6.Visible = False
        lock2 = "no"
        ip4 = "no"
        rb5.Enabled = True
        rb7.Enabled = True
        rb8.Enabled = True
        c2.Enabled = True
        Select Case strc
            Case Is = "On Press"
                b2cop = &HFF
            Case Is = "Up"
                b2cop = &HFE
            Case Is = "Down"
                b2cop = &HFD
            Case Is = "Stop"
                b2cop = &HFC
            Case Is = "Next IP Up"
                b2cop = &HFA
            Case Is = "Next IP Down"
                b2cop = &HF9
            Case Is = "Go to IP #"
                b2cop = &HFB
                t6.Visible = True
                ip4 = "yes"
            Case Is = "Go to %"
                b2cop = &HEF
                t6.Visible = True
            Case Is = "Jog Up X 10 ms"
                b2cop = &HF5
                t6.Visible = True
            Case Is = "Jog Down X 10 ms"
                b2cop = &HF4
                t6.Visible = True
            Case Is = "Lock @ Up"
                b2cop = &HDE
                lock2 = "yes"
                t9.Visible = True
            Case Is = "Lock @ Down"
                b2cop = &HDD
                lock2 = "yes"
                t9.Visible = True
            Case Is = "Lock @ Current"
                b2cop = &HDF
                lock2 = "yes"
                t9.Visible = True
            Case Is = "Lock @ IP #"
                b2cop = &HDC
                lock2 = "yes"
                t6.Visible = True
                t9.Visible = True
                ip4 = "yes"
            Case Is = "Unlock"
                b2cop = &HDB
                lock2 = "yes"
                t9.Visible = True
            Case Is = "Go to Pulse #"
                b2cop = &HF7
                t6.Visible = True
            Case Is = "Jog Up Pulse"
                b2cop = &HF3
                t6.Visible = True
            Case Is = "Jog Down Pulse"
                b2cop = &HF2
                t6.Visible = True
            Case Is = "Set IP #"
                b2cop = &HDA
                t6.Visible = True
                ip4 = "yes"
            ' As with button 1, "Command #1" only checks c2 and leaves b2cop at its previous
            ' value.
            Case Is = "Command #1"
                c2.Checked = True
            ' Group disables rb5, rb7, rb8 and c2 and checks rb6; the resets at the top of the
            ' next choice re-enable them.
            Case Is = "Group"
                b2cop = &HEE
                rb5.Enabled = False
                rb6.Checked = True
                rb7.Enabled = False
                rb8.Enabled = False
                c2.Enabled = False
        End Select
        ' The button 2 codes go to the same PV in press, hold, release order, and the pri test
        ' after it hides t9 the same way t4 is hidden for button 1.
        Call PV(b2cop, b2coh, b2cor)
        If pri = "no" Then
            t9.Visible = False
        End If

    End Sub

End Class
