Partial Friend Class frmHome

    ''' <summary>
    ''' This handler builds and sends nine frames in order: one 33-byte frame for each of buttons
    ''' 1–8, then one 35-byte group-address frame. All command ranges and Check_Data checks run
    ''' first; the 1–16 checks for ip-flagged fields run during building. KP = "L" selects a second
    ''' frame layout throughout.
    ''' </summary>
    Private Sub cmdSET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSET.Click
        ' d0–d7 hold the button frames and d8 the group frame. Each one points at whichever local
        ' array matches KP.
        Dim d0(), d1(), d2(), d3(), d4(), d5(), d6(), d7(), d8() As Byte
        ' When csw is unchecked, the frames go to every keypad on the network. Cancel leaves
        ' before the port is touched.
        If csw.Checked = False Then
            ' MsgBox returns the button the user pressed. Only Cancel stops the handler here; OK
            ' falls through into the full send sequence.
            Dim response As Short
            response = 0
            Beep()
            response = MsgBox("*** WARNING ***, THIS WILL CHANGE ADDRESS AND FUNCTIONS OF ALL KEYPADS ON THE NETWORK, CHECK 'Use Switch Address'  FOR A SINGLE KEYPAD. CANCEL TO QUIT", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "WARNING!!")
            If response = vbCancel Then Exit Sub
        End If
        '''Lock Variable Initialiaztion'''
        b1opvh = 255
        ' The three high-value bytes for button 1 start at 255. The data() conversions further
        ' down overwrite all three before the first frame is built, so these starting values never
        ' reach a frame.
        b1ohvh = 255
        b1orvh = 255
        ' The wait cursor stays up for the whole send sequence. Each exit path, and the normal
        ' end, swaps it back to the default.
        Me.Cursor = Cursors.WaitCursor
        ' Two entries of the shared receive buffer are zeroed before the firmware, group and
        ' keypad-type calls below run.
        rcvBuf(9) = 0
        rcvBuf(10) = 0
        ' From here on, any runtime error is skipped and the next statement runs, including a
        ' serial timeout or a failed write. No frame failure stops the sequence; the end says
        ' whether one was skipped.
        On Error Resume Next
        ' A blocking read now gives up after 1000 ms.
        SerialPort1.ReadTimeout = (1000)
        ' This drops bytes left from earlier traffic, so later reads see only bytes that arrive
        ' after this point.
        SerialPort1.DiscardInBuffer()
        ' Both status labels are blanked so that any message shown after this run comes from this
        ' run alone.
        lblEPu.Text = ""
        lblCD.Text = ""

        ' LOCK_CHECK1 works on P, H and R, so each button's three command codes must be loaded
        ' before each call. lockA1 = "NOK" means lock and non-lock commands are mixed on that
        ' button, and the handler exits with nothing sent.
        P = b1cop
        H = b1coh
        R = b1cor
        ' LOCK_CHECK1 takes no arguments. It reads the shared P, H and R and leaves its verdict in
        ' lockA1, so the test just below sees the result for the button just loaded.
        LOCK_CHECK1()
        If lockA1 = "NOK" Then
            Beep()
            lblEPu.Text = ("ERROR, SWITCH, DC #1, CAN NOT MIX LOCK AND NON-LOCK COMMANDS")
            ' Only the last cursor assignment takes effect. Every early exit restores the default
            ' cursor.
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Button 2's three command codes replace button 1's in P, H and R before the same check
        ' runs again.
        P = b2cop
        H = b2coh
        R = b2cor
        LOCK_CHECK1()
        If lockA1 = "NOK" Then
            Beep()
            lblEPu.Text = ("ERROR, SWITCH, DC #2, CAN NOT MIX LOCK AND NON-LOCK COMMANDS")
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Button 3's command codes are loaded for the lock/non-lock mix check.
        P = b3cop
        H = b3coh
        R = b3cor
        LOCK_CHECK1()
        If lockA1 = "NOK" Then
            Beep()
            lblEPu.Text = ("ERROR, SWITCH, DC #3, CAN NOT MIX LOCK AND NON-LOCK COMMANDS")
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Button 4's command codes are loaded for the lock/non-lock mix check.
        P = b4cop
        H = b4coh
        R = b4cor
        LOCK_CHECK1()
        If lockA1 = "NOK" Then
            Beep()
            lblEPu.Text = ("ERROR, SWITCH, DC #4, CAN NOT MIX LOCK AND NON-LOCK COMMANDS")
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Here the three codes are loaded in the order H, R, P, not P, H, R. All three are set
        ' before the call, so LOCK_CHECK1 sees the same inputs either way.
        H = b5coh
        R = b5cor
        P = b5cop
        LOCK_CHECK1()
        If lockA1 = "NOK" Then
            Beep()
            lblEPu.Text = ("ERROR, SWITCH, DC #5, CAN NOT MIX LOCK AND NON-LOCK COMMANDS")
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Button 6's command codes are loaded for the lock/non-lock mix check.
        P = b6cop
        H = b6coh
        R = b6cor
        LOCK_CHECK1()
        If lockA1 = "NOK" Then
            Beep()
            lblEPu.Text = ("ERROR, SWITCH, DC #6, CAN NOT MIX LOCK AND NON-LOCK COMMANDS")
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Button 7's command codes are loaded for the lock/non-lock mix check.
        P = b7cop
        H = b7coh
        R = b7cor
        LOCK_CHECK1()
        If lockA1 = "NOK" Then
            Beep()
            lblEPu.Text = ("ERROR, SWITCH, DC #7, CAN NOT MIX LOCK AND NON-LOCK COMMANDS")
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Button 8 is the last of the eight mix checks. Once it passes, all buttons are known not
        ' to mix lock and non-lock commands.
        P = b8cop
        H = b8coh
        R = b8cor
        LOCK_CHECK1()
        If lockA1 = "NOK" Then
            Beep()
            lblEPu.Text = ("ERROR, SWITCH, DC #8, CAN NOT MIX LOCK AND NON-LOCK COMMANDS")
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' With csw checked, the six hex digits of txtADDR become the three address bytes, each
        ' from a digit pair as aa(1)*16+aa(2) and so on. For example, digits 1 and 2 give 0x12 =
        ' 18. Otherwise every keypad is addressed with 0 bytes, or 255 for "L".
        If csw.Checked = True Then
            ' The text is upper-cased and written back to the box before conversion. convert()
            ' takes its input from strInput, and the digit values are read back from aa(1) to
            ' aa(6).
            txtADDR.Text = UCase(txtADDR.Text)
            strInput = txtADDR.Text
            convert()
            ' The first digit pair becomes dah, the second dam and the third dal. For example,
            ' "0A1B2C" gives dah 10, dam 27 and dal 44.
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            dah = ipHb
            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            dam = IpMb

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            dal = ipLb
        Else
            ' When the keypad is not switch-addressed, the address bytes are all 0 in the default
            ' layout and all 255 in the "L" layout.
            dah = 0
            dam = 0
            dal = 0
            If KP = "L" Then
                dah = 255
                dam = 255
                dal = 255
            End If
        End If
        ' Firmware and keypad type are sent before any button frame, so dah/dam/dal must already
        ' be set above.
        Call Get_FirmWare()
        ' A firmware reply that does not come is no failed frame, so its error is not kept.
        Err.Clear()
        ' Two Wait calls separate the firmware request from the next command. The same pairing
        ' follows the group-address and keypad-type calls.
        Call Wait()
        Call Wait()
        ' The group address is set only when all keypads are targeted. A single switch-addressed
        ' keypad skips it.
        If csw.Checked = False Then
            ' Set_Group_Address is called only on the all-keypads path. The 35-byte group frame at
            ' the end of this handler is still built and written on both paths.
            Call Set_Group_Address()
            Call Wait()
            Call Wait()
        End If
        ' Set_Keypad_Type runs on both paths, after the firmware call and, when it runs, the
        ' group-address call.
        Call Set_Keypad_Type()
        Call Wait()
        Call Wait()

        ' These are the default target bytes for button 1. They are used only when none of rb1–rb4
        ' is checked.
        tah = 18
        tam = 18
        tal = 18
        ' The "L" layout uses 0 where the default layout uses 18 for this starting target.
        If KP = "L" Then
            tah = 0
            tam = 0
            tal = 0
        End If

        ' These button 1 range checks run after the firmware, group-address and keypad-type calls
        ' above. An exit here therefore comes after those calls, but before any button frame is
        ' written.
        If b1cop = &HEF Then
            ' Val returns 0 for blank or non-numeric text as well as for "0". The literal text
            ' check lets a real zero through while rejecting empty input. The range for command
            ' 0xEF is 0–100.
            If Val(t1.Text) < 1 Then
                ' Val("abc") and Val("0.5") both fall below 1. Because neither text is literally
                ' "0", both are rejected. Typing "0" passes with the value 0.
                If t1.Text <> "0" Then
                    Beep()
                    t1.Text = "ERR"
                    Me.Cursor = Cursors.WaitCursor
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                ' Values from 1 up to 100 pass this branch. For example, 100 is accepted and 101
                ' is replaced with "ERR".
                If Val(t1.Text) > 100 Then
                    Beep()
                    t1.Text = "ERR"
                    Me.Cursor = Cursors.WaitCursor
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
        End If
        ' For t1 with 0xF5/0xF4 the range is 1–255. t2 and t3 allow up to 500 for the same
        ' commands.
        If b1cop = &HF5 Or b1cop = &HF4 Then
            ' Val reads only the leading number in the text, so "12abc" is checked as 12. Blank
            ' text reads as 0 and fails the lower bound.
            If Val(t1.Text) < 1 Or Val(t1.Text) > 255 Then
                Beep()
                t1.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' The range for 0xF3/0xF2 is 1–1500.
        If b1cop = &HF3 Or b1cop = &HF2 Then
            ' Here the t1 field uses the same 1–1500 bound as t2 and t3 do for this command pair.
            If Val(t1.Text) < 1 Or Val(t1.Text) > 1500 Then
                Beep()
                t1.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' The range is 1–65535, so the value fits the two bytes, high and low, that are built from
        ' t1 later.
        If b1cop = &HF7 Then
            ' 65535 is the largest value whose high and low bytes each fit in 0–255. For example,
            ' 65535 splits into 255 and 255.
            If Val(t1.Text) < 1 Or Val(t1.Text) > 65535 Then
                Beep()
                t1.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If


        ' The same set of command ranges now applies to t2, keyed on b1coh instead of b1cop. Only
        ' the 0xF5/0xF4 upper bound differs from t1.
        If b1coh = &HEF Then
            If Val(t2.Text) < 1 Then
                If t2.Text <> "0" Then
                    Beep()
                    t2.Text = "ERR"
                    Me.Cursor = Cursors.WaitCursor
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                ' The 0xEF upper bound for t2 is 100, the same as for t1.
                If Val(t2.Text) > 100 Then
                    Beep()
                    t2.Text = "ERR"
                    Me.Cursor = Cursors.WaitCursor
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
        End If
        ' For t2 the 0xF5/0xF4 upper bound is 500, where t1 allows only 255.
        If b1coh = &HF5 Or b1coh = &HF4 Then
            If Val(t2.Text) < 1 Or Val(t2.Text) > 500 Then
                Beep()
                t2.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' 0xF3/0xF2 on t2 uses 1–1500, the same as t1.
        If b1coh = &HF3 Or b1coh = &HF2 Then
            If Val(t2.Text) < 1 Or Val(t2.Text) > 1500 Then
                Beep()
                t2.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' The two-byte bound of 65535 also applies to t2 under 0xF7.
        If b1coh = &HF7 Then
            If Val(t2.Text) < 1 Or Val(t2.Text) > 65535 Then
                Beep()
                t2.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' t3 gets the same checks as t2, keyed on b1cor.
        If b1cor = &HEF Then
            If Val(t3.Text) < 1 Then
                If t3.Text <> "0" Then
                    Beep()
                    t3.Text = "ERR"
                    Me.Cursor = Cursors.WaitCursor
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                If Val(t3.Text) > 100 Then
                    Beep()
                    t3.Text = "ERR"
                    Me.Cursor = Cursors.WaitCursor
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
        End If
        ' The 0xF5/0xF4 bound for t3 is 500, matching t2.
        If b1cor = &HF5 Or b1cor = &HF4 Then
            If Val(t3.Text) < 1 Or Val(t3.Text) > 500 Then
                Beep()
                t3.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' 0xF3/0xF2 on t3 uses 1–1500.
        If b1cor = &HF3 Or b1cor = &HF2 Then
            If Val(t3.Text) < 1 Or Val(t3.Text) > 1500 Then
                Beep()
                t3.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' The 0xF7 bound on t3 is 65535, so the value still splits into two bytes.
        If b1cor = &HF7 Then
            If Val(t3.Text) < 1 Or Val(t3.Text) > 65535 Then
                Beep()
                t3.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' Check_Data validates buttons 2–8 and reports through oops for data errors and ipoops for
        ' IP errors. The ip flag passed in chooses its mode. All of these checks run before the
        ' first frame is sent, so a failure here changes nothing on the network.
        If ip4 = "yes" Then
            ' Check_Data takes the command code, the field text and the ip flag for that field.
            ' Its verdicts come back only through the shared oops and ipoops.
            Call Check_Data(b2cop, t6.Text, "yes")
        Else
            Call Check_Data(b2cop, t6.Text, "no")
        End If
        ' oops is tested before ipoops, so when both are set only "Data Error" is shown.
        If oops = "yes" Then
            Beep()
            t6.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Any exit in this section leaves the failing field reading "ERR", so the user sees which
        ' box was rejected.
        If ipoops = "yes" Then
            Beep()
            t6.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Button 2's second value box, t7, is paired with ip5 and b2coh.
        If ip5 = "yes" Then
            Call Check_Data(b2coh, t7.Text, "yes")
        Else
            Call Check_Data(b2coh, t7.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t7.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t7.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Button 2's third value box, t8, is paired with ip6 and b2cor.
        If ip6 = "yes" Then
            Call Check_Data(b2cor, t8.Text, "yes")
        Else
            Call Check_Data(b2cor, t8.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t8.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t8.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        ' Button 3's value boxes are t11 to t13, paired with ip7 to ip9. Each button's three value
        ' boxes sit five numbers after the previous button's.
        If ip7 = "yes" Then
            Call Check_Data(b3cop, t11.Text, "yes")
        Else
            Call Check_Data(b3cop, t11.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t11.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t11.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' t12 is checked against b3coh under ip8.
        If ip8 = "yes" Then
            Call Check_Data(b3coh, t12.Text, "yes")
        Else
            Call Check_Data(b3coh, t12.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t12.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
12:         t12.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' t13 is checked against b3cor under ip9.
        If ip9 = "yes" Then
            Call Check_Data(b3cor, t13.Text, "yes")
        Else
            Call Check_Data(b3cor, t13.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t13.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t13.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Button 4 uses t16 to t18 with ip10 to ip12.
        If ip10 = "yes" Then
            Call Check_Data(b4cop, t16.Text, "yes")
        Else
            Call Check_Data(b4cop, t16.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t16.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t16.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' t17 is checked against b4coh under ip11.
        If ip11 = "yes" Then
            Call Check_Data(b4coh, t17.Text, "yes")
        Else
            Call Check_Data(b4coh, t17.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t17.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t17.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' t18 is checked against b4cor under ip12.
        If ip12 = "yes" Then
            Call Check_Data(b4cor, t18.Text, "yes")
        Else
            Call Check_Data(b4cor, t18.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t18.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t18.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Button 5 uses t21 to t23 with ip13 to ip15.
        If ip13 = "yes" Then
            Call Check_Data(b5cop, t21.Text, "yes")
        Else
            Call Check_Data(b5cop, t21.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t21.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t21.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' t22 is checked against b5coh under ip14.
        If ip14 = "yes" Then
            Call Check_Data(b5coh, t22.Text, "yes")
        Else
            Call Check_Data(b5coh, t22.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t22.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t22.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' t23 is checked against b5cor under ip15.
        If ip15 = "yes" Then
            Call Check_Data(b5cor, t23.Text, "yes")
        Else
            Call Check_Data(b5cor, t23.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t23.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t23.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Button 6 uses t26 to t28 with ip16 to ip18.
        If ip16 = "yes" Then
            Call Check_Data(b6cop, t26.Text, "yes")
        Else
            Call Check_Data(b6cop, t26.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t26.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t26.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' t27 is checked against b6coh under ip17.
        If ip17 = "yes" Then
            Call Check_Data(b6coh, t27.Text, "yes")
        Else
            Call Check_Data(b6coh, t27.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t27.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t27.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' t28 is checked against b6cor under ip18.
        If ip18 = "yes" Then
            Call Check_Data(b6cor, t28.Text, "yes")
        Else
            Call Check_Data(b6cor, t28.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t28.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t28.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Button 7 uses t31 to t33 with ip19 to ip21.
        If ip19 = "yes" Then
            Call Check_Data(b7cop, t31.Text, "yes")
        Else
            Call Check_Data(b7cop, t31.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t31.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t31.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' t32 is checked against b7coh under ip20.
        If ip20 = "yes" Then
            Call Check_Data(b7coh, t32.Text, "yes")
        Else
            Call Check_Data(b7coh, t32.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t32.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t32.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' t33 is checked against b7cor under ip21.
        If ip21 = "yes" Then
            Call Check_Data(b7cor, t33.Text, "yes")
        Else
            Call Check_Data(b7cor, t33.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t33.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t33.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Button 8 uses t36 to t38 with ip22 to ip24. It is the last Check_Data group before any
        ' button frame is built.
        If ip22 = "yes" Then
            Call Check_Data(b8cop, t36.Text, "yes")
        Else
            Call Check_Data(b8cop, t36.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t36.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t36.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' t37 is checked against b8coh under ip23.
        If ip23 = "yes" Then
            Call Check_Data(b8coh, t37.Text, "yes")
        Else
            Call Check_Data(b8coh, t37.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t37.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t37.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' t38 is checked against b8cor under ip24. When this passes, every value box on all eight
        ' buttons has been checked once.
        If ip24 = "yes" Then
            Call Check_Data(b8cor, t38.Text, "yes")
        Else
            Call Check_Data(b8cor, t38.Text, "no")
        End If
        If oops = "yes" Then
            Beep()
            t38.Text = "ERR"
            lblEPu.Text = "Data Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If ipoops = "yes" Then
            Beep()
            t38.Text = "ERR"
            lblEPu.Text = "IP Error"
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' These two values choose the byte convention that the target and group bytes use below.
        ' They must be set before any rb branch runs.
        tract = 0
        mult = -1
        If KP = "L" Then
            tract = 255
            mult = 1
        End If
        ' If more than one of rb1–rb4 is checked, the later block wins, because each one
        ' overwrites tah/tam/tal and b1ac. If none is checked, b1ac is not assigned in this
        ' handler, and tah/tam/tal keep 18 (0 for "L").
        If rb1.Checked = True Then
            ' With rb1 the three target bytes become 255 (0 for "L") and the action byte becomes
            ' 255, so the command is not tied to a typed address.
            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b1ac = 255
            ' Under c1 the target bytes are set to the same values rb1 already gave them. Only the
            ' action byte actually changes.
            If c1.Checked = True Then
                tah = 255
                tam = 255
                tal = 255
                If KP = "L" Then
                    tah = 0
                    tam = 0
                    tal = 0
                End If
                ' c1 subtracts 64 from the action byte in every mode: 255→191, 127→63, 254→190,
                ' 253→189.
                b1ac = 191
            End If
        End If
        ' rb2 reads button 1's address box t5 and turns its six hex digits into group bytes sga(1)
        ' to sga(3).
        If rb2.Checked = True Then
            t5.Text = UCase(t5.Text)
            strInput = t5.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            ' tract and mult make the stored byte depend on the keypad type. With tract 0 and mult
            ' -1 the result is the entered byte unchanged. With tract 255 and mult 1 it is 255
            ' minus the byte. So an entered 0x1A (26) is stored as 26, or as 229 for "L".
            sga(1) = (tract - ipHb) * mult

            ' The middle digit pair, aa(3) and aa(4), becomes sga(2) through the same tract/mult
            ' rule.
            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            sga(2) = (tract - IpMb) * mult

            ' The last digit pair becomes sga(3). Unlike rb3 and rb4, the digit order here is
            ' kept: first pair to the first entry.
            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            sga(3) = (tract - ipLb) * mult

            ' The target bytes go back to the all-keypads value, because in this mode the group
            ' address, not tah/tam/tal, carries the destination.
            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            ' Group-address mode uses action 127, or 63 with c1. It is the only mode that writes
            ' sga(1)–sga(3).
            b1ac = 127
            If c1.Checked = True Then
                b1ac = 63
            End If

        End If
        ' rb3 reads txtPP, the same box that rb7, rb11 and onward read for their buttons, so every
        ' button choosing this option gets the same target.
        If rb3.Checked = True Then
            txtPP.Text = UCase(txtPP.Text)
            strInput = txtPP.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            ' This is the inverse of the sga convention. With tract 0 and mult -1 it gives 255 -
            ' x; with tract 255 and mult 1 it gives x. So 26 becomes 229 for the default layout
            ' and stays 26 for "L". The first digit pair goes to tal and the last to tah, which is
            ' the opposite of how the address fills dah/dam/dal.
            tal = 255 - ((tract - ipHb) * mult)

            ' The middle digit pair goes to tam. For example, digits 3 and 4 give 0x34 = 52,
            ' stored as 203 in the default layout (255 − 52) and as 52 for "L".
            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ' The last digit pair is converted the same way and lands in tah.
            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            ' A target taken from txtPP uses action 254, or 190 with c1.
            b1ac = 254
            If c1.Checked = True Then
                b1ac = 190
            End If
        End If

        ' This is the same target conversion as rb3, but it reads t5, the box rb2 reads. The
        ' action is 253, or 189 with c1.
        If rb4.Checked = True Then
            ' rb4 converts button 1's own address box t5 into tah/tam/tal.
            t5.Text = UCase(t5.Text)
            strInput = t5.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            ' The middle digit pair goes to tam by the same 255 − ((tract − x) × mult) rule.
            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ' The last digit pair goes to tah, which again reverses the digit order.
            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b1ac = 253
            If c1.Checked = True Then
                b1ac = 189
            End If
        End If

        ' Each value field is two bytes built from four entries of intIPa, which data() fills from
        ' dat. Entries 1–2 form the high byte and entries 3–4 the low byte, each pair as
        ' first*16+second. For example, 0,1,2,12 gives high 1 and low 44.
        dat = Val(t1.Text)
        ' data() takes its input from dat and leaves its digits in intIPa(1) to intIPa(4). Every
        ' later conversion therefore sets dat immediately before the call.
        data()
        ' The high byte comes from the first two entries. For example, 300 would need entries
        ' 0,1,2,12 to give high 1 and low 44, since 1×256 + 44 = 300.
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1opvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1opvl = ipLb

        ' The 0xEF rescale touches only the low byte. The high byte keeps whatever data()
        ' produced.
        If b1cop = &HEF Then
            If RBILT3.Checked = True Then
                b1opvl = 255 - (255 - b1opvl)
            Else
                ' For 0xEF with RBILT3 off, the low byte is rescaled and Int truncates downwards.
                ' A low byte of 250 gives 255 − 12.75 = 242.25, stored as 242. With RBILT3 checked
                ' the byte passes through unchanged.
                b1opvl = 255 - (((255 - b1opvl) * 255) / 100)
            End If
            ' Int drops the fraction that the /100 step can leave. With RBILT3 checked the value
            ' is already whole, and Int leaves it as is.
            b1opvl = Int(b1opvl)
        End If

        ' The 1–16 checks from here on run while each frame is being built, after earlier buttons'
        ' frames have already been written. An exit at button 3 leaves the frames for buttons 1
        ' and 2 sent.
        If ip1 = "yes" Then
            ' ipoff is added before the range check. The check reads the text box, not the
            ' adjusted byte.
            b1opvl = b1opvl + ipoff
            ' An exit here comes after the handler has already done the firmware, group and
            ' keypad-type calls, but before button 1's frame is written.
            If Val(t1.Text) < 1 Or Val(t1.Text) > 16 Then
                Beep()
                t1.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' The second value, t2, is converted into b1ohvh/b1ohvl by the same digit-pair rule.
        dat = Val(t2.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1ohvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1ohvl = ipLb

        ' The rescale for a 0xEF command on the second field works as it does for the first.
        If b1coh = &HEF Then
            If RBILT3.Checked = True Then
                b1ohvl = 255 - (255 - b1ohvl)
            Else
                b1ohvl = 255 - (((255 - b1ohvl) * 255) / 100)
            End If
            b1ohvl = Int(b1ohvl)
        End If
        ' The second field's offset and 1–16 check follow its rescale, in the same order as the
        ' first field.
        If ip2 = "yes" Then
            b1ohvl = b1ohvl + ipoff
            If Val(t2.Text) < 1 Or Val(t2.Text) > 16 Then
                Beep()
                t2.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' The third value, t3, fills b1orvh/b1orvl.
        dat = Val(t3.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1orvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1orvl = ipLb

        ' The 0xEF rescale applies to the third field's low byte.
        If b1cor = &HEF Then
            If RBILT3.Checked = True Then
                b1orvl = 255 - (255 - b1orvl)
            Else
                b1orvl = 255 - (((255 - b1orvl) * 255) / 100)
            End If
            b1orvl = Int(b1orvl)
        End If
        ' ip3 adds ipoff to the third low byte and limits t3 to 1–16.
        If ip3 = "yes" Then
            b1orvl = b1orvl + ipoff
            If Val(t3.Text) < 1 Or Val(t3.Text) > 16 Then
                Beep()
                t3.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' A lock replaces the low bytes with freshly converted values plus ipoff, which drops the
        ' 0xEF rescale. It also puts the priority from t4 into all three high bytes.
        If lock = "yes" Then
            ' The low byte is rebuilt from t1 alone. For example, with intIPa(3) and intIPa(4) at
            ' 0 and 5 it becomes 5 + ipoff, whatever rescale was applied above.
            If ip1 = "yes" Then
                dat = Val(t1.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                ' The value is assigned directly instead of being added, so ipoff is counted once
                ' even though the build step above already added it.
                b1opvl = ipLb + ipoff
                ' The same 1–16 range is checked again after the lock override.
                If Val(t1.Text) < 1 Or Val(t1.Text) > 16 Then
                    Beep()
                    t1.Text = "ERR"
                    Me.Cursor = Cursors.WaitCursor
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            ' The lock override for the second field reads t2 and sets b1ohvl.
            If ip2 = "yes" Then
                dat = Val(t2.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1ohvl = ipLb + ipoff
                If Val(t2.Text) < 1 Or Val(t2.Text) > 16 Then
                    Beep()
                    t2.Text = "ERR"
                    Me.Cursor = Cursors.WaitCursor
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            ' The lock override for the third field reads t3 and sets b1orvl.
            If ip3 = "yes" Then
                dat = Val(t3.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1orvl = ipLb + ipoff
                If Val(t3.Text) < 1 Or Val(t3.Text) > 16 Then
                    Beep()
                    t3.Text = "ERR"
                    Me.Cursor = Cursors.WaitCursor
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            ' The placeholder text counts as priority 0 for button 1. Buttons 2–8 default to 1.
            If t4.Text = "Priority" Then
                t4.Text = "0"
            End If
            ' A priority outside 0–255 marks t4 and exits without a beep, unlike the other field
            ' errors in this handler.
            If Val(t4.Text) < 0 Or Val(t4.Text) > 255 Then
                t4.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' The priority is converted with the same data() call, and only its low digit pair is
            ' kept.
            dat = Val(t4.Text)
            data()
            ' Only the low byte of the converted priority is used, from intIPa(3) and intIPa(4).
            ipHb = (intIPa(3) * 16)
            ipHb = (ipHb + intIPa(4))
            ' All three command groups of a locked button carry the same priority byte in their
            ' high-value slot.
            b1opvh = ipHb
            b1ohvh = ipHb
            b1orvh = ipHb
        End If
        ' For button 1 the +1 for 0xFB runs after the lock block, so it is added on top of a lock
        ' override. For buttons 2–8 it runs before their lock blocks, which overwrite the low byte
        ' when their flag is set.
        If RBILT3.Checked = True Then
            ' Under RBILT3, each field whose command is 0xFB sends its low byte one higher. For
            ' example, 4 is sent as 5.
            If b1cop = &HFB Then
                b1opvl = b1opvl + 1
            End If
            If b1coh = &HFB Then
                b1ohvl = b1ohvl + 1
            End If
            If b1cor = &HFB Then
                b1orvl = b1orvl + 1
            End If
        End If

        ' The constant is the sum of the fixed frame bytes, so the checksum covers every byte
        ' before it. For button 1 that is 0x6D+0x5E+9+0xFE+0xFF+0xFF plus the button byte 0xFE,
        ' which is 109+94+9+254+255+255+254 = 1230. The action byte and tah/tam/tal appear three
        ' times because each of the three command groups carries them.
        cs = Hex(1230 + dah + dam + dal + b1cop + b1opvl + b1opvh + b1ac + tah + tam + tal + b1coh + b1ohvl + b1ohvh + b1ac + tah + tam + tal + b1cor + b1orvl + b1orvh + b1ac + tah + tam + tal)
        ' Only the constant changes between the two layouts. The variable part of the sum is the
        ' same list.
        If KP = "L" Then
            ' This is the same sum for the other layout: 0x7D+0x5E+0xFF+0xFE+0xFF+0xFF+0xFE =
            ' 1492. That layout orders dah, dam and dal differently, but the sum is the same.
            cs = Hex(1492 + dah + dam + dal + b1cop + b1opvl + b1opvh + b1ac + tah + tam + tal + b1coh + b1ohvl + b1ohvh + b1ac + tah + tam + tal + b1cor + b1orvl + b1orvh + b1ac + tah + tam + tal)
        End If

        ' Hex returns a variable number of digits. For example, a sum of 3000 becomes "BB8", and
        ' b(1), b(2), b(3) get "B", "B", "8". checkSum() turns b into c(1) and c(2).
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        ' checkSum takes the digits in b and leaves the two checksum bytes in c(1) and c(2), which
        ' close the frame below.
        checkSum()

        ' The frame is 33 bytes. Ten header bytes come first: six fixed, three address and the
        ' button byte. Then come three seven-byte groups of command, low value, high value,
        ' action, tah, tam, tal. The two checksum bytes close it. The count passed to Write below
        ' must match.
        Dim dout() As Byte = {&H6D, &H5E, 9, &HFE, &HFF, &HFF, dal, dam, dah, &HFE, b1cop, b1opvl, b1opvh, b1ac, tah, tam, tal, b1coh, b1ohvl, b1ohvh, b1ac, tah, tam, tal, b1cor, b1orvl, b1orvh, b1ac, tah, tam, tal, c(1), c(2)}
        ' d0 first takes the default layout and is replaced only when KP is "L".
        d0 = dout
        If KP = "L" Then
            ' The "L" layout sends the address high byte first (dah, dam, dal), where the other
            ' layout sends dal first. The first and third header bytes also differ.
            Dim dout1() As Byte = {&H7D, &H5E, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, &HFE, b1cop, b1opvl, b1opvh, b1ac, tah, tam, tal, b1coh, b1ohvl, b1ohvh, b1ac, tah, tam, tal, b1cor, b1orvl, b1orvh, b1ac, tah, tam, tal, c(1), c(2)}
            d0 = dout1
        End If
        ' No reply is read between frames; only Wait() separates them.
        SerialPort1.Write(d0, 0, 33)
        ' Three Wait calls follow each button frame, one more than after the setup commands.
        Call Wait()
        Call Wait()
        Call Wait()

        ' b2ac restarts at 254 for each button, but tah, tam and tal are not reset. If none of
        ' rb5–rb8 is checked, this frame repeats the target bytes left by button 1.
        b2ac = 254
        ' rb5 to rb8 play the same roles for button 2 that rb1 to rb4 play for button 1, with c2
        ' as the modifier.
        If rb5.Checked = True Then
            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            ' b2ac carries the action byte for each of buttons 2 to 8 in turn, so it is reset at
            ' the start of every button.
            b2ac = 255
            If c2.Checked = True Then
                tah = 255
                tam = 255
                tal = 255
                If KP = "L" Then
                    tah = 0
                    tam = 0
                    tal = 0
                End If
                b2ac = 191
            End If
        End If
        ' Button 2's group option fills sga(4) to sga(6). Button n writes sga(3n−2) to sga(3n), so
        ' button 8 ends at sga(24).
        If rb6.Checked = True Then
            t10.Text = UCase(t10.Text)
            strInput = t10.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            sga(4) = (tract - ipHb) * mult

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            sga(5) = (tract - IpMb) * mult

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            sga(6) = (tract - ipLb) * mult

            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 127
            If c2.Checked = True Then
                b2ac = 63
            End If
        End If
        ' Button 2's target option reads the shared txtPP box, just as button 1's rb3 does.
        If rb7.Checked = True Then
            txtPP.Text = UCase(txtPP.Text)
            strInput = txtPP.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 254
            If c2.Checked = True Then
                b2ac = 190
            End If

        End If

        ' rb8 reads button 2's own address box, t10, which rb6 also reads.
        If rb8.Checked = True Then
            t10.Text = UCase(t10.Text)
            strInput = t10.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 253
            If c2.Checked = True Then
                b2ac = 189
            End If
        End If

        ' Buttons 2–8 reuse button 1's b1opvl…b1orvh variables. Each frame must therefore be
        ' written before the next button's values are loaded.
        dat = Val(t6.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1opvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1opvl = ipLb

        ' The 0xEF rescale is keyed on b2cop, while the result still lands in the shared b1opvl.
        If b2cop = &HEF Then
            If RBILT3.Checked = True Then
                b1opvl = 255 - (255 - b1opvl)
            Else
                b1opvl = 255 - (((255 - b1opvl) * 255) / 100)
            End If
            b1opvl = Int(b1opvl)
        End If
        ' ip4 adds the offset to button 2's first low byte and limits t6 to 1–16.
        If ip4 = "yes" Then
            b1opvl = b1opvl + ipoff
            If Val(t6.Text) < 1 Or Val(t6.Text) > 16 Then
                Beep()
                t6.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' t7 fills the second field's bytes.
        dat = Val(t7.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1ohvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1ohvl = ipLb

        ' The second field of button 2 is rescaled when b2coh is 0xEF.
        If b2coh = &HEF Then
            If RBILT3.Checked = True Then
                b1ohvl = 255 - (255 - b1ohvl)
            Else
                b1ohvl = 255 - (((255 - b1ohvl) * 255) / 100)
            End If
            b1ohvl = Int(b1ohvl)
        End If
        ' ip5 adds the offset to the second low byte and limits t7 to 1–16.
        If ip5 = "yes" Then
            b1ohvl = b1ohvl + ipoff
            If Val(t7.Text) < 1 Or Val(t7.Text) > 16 Then
                Beep()
                t7.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' t8 fills the third field's bytes.
        dat = Val(t8.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1orvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1orvl = ipLb
        ' The third field of button 2 is rescaled when b2cor is 0xEF.
        If b2cor = &HEF Then
            If RBILT3.Checked = True Then
                b1orvl = 255 - (255 - b1orvl)
            Else
                b1orvl = 255 - (((255 - b1orvl) * 255) / 100)
            End If
            b1orvl = Int(b1orvl)
        End If
        ' ip6 adds the offset to the third low byte and limits t8 to 1–16.
        If ip6 = "yes" Then
            b1orvl = b1orvl + ipoff
            If Val(t8.Text) < 1 Or Val(t8.Text) > 16 Then
                Beep()
                t8.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' For buttons 2 to 8 the 0xFB step runs before the lock block. A locked field with its ip
        ' flag set therefore loses the +1 when its low byte is rebuilt.
        If RBILT3.Checked = True Then
            If b2cop = &HFB Then
                b1opvl = b1opvl + 1
            End If
            If b2coh = &HFB Then
                b1ohvl = b1ohvl + 1
            End If
            If b2cor = &HFB Then
                b1orvl = b1orvl + 1
            End If
        End If

        ' Button 2's lock block has no 1–16 re-check and no 0–255 priority check. Its fields were
        ' already range-checked in the build steps above.
        If lock2 = "yes" Then
            If ip4 = "yes" Then
                dat = Val(t6.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1opvl = ipLb + ipoff

            End If
            If ip5 = "yes" Then
                dat = Val(t7.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1ohvl = ipLb + ipoff

            End If
            If ip6 = "yes" Then
                dat = Val(t8.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1orvl = ipLb + ipoff

            End If
            ' An untouched priority box on buttons 2 to 8 is sent as priority 1.
            If t9.Text = "Priority" Then
                t9.Text = "1"
            End If

            ' As for button 1, only intIPa(3) and intIPa(4) of the converted priority are used.
            dat = Val(t9.Text)
            data()
            ipHb = (intIPa(3) * 16)
            ipHb = (ipHb + intIPa(4))
            b1opvh = ipHb
            b1ohvh = ipHb
            b1orvh = ipHb
        End If

        ' The button byte here is 0xFD, one less than button 1's 0xFE, so the constant also drops
        ' by one, to 1229 (1491 for "L"). Each later button repeats this, down to 0xF7 with
        ' 1223/1485 for button 8.
        cs = Hex(1229 + dah + dam + dal + b2cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b2coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b2cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        ' The "L" constant for button 2 is 1491, 262 above the default layout's 1229, just as 1492
        ' is for button 1.
        If KP = "L" Then
            cs = Hex(1491 + dah + dam + dal + b2cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b2coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b2cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        End If
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()

        ' The tenth byte, 0xFD, identifies button 2. The header and group layout are otherwise
        ' identical to button 1's frame.
        Dim dout2() As Byte = {&H6D, &H5E, 9, &HFE, &HFF, &HFF, dal, dam, dah, &HFD, b2cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b2coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b2cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
        d1 = dout2
        If KP = "L" Then
            Dim dout3() As Byte = {&H7D, &H5E, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, &HFD, b2cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b2coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b2cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
            d1 = dout3
        End If
        ' Button 2's frame is written before button 3's values start overwriting the shared
        ' variables.
        SerialPort1.Write(d1, 0, 33)
        Call Wait()
        Call Wait()
        Call Wait()

        ' Button 3's options are rb9 to rb12 with c3.
        b2ac = 254
        ' The all-keypads target gives action 255, or 191 with c3.
        If rb9.Checked = True Then
            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 255
            If c3.Checked = True Then
                tah = 255
                tam = 255
                tal = 255
                If KP = "L" Then
                    tah = 0
                    tam = 0
                    tal = 0
                End If
                b2ac = 191
            End If
        End If
        ' rb10 fills sga(7) to sga(9) from button 3's address box t15.
        If rb10.Checked = True Then
            t15.Text = UCase(t15.Text)
            strInput = t15.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            sga(7) = (tract - ipHb) * mult

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            sga(8) = (tract - IpMb) * mult

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            sga(9) = (tract - ipLb) * mult

            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 127
            If c3.Checked = True Then
                b2ac = 63
            End If
        End If
        ' rb11 reads the shared txtPP box.
        If rb11.Checked = True Then
            txtPP.Text = UCase(txtPP.Text)
            strInput = txtPP.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 254
            If c3.Checked = True Then
                b2ac = 190
            End If
        End If
        ' rb12 reads t15, the same box rb10 reads.
        If rb12.Checked = True Then
            t15.Text = UCase(t15.Text)
            strInput = t15.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 253
            If c3.Checked = True Then
                b2ac = 189
            End If
        End If

        ' Button 3's values come from t11 to t13.
        dat = Val(t11.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1opvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1opvl = ipLb
        If b3cop = &HEF Then
            If RBILT3.Checked = True Then
                b1opvl = 255 - (255 - b1opvl)
            Else
                b1opvl = 255 - (((255 - b1opvl) * 255) / 100)
            End If
            b1opvl = Int(b1opvl)
        End If
        ' An exit here comes after the frames for buttons 1 and 2 have been written.
        If ip7 = "yes" Then
            b1opvl = b1opvl + ipoff
            If Val(t11.Text) < 1 Or Val(t11.Text) > 16 Then
                Beep()
                t11.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' t12 fills the second field.
        dat = Val(t12.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1ohvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1ohvl = ipLb
        If b3coh = &HEF Then
            If RBILT3.Checked = True Then
                b1ohvl = 255 - (255 - b1ohvl)
            Else
                b1ohvl = 255 - (((255 - b1ohvl) * 255) / 100)
            End If
            b1ohvl = Int(b1ohvl)
        End If
        If ip8 = "yes" Then
            b1ohvl = b1ohvl + ipoff
            If Val(t12.Text) < 1 Or Val(t12.Text) > 16 Then
                Beep()
                t12.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' t13 fills the third field.
        dat = Val(t13.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1orvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1orvl = ipLb
        If b3cor = &HEF Then
            If RBILT3.Checked = True Then
                b1orvl = 255 - (255 - b1orvl)
            Else
                b1orvl = 255 - (((255 - b1orvl) * 255) / 100)
            End If
            b1orvl = Int(b1orvl)
        End If
        If ip9 = "yes" Then
            b1orvl = b1orvl + ipoff
            If Val(t13.Text) < 1 Or Val(t13.Text) > 16 Then
                Beep()
                t13.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' Button 3's +1 adjustment for 0xFB commands runs before its lock block.
        If RBILT3.Checked = True Then
            If b3cop = &HFB Then
                b1opvl = b1opvl + 1
            End If
            If b3coh = &HFB Then
                b1ohvl = b1ohvl + 1
            End If
            If b3cor = &HFB Then
                b1orvl = b1orvl + 1
            End If
        End If

        ' Buttons 3–8 choose their lock overrides by ipAP, ipAH and ipAR, not by the per-button ip
        ' flags used in the build steps above.
        If lock3 = "yes" Then
            If ipAP = "yes" Then
                dat = Val(t11.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1opvl = ipLb + ipoff

            End If
            If ipAH = "yes" Then
                dat = Val(t12.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1ohvl = ipLb + ipoff
            End If
            If ipAR = "yes" Then
                dat = Val(t13.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1orvl = ipLb + ipoff
            End If
            ' An untouched t14 is sent as priority 1.
            If t14.Text = "Priority" Then
                t14.Text = "1"
            End If
            dat = Val(t14.Text)
            data()
            ipHb = (intIPa(3) * 16)
            ipHb = (ipHb + intIPa(4))
            b1opvh = ipHb
            b1ohvh = ipHb
            b1orvh = ipHb

        End If

        ' Button 3's constant is 1228, for the button byte 0xFC.
        cs = Hex(1228 + dah + dam + dal + b3cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b3coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b3cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        If KP = "L" Then
            cs = Hex(1490 + dah + dam + dal + b3cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b3coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b3cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        End If
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()
        ' The button byte here is 0xFC.
        Dim dout4() As Byte = {&H6D, &H5E, 9, &HFE, &HFF, &HFF, dal, dam, dah, &HFC, b3cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b3coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b3cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
        d2 = dout4
        If KP = "L" Then
            Dim dout5() As Byte = {&H7D, &H5E, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, &HFC, b3cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b3coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b3cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
            d2 = dout5
        End If
        ' After this write, three button frames have gone out.
        SerialPort1.Write(d2, 0, 33)
        Call Wait()
        Call Wait()
        Call Wait()
        ' Button 4's options are rb13 to rb16 with c4.
        b2ac = 254
        If rb13.Checked = True Then
            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 255
            If c4.Checked = True Then
                tah = 255
                tam = 255
                tal = 255
                If KP = "L" Then
                    tah = 0
                    tam = 0
                    tal = 0
                End If
                b2ac = 191
            End If
        End If
        ' rb14 fills sga(10) to sga(12) from t20.
        If rb14.Checked = True Then
            t20.Text = UCase(t20.Text)
            strInput = t20.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            sga(10) = (tract - ipHb) * mult

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            sga(11) = (tract - IpMb) * mult

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            sga(12) = (tract - ipLb) * mult

            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 127
            If c4.Checked = True Then
                b2ac = 63
            End If
        End If
        ' rb15 reads the shared txtPP box.
        If rb15.Checked = True Then
            txtPP.Text = UCase(txtPP.Text)
            strInput = txtPP.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 254
            If c4.Checked = True Then
                b2ac = 190
            End If
        End If
        ' rb16 reads t20, which rb14 also reads.
        If rb16.Checked = True Then
            t20.Text = UCase(t20.Text)
            strInput = t20.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 253
            If c4.Checked = True Then
                b2ac = 189
            End If
        End If
        ' Button 4's values come from t16 to t18.
        dat = Val(t16.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1opvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1opvl = ipLb
        If b4cop = &HEF Then
            If RBILT3.Checked = True Then
                b1opvl = 255 - (255 - b1opvl)
            Else
                b1opvl = 255 - (((255 - b1opvl) * 255) / 100)
            End If
            b1opvl = Int(b1opvl)
        End If
        ' An exit here leaves the frames for buttons 1 to 3 already sent.
        If ip10 = "yes" Then
            b1opvl = b1opvl + ipoff
            If Val(t16.Text) < 1 Or Val(t16.Text) > 16 Then
                Beep()
                t16.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' t17 fills the second field.
        dat = Val(t17.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1ohvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1ohvl = ipLb
        ' For this field the ipoff add and 1–16 check come before the 0xEF rescale, so the rescale
        ' acts on a byte that already includes ipoff. The other fields do it the other way round.
        If ip11 = "yes" Then
            b1ohvl = b1ohvl + ipoff
            If Val(t17.Text) < 1 Or Val(t17.Text) > 16 Then
                Beep()
                t17.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' The rescale for b4coh runs after the offset step above.
        If b4coh = &HEF Then
            If RBILT3.Checked = True Then
                b1ohvl = 255 - (255 - b1ohvl)
            Else
                b1ohvl = 255 - (((255 - b1ohvl) * 255) / 100)
            End If
            b1ohvl = Int(b1ohvl)
        End If

        ' t18 fills the third field.
        dat = Val(t18.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1orvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1orvl = ipLb
        If b4cor = &HEF Then
            If RBILT3.Checked = True Then
                b1orvl = 255 - (255 - b1orvl)
            Else
                b1orvl = 255 - (((255 - b1orvl) * 255) / 100)
            End If
            b1orvl = Int(b1orvl)
        End If
        If ip12 = "yes" Then
            b1orvl = b1orvl + ipoff
            If Val(t18.Text) < 1 Or Val(t18.Text) > 16 Then
                Beep()
                t18.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' Button 4's +1 adjustment for 0xFB commands runs before its lock block.
        If RBILT3.Checked = True Then
            If b4cop = &HFB Then
                b1opvl = b1opvl + 1
            End If
            If b4coh = &HFB Then
                b1ohvl = b1ohvl + 1
            End If
            If b4cor = &HFB Then
                b1orvl = b1orvl + 1
            End If
        End If


        ' Button 4's lock override is chosen by ipAP, ipAH and ipAR, as for buttons 3 to 8.
        If lock4 = "yes" Then
            If ipAP = "yes" Then
                dat = Val(t16.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1opvl = ipLb + ipoff

            End If
            If ipAH = "yes" Then
                dat = Val(t17.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1ohvl = ipLb + ipoff
            End If
            If ipAR = "yes" Then
                dat = Val(t18.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1orvl = ipLb + ipoff
            End If
            ' An untouched t19 is sent as priority 1.
            If t19.Text = "Priority" Then
                t19.Text = "1"
            End If
            dat = Val(t19.Text)
            data()
            ipHb = (intIPa(3) * 16)
            ipHb = (ipHb + intIPa(4))
            b1opvh = ipHb
            b1ohvh = ipHb
            b1orvh = ipHb
        End If

        ' Button 4's constant is 1227, for the button byte 0xFB.
        cs = Hex(1227 + dah + dam + dal + b4cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b4coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b4cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        If KP = "L" Then
            cs = Hex(1489 + dah + dam + dal + b4cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b4coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b4cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        End If
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()

        ' The button byte here is 0xFB. It is a frame position and is not read by the RBILT3 step,
        ' which tests only command codes.
        Dim dout6() As Byte = {&H6D, &H5E, 9, &HFE, &HFF, &HFF, dal, dam, dah, &HFB, b4cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b4coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b4cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
        d3 = dout6
        If KP = "L" Then
            Dim dout7() As Byte = {&H7D, &H5E, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, &HFB, b4cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b4coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b4cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
            d3 = dout7
        End If
        ' This write sends button 4's frame.
        SerialPort1.Write(d3, 0, 33)
        Call Wait()
        Call Wait()
        Call Wait()
        ' Button 5's options are rb17 to rb20 with c5.
        b2ac = 254
        If rb17.Checked = True Then
            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 255
            If c5.Checked = True Then
                tah = 255
                tam = 255
                tal = 255
                If KP = "L" Then
                    tah = 0
                    tam = 0
                    tal = 0
                End If
                b2ac = 191
            End If
        End If
        ' rb18 fills sga(13) to sga(15) from t25.
        If rb18.Checked = True Then
            t25.Text = UCase(t25.Text)
            strInput = t25.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            sga(13) = (tract - ipHb) * mult

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            sga(14) = (tract - IpMb) * mult

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            sga(15) = (tract - ipLb) * mult

            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 127
            If c5.Checked = True Then
                b2ac = 63
            End If
        End If
        ' rb19 reads the shared txtPP box.
        If rb19.Checked = True Then
            txtPP.Text = UCase(txtPP.Text)
            strInput = txtPP.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 254
            If c5.Checked = True Then
                b2ac = 190
            End If
        End If
        ' rb20 reads t25.
        If rb20.Checked = True Then
            t25.Text = UCase(t25.Text)
            strInput = t25.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 253
            If c5.Checked = True Then
                b2ac = 189
            End If
        End If
        ' Button 5's values come from t21 to t23.
        dat = Val(t21.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1opvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1opvl = ipLb
        If b5cop = &HEF Then
            If RBILT3.Checked = True Then
                b1opvl = 255 - (255 - b1opvl)
            Else
                b1opvl = 255 - (((255 - b1opvl) * 255) / 100)
            End If
            b1opvl = Int(b1opvl)
        End If
        ' An exit here leaves the frames for buttons 1 to 4 already sent.
        If ip13 = "yes" Then
            b1opvl = b1opvl + ipoff
            If Val(t21.Text) < 1 Or Val(t21.Text) > 16 Then
                Beep()
                t21.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' t22 fills the second field.
        dat = Val(t22.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1ohvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1ohvl = ipLb
        If b5coh = &HEF Then
            If RBILT3.Checked = True Then
                b1ohvl = 255 - (255 - b1ohvl)
            Else
                b1ohvl = 255 - (((255 - b1ohvl) * 255) / 100)
            End If
            b1ohvl = Int(b1ohvl)
        End If
        If ip14 = "yes" Then
            b1ohvl = b1ohvl + ipoff
            If Val(t22.Text) < 1 Or Val(t22.Text) > 16 Then
                Beep()
                t22.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' t23 fills the third field.
        dat = Val(t23.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1orvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1orvl = ipLb
        If b5cor = &HEF Then
            If RBILT3.Checked = True Then
                b1orvl = 255 - (255 - b1orvl)
            Else
                b1orvl = 255 - (((255 - b1orvl) * 255) / 100)
            End If
            b1orvl = Int(b1orvl)
        End If
        If ip15 = "yes" Then
            b1orvl = b1orvl + ipoff
            If Val(t23.Text) < 1 Or Val(t23.Text) > 16 Then
                Beep()
                t23.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' Button 5's +1 adjustment for 0xFB commands runs before its lock block.
        If RBILT3.Checked = True Then
            If b5cop = &HFB Then
                b1opvl = b1opvl + 1
            End If
            If b5coh = &HFB Then
                b1ohvl = b1ohvl + 1
            End If
            If b5cor = &HFB Then
                b1orvl = b1orvl + 1
            End If
        End If


        ' Button 5's lock override is chosen by ipAP, ipAH and ipAR.
        If lock5 = "yes" Then
            If ipAP = "yes" Then
                dat = Val(t21.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1opvl = ipLb + ipoff

            End If
            If ipAH = "yes" Then
                dat = Val(t22.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1ohvl = ipLb + ipoff
            End If
1111:       If ipAR = "yes" Then
                dat = Val(t23.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1orvl = ipLb + ipoff
            End If
            ' An untouched t24 is sent as priority 1.
            If t24.Text = "Priority" Then
                t24.Text = "1"
            End If
            dat = Val(t24.Text)
            data()
            ipHb = (intIPa(3) * 16)
            ipHb = (ipHb + intIPa(4))
            b1opvh = ipHb
            b1ohvh = ipHb
            b1orvh = ipHb
        End If
        ' Button 5's constant is 1226, for the button byte 0xFA.
        cs = Hex(1226 + dah + dam + dal + b5cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b5coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b5cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        If KP = "L" Then
            cs = Hex(1488 + dah + dam + dal + b5cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b5coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b5cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        End If
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()
        ' The button byte here is 0xFA.
        Dim dout8() As Byte = {&H6D, &H5E, 9, &HFE, &HFF, &HFF, dal, dam, dah, &HFA, b5cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b5coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b5cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
        d4 = dout8
        If KP = "L" Then
            Dim dout9() As Byte = {&H7D, &H5E, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, &HFA, b5cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b5coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b5cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
            d4 = dout9
        End If
        SerialPort1.Write(d4, 0, 33)
        Call Wait()
        Call Wait()
        Call Wait()
        ' Button 6's options are rb21 to rb24 with c6.
        b2ac = 254
        If rb21.Checked = True Then
            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 255
            If c6.Checked = True Then
                tah = 255
                tam = 255
                tal = 255
                If KP = "L" Then
                    tah = 0
                    tam = 0
                    tal = 0
                End If
                b2ac = 191
            End If
        End If
        ' rb22 fills sga(16) to sga(18) from t30.
        If rb22.Checked = True Then
            t30.Text = UCase(t30.Text)
            strInput = t30.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            sga(16) = (tract - ipHb) * mult

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            sga(17) = (tract - IpMb) * mult

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            sga(18) = (tract - ipLb) * mult

            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 127
            If c6.Checked = True Then
                b2ac = 63
            End If
        End If
        ' rb23 reads the shared txtPP box.
        If rb23.Checked = True Then
            txtPP.Text = UCase(txtPP.Text)
            strInput = txtPP.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 254
            If c6.Checked = True Then
                b2ac = 190
            End If
        End If
        ' rb24 reads t30.
        If rb24.Checked = True Then
            t30.Text = UCase(t30.Text)
            strInput = t30.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 253
            If c6.Checked = True Then
                b2ac = 189
            End If
        End If
        ' Button 6's values come from t26 to t28.
        dat = Val(t26.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1opvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1opvl = ipLb
        If b6cop = &HEF Then
            If RBILT3.Checked = True Then
                b1opvl = 255 - (255 - b1opvl)
            Else
                b1opvl = 255 - (((255 - b1opvl) * 255) / 100)
            End If
            b1opvl = Int(b1opvl)
        End If
        ' An exit here leaves the frames for buttons 1 to 5 already sent.
        If ip16 = "yes" Then
            b1opvl = b1opvl + ipoff
            If Val(t26.Text) < 1 Or Val(t26.Text) > 16 Then
                Beep()
                t26.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' t27 fills the second field.
        dat = Val(t27.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1ohvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1ohvl = ipLb
        If b6coh = &HEF Then
            If RBILT3.Checked = True Then
                b1ohvl = 255 - (255 - b1ohvl)
            Else
                b1ohvl = 255 - (((255 - b1ohvl) * 255) / 100)
            End If
            b1ohvl = Int(b1ohvl)
        End If
        If ip17 = "yes" Then
            b1ohvl = b1ohvl + ipoff
            If Val(t27.Text) < 1 Or Val(t27.Text) > 16 Then
                Beep()
                t27.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' t28 fills the third field.
        dat = Val(t28.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1orvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1orvl = ipLb
        If b6cor = &HEF Then
            If RBILT3.Checked = True Then
                b1orvl = 255 - (255 - b1orvl)
            Else
                b1orvl = 255 - (((255 - b1orvl) * 255) / 100)
            End If
            b1orvl = Int(b1orvl)
        End If
        If ip18 = "yes" Then
            b1orvl = b1orvl + ipoff
            If Val(t28.Text) < 1 Or Val(t28.Text) > 16 Then
                Beep()
                t28.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' Button 6's +1 adjustment for 0xFB commands runs before its lock block.
        If RBILT3.Checked = True Then
            If b6cop = &HFB Then
                b1opvl = b1opvl + 1
            End If
            If b6coh = &HFB Then
                b1ohvl = b1ohvl + 1
            End If
            If b6cor = &HFB Then
                b1orvl = b1orvl + 1
            End If
        End If


        ' Button 6's lock override is chosen by ipAP, ipAH and ipAR.
        If lock6 = "yes" Then
            If ipAP = "yes" Then
                dat = Val(t26.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1opvl = ipLb + ipoff

            End If
            If ipAH = "yes" Then
                dat = Val(t27.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1ohvl = ipLb + ipoff
            End If
            If ipAR = "yes" Then
                dat = Val(t28.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1orvl = ipLb + ipoff
            End If
            ' An untouched t29 is sent as priority 1.
            If t29.Text = "Priority" Then
                t29.Text = "1"
            End If
            dat = Val(t29.Text)
            data()
            ipHb = (intIPa(3) * 16)
            ipHb = (ipHb + intIPa(4))
            b1opvh = ipHb
            b1ohvh = ipHb
            b1orvh = ipHb
        End If
        ' Button 6's constant is 1225, for the button byte 0xF9.
        cs = Hex(1225 + dah + dam + dal + b6cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b6coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b6cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        If KP = "L" Then
            cs = Hex(1487 + dah + dam + dal + b6cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b6coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b6cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        End If
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()

        ' The button byte here is 0xF9.
        Dim dout10() As Byte = {&H6D, &H5E, 9, &HFE, &HFF, &HFF, dal, dam, dah, &HF9, b6cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b6coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b6cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
        d5 = dout10
        If KP = "L" Then
            Dim dout11() As Byte = {&H7D, &H5E, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, &HF9, b6cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b6coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b6cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
            d5 = dout11
        End If
        SerialPort1.Write(d5, 0, 33)
        Call Wait()
        Call Wait()
        Call Wait()

        ' Button 7's options are rb25 to rb28 with c7.
        b2ac = 254
        If rb25.Checked = True Then
            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 255
            If c7.Checked = True Then
                tah = 255
                tam = 255
                tal = 255
                If KP = "L" Then
                    tah = 0
                    tam = 0
                    tal = 0
                End If
                b2ac = 191
            End If
        End If
        ' rb26 fills sga(19) to sga(21) from t35.
        If rb26.Checked = True Then
            t35.Text = UCase(t35.Text)
            strInput = t35.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            sga(19) = (tract - ipHb) * mult

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            sga(20) = (tract - IpMb) * mult

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            sga(21) = (tract - ipLb) * mult

            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 127
            If c7.Checked = True Then
                b2ac = 63
            End If
        End If
        ' rb27 reads the shared txtPP box.
        If rb27.Checked = True Then
            txtPP.Text = UCase(txtPP.Text)
            strInput = txtPP.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 254
            If c7.Checked = True Then
                b2ac = 190
            End If
        End If
        ' rb28 reads t35.
        If rb28.Checked = True Then
            t35.Text = UCase(t35.Text)
            strInput = t35.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 253
            If c7.Checked = True Then
                b2ac = 189
            End If
        End If
        ' Button 7's values come from t31 to t33.
        dat = Val(t31.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1opvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1opvl = ipLb
        If b7cop = &HEF Then
            If RBILT3.Checked = True Then
                b1opvl = 255 - (255 - b1opvl)
            Else
                b1opvl = 255 - (((255 - b1opvl) * 255) / 100)
            End If
            b1opvl = Int(b1opvl)
        End If
        ' An exit here leaves the frames for buttons 1 to 6 already sent.
        If ip19 = "yes" Then
            b1opvl = b1opvl + ipoff
            If Val(t31.Text) < 1 Or Val(t31.Text) > 16 Then
                Beep()
                t31.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' t32 fills the second field.
        dat = Val(t32.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1ohvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1ohvl = ipLb
        If b7coh = &HEF Then
            If RBILT3.Checked = True Then
                b1ohvl = 255 - (255 - b1ohvl)
            Else
                b1ohvl = 255 - (((255 - b1ohvl) * 255) / 100)
            End If
            b1ohvl = Int(b1ohvl)
        End If
        If ip20 = "yes" Then
            b1ohvl = b1ohvl + ipoff
            If Val(t32.Text) < 1 Or Val(t32.Text) > 16 Then
                Beep()
                t32.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' t33 fills the third field.
        dat = Val(t33.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1orvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1orvl = ipLb
        If b7cor = &HEF Then
            If RBILT3.Checked = True Then
                b1orvl = 255 - (255 - b1orvl)
            Else
                b1orvl = 255 - (((255 - b1orvl) * 255) / 100)
            End If
            b1orvl = Int(b1orvl)
        End If
        If ip21 = "yes" Then
            b1orvl = b1orvl + ipoff
            If Val(t33.Text) < 1 Or Val(t33.Text) > 16 Then
                Beep()
                t33.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' Button 7's +1 adjustment for 0xFB commands runs before its lock block.
        If RBILT3.Checked = True Then
            If b7cop = &HFB Then
                b1opvl = b1opvl + 1
            End If
            If b7coh = &HFB Then
                b1ohvl = b1ohvl + 1
            End If
            If b7cor = &HFB Then
                b1orvl = b1orvl + 1
            End If
        End If

        ' Button 7's lock override is chosen by ipAP, ipAH and ipAR.
        If lock7 = "yes" Then
            If ipAP = "yes" Then
                dat = Val(t31.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1opvl = ipLb + ipoff

            End If
            If ipAH = "yes" Then
                dat = Val(t32.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1ohvl = ipLb + ipoff
            End If
            If ipAR = "yes" Then
                dat = Val(t33.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1orvl = ipLb + ipoff
            End If
            ' An untouched t34 is sent as priority 1.
            If t34.Text = "Priority" Then
                t34.Text = "1"
            End If
            dat = Val(t34.Text)
            data()
            ipHb = (intIPa(3) * 16)
            ipHb = (ipHb + intIPa(4))
            b1opvh = ipHb
            b1ohvh = ipHb
            b1orvh = ipHb
        End If
        ' Button 7's constant is 1224, for the button byte 0xF8.
        cs = Hex(1224 + dah + dam + dal + b7cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b7coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b7cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        If KP = "L" Then
            cs = Hex(1486 + dah + dam + dal + b7cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b7coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b7cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        End If
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()

        ' The button byte here is 0xF8.
        Dim dout12() As Byte = {&H6D, &H5E, 9, &HFE, &HFF, &HFF, dal, dam, dah, &HF8, b7cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b7coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b7cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
        d6 = dout12
        If KP = "L" Then
            Dim dout13() As Byte = {&H7D, &H5E, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, &HF8, b7cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b7coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b7cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
            d6 = dout13
        End If
        SerialPort1.Write(d6, 0, 33)
        Call Wait()
        Call Wait()
        Call Wait()

        ' Button 8's options are rb29 to rb32 with c8.
        b2ac = 254
        If rb29.Checked = True Then
            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 255
            If c8.Checked = True Then
                tah = 255
                tam = 255
                tal = 255
                If KP = "L" Then
                    tah = 0
                    tam = 0
                    tal = 0
                End If
                b2ac = 191
            End If
        End If
        ' rb30 fills the last group entries, sga(22) to sga(24), from t40.
        If rb30.Checked = True Then
            t40.Text = UCase(t40.Text)
            strInput = t40.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            sga(22) = (tract - ipHb) * mult

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            sga(23) = (tract - IpMb) * mult

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            sga(24) = (tract - ipLb) * mult

            tah = 255
            tam = 255
            tal = 255
            If KP = "L" Then
                tah = 0
                tam = 0
                tal = 0
            End If
            b2ac = 127
            If c8.Checked = True Then
                b2ac = 63
            End If
        End If
        ' rb31 reads the shared txtPP box.
        If rb31.Checked = True Then
            txtPP.Text = UCase(txtPP.Text)
            strInput = txtPP.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 254
            If c8.Checked = True Then
                b2ac = 190
            End If
        End If
        ' rb32 reads t40.
        If rb32.Checked = True Then
            t40.Text = UCase(t40.Text)
            strInput = t40.Text
            convert()
            ipHb = (aa(1) * 16)
            ipHb = (ipHb + aa(2))
            tal = 255 - ((tract - ipHb) * mult)

            IpMb = (aa(3) * 16)
            IpMb = (IpMb + aa(4))
            tam = 255 - ((tract - IpMb) * mult)

            ipLb = (aa(5) * 16)
            ipLb = (ipLb + aa(6))
            tah = 255 - ((tract - ipLb) * mult)
            b2ac = 253
            If c8.Checked = True Then
                b2ac = 189
            End If
        End If

        ' Button 8's values come from t36 to t38.
        dat = Val(t36.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1opvh = ipHb
        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1opvl = ipLb
        If b8cop = &HEF Then
            If RBILT3.Checked = True Then
                b1opvl = 255 - (255 - b1opvl)
            Else
                b1opvl = 255 - (((255 - b1opvl) * 255) / 100)
            End If
            b1opvl = Int(b1opvl)
        End If
        ' An exit here leaves seven button frames sent, with the group frame not yet built.
        If ip22 = "yes" Then
            b1opvl = b1opvl + ipoff
            If Val(t36.Text) < 1 Or Val(t36.Text) > 16 Then
                Beep()
                t36.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' t37 fills the second field.
        dat = Val(t37.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1ohvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1ohvl = ipLb
        If b8coh = &HEF Then
            If RBILT3.Checked = True Then
                b1ohvl = 255 - (255 - b1ohvl)
            Else
                b1ohvl = 255 - (((255 - b1ohvl) * 255) / 100)
            End If
            b1ohvl = Int(b1ohvl)
        End If
        If ip23 = "yes" Then
            b1ohvl = b1ohvl + ipoff
            If Val(t37.Text) < 1 Or Val(t37.Text) > 16 Then
                Beep()
                t37.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' t38 fills the third field.
        dat = Val(t38.Text)
        data()
        ipHb = (intIPa(1) * 16)
        ipHb = (ipHb + intIPa(2))
        b1orvh = ipHb

        ipLb = (intIPa(3) * 16)
        ipLb = (ipLb + intIPa(4))
        b1orvl = ipLb
        If b8cor = &HEF Then
            If RBILT3.Checked = True Then
                b1orvl = 255 - (255 - b1orvl)
            Else
                b1orvl = 255 - (((255 - b1orvl) * 255) / 100)
            End If
            b1orvl = Int(b1orvl)
        End If
        If ip24 = "yes" Then
            b1orvl = b1orvl + ipoff
            If Val(t38.Text) < 1 Or Val(t38.Text) > 16 Then
                Beep()
                t38.Text = "ERR"
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' Button 8's +1 adjustment for 0xFB commands runs before its lock block.
        If RBILT3.Checked = True Then
            If b8cop = &HFB Then
                b1opvl = b1opvl + 1
            End If
            If b8coh = &HFB Then
                b1ohvl = b1ohvl + 1
            End If
            If b8cor = &HFB Then
                b1orvl = b1orvl + 1
            End If
        End If

        ' Button 8's lock override is chosen by ipAP, ipAH and ipAR.
        If lock8 = "yes" Then
            If ipAP = "yes" Then
                dat = Val(t36.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1opvl = ipLb + ipoff

            End If
            If ipAH = "yes" Then
                dat = Val(t37.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1ohvl = ipLb + ipoff
            End If
            If ipAR = "yes" Then
                dat = Val(t38.Text)
                data()
                ipLb = (intIPa(3) * 16)
                ipLb = (ipLb + intIPa(4))
                b1orvl = ipLb + ipoff
            End If
            ' An untouched t39 is sent as priority 1.
            If t39.Text = "Priority" Then
                t39.Text = "1"
            End If

            dat = Val(t39.Text)
            data()
            ipHb = (intIPa(3) * 16)
            ipHb = (ipHb + intIPa(4))
            b1opvh = ipHb
            b1ohvh = ipHb
            b1orvh = ipHb
        End If
        ' Button 8's constant is 1223, for the button byte 0xF7, the last of the eight.
        cs = Hex(1223 + dah + dam + dal + b8cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b8coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b8cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        If KP = "L" Then
            cs = Hex(1485 + dah + dam + dal + b8cop + b1opvl + b1opvh + b2ac + tah + tam + tal + b8coh + b1ohvl + b1ohvh + b2ac + tah + tam + tal + b8cor + b1orvl + b1orvh + b2ac + tah + tam + tal)
        End If
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()
        ' The button byte here is 0xF7.
        Dim dout14() As Byte = {&H6D, &H5E, 9, &HFE, &HFF, &HFF, dal, dam, dah, &HF7, b8cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b8coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b8cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
        d7 = dout14
        If KP = "L" Then
            Dim dout15() As Byte = {&H7D, &H5E, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, &HF7, b8cop, b1opvl, b1opvh, b2ac, tah, tam, tal, b8coh, b1ohvl, b1ohvh, b2ac, tah, tam, tal, b8cor, b1orvl, b1orvh, b2ac, tah, tam, tal, c(1), c(2)}
            d7 = dout15
        End If
        ' This is the last 33-byte write. Only the group frame follows.
        SerialPort1.Write(d7, 0, 33)
        Call Wait()
        Call Wait()
        Call Wait()

        ' These are the fixed bytes of the group frame: 0x6C+0x5C+9+0xFE+0xFF+0xFF =
        ' 108+92+9+254+255+255 = 973. This frame has no button byte, action or tah/tam/tal fields.
        ' It carries only the address and the 24 sga bytes.
        cs = Hex(973 + dah + dam + dal + _
                       sga(1) + sga(2) + sga(3) + sga(4) + sga(5) + sga(6) + sga(7) + sga(8) + sga(9) + sga(10) + sga(11) + sga(12) + _
                       sga(13) + sga(14) + sga(15) + sga(16) + sga(17) + sga(18) + sga(19) + sga(20) + sga(21) + sga(22) + sga(23) + sga(24))

        ' The "L" group frame orders the address bytes dah, dam, dal, but the sum is unchanged, so
        ' only the constant differs, by 262 as in the button frames.
        If KP = "L" Then
            ' For "L" the sum is 0x7C+0x5C+0xFF+0xFE+0xFF+0xFF = 124+92+255+254+255+255 = 1235.
            cs = Hex(1235 + dah + dam + dal + _
                       sga(1) + sga(2) + sga(3) + sga(4) + sga(5) + sga(6) + sga(7) + sga(8) + sga(9) + sga(10) + sga(11) + sga(12) + _
                       sga(13) + sga(14) + sga(15) + sga(16) + sga(17) + sga(18) + sga(19) + sga(20) + sga(21) + sga(22) + sga(23) + sga(24))
        End If

        ' The group checksum goes through the same b-then-checkSum path as each button frame.
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()
        ' The frame is 6 header + 3 address + 24 sga + 2 checksum = 35 bytes, which matches the
        ' Write count below.
        Dim dout16() As Byte = {&H6C, &H5C, 9, &HFE, &HFF, &HFF, dal, dam, dah, sga(1), sga(2), sga(3), sga(4), sga(5), sga(6), sga(7), sga(8), sga(9), sga(10), sga(11), sga(12), _
                              sga(13), sga(14), sga(15), sga(16), sga(17), sga(18), sga(19), sga(20), sga(21), sga(22), sga(23), sga(24), c(1), c(2)}
        ' d8 takes the default group layout and is replaced only for "L".
        d8 = dout16

        ' The group frame is written on both the switch-addressed and the all-keypads paths,
        ' whichever way csw is set.
        If KP = "L" Then
            Dim dout17() As Byte = {&H7C, &H5C, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, sga(1), sga(2), sga(3), sga(4), sga(5), sga(6), sga(7), sga(8), sga(9), sga(10), sga(11), sga(12), _
                                      sga(13), sga(14), sga(15), sga(16), sga(17), sga(18), sga(19), sga(20), sga(21), sga(22), sga(23), sga(24), c(1), c(2)}
            d8 = dout17
        End If

        ' This frame is sent last, after all eight button frames. It carries every sga entry,
        ' including entries whose rb option was not checked on this run and so keep earlier
        ' values.
        SerialPort1.Write(d8, 0, 35)
        ' An error skipped on the way, such as a failed write, means the keypads may not have the
        ' configuration.
        If Err.Number <> 0 Then
            ' Only the status label reports the failure. No field is marked "ERR", because the
            ' skipped error is not tied to one box.
            Beep()
            lblEPu.Text = "ERROR, CONFIGURATION NOT SENT"
        End If

        ' This is the normal end of the handler, and it restores the default cursor just as each
        ' early exit does.
        Me.Cursor = Cursors.WaitCursor
        Me.Cursor = Cursors.Default
    End Sub
End Class
