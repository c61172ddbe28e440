' Lets the user configure the press and hold actions of switches 2 to 4 and decodes bytes from
' serial replies. Each combo handler maps the chosen text to a command byte, updates the lock and
' IP flags, shows or hides the linked text boxes, and then passes the switch's three bytes to PV.
' The sequence check boxes move all three combos of a switch to fixed indexes, which fires those
' combo handlers again. Get_Data sends a 12-byte checksummed frame on SerialPort1 and reads a
' 33-byte reply into rcvBuf. The A routines then test reply byte 13 against one code each, and
' some of them format bytes 14 to 16 as six hex digits.
Partial Class frmHome

    Private Sub cbOH2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOH2.SelectedIndexChanged

        strc = cbOH2.Text
        t7.Visible = False
        t7.Text = "2"
        ' ip5 is reset before the Select, so "yes" means only the current selection asked for it.
        ' lock2 is kept while the press action is a lock, since a button's locks start there.
        ip5 = "no"
        ' The kept range &HDB to &HDF holds the five lock press bytes: Unlock, Lock @ IP #, Lock @
        ' Down, Lock @ Up and Lock @ Current.
        If b2cop < &HDB Or b2cop > &HDF Then lock2 = "no"
        ' Text that matches no case leaves b2coh at its previous value. "Command #2" also leaves
        ' b2coh unchanged and only checks c2, whose handler sets cbOH2 to index 19 and so runs
        ' this handler again.
        Select Case strc
            Case "On Hold"
                b2coh = &HFF
            Case "Up"
                b2coh = &HFE
            Case "Down"
                b2coh = &HFD
            Case "Stop"
                b2coh = &HFC
            Case "Next IP Up"
                b2coh = &HFA
            Case "Next IP Down"
                b2coh = &HF9
            Case "Go to IP #"
                b2coh = &HFB
                t7.Visible = True
                ip5 = "yes"
            Case "Go to %"
                b2coh = &HEF
                t7.Visible = True
            Case "Jog Up X 10 ms"
                b2coh = &HF5
                t7.Visible = True
            Case "Jog Down X 10 ms"
                b2coh = &HF4
                t7.Visible = True
            Case "Lock @ Up"
                b2coh = &HDE
                lock2 = "yes"
                t9.Visible = True
            Case "Lock @ Down"
                b2coh = &HDD
                lock2 = "yes"
                t9.Visible = True
            Case "Lock @ Current"
                b2coh = &HDF
                lock2 = "yes"
                t9.Visible = True
            Case "Lock @ IP #"
                b2coh = &HDC
                lock2 = "yes"
                t7.Visible = True
                t9.Visible = True
                ip5 = "yes"
            Case "Unlock"
                b2coh = &HDB
                lock2 = "yes"
                t9.Visible = True
            Case "Go to Pulse #"
                b2coh = &HF7
                t7.Visible = True
            Case "Jog Up Pulse"
                b2coh = &HF3
                t7.Visible = True
            Case "Jog Down Pulse"
                b2coh = &HF2
                t7.Visible = True
            Case "Set IP #"
                b2coh = &HDA
                t7.Visible = True
                ip5 = "yes"
            Case "Command #2"
                c2.Checked = True
        End Select
        ' PV receives the switch's three bytes in a fixed order, with this combo's byte second, so
        ' the other two keep whatever their own handlers last stored.
        Call PV(b2cop, b2coh, b2cor)

        ' The lock cases show t9, but it is hidden again when pri is "no", so pri controls whether
        ' t9 can stay visible.
        If pri = "no" Then
            t9.Visible = False
        End If

    End Sub


    Private Sub cbOH3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOH3.SelectedIndexChanged
        strc = cbOH3.Text
        t12.Visible = False
        t12.Text = "3"
        ' Same rule as for switch 2: lock3 survives only while b3cop is a lock byte from &HDB to
        ' &HDF.
        If b3cop < &HDB Or b3cop > &HDF Then lock3 = "no"
        ip8 = "no"
        Select Case strc
            Case "On Hold"
                b3coh = &HFF
            Case "Up"
                b3coh = &HFE
            Case "Down"
                b3coh = &HFD
            Case "Stop"
                b3coh = &HFC
            Case "Next IP Up"
                b3coh = &HFA
            Case "Next IP Down"
                b3coh = &HF9
            Case "Go to IP #"
                b3coh = &HFB
                t12.Visible = True
                ip8 = "yes"
            Case "Go to %"
                b3coh = &HEF
                t12.Visible = True
            Case "Jog Up X 10 ms"
                b3coh = &HF5
                t12.Visible = True
            Case "Jog Down X 10 ms"
                b3coh = &HF4
                t12.Visible = True
            Case "Lock @ Up"
                b3coh = &HDE
                lock3 = "yes"
                t14.Visible = True
            Case "Lock @ Down"
                b3coh = &HDD
                lock3 = "yes"
                t14.Visible = True
            Case "Lock @ Current"
                b3coh = &HDF
                lock3 = "yes"
                t14.Visible = True
            Case "Lock @ IP #"
                b3coh = &HDC
                lock3 = "yes"
                t12.Visible = True
                t14.Visible = True
                ip8 = "yes"
            Case "Unlock"
                b3coh = &HDB
                lock3 = "yes"
                t14.Visible = True
            Case "Go to Pulse #"
                b3coh = &HF7
                t12.Visible = True
            Case "Jog Up Pulse"
                b3coh = &HF3
                t12.Visible = True
            Case "Jog Down Pulse"
                b3coh = &HF2
                t12.Visible = True
            Case "Set IP #"
                b3coh = &HDA
                t12.Visible = True
                ip8 = "yes"
            ' Checking c3 runs its handler, which moves cbOH3 to index 19 and re-enters this
            ' handler. b3coh keeps its earlier value.
            Case "Command #2"
                c3.Checked = True

        End Select
        ' As with switch 2, b3coh is sent as PV's second argument, between the press and release
        ' bytes.
        Call PV(b3cop, b3coh, b3cor)

        If pri = "no" Then
            t14.Visible = False
        End If

    End Sub

    Private Sub c2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c2.CheckedChanged
        ' Checking the box puts the press combo at index 20 and the hold and release combos at
        ' index 19. Unchecking returns all three to index 0. Each change of index runs that
        ' combo's SelectedIndexChanged handler, so the command bytes are recomputed.
        If c2.CheckState = CheckState.Checked Then
            frm2.Text = "Switch, DC 2 is SEQUENCE"
            frm2.ForeColor = Color.DarkViolet
            cbOP2.ForeColor = Color.DarkViolet
            cbOH2.ForeColor = Color.DarkViolet
            cbOR2.ForeColor = Color.DarkViolet
            cbOP2.SelectedIndex = 20
            cbOH2.SelectedIndex = 19
            cbOR2.SelectedIndex = 19
        Else
            frm2.Text = "Switch, DC #2"
            frm2.ForeColor = Color.Black
            cbOP2.ForeColor = Color.Black
            cbOH2.ForeColor = Color.Black
            cbOR2.ForeColor = Color.Black
            cbOP2.SelectedIndex = 0
            cbOH2.SelectedIndex = 0
            cbOR2.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' rb6 and rb8 both control t10, so its visibility depends on whichever of these handlers ran
    ''' last.
    ''' </summary>
    Private Sub rb6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb6.CheckedChanged
        If rb6.Checked Then

            t10.Visible = True
        Else
            t10.Visible = False
        End If

    End Sub

    Private Sub rb8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb8.CheckedChanged
        If rb8.Checked Then
            t10.Visible = True
        Else
            t10.Visible = False
        End If

    End Sub


    Private Sub Get_Data(ByVal sw As Short)

        ' Any runtime error in this routine jumps to out, which beeps and sets whoops to "N". The
        ' normal path never sets whoops.
        On Error GoTo out


        ' The checksum input is a base value plus the three address bytes minus sw, written in
        ' hex. For example, with dah, dam and dal all 0 and sw 0, the value is &H572, giving
        ' "572". KP = "L" uses the base &H678 instead.
        cs = Hex(&H572 + dah + dam + dal - sw)
        If KP = "L" Then
            cs = Hex(&H678 + dah + dam + dal - sw)
        End If

        ' Each hex digit goes into b, starting at b(1). checkSum runs only after b is filled, and
        ' the c(1) and c(2) it leaves become the last two bytes of the frame.
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next intCount

        Call checkSum()

        ' The two frame forms differ only in the first and third bytes. Bytes 7 to 9 carry the
        ' address and byte 10 carries 253 - sw. If sw is above 253, that value is negative, cannot
        ' be stored in a Byte, and control goes to out.
        Dim sendByteAry() As Byte = {&H7D, &HF3, &H9, &HFE, &HFF, &HFF, dah, dam, dal, 253 - sw, c(1), c(2)}
        If KP = "L" Then
            sendByteAry = {&H8D, &HF3, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, 253 - sw, c(1), c(2)}
        End If
        Call SerialPort1.Write(sendByteAry, 0, 12)

        ' Three calls to Wait run before the reply is read. ReadReply is then asked for a 33-byte
        ' reply.
        Wait()
        Wait()
        Wait()
        Call ReadReply(33)
        ' Bytes 14 to 16 are overwritten in place with (tract - value) * mult. Any later read of
        ' those positions, such as by A254, A190 or PP_Addr, sees the transformed values.
        rcvBuf(14) = ((tract - rcvBuf(14)) * mult)
        rcvBuf(15) = ((tract - rcvBuf(15)) * mult)
        rcvBuf(16) = ((tract - rcvBuf(16)) * mult)
        ' Exit Sub keeps the success path from falling through into the error handler.
        Exit Sub

