' Reads the replies to a chain of serial requests and shows the decoded settings of two motors on
' the form, with each timer handler doing one step and then starting the next. tmrSW_ADDR shows a
' three-byte address and sends a request ending in selector &HFE, then starts tmrPB1. tmrPB1
' decodes motor 1's 33-byte reply, sends a request ending in &HFD, and starts tmrPB2. tmrPB2
' decodes motor 2's reply, calls Get_Data(1), and then either resets the form or starts tmrPB3.
' The handlers share the form-level rcvBuf, input, ci, cs, b and c, the address bytes dah/dam/dal,
' and KP, which picks the frame variant.
Option Explicit On

Partial Friend Class frmHome

#Region "Motor All Address"

    ''' <summary>
    ''' Each handler turns its own timer off, so one tick runs each step of the chain once. Any
    ''' runtime error jumps to exithere, which skips the display but still sends the next request
    ''' and starts tmrPB1.
    ''' </summary>
    Private Sub tmrSW_ADDR_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSW_ADDR.Tick
        On Error GoTo exithere

        ReadReply(11)
        ' Hex gives one digit below 16, so each byte is padded to two digits; bytes 3, 4, 5 of
        ' &H0A, &H1B, &H2C give "0A1B2C".
        If Len(Hex(rcvBuf(3))) = 1 Then
            txtADDR.Text = "0" & Hex(rcvBuf(3))
        Else
            txtADDR.Text = Hex(rcvBuf(3))
        End If
        If Len(Hex(rcvBuf(4))) = 1 Then
            txtADDR.Text = txtADDR.Text & "0" & Hex(rcvBuf(4))
        Else
            txtADDR.Text = txtADDR.Text & Hex(rcvBuf(4))
        End If
        If Len(Hex(rcvBuf(5))) = 1 Then
            txtADDR.Text = txtADDR.Text & "0" & Hex(rcvBuf(5))
        Else
            txtADDR.Text = txtADDR.Text & Hex(rcvBuf(5))
        End If

exithere:
        tmrSW_ADDR.Enabled = False

        ' Each constant is the sum of the fixed bytes of the frame built below:
        ' &H7D+&HF3+&H9+&HFE+&HFF+&HFF+&HFE = 1395, and the KP "L" frame sums to 1657. So cs is
        ' the hex text of the sum of frame bytes 0 to 9; with all three address bytes zero, cs is
        ' "573".
        cs = Hex(1395 + dah + dam + dal)
        If KP = "L" Then
            cs = Hex(1657 + dah + dam + dal)
        End If
        ' If dah, dam and dal are each 0–255, the sum stays between 1394 and 2422 (&H572 to
        ' &H976), so cs always has exactly three hex digits for b(1) to b(3).
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()

        ' The 12-byte frame ends with the address bytes, the selector &HFE and the two checksum
        ' bytes c(1) and c(2) that checkSum() leaves.
        Dim bufa() As Byte = _
               {&H7D, &HF3, &H9, &HFE, &HFF, &HFF, dah, dam, dal, &HFE, c(1), c(2)}

        If KP = "L" Then
            bufa = _
               {&H8D, &HF3, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, &HFE, c(1), c(2)}
        End If
        SerialPort1.Write(bufa, 0, 12)

        tmrPB1.Enabled = True
    End Sub
#End Region

#Region "Motor #1"
    Private Sub tmrPB1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPB1.Tick

        On Error GoTo exithere
        ' The whole 33-byte reply is read, however many pieces it arrives in, so rcvBuf must hold
        ' at least 33 bytes.
        ReadReply(33)

        ' Bytes 14–16 are rescaled in place before the mode decoding below reads them as 255 minus
        ' the byte.
        rcvBuf(14) = (tract - rcvBuf(14)) * mult
        rcvBuf(15) = (tract - rcvBuf(15)) * mult
        rcvBuf(16) = (tract - rcvBuf(16)) * mult

        ' CMD reads input(1) and leaves a combo index in ci, so input(1) must be set before each
        ' call and ci read right after it.
        input(1) = rcvBuf(10)
        CMD()
        cbOP1.SelectedIndex = ci
        input(1) = rcvBuf(17)
        CMD()
        cbOH1.SelectedIndex = ci
        input(1) = rcvBuf(24)
        CMD()
        cbOR1.SelectedIndex = ci

        ' The listed mode values differ only in their top two bits: clearing bit 6 (&HFF to &HBF,
        ' &H7F to &H3F, &HFE to &HBE, &HFD to &HBD) also ticks c1. Any value not listed changes no
        ' control, and c1 is never unticked here.
        input(1) = rcvBuf(13)
        If input(1) = &HFF Then
            rb1.Checked = True
        ElseIf input(1) = &HFE Then
            rb3.Checked = True
            ' The three inverted bytes are shown with byte 16 first. For example, bytes 16, 15, 14
            ' of &HFE, &HFD, &HFC give "010203".
            If Len(Hex(255 - rcvBuf(16))) = 1 Then
                txtPP.Text = "0" & Hex(255 - rcvBuf(16))
            Else
                txtPP.Text = Hex(255 - rcvBuf(16))
            End If
            If Len(Hex(255 - rcvBuf(15))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(255 - rcvBuf(15))
            Else
                txtPP.Text = txtPP.Text & Hex(255 - rcvBuf(15))
            End If
            If Len(Hex(255 - rcvBuf(14))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(255 - rcvBuf(14))
            Else
                txtPP.Text = txtPP.Text & Hex(255 - rcvBuf(14))
            End If
        ElseIf input(1) = &HFD Then
            rb4.Checked = True
            If Len(Hex(255 - rcvBuf(16))) = 1 Then
                t5.Text = "0" & Hex(255 - rcvBuf(16))
            Else
                t5.Text = Hex(255 - rcvBuf(16))
            End If
            If Len(Hex(255 - rcvBuf(15))) = 1 Then
                t5.Text = t5.Text & "0" & Hex(255 - rcvBuf(15))
            Else
                t5.Text = t5.Text & Hex(255 - rcvBuf(15))
            End If
            If Len(Hex(255 - rcvBuf(14))) = 1 Then
                t5.Text = t5.Text & "0" & Hex(255 - rcvBuf(14))
            Else
                t5.Text = t5.Text & Hex(255 - rcvBuf(14))
            End If
        ElseIf input(1) = &H7F Then
            rb2.Checked = True
        ElseIf input(1) = &HBF Then
            rb1.Checked = True
            c1.Checked = True
        ElseIf input(1) = &H3F Then
            rb2.Checked = True
            c1.Checked = True
        ElseIf input(1) = &HBE Then
            rb3.Checked = True
            c1.Checked = True
            If Len(Hex(255 - rcvBuf(16))) = 1 Then
                txtPP.Text = "0" & Hex(255 - rcvBuf(16))
            Else
                txtPP.Text = Hex(255 - rcvBuf(16))
            End If
            If Len(Hex(255 - rcvBuf(15))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(255 - rcvBuf(15))
            Else
                txtPP.Text = txtPP.Text & Hex(255 - rcvBuf(15))
            End If
            If Len(Hex(255 - rcvBuf(14))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(255 - rcvBuf(14))
            Else
                txtPP.Text = txtPP.Text & Hex(255 - rcvBuf(14))
            End If
        ElseIf input(1) = &HBD Then
            rb4.Checked = True
            c1.Checked = True
            If Len(Hex(255 - rcvBuf(16))) = 1 Then
                t5.Text = "0" & Hex(255 - rcvBuf(16))
            Else
                t5.Text = Hex(255 - rcvBuf(16))
            End If
            If Len(Hex(255 - rcvBuf(15))) = 1 Then
                t5.Text = t5.Text & "0" & Hex(255 - rcvBuf(15))
            Else
                t5.Text = t5.Text & Hex(255 - rcvBuf(15))
            End If
            If Len(Hex(255 - rcvBuf(14))) = 1 Then
                t5.Text = t5.Text & "0" & Hex(255 - rcvBuf(14))
            Else
                t5.Text = t5.Text & Hex(255 - rcvBuf(14))
            End If
        End If

        ' The value is inverted low byte 11 plus 256 times inverted byte 12. For example, &HF0 and
        ' &HFE give 15 + 256 = 271. When ip1 is "yes", ipoff replaces the high part.
        input(1) = 255 - rcvBuf(11)
        input(2) = (255 - rcvBuf(12)) * 256
        If ip1 = "yes" Then
            t1.Text = input(1) + ipoff
        Else
            t1.Text = input(1) + input(2)
        End If
        ' Code 239 replaces the value with only the inverted low byte: shown raw under RBILT3,
        ' otherwise as a rounded percentage of 255, so 128 shows as 50.
        If b1cop = 239 Then
            If RBILT3.Checked = True Then
                t1.Text = 255 - rcvBuf(11)
            Else
                t1.Text = Math.Round(((255 - rcvBuf(11)) / 255) * 100)
            End If
        End If

        input(1) = 255 - rcvBuf(18)
        input(2) = (255 - rcvBuf(19)) * 256
        If ip2 = "yes" Then
            t2.Text = input(1) + ipoff
        Else
            t2.Text = input(1) + input(2)
        End If
        If b1coh = 239 Then
            If RBILT3.Checked = True Then
                t2.Text = 255 - rcvBuf(18)
            Else
                t2.Text = Math.Round(((255 - rcvBuf(18)) / 255) * 100)
            End If
        End If

        input(1) = 255 - rcvBuf(25)
        input(2) = (255 - rcvBuf(26)) * 256
        If ip3 = "yes" Then
            t3.Text = input(1) + ipoff
        Else
            t3.Text = input(1) + input(2)
        End If
        If b1cor = 239 Then
            If RBILT3.Checked = True Then
                t3.Text = 255 - rcvBuf(25)
            Else
                t3.Text = Math.Round(((255 - rcvBuf(25)) / 255) * 100)
            End If
        End If

        ' Byte 26 is also the high byte of t3's value above.
        t4.Text = 255 - rcvBuf(26)

        ' This runs after the 239 override and applies only to code 251. The numeric text is
        ' converted and 1 is added, so "271" becomes "272".
        If RBILT3.Checked = True Then
            If b1cop = 251 Then
                t1.Text = t1.Text + 1
            End If
            If b1coh = 251 Then
                t2.Text = t2.Text + 1
            End If
            If b1cor = 251 Then
                t3.Text = t3.Text + 1
            End If
        End If

        ' On the success path the timer is already off before the shared exithere code runs. An
        ' error skips straight to exithere, so the next request is still sent.
        tmrPB1.Enabled = False
exithere:

        ' This is one less than in tmrSW_ADDR because the selector byte is &HFD rather than &HFE,
        ' which keeps cs equal to the sum of frame bytes 0 to 9.
        cs = Hex(1394 + dah + dam + dal)
        If KP = "L" Then
            cs = Hex(1656 + dah + dam + dal)
        End If
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()

        Dim bufa() As Byte = _
               {&H7D, &HF3, &H9, &HFE, &HFF, &HFF, dah, dam, dal, &HFD, c(1), c(2)}

        If KP = "L" Then
            bufa = _
               {&H8D, &HF3, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, &HFD, c(1), c(2)}
        End If
        SerialPort1.Write(bufa, 0, 12)

        tmrPB1.Enabled = False
        ' Starting tmrPB2 only after the write lets its tick read the reply to this &HFD request.
        tmrPB2.Enabled = True
    End Sub
#End Region

#Region "Motor #2"
    ''' <summary>
    ''' Decodes motor 2 from the same byte positions and with the same rules as tmrPB1, into
    ''' rb5–rb8, c2, t6–t10 and the ip4–ip6 and b2co* settings. Unlike tmrPB1, it sends no request
    ''' and ends the chain with Get_Data.
    ''' </summary>
    Private Sub tmrPB2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPB2.Tick
        On Error GoTo exithere

        ReadReply(33)

        rcvBuf(14) = (tract - rcvBuf(14)) * mult
        rcvBuf(15) = (tract - rcvBuf(15)) * mult
        rcvBuf(16) = (tract - rcvBuf(16)) * mult

        input(1) = rcvBuf(10)
        CMD()
        cbOP2.SelectedIndex = ci

        input(1) = rcvBuf(17)
        CMD()
        cbOH2.SelectedIndex = ci

        input(1) = rcvBuf(24)
        CMD()
        cbOR2.SelectedIndex = ci

        ' txtPP is also written by motor 1's handler. Because this tick runs later, a mode of &HFE
        ' or &HBE here replaces motor 1's text.
        input(1) = rcvBuf(13)
        If input(1) = &HFF Then
            rb5.Checked = True
        ElseIf input(1) = &HFE Then
            rb7.Checked = True
            If Len(Hex(255 - rcvBuf(16))) = 1 Then
                txtPP.Text = "0" & Hex(255 - rcvBuf(16))
            Else
                txtPP.Text = Hex(255 - rcvBuf(16))
            End If
            If Len(Hex(255 - rcvBuf(15))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(255 - rcvBuf(15))
            Else
                txtPP.Text = txtPP.Text & Hex(255 - rcvBuf(15))
            End If
            If Len(Hex(255 - rcvBuf(14))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(255 - rcvBuf(14))
            Else
                txtPP.Text = txtPP.Text & Hex(255 - rcvBuf(14))
            End If
        ElseIf input(1) = &HFD Then
            rb8.Checked = True
            If Len(Hex(255 - rcvBuf(16))) = 1 Then
                t10.Text = "0" & Hex(255 - rcvBuf(16))
            Else
                t10.Text = Hex(255 - rcvBuf(16))
            End If
            If Len(Hex(255 - rcvBuf(15))) = 1 Then
                t10.Text = t10.Text & "0" & Hex(255 - rcvBuf(15))
            Else
                t10.Text = t10.Text & Hex(255 - rcvBuf(15))
            End If
            If Len(Hex(255 - rcvBuf(14))) = 1 Then
                t10.Text = t10.Text & "0" & Hex(255 - rcvBuf(14))
            Else
                t10.Text = t10.Text & Hex(255 - rcvBuf(14))
            End If
        ElseIf input(1) = &H7F Then
            rb6.Checked = True
        ElseIf input(1) = &HBF Then
            rb5.Checked = True
            c2.Checked = True
        ElseIf input(1) = &H3F Then
            rb6.Checked = True
            c2.Checked = True
        ElseIf input(1) = &HBE Then
            rb7.Checked = True
            c2.Checked = True
            If Len(Hex(255 - rcvBuf(16))) = 1 Then
                txtPP.Text = "0" & Hex(255 - rcvBuf(16))
            Else
                txtPP.Text = Hex(255 - rcvBuf(16))
            End If
            If Len(Hex(255 - rcvBuf(15))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(255 - rcvBuf(15))
            Else
                txtPP.Text = txtPP.Text & Hex(255 - rcvBuf(15))
            End If
            If Len(Hex(255 - rcvBuf(14))) = 1 Then
                txtPP.Text = txtPP.Text & "0" & Hex(255 - rcvBuf(14))
            Else
                txtPP.Text = txtPP.Text & Hex(255 - rcvBuf(14))
            End If
        ElseIf input(1) = &HBD Then
            rb8.Checked = True
            c2.Checked = True
            If Len(Hex(255 - rcvBuf(16))) = 1 Then
                t10.Text = "0" & Hex(255 - rcvBuf(16))
            Else
                t10.Text = Hex(255 - rcvBuf(16))
            End If
            If Len(Hex(255 - rcvBuf(15))) = 1 Then
                t10.Text = t10.Text & "0" & Hex(255 - rcvBuf(15))
            Else
                t10.Text = t10.Text & Hex(255 - rcvBuf(15))
            End If
            If Len(Hex(255 - rcvBuf(14))) = 1 Then
                t10.Text = t10.Text & "0" & Hex(255 - rcvBuf(14))
            Else
                t10.Text = t10.Text & Hex(255 - rcvBuf(14))
            End If
        End If


        ' Same low/high assembly as motor 1. The ipoff substitution applies when ip4, ip5 or ip6
        ' is "yes".
        input(1) = 255 - rcvBuf(11)
        input(2) = (255 - rcvBuf(12)) * 256
        If ip4 = "yes" Then
            t6.Text = input(1) + ipoff
        Else
            t6.Text = input(1) + input(2)
        End If
        If b2cop = 239 Then
            If RBILT3.Checked = True Then
                t6.Text = 255 - rcvBuf(11)
            Else
                t6.Text = Math.Round(((255 - rcvBuf(11)) / 255) * 100)
            End If
        End If

        input(1) = 255 - rcvBuf(18)
        input(2) = (255 - rcvBuf(19)) * 256
        If ip5 = "yes" Then
            t7.Text = input(1) + ipoff
        Else
            t7.Text = input(1) + input(2)
        End If
        If b2coh = 239 Then
            If RBILT3.Checked = True Then
                t7.Text = 255 - rcvBuf(18)
            Else
                t7.Text = Math.Round(((255 - rcvBuf(18)) / 255) * 100)
            End If
        End If

        input(1) = 255 - rcvBuf(25)
        input(2) = (255 - rcvBuf(26)) * 256
        If ip6 = "yes" Then
            t8.Text = input(1) + ipoff
        Else
            t8.Text = input(1) + input(2)
        End If
        If b2cor = 239 Then
            If RBILT3.Checked = True Then
                t8.Text = 255 - rcvBuf(25)
            Else
                t8.Text = Math.Round(((255 - rcvBuf(25)) / 255) * 100)
            End If
        End If

        ' Byte 26 doubles as the high byte of t8's value.
        t9.Text = 255 - rcvBuf(26)
        If RBILT3.Checked = True Then
            If b2cop = 251 Then
                t6.Text = t6.Text + 1
            End If
            If b2coh = 251 Then
                t7.Text = t7.Text + 1
            End If
            If b2cor = 251 Then
                t8.Text = t8.Text + 1
            End If
        End If

' Both success and error reach this point, so Get_Data and the next step always run.
exithere:

        tmrPB2.Enabled = False
        ' Get_Data(1) is expected to set whoops. "N" resets the form to its not-found state and
        ' ends the chain without starting tmrPB3.
        Get_Data(1)
        If whoops = "N" Then
            Cursor = Cursors.Default
            L1.Text = "Motor All Address"
            KP = "P"
            csw.Checked = False
            Clear_Data()
            lblEPu.Text = "KEYPAD NOT FOUND"
            Exit Sub
        Else
            ' Only this branch continues the chain to tmrPB3.
            tmrPB3.Enabled = True
        End If

    End Sub
#End Region

End Class
