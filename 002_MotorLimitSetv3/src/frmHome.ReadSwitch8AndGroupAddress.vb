' The code shows values already held in rcvBuf on the form, asks the limit board for a second
' block, and decodes the 35-byte reply into hex address fields. tmrPB8's tick fills the PB8 combo
' boxes, radio buttons and angle or position text boxes from rcvBuf. It then stops itself, sets
' tract and mult, writes an 11-byte query with a checksum to SerialPort1 and starts tmrSGA.
' tmrSGA's tick relies on that tract and mult, so it must run after tmrPB8. LOCK_CHECK1 leaves its
' verdict for P, H and R in lockA1.
Option Explicit On

Partial Friend Class frmHome

    ''' <summary>
    ''' Runs once per enable, because it disables its own timer at the end.
    ''' </summary>
    Private Sub tmrPB8_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPB8.Tick


        'Read OP,OH,OR,PB8 7,8 from Limit board and display
        input(1) = rcvBuf(10)
        CMD()
        cbOP8.SelectedIndex = ci

        input(1) = rcvBuf(17)
        CMD()
        cbOH8.SelectedIndex = ci

        input(1) = rcvBuf(24)
        CMD()
        cbOR8.SelectedIndex = ci

        'Read nSD, nSU, nSH, MLnSR, nSDOMD, nCCR from Limit board and display
        A255()
        If answer = "yes" Then rb29.Checked = True
        A254()
        If answer = "yes" Then rb31.Checked = True
        A253()
        If answer = "yes" Then
            rb32.Checked = True
            ' When rb32 is selected, t40 is filled from ppa after PP_Addr() runs.
            PP_Addr()
            t40.Text = ppa
        End If
        A127()
        If answer = "yes" Then rb30.Checked = True

        'Read PB8 4,5,6 7,8 from Limit board and display
        A191()
        If answer = "yes" Then
            rb29.Checked = True
            c8.Checked = True
        End If

        A63()
        If answer = "yes" Then
            rb30.Checked = True
            c8.Checked = True
        End If
        A190()
        If answer = "yes" Then
            rb31.Checked = True
            c8.Checked = True
        End If
        A189()
        If answer = "yes" Then
            rb32.Checked = True
            c8.Checked = True
            PP_Addr()
            t40.Text = ppa
        End If


        ' Both bytes are stored inverted, so 255 minus each byte gives the value and the second
        ' byte is the high byte; rcvBuf(11)=250 and rcvBuf(12)=254 give 5 + 256 = 261.
        input(1) = 255 - rcvBuf(11)
        input(2) = (255 - rcvBuf(12)) * 256
        ' With ip22 set to "yes", the high byte is replaced by the fixed offset ipoff.
        If ip22 = "yes" Then
            t36.Text = input(1) + ipoff   'Angle value up  output
        Else : t36.Text = input(1) + input(2)
        End If

        ' For 239 the earlier value is overwritten by the low byte only, either raw or as a
        ' percentage; rcvBuf(11)=128 gives 127/255*100 = 49.8, rounded to 50.
        If b8cop = 239 Then        'Angle or Position decision
            If RBILT3.Checked = True Then
                t36.Text = Math.Round(255 - rcvBuf(11))
            Else : t36.Text = Math.Round((255 - rcvBuf(11)) / 255 * 100)
            End If

        End If

        input(1) = 255 - rcvBuf(18)
        input(2) = (255 - rcvBuf(19)) * 256
        If ip23 = "yes" Then
            t37.Text = input(1) + ipoff  'Angle value horizontal output
        Else : t37.Text = input(1) + input(2)
        End If

        If b8coh = 239 Then        'Angle or Position decision
            If RBILT3.Checked = True Then
                t37.Text = Math.Round(255 - rcvBuf(18))
            Else : t37.Text = Math.Round((255 - rcvBuf(18)) / 255 * 100)
            End If
        End If

        input(1) = 255 - rcvBuf(25)
        input(2) = (255 - rcvBuf(26)) * 256
        If ip24 = "yes" Then
            t38.Text = input(1) + ipoff  'Angle value down output
        Else : t38.Text = input(1) + input(2)
        End If

        If b8cor = 239 Then        'Angle or Position decision
            If RBILT3.Checked = True Then
                t38.Text = Math.Round(255 - rcvBuf(25))
            Else : t38.Text = Math.Round((255 - rcvBuf(25)) / 255 * 100)
            End If

        End If

        ' The same byte that serves as the high byte for t38 is shown here on its own.
        t39.Text = 255 - rcvBuf(26)    'MLOR8 second angle value

        If RBILT3.Checked = True Then
            ' The text is converted to a number before 1 is added, so "49" becomes 50, not "491".
            If b8cop = 251 Then t36.Text = t36.Text + 1
            If b8coh = 251 Then t37.Text = t37.Text + 1
            If b8cor = 251 Then t38.Text = t38.Text + 1

        End If

        tmrPB8.Enabled = False

        '---------------------------SGA fetch
        tract = 0
        mult = -1
        If KP = "L" Then
            tract = &HFF
            mult = 1
        End If
        ' The sum is written as hex and its characters are copied into b(1), b(2) and so on. For
        ' example, dah=1, dam=2 and dal=3 give &H47B and the characters "4", "7", "B". checkSum()
        ' runs only after b is filled, and c(1) and c(2) then go into the last two query bytes.
        cs = Hex(&H475 + dah + dam + dal)
        If KP = "L" Then cs = Hex(&H57B + dah + dam + dal)
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()

        ' The address bytes dah, dam and dal sit at positions 7 to 9, and both query forms hold
        ' exactly the 11 bytes that Write sends.
        Dim query() As Byte = New Byte() {&H7C, &HF4, &H9, &HFE, &HFF, &HFF, dah, dam, dal, c(1), c(2)}
        If KP = "L" Then query = New Byte() {&H8C, &HF4, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, c(1), c(2)}
        SerialPort1.Write(query, 0, 11)

        ' The reply is read on tmrSGA's next tick, not here.
        tmrSGA.Enabled = True
    End Sub


    Private Sub tmrSGA_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSGA.Tick
        ' The whole 35-byte reply is read, however many pieces it arrives in.
        ReadReply(&H23)
        ' Each checked radio button takes its own 3-byte group of the reply and shows it in its
        ' own text box: 9-11 go to t5, 12-14 to t10, and so on, up to 30-32 for t40. Each byte is
        ' padded to two hex digits, so bytes 0x12, 0x0A and 0xFF show as "120AFF".
        If rb2.Checked = True Then
            rcvBuf(9) = (tract - rcvBuf(9)) * mult
            rcvBuf(10) = (tract - rcvBuf(10)) * mult
            rcvBuf(11) = (tract - rcvBuf(11)) * mult

            If Len(Hex(rcvBuf(9))) = 1 Then t5.Text = "0" & Hex(rcvBuf(9)) Else t5.Text = Hex(rcvBuf(9))
            If Len(Hex(rcvBuf(10))) = 1 Then t5.Text = t5.Text & "0" & Hex(rcvBuf(10)) Else t5.Text = t5.Text & Hex(rcvBuf(10))
            If Len(Hex(rcvBuf(11))) = 1 Then t5.Text = t5.Text & "0" & Hex(rcvBuf(11)) Else t5.Text = t5.Text & Hex(rcvBuf(11))

        End If

        If rb6.Checked = True Then
            rcvBuf(12) = (tract - rcvBuf(12)) * mult
            rcvBuf(13) = (tract - rcvBuf(13)) * mult
            rcvBuf(14) = (tract - rcvBuf(14)) * mult

            If Len(Hex(rcvBuf(12))) = 1 Then t10.Text = "0" & Hex(rcvBuf(12)) Else t10.Text = Hex(rcvBuf(12))
            If Len(Hex(rcvBuf(13))) = 1 Then t10.Text = t10.Text & "0" & Hex(rcvBuf(13)) Else t10.Text = t10.Text & Hex(rcvBuf(13))
            If Len(Hex(rcvBuf(14))) = 1 Then t10.Text = t10.Text & "0" & Hex(rcvBuf(14)) Else t10.Text = t10.Text & Hex(rcvBuf(14))

        End If
        If rb10.Checked = True Then
            rcvBuf(15) = (tract - rcvBuf(15)) * mult
            rcvBuf(16) = (tract - rcvBuf(16)) * mult
            rcvBuf(17) = (tract - rcvBuf(17)) * mult

            If Len(Hex(rcvBuf(15))) = 1 Then t15.Text = "0" & Hex(rcvBuf(15)) Else t15.Text = Hex(rcvBuf(15))
            If Len(Hex(rcvBuf(16))) = 1 Then t15.Text = t15.Text & "0" & Hex(rcvBuf(16)) Else t15.Text = t15.Text & Hex(rcvBuf(16))
            If Len(Hex(rcvBuf(17))) = 1 Then t15.Text = t15.Text & "0" & Hex(rcvBuf(17)) Else t15.Text = t15.Text & Hex(rcvBuf(17))

        End If
        If rb14.Checked = True Then
            rcvBuf(18) = (tract - rcvBuf(18)) * mult
            rcvBuf(19) = (tract - rcvBuf(19)) * mult
            rcvBuf(20) = (tract - rcvBuf(20)) * mult

            If Len(Hex(rcvBuf(18))) = 1 Then t20.Text = "0" & Hex(rcvBuf(18)) Else t20.Text = Hex(rcvBuf(18))
            If Len(Hex(rcvBuf(19))) = 1 Then t20.Text = t20.Text & "0" & Hex(rcvBuf(19)) Else t20.Text = t20.Text & Hex(rcvBuf(19))
            If Len(Hex(rcvBuf(20))) = 1 Then t20.Text = t20.Text & "0" & Hex(rcvBuf(20)) Else t20.Text = t20.Text & Hex(rcvBuf(20))

        End If
        If rb18.Checked = True Then
            rcvBuf(21) = (tract - rcvBuf(21)) * mult
            rcvBuf(22) = (tract - rcvBuf(22)) * mult
            rcvBuf(23) = (tract - rcvBuf(23)) * mult

            If Len(Hex(rcvBuf(21))) = 1 Then t25.Text = "0" & Hex(rcvBuf(21)) Else t25.Text = Hex(rcvBuf(21))
            If Len(Hex(rcvBuf(22))) = 1 Then t25.Text = t25.Text & "0" & Hex(rcvBuf(22)) Else t25.Text = t25.Text & Hex(rcvBuf(22))
            If Len(Hex(rcvBuf(23))) = 1 Then t25.Text = t25.Text & "0" & Hex(rcvBuf(23)) Else t25.Text = t25.Text & Hex(rcvBuf(23))

        End If
        If rb22.Checked = True Then
            rcvBuf(24) = (tract - rcvBuf(24)) * mult
            rcvBuf(25) = (tract - rcvBuf(25)) * mult
            rcvBuf(26) = (tract - rcvBuf(26)) * mult

            If Len(Hex(rcvBuf(24))) = 1 Then t30.Text = "0" & Hex(rcvBuf(24)) Else t30.Text = Hex(rcvBuf(24))
            If Len(Hex(rcvBuf(25))) = 1 Then t30.Text = t30.Text & "0" & Hex(rcvBuf(25)) Else t30.Text = t30.Text & Hex(rcvBuf(25))
            If Len(Hex(rcvBuf(26))) = 1 Then t30.Text = t30.Text & "0" & Hex(rcvBuf(26)) Else t30.Text = t30.Text & Hex(rcvBuf(26))

        End If
        If rb26.Checked = True Then
            rcvBuf(27) = (tract - rcvBuf(27)) * mult
            rcvBuf(28) = (tract - rcvBuf(28)) * mult
            rcvBuf(29) = (tract - rcvBuf(29)) * mult

            If Len(Hex(rcvBuf(27))) = 1 Then t35.Text = "0" & Hex(rcvBuf(27)) Else t35.Text = Hex(rcvBuf(27))
            If Len(Hex(rcvBuf(28))) = 1 Then t35.Text = t35.Text & "0" & Hex(rcvBuf(28)) Else t35.Text = t35.Text & Hex(rcvBuf(28))
            If Len(Hex(rcvBuf(29))) = 1 Then t35.Text = t35.Text & "0" & Hex(rcvBuf(29)) Else t35.Text = t35.Text & Hex(rcvBuf(29))

        End If

        If rb30.Checked = True Then
            rcvBuf(30) = (tract - rcvBuf(30)) * mult
            rcvBuf(31) = (tract - rcvBuf(31)) * mult
            rcvBuf(32) = (tract - rcvBuf(32)) * mult

            If Len(Hex(rcvBuf(30))) = 1 Then t40.Text = "0" & Hex(rcvBuf(30)) Else t40.Text = Hex(rcvBuf(30))
            If Len(Hex(rcvBuf(31))) = 1 Then t40.Text = t40.Text & "0" & Hex(rcvBuf(31)) Else t40.Text = t40.Text & Hex(rcvBuf(31))
            If Len(Hex(rcvBuf(32))) = 1 Then t40.Text = t40.Text & "0" & Hex(rcvBuf(32)) Else t40.Text = t40.Text & Hex(rcvBuf(32))

        End If

        ' Leftover input is dropped so the next exchange starts with an empty receive buffer.
        SerialPort1.DiscardInBuffer()
        Cursor = Cursors.Default
        ' The handler stops its own timer, so each query is decoded once.
        tmrSGA.Enabled = False
    End Sub

    Private Sub rbAD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAD.CheckedChanged
        ' CheckedChanged also fires when the button is cleared, so data is cleared only when rbAD
        ' becomes checked.
        If rbAD.Checked = True Then

            Clear_Data()

        End If

    End Sub

    '-----------------------------------------------------------------------------------------------------
    Sub LOCK_CHECK1()
        ' Each of P, H and R is marked "L" when its value lies from &HDB to &HDF. The result ends
        ' in lockA1 as "OK" when all three are "L", as "N" when none is, and as "NOK" otherwise.
        lockA1 = "N"
        lockA2 = "N"
        lockA3 = "N"

        If P = &HDB Then lockA1 = "L"
        If P = &HDC Then lockA1 = "L"
        If P = &HDD Then lockA1 = "L"
        If P = &HDE Then lockA1 = "L"
        If P = &HDF Then lockA1 = "L"

        If H = &HDB Then lockA2 = "L"
        If H = &HDC Then lockA2 = "L"
        If H = &HDD Then lockA2 = "L"
        If H = &HDE Then lockA2 = "L"
        If H = &HDF Then lockA2 = "L"

        If R = &HDB Then lockA3 = "L"
        If R = &HDC Then lockA3 = "L"
        If R = &HDD Then lockA3 = "L"
        If R = &HDE Then lockA3 = "L"
        If R = &HDF Then lockA3 = "L"


        ' Only when P is in range does &HFF for H or R also count as "L". For example, P=&HDC,
        ' H=&HFF and R=&HDD all count as "L", which gives "OK".
        If lockA1 = "L" Then

            If H = &HFF Then lockA2 = "L"

            If R = &HFF Then lockA3 = "L"

            If lockA2 = "L" Then
                If P = &HFF Then lockA2 = "L"
                If R = &HFF Then lockA3 = "L"
                If lockA3 = "L" Then
                    If P = &HFF Then lockA2 = "L"
                    If H = &HFF Then lockA3 = "L"
                    lockA1 = "OK"
                    Exit Sub
                Else : lockA1 = "NOK"
                End If
            Else : lockA1 = "NOK"
            End If


        End If

        ' These checks handle the cases where P is outside the range. For example, H and R in
        ' range with P at "N" gives "NOK".
        If lockA2 = "L" Then
            If lockA3 = "L" Then
                If lockA1 = "L" Then
                    lockA1 = "OK"
                    Exit Sub
                Else : lockA1 = "NOK"
                End If
            Else : lockA1 = "NOK"
            End If

        End If

        If lockA3 = "L" Then
            If lockA2 = "L" Then
                If lockA1 = "L" Then
                    lockA1 = "OK"
                    Exit Sub
                Else : lockA1 = "NOK"
                End If
            Else : lockA1 = "NOK"
            End If
        End If
    End Sub

    Private Sub csw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csw.CheckedChanged
        ' While csw is checked, cmdSGA cannot be used.
        If csw.Checked = True Then
            cmdSGA.Enabled = False
        Else : cmdSGA.Enabled = True
        End If
    End Sub
End Class