out:
        Beep()
        whoops = "N"

    End Sub


    ''' <summary>
    ''' Reply byte 13 is copied to input(1), and answer becomes "yes" only when it equals exactly
    ''' 255. Every other value leaves "no".
    ''' </summary>
    Private Sub A255()
        input(1) = rcvBuf(13)
        answer = "no"
        If input(1) = 255 Then
            answer = "yes"
        End If
    End Sub


    ''' <summary>
    ''' A254 works like A255 but matches 254, and on a match it also writes the six-digit value into
    ''' txtPP.
    ''' </summary>
    Private Sub A254()
        input(1) = rcvBuf(13)
        answer = "no"
        If input(1) = 254 Then
            answer = "yes"

            ' Each byte is shown as &HFF minus its value, padded to two hex digits. For example,
            ' rcvBuf(16) = &HF0 gives &H0F, which Hex writes as "F", so the text becomes "0F".
            ' Bytes are joined in the order 16, 15, 14, so byte 16 leads.
            If Len(Hex(&HFF - rcvBuf(16))) = 1 Then
                txtPP.Text = "0" & Hex(&HFF - rcvBuf(16))
            Else
                txtPP.Text = Hex(&HFF - rcvBuf(16))
            End If
            If Len(Hex(&HFF - rcvBuf(15))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(&HFF - rcvBuf(15))
            Else
                txtPP.Text = txtPP.Text & Hex(&HFF - rcvBuf(15))
            End If
            If Len(Hex(&HFF - rcvBuf(14))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(&HFF - rcvBuf(14))
            Else
                txtPP.Text = txtPP.Text & Hex(&HFF - rcvBuf(14))
            End If
        End If

    End Sub
    ''' <summary>
    ''' A253 matches 253. Like A127, A191, A63 and A189, it sets only input(1) and answer.
    ''' </summary>
    Private Sub A253()
        input(1) = rcvBuf(13)
        answer = "no"
        If input(1) = 253 Then
            answer = "yes"

        End If

    End Sub

    Private Sub A127()
        input(1) = rcvBuf(13)
        answer = "no"
        If input(1) = 127 Then
            answer = "yes"

        End If
    End Sub

    Private Sub A191()
        input(1) = rcvBuf(13)
        answer = "no"
        If input(1) = 191 Then
            answer = "yes"

        End If
    End Sub

    Private Sub A63()
        input(1) = rcvBuf(13)
        answer = "no"
        If input(1) = 63 Then
            answer = "yes"

        End If
    End Sub

    ''' <summary>
    ''' A190 matches 190 and, on a match, builds txtPP exactly as A254 does.
    ''' </summary>
    Private Sub A190()
        input(1) = rcvBuf(13)
        answer = "no"
        If input(1) = 190 Then
            answer = "yes"
            If Len(Hex(&HFF - rcvBuf(16))) = 1 Then
                txtPP.Text = "0" & Hex(&HFF - rcvBuf(16))
            Else
                txtPP.Text = Hex(&HFF - rcvBuf(16))
            End If
            If Len(Hex(&HFF - rcvBuf(15))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(&HFF - rcvBuf(15))
            Else
                txtPP.Text = txtPP.Text & Hex(&HFF - rcvBuf(15))
            End If
            If Len(Hex(&HFF - rcvBuf(14))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(&HFF - rcvBuf(14))
            Else
                txtPP.Text = txtPP.Text & Hex(&HFF - rcvBuf(14))
            End If
        End If
    End Sub
    Private Sub A189()
        input(1) = rcvBuf(13)
        answer = "no"
        If input(1) = 189 Then
            answer = "yes"

        End If
    End Sub

    ''' <summary>
    ''' PP_Addr builds the same six-digit string as A254 and A190, but stores it in ppa and does not
    ''' check byte 13 or change answer.
    ''' </summary>
    Private Sub PP_Addr()

        If Len(Hex(&HFF - rcvBuf(16))) = 1 Then
            ppa = "0" & Hex(&HFF - rcvBuf(16))
        Else
            ppa = Hex(&HFF - rcvBuf(16))
        End If
        If Len(Hex(&HFF - rcvBuf(15))) = 1 Then
            ppa = ppa & "0" & Hex(&HFF - rcvBuf(15))
        Else
            ppa = ppa & Hex(&HFF - rcvBuf(15))
        End If
        If Len(Hex(&HFF - rcvBuf(14))) = 1 Then
            ppa = ppa & "0" & Hex(&HFF - rcvBuf(14))
        Else
            ppa = ppa & Hex(&HFF - rcvBuf(14))
        End If
    End Sub

    Private Sub c3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c3.CheckedChanged
        If c3.CheckState = CheckState.Checked Then
            frm3.Text = "Switch, DC 3 is SEQUENCE"
            frm3.ForeColor = Color.DarkViolet
            cbOP3.ForeColor = Color.DarkViolet
            cbOH3.ForeColor = Color.DarkViolet
            cbOR3.ForeColor = Color.DarkViolet
            cbOP3.SelectedIndex = 20
            cbOH3.SelectedIndex = 19
            cbOR3.SelectedIndex = 19
        Else
            frm3.Text = "Switch, DC #3"
            frm3.ForeColor = Color.Black
            cbOP3.ForeColor = Color.Black
            cbOH3.ForeColor = Color.Black
            cbOR3.ForeColor = Color.Black
            cbOP3.SelectedIndex = 0
            cbOH3.SelectedIndex = 0
            cbOR3.SelectedIndex = 0
        End If

    End Sub

    Private Sub cbOP3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOP3.SelectedIndexChanged

        strc = cbOP3.Text
        t11.Visible = False
        ' Unlike the hold handlers, the press handler clears lock3 every time, and only its own
        ' lock cases set it back to "yes".
        lock3 = "no"
        ip7 = "no"
        ' These controls are re-enabled on every selection, so only while "Group" is chosen do
        ' rb9, rb11, rb12 and c3 stay disabled.
        rb9.Enabled = True
        rb11.Enabled = True
        rb12.Enabled = True
        c3.Enabled = True
        Select Case strc

            Case "On Press"
                b3cop = &HFF
            Case "Up"
                b3cop = &HFE
            Case "Down"
                b3cop = &HFD
            Case "Stop"
                b3cop = &HFC
            Case "Next IP Up"
                b3cop = &HFA
            Case "Next IP Down"
                b3cop = &HF9
            Case "Go to IP #"
                b3cop = &HFB
                t11.Visible = True
                ip7 = "yes"
            Case "Go to %"
                b3cop = &HEF
                t11.Visible = True
            Case "Jog Up X 10 ms"
                b3cop = &HF5
                t11.Visible = True
            Case "Jog Down X 10 ms"
                b3cop = &HF4
                t11.Visible = True
            Case "Lock @ Up"
                b3cop = &HDE
                lock3 = "yes"
                t14.Visible = True
            Case "Lock @ Down"
                b3cop = &HDD
                lock3 = "yes"
                t14.Visible = True
            Case "Lock @ Current"
                b3cop = &HDF
                lock3 = "yes"
                t14.Visible = True
            Case "Lock @ IP #"
                b3cop = &HDC
                lock3 = "yes"
                t11.Visible = True
                t14.Visible = True
                ip7 = "yes"
            Case "Unlock"
                b3cop = &HDB
                lock3 = "yes"
                t14.Visible = True
            Case "Go to Pulse #"
                b3cop = &HF7
                t11.Visible = True
            Case "Jog Up Pulse"
                b3cop = &HF3
                t11.Visible = True
            Case "Jog Down Pulse"
                b3cop = &HF2
                t11.Visible = True
            Case "Set IP #"
                b3cop = &HDA
                t11.Visible = True
                ip7 = "yes"
            ' "Command #1" leaves b3cop unchanged and only checks c3. The c3 handler then moves
            ' all three switch 3 combos to their sequence indexes.
            Case "Command #1"
                c3.Checked = True
            ' "Group" checks rb10, whose handler shows t15. It also disables c3, so sequence mode
            ' cannot be turned on while Group is chosen.
            Case "Group"
                b3cop = &HEE
                rb9.Enabled = False
                rb10.Checked = True
                rb11.Enabled = False
                rb12.Enabled = False
                c3.Enabled = False
        End Select
        Call PV(b3cop, b3coh, b3cor)

        ' Even if a lock case has just shown t14, it is hidden again when pri is "no".
        If pri = "no" Then
            t14.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' rb12 and rb10 both control t15, so its visibility depends on whichever of these handlers ran
    ''' last.
    ''' </summary>
    Private Sub rb12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb12.CheckedChanged
        If rb12.Checked Then
            t15.Visible = True
        Else
            t15.Visible = False
        End If
    End Sub


    Private Sub rb10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb10.CheckedChanged
        If rb10.Checked Then
            t15.Visible = True
        Else
            t15.Visible = False
        End If
    End Sub

    Private Sub c4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c4.CheckedChanged
        ' Switch 4 follows the same pattern: checking moves cbOP4 to index 20 and cbOH4 and cbOR4
        ' to index 19. Unchecking returns all three to index 0 and restores the black text.
        If c4.CheckState = CheckState.Checked Then
            frm4.Text = "Switch, DC 4 is SEQUENCE"
            frm4.ForeColor = Color.DarkViolet
            cbOP4.ForeColor = Color.DarkViolet
            cbOH4.ForeColor = Color.DarkViolet
            cbOR4.ForeColor = Color.DarkViolet
            cbOP4.SelectedIndex = 20
            cbOH4.SelectedIndex = 19
            cbOR4.SelectedIndex = 19
        Else
            frm4.Text = "Switch, DC #4"
            frm4.ForeColor = Color.Black
            cbOP4.ForeColor = Color.Black
            cbOH4.ForeColor = Color.Black
            cbOR4.ForeColor = Color.Black
            cbOP4.SelectedIndex = 0
            cbOH4.SelectedIndex = 0
            cbOR4.SelectedIndex = 0
        End If

    End Sub

End Class
