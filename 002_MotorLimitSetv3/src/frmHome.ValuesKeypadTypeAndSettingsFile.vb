' Builds and checks each keypad button's press, hold and release actions, talks to the keypad over
' SerialPort1, and saves or loads the on-screen configuration. A release choice sets that button's
' release code and shows the boxes the code needs. PV then decides from all three codes whether
' the priority box stays visible. The serial routines share the address bytes dah, dam and dal,
' the KP mode and ipoff: Get_Keypad_Type and Get_FirmWare set KP and ipoff, and later messages
' build their address and checksum from KP. Settings go to a text file one value a line and come
' back in the same order through Field, which looks controls up by name.
Partial Friend Class frmHome

    ''' <summary>
    ''' Handles button 8's release choice. It sets b8cor, shows t38 when the action takes a number
    ''' and t39 for lock actions, and sets ip24 when the number is an IP. It then calls PV to decide
    ''' whether t39 stays shown.
    ''' </summary>
    Private Sub cbOR8_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbOR8.SelectedIndexChanged
        strc = Me.cbOR8.Text
        Me.t38.Visible = False
        Me.t38.Text = "8"
        ' lock8 survives only when the press code b8cop is already one of the lock codes &HDB to
        ' &HDF; otherwise it is cleared here and only the lock cases below set it again.
        If b8cop < &HDB Or b8cop > &HDF Then lock8 = "no"
        ip24 = "no"
        ' "Command #3" only ticks c8, and Case Else sets nothing, so in both b8cor keeps the code
        ' from the previous choice.
        Select Case strc
            Case "On Release"
                b8cor = &HFF
            Case "Up"
                b8cor = &HFE
            Case "Down"
                b8cor = &HFD
            Case "Stop"
                b8cor = &HFC
            Case "Next IP Up"
                b8cor = &HFA
            Case "Next IP Down"
                b8cor = &HF9
            Case "Go to IP #"
                b8cor = &HFB
                Me.t38.Visible = True
                ip24 = "yes"
            Case "Go to %"
                b8cor = &HEF
                Me.t38.Visible = True
            Case "Jog Up X 10 ms"
                b8cor = &HF5
                Me.t38.Visible = True
            Case "Jog Down X 10 ms"
                b8cor = &HF4
                Me.t38.Visible = True
            Case "Lock @ Up"
                b8cor = &HDE
                lock8 = "yes"
                ' Nothing above hides t39 before the lock cases show it. Its final visibility is
                ' decided after PV, at the end of this handler.
                Me.t39.Visible = True
            Case "Lock @ Down"
                b8cor = &HDD
                lock8 = "yes"
                Me.t39.Visible = True
            Case "Lock @ Current"
                b8cor = &HDF
                lock8 = "yes"
                Me.t39.Visible = True
            Case "Lock @ IP #"
                b8cor = &HDC
                lock8 = "yes"
                Me.t38.Visible = True
                Me.t39.Visible = True
                ip24 = "yes"
            Case "Unlock"
                b8cor = &HDB
                lock8 = "yes"
                Me.t39.Visible = True
            Case "Go to Pulse #"
                b8cor = &HF7
                Me.t38.Visible = True
            Case "Jog Up Pulse"
                b8cor = &HF3
                Me.t38.Visible = True
            Case "Jog Down Pulse"
                b8cor = &HF2
                Me.t38.Visible = True
            Case "Set IP #"
                b8cor = &HDA
                Me.t38.Visible = True
                ip24 = "yes"
            Case "Command #3" 'Note: for DSQ 2256 user control shaper 
                Me.c8.Checked = True
            Case Else
        End Select
        ' Example: press Up (&HFE), hold Stop (&HFC), release Lock @ Up (&HDE) gives pri "yes", so
        ' t39 stays shown. Change the release to Up and all three codes fall outside &HDB to &HDF,
        ' so pri becomes "no" and t39 is hidden.
        PV(b8cop, b8coh, b8cor)
        If pri = "no" Then Me.t39.Visible = False
    End Sub

    ''' <summary>
    ''' Same steps as the button 8 handler, for button 2: code in b2cor, value box t8, priority box
    ''' t9, flags ip6 and lock2, and "Command #3" ticks c2.
    ''' </summary>
    Private Sub cbOR2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbOR2.SelectedIndexChanged

        strc = Me.cbOR2.Text
        Me.t8.Visible = False
        ' Resets the value box to the button number, the same default Clear_Data gives it.
        Me.t8.Text = "2"
        ip6 = "no"
        If b2cop < &HDB Or b2cop > &HDF Then lock2 = "no"
        Select Case strc
            Case "On Release"
                b2cor = &HFF
            Case "Up"
                b2cor = &HFE
            Case "Down"
                b2cor = &HFD
            Case "Stop"
                b2cor = &HFC
            Case "Next IP Up"
                b2cor = &HFA
            Case "Next IP Down"
                b2cor = &HF9
            Case "Go to IP #"
                b2cor = &HFB
                Me.t8.Visible = True
                ip6 = "yes"
            Case "Go to %"
                b2cor = &HEF
                Me.t8.Visible = True
            Case "Jog Up X 10 ms"
                b2cor = &HF5
                Me.t8.Visible = True
            Case "Jog Down X 10 ms"
                b2cor = &HF4
                Me.t8.Visible = True
            Case "Lock @ Up"
                b2cor = &HDE
                lock2 = "yes"
                Me.t9.Visible = True
            Case "Lock @ Down"
                b2cor = &HDD
                lock2 = "yes"
                Me.t9.Visible = True
            Case "Lock @ Current"
                b2cor = &HDF
                lock2 = "yes"
                Me.t9.Visible = True
            Case "Lock @ IP #"
                b2cor = &HDC
                lock2 = "yes"
                Me.t8.Visible = True
                Me.t9.Visible = True
                ip6 = "yes"
            Case "Unlock"
                b2cor = &HDB
                lock2 = "yes"
                Me.t9.Visible = True
            Case "Go to Pulse #"
                b2cor = &HF7
                Me.t8.Visible = True
            Case "Jog Up Pulse"
                b2cor = &HF3
                Me.t8.Visible = True
            Case "Jog Down Pulse"
                b2cor = &HF2
                Me.t8.Visible = True
            Case "Set IP #"
                b2cor = &HDA
                Me.t8.Visible = True
                ip6 = "yes"
            Case "Command #3" 'Note: for DSQ 2256 user control shaper 
                Me.c2.Checked = True
            Case Else
        End Select
        PV(b2cop, b2coh, b2cor)
        If pri = "no" Then Me.t9.Visible = False
    End Sub

    ''' <summary>
    ''' Sets pri to "yes" when any of the press, hold or release codes lies strictly between
    ''' &amp;HDA and &amp;HE0, that is in &amp;HDB to &amp;HDF. &amp;HDA (Set IP #) is outside that
    ''' range and does not count. The first match ends the chain, but the result is the same as
    ''' testing all three.
    ''' </summary>
    Private Sub PV(ByVal P As Short, ByVal H As Short, ByVal R As Short)
        pri = "no"
        If P > &HDA And P < &HE0 Then
            pri = "yes"
        ElseIf H > &HDA And H < &HE0 Then
            pri = "yes"
        ElseIf R > &HDA And R < &HE0 Then
            pri = "yes"
        End If
    End Sub

    Private Sub t4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t4.TextChanged
        ' "Priority" is the placeholder Clear_Data writes, so it is not range-checked.
        If Me.t4.Text = "Priority" Then Exit Sub

        On Error GoTo errorhandler
        ' Out-of-range text, including empty or non-numeric text that Val reads as 0, is replaced
        ' with 1. The handler then fires again on "1", which passes.
        If Val(Me.t4.Text) < 1 Or Val(Me.t4.Text) > 255 Then
            Me.t4.Text = 1
        End If
        Exit Sub
errorhandler:
        Me.t4.Text = "ERR"
    End Sub

    ''' <summary>
    ''' t9, t14, t19, t24, t29, t34 and t39 each run this same body for their own box. Text that Val
    ''' reads outside 1 to 255 becomes "ERR". Example: "300" or "" becomes "ERR", while "12" stays.
    ''' </summary>
    Private Sub t9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t9.TextChanged
        If Me.t9.Text = "Priority" Then Exit Sub
        ' Hidden boxes are not checked, so text left in a priority box that is hidden is never
        ' flagged.
        If Me.t9.Visible = True Then
            On Error GoTo errorhandler
            If Val(Me.t9.Text) < 1 Or Val(Me.t9.Text) > 255 Then
                Me.t9.Text = "ERR"
            End If
        End If
        Exit Sub
errorhandler:
        Me.t9.Text = "ERR"
        Beep()
    End Sub

    Private Sub t14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t14.TextChanged
        If Me.t14.Text = "Priority" Then Exit Sub
        If Me.t14.Visible = True Then
            On Error GoTo errorhandler
            If Val(Me.t14.Text) < 1 Or Val(Me.t14.Text) > 255 Then
                Me.t14.Text = "ERR"
            End If
        End If
        Exit Sub
errorhandler:
        Me.t14.Text = "ERR"
        Beep()
    End Sub

    Private Sub t19_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t19.TextChanged
        If Me.t19.Text = "Priority" Then Exit Sub
        If Me.t19.Visible = True Then
            On Error GoTo errorhandler
            If Val(Me.t19.Text) < 1 Or Val(Me.t19.Text) > 255 Then
                Me.t19.Text = "ERR"
            End If
        End If
        Exit Sub
errorhandler:
        Me.t19.Text = "ERR"
        Beep()
    End Sub

    Private Sub t24_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t24.TextChanged
        If Me.t24.Text = "Priority" Then Exit Sub
        If Me.t24.Visible = True Then
            On Error GoTo errorhandler
            If Val(Me.t24.Text) < 1 Or Val(Me.t24.Text) > 255 Then
                Me.t24.Text = "ERR"
            End If
        End If
        Exit Sub
errorhandler:
        Me.t24.Text = "ERR"
        Beep()
    End Sub

    Private Sub t29_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t29.TextChanged
        If Me.t29.Text = "Priority" Then Exit Sub
        If Me.t29.Visible = True Then
            On Error GoTo errorhandler
            If Val(Me.t29.Text) < 1 Or Val(Me.t29.Text) > 255 Then
                Me.t29.Text = "ERR"
            End If
        End If
        Exit Sub
errorhandler:
        Me.t29.Text = "ERR"
        Beep()
    End Sub

    Private Sub t39_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t39.TextChanged
        If Me.t39.Text = "Priority" Then Exit Sub
        If Me.t39.Visible = True Then
            On Error GoTo errorhandler
            If Val(Me.t39.Text) < 1 Or Val(Me.t39.Text) > 255 Then
                Me.t39.Text = "ERR"
            End If
        End If
        Exit Sub
errorhandler:
        Me.t39.Text = "ERR"
        Beep()
    End Sub

    Private Sub t34_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t34.TextChanged
        If Me.t34.Text = "Priority" Then Exit Sub
        If Me.t34.Visible = True Then
            On Error GoTo errorhandler
            If Val(Me.t34.Text) < 1 Or Val(Me.t34.Text) > 255 Then
                Me.t34.Text = "ERR"
            End If
        End If
        Exit Sub
errorhandler:
        Me.t34.Text = "ERR"
        Beep()
    End Sub

    ''' <summary>
    ''' Range-checks the text entered for an action code and reports through the shared flags oops
    ''' (bad value) and ipoff-independent ipoops (bad IP number). Both are cleared first, so a
    ''' caller reads them straight after the call. Codes not named below, with ipv not "yes", are
    ''' not checked.
    ''' </summary>
    Private Sub Check_Data(ByVal code As Short, ByVal vstring As String, ByVal ipv As String)
        oops = "no"
        ipoops = "no"
        Dim valueio As Integer
        ' For Go to % (&HEF) the range is 0 to 100. A value below 1 passes only when the text is
        ' exactly "0", so "abc", which Val reads as 0, sets oops.
        If code = &HEF Then
            valueio = Val(vstring)
            If valueio < 1 Then
                If vstring <> "0" Then oops = "yes"
            ElseIf valueio > 100 Then
                oops = "yes"
            End If
        Else
            valueio = Val(vstring)
            ' Jog by 10 ms steps accepts 1 to 255, jog by pulses 1 to 1500, and Go to Pulse # 1 to
            ' 65535. Example: "2000" for &HF3 sets oops.
            If code = &HF5 Or code = &HF4 Then
                If valueio < 1 Or valueio > 255 Then oops = "yes"
            ElseIf code = &HF3 Or code = &HF2 Then
                If valueio < 1 Or valueio > 1500 Then oops = "yes"
            ElseIf code = &HF7 Then
                If valueio < 1 Or valueio > 65535 Then oops = "yes"
            ElseIf ipv = "yes" Then
                If valueio < 1 Or valueio > 1600 Then
                    ipoops = "yes"
                Else
                End If
            Else
            End If
        End If
    End Sub
    ''' <summary>
    ''' Puts every button back to its first choice and default boxes, and clears the status labels
    ''' and the address, firmware and txtPP fields.
    ''' </summary>
    Private Sub Clear_Data()
        Me.lblCD.Text = ""
        Me.lblEPu.Text = ""
        Me.lblFM.Text = ""
        Me.txtFM.Text = ""
        Me.txtADDR.Text = ""
        Me.txtPP.Text = ""
        ' The choices are reset before the boxes, because a changed index raises
        ' SelectedIndexChanged, which rewrites value boxes such as t8 and t38. Boxes written first
        ' would be overwritten.
        Me.cbOP1.SelectedIndex = 0
        Me.cbOH1.SelectedIndex = 0
        Me.cbOR1.SelectedIndex = 0
        Me.cbOP2.SelectedIndex = 0
        Me.cbOH2.SelectedIndex = 0
        Me.cbOR2.SelectedIndex = 0
        Me.cbOP3.SelectedIndex = 0
        Me.cbOH3.SelectedIndex = 0
        Me.cbOR3.SelectedIndex = 0
        Me.cbOP4.SelectedIndex = 0
        Me.cbOH4.SelectedIndex = 0
        Me.cbOR4.SelectedIndex = 0
        Me.cbOP5.SelectedIndex = 0
        Me.cbOH5.SelectedIndex = 0
        Me.cbOR5.SelectedIndex = 0
        Me.cbOP6.SelectedIndex = 0
        Me.cbOH6.SelectedIndex = 0
        Me.cbOR6.SelectedIndex = 0
        Me.cbOP7.SelectedIndex = 0
        Me.cbOH7.SelectedIndex = 0
        Me.cbOR7.SelectedIndex = 0
        Me.cbOP8.SelectedIndex = 0
        Me.cbOH8.SelectedIndex = 0
        Me.cbOR8.SelectedIndex = 0

        ' Each button n owns boxes t(5n-4) to t(5n). The first three get n, then come the
        ' "Priority" and "Address" placeholders. Example: button 3 gets t11 to t13 = 3, t14 =
        ' "Priority", t15 = "Address".
        Me.t1.Text = 1
        Me.t2.Text = 1
        Me.t3.Text = 1
        Me.t4.Text = "Priority"
        Me.t5.Text = "Address"
        Me.t6.Text = 2
        Me.t7.Text = 2
        Me.t8.Text = 2
        Me.t9.Text = "Priority"
        Me.t10.Text = "Address"
        Me.t11.Text = 3
        Me.t12.Text = 3
        Me.t13.Text = 3
        Me.t14.Text = "Priority"
        Me.t15.Text = "Address"
        Me.t16.Text = 4
        Me.t17.Text = 4
        Me.t18.Text = 4
        Me.t19.Text = "Priority"
        Me.t20.Text = "Address"
        Me.t21.Text = 5
        Me.t22.Text = 5
        Me.t23.Text = 5
        Me.t24.Text = "Priority"
        Me.t25.Text = "Address"
        Me.t26.Text = 6
        Me.t27.Text = 6
        Me.t28.Text = 6
        Me.t29.Text = "Priority"
        Me.t30.Text = "Address"
        Me.t31.Text = 7
        Me.t32.Text = 7
        Me.t33.Text = 7
        Me.t34.Text = "Priority"
        Me.t35.Text = "Address"
        Me.t36.Text = 8
        Me.t37.Text = 8
        Me.t38.Text = 8
        Me.t39.Text = "Priority"
        Me.t40.Text = "Address"

        Me.c1.Checked = False
        Me.c2.Checked = False
        Me.c3.Checked = False
        Me.c4.Checked = False
        Me.c5.Checked = False
        Me.c6.Checked = False
        Me.c7.Checked = False
        Me.c8.Checked = False
        ' rb1, rb5 and so on are the first of each button's four radios, rb(4n-3).
        Me.rb1.Checked = True
        Me.rb5.Checked = True
        Me.rb9.Checked = True
        Me.rb13.Checked = True
        Me.rb17.Checked = True
        Me.rb21.Checked = True
        Me.rb25.Checked = True
        Me.rb29.Checked = True
    End Sub

    ''' <summary>
    ''' Sends two queries and shows the reply bytes as two numbers joined by a dot. It can switch
    ''' the form to ILT2 New, and it sets tract and mult from KP.
    ''' </summary>
    Private Sub Get_FirmWare()
        ' Errors are skipped from here on. Bytes 9 and 10 are set to 0 before each read, so a
        ' reply that does not come shows as no firmware ("**"), not as an earlier reply's bytes.
        On Error Resume Next
        If csw.Checked = True Then
            Me.txtADDR.Text = UCase(Me.txtADDR.Text)
            strInput = txtADDR.Text
            convert()
            ' Pairs of aa values combine as high*16+low into one byte each: aa(5),aa(6) give dah,
            ' aa(3),aa(4) give dam, and aa(1),aa(2) give dal.
            ipHb = aa(5) * 16 : ipHb = ipHb + aa(6) : dah = ipHb
            IpMb = aa(3) * 16 : IpMb = IpMb + aa(4) : dam = IpMb
            ipLb = aa(1) * 16 : ipLb = ipLb + aa(2) : dal = ipLb
        Else
            dah = 0
            dam = 0
            dal = 0
            If KP = "L" Then
                dah = &HFF
                dam = &HFF
                dal = &HFF
            End If
        End If
        ' The hex digits of the sum go one per element into b before checkSum() runs. Example:
        ' address 0,0,0 gives Hex(1129) = "469", so b(1..3) = "4","6","9". A legacy keypad
        ' (FF,FF,FF) gives Hex(1894) = "766".
        cs = Hex(1129 + dah + dam + dal)
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()
        ' Bytes 7 to 9 carry dal, dam and dah. The last two bytes are c(1) and c(2), as they stand
        ' after checkSum().
        Dim msg() As Byte = {&H70, 244, 9, &HFE, &HFF, &HFF, dal, dam, dah, c(1), c(2)}
        SerialPort1.Write(msg, 0, 11)
        Wait()
        Wait()
        Wait()
        rcvBuf(9) = 0
        rcvBuf(10) = 0
        ReadReply(13)
        ' Each reply byte is subtracted from &HFF. Example: bytes 251 and 255 show as "4.0".
        input(1) = &HFF - rcvBuf(9)
        input(2) = &HFF - rcvBuf(10)
        Me.txtFM.Text = input(1) & "." & input(2)
        ' "4.0" switches the form to ILT2 New with ip offset 1 and disables the keypad-type
        ' button.
        If txtFM.Text = "4.0" Then
            RBILT2.Checked = True
            KP = "n"
            lblFM.Text = "ILT2 New"
            cmdKEYPAD.Enabled = False
            ipoff = 1
        End If
        If (input(1)) = 255 Then
        Else
        End If
        ' Without the switch address, the second query always goes to FF,FF,FF, whatever KP is.
        ' That makes the checksum Hex(1391 + 765) = "86C".
        If Not csw.Checked Then
            dah = &HFF
            dam = &HFF
            dal = &HFF
        End If
        cs = Hex(1391 + dah + dam + dal)
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()
        Dim msg1() As Byte = {&H80, 244, 255, 254, &HFF, &HFF, dal, dam, dah, c(1), c(2)}
        SerialPort1.Write(msg1, 0, 11)
        Wait()
        Wait()
        Wait()
        rcvBuf(9) = 0
        rcvBuf(10) = 0
        ReadReply(13)
        input(1) = &HFF - rcvBuf(9)
        input(2) = &HFF - rcvBuf(10)
        Me.txtFM.Text = input(1) & "." & input(2)
        ' A zero byte 9, which is also what a missing reply leaves, gives 255 and shows "**". The
        ' method then returns before tract and mult are set.
        If (input(1)) = 255 Then
            Me.txtFM.Text = "**"
            Exit Sub
        End If
        ' tract and mult are 0 and -1 for the new keypads, and &HFF and 1 for legacy.
        tract = 0
        mult = -1
        If KP = "L" Then
            tract = &HFF
            mult = 1
        End If
        Exit Sub
    End Sub

    Private Sub Get_Keypad_Type()
        ' Any runtime error in this method, from the write or the reply reading, ends at legacy
        ' and marks the keypad as Legacy ILT2.
        On Error GoTo legacy
        If csw.Checked = True Then
            Me.txtADDR.Text = UCase(Me.txtADDR.Text)
            strInput = txtADDR.Text
            convert()
            ipHb = aa(1) * 16 : ipHb = ipHb + aa(2) : dal = ipHb
            IpMb = aa(3) * 16 : IpMb = IpMb + aa(4) : dam = IpMb
            ipLb = aa(5) * 16 : ipLb = ipLb + aa(6) : dah = ipLb
        Else
            dah = 0
            dam = 0
            dal = 0
        End If
        ' The checksum sum also adds total, which is read here and not set by this method.
        cs = Hex(1143 + dal + dam + dah + total)
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()
        Dim msg() As Byte = {&H7E, 244, 9, &HFE, &HFF, &HFF, dal, dam, dah, c(1), c(2)}
        SerialPort1.Write(msg, 0, 11)
        Wait()
        Wait()
        Wait()
        ReadReply(12)
        ' Byte 9 of the reply picks the type: 255 means ILT2 New (ipoff 1) and 254 means ILT3 New
        ' (ipoff 0). Any other value leaves KP, ipoff and the radios as they were.
        input(1) = rcvBuf(9)
        If (input(1)) = 255 Then
            RBILT2.Checked = True
            KP = "n"
            lblFM.Text = "ILT2 New"
            cmdKEYPAD.Enabled = True
            ipoff = 1
            Exit Sub
        End If
        If (input(1)) = 254 Then
            RBILT3.Checked = True
            KP = "N"
            lblFM.Text = "ILT3 New"
            cmdKEYPAD.Enabled = True
            ipoff = 0
        End If
        Exit Sub
' Legacy keypads keep ipoff 1 like ILT2, but cmdKEYPAD stays disabled for them.
legacy:
        lblFM.Text = "Legacy ILT2"
        KP = "L"
        RBILT2.Checked = True
        cmdKEYPAD.Enabled = False
        ipoff = 1
    End Sub

    ''' <summary>
    ''' Sends the type chosen on the radios, with no reply read. The same address rules as
    ''' Get_Keypad_Type apply, and total is added to the checksum sum.
    ''' </summary>
    Private Sub Set_Keypad_Type()
        If csw.Checked = True Then
            Me.txtADDR.Text = UCase(Me.txtADDR.Text)
            strInput = txtADDR.Text
            convert()
            ipHb = aa(5) * 16 : ipHb = ipHb + aa(6) : dah = ipHb
            IpMb = aa(3) * 16 : IpMb = IpMb + aa(4) : dam = IpMb
            ipLb = aa(1) * 16 : ipLb = ipLb + aa(2) : dal = ipLb
        Else
            dah = 0
            dam = 0
            dal = 0
        End If
        cs = Hex(1377 + dal + dam + dah + total)
        ' ILT2 sends &HFF in byte 10 where ILT3 sends &HFE, one higher, and its checksum constant
        ' is one higher to match: 1378 against 1377.
        If RBILT2.Checked Then cs = Hex(1378 + dal + dam + dah + total)
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()
        Dim msg() As Byte = {&H6B, 243, 9, &HFE, &HFF, &HFF, dal, dam, dah, &HFE, c(1), c(2)}
        If RBILT2.Checked Then
            Dim msg1() As Byte = {&H6B, 243, 9, &HFE, &HFF, &HFF, dal, dam, dah, &HFF, c(1), c(2)}
            msg = msg1
        End If
        ' Twelve bytes: the extra type byte comes before c(1) and c(2).
        SerialPort1.Write(msg, 0, 12)
    End Sub

    Private Sub cmdKEYPAD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKEYPAD.Click
        Set_Keypad_Type()
    End Sub

    ''' <summary>
    ''' The chosen type offsets IP numbers as Get_Keypad_Type does for it: 1 for ILT2, 0 for ILT3.
    ''' </summary>
    Private Sub RBILT2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBILT2.CheckedChanged
        If RBILT2.Checked = True Then ipoff = 1
    End Sub

    Private Sub RBILT3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBILT3.CheckedChanged
        If RBILT3.Checked = True Then ipoff = 0
    End Sub

    ''' <summary>
    ''' Gives every keypad on the line the address in txtADDR, sent as three bytes after the
    ''' all-keypads destination. No reply is read.
    ''' </summary>
    Private Sub Set_Group_Address()
        dah = 0
        dam = 0
        dal = 0
        ' With KP "L" the destination becomes FF,FF,FF, and the constant, header byte and third
        ' byte below switch to the legacy form.
        If KP = "L" Then
            dah = &HFF
            dam = &HFF
            dal = &HFF
        End If
        Me.txtADDR.Text = UCase(Me.txtADDR.Text)
        strInput = txtADDR.Text
        convert()
        ' The new address is always read from txtADDR, even when Use Switch Address is off.
        Dim n1 As Short = aa(1) * 16 + aa(2)
        Dim n2 As Short = aa(3) * 16 + aa(4)
        Dim n3 As Short = aa(5) * 16 + aa(6)
        ' Example, non-legacy, with n1..n3 = 1,2,3: Hex(1125 + 6) = "46B".
        cs = Hex(1125 + dal + dam + dah + n1 + n2 + n3)
        If KP = "L" Then cs = Hex(1387 + dal + dam + dah + n1 + n2 + n3)
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next
        checkSum()
        Dim msg() As Byte = {&H6F, &HF1, 9, &HFE, &HFF, &HFF, dal, dam, dah, n1, n2, n3, c(1), c(2)}
        If KP = "L" Then
            ' In the legacy frame the destination bytes go in order dah, dam, dal. All three are
            ' &HFF there, so the order does not change the bytes sent.
            Dim msg1() As Byte = {&H7F, &HF1, &HFF, &HFE, &HFF, &HFF, dah, dam, dal, n1, n2, n3, c(1), c(2)}
            msg = msg1
        End If
        SerialPort1.Write(msg, 0, 14)
    End Sub

    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVE.Click
        Dim dialog As New SaveFileDialog
        ' Cancelling the dialog writes nothing.
        If dialog.ShowDialog() = DialogResult.OK Then Save_Settings(dialog.FileName)
    End Sub

    Private Sub cmdIMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIMP.Click
        Dim dialog As New OpenFileDialog
        If dialog.ShowDialog() = DialogResult.OK Then Import_Settings(dialog.FileName)
    End Sub

    ''' <summary>
    ''' Writes the configuration on the screen, one value a line: ILT2 chosen, Use Switch Address,
    ''' txtADDR and txtPP, then for each button its Sequence box, its press, hold and release
    ''' choices, its target (1 Group All to 4 Specific Motor) and its five boxes. Import_Settings
    ''' reads them back in the same order.
    ''' </summary>
    Private Sub Save_Settings(ByVal path As String)
        On Error GoTo ERROR1
        OSW = New System.IO.StreamWriter(path)
        OSW.WriteLine(RBILT2.Checked)
        OSW.WriteLine(csw.Checked)
        OSW.WriteLine(txtADDR.Text)
        OSW.WriteLine(txtPP.Text)
        ' Per button n the writer emits 9 lines: check box, three choice indexes, radio position,
        ' then five boxes. That makes a file of 4 + 8 × 9 = 76 lines.
        For n = 1 To 8
            OSW.WriteLine(Field("c" & n).Checked)
            OSW.WriteLine(Field("cbOP" & n).SelectedIndex)
            OSW.WriteLine(Field("cbOH" & n).SelectedIndex)
            OSW.WriteLine(Field("cbOR" & n).SelectedIndex)
            For k = 1 To 4
                ' Button n's radios are rb(4n-3) to rb(4n). Only the checked one writes its
                ' position. Example: button 2 with rb7 checked writes 3.
                If Field("rb" & (4 * n - 4 + k)).Checked Then OSW.WriteLine(k)
            Next
            ' Example: button 3 writes t11 to t15.
            For k = 5 * n - 4 To 5 * n
                OSW.WriteLine(Field("t" & k).Text)
            Next
        Next
        OSW.Close()
        Exit Sub
ERROR1:
        ' OSW is closed on failure too, so the file is not left open after the error message.
        If Not OSW Is Nothing Then OSW.Close()
        Beep()
        lblEPu.Text = "ERROR, SETTINGS NOT SAVED"
    End Sub

    ''' <summary>
    ''' Puts a file of Save_Settings back on the screen. Each choice is set before its boxes,
    ''' because setting a choice raises its SelectedIndexChanged, which resets them.
    ''' </summary>
    Private Sub Import_Settings(ByVal path As String)
        On Error GoTo ERROR1
        OSR = New System.IO.StreamReader(path)
        ' The file holds "True"/"False" as written by Save_Settings, which CBool reads back.
        If CBool(Next_Setting()) Then RBILT2.Checked = True Else RBILT3.Checked = True
        csw.Checked = CBool(Next_Setting())
        txtADDR.Text = Next_Setting()
        txtPP.Text = Next_Setting()
        For n = 1 To 8
            Field("c" & n).Checked = CBool(Next_Setting())
            ' A line that is not a number, or an index the list does not hold, raises an error and
            ' jumps to ERROR1. Values already applied before that line stay on the screen.
            Field("cbOP" & n).SelectedIndex = CInt(Next_Setting())
            Field("cbOH" & n).SelectedIndex = CInt(Next_Setting())
            Field("cbOR" & n).SelectedIndex = CInt(Next_Setting())
            ' The stored position k (1 to 4) maps back to rb(4n-4+k). Example: n = 2, k = 3 gives
            ' rb7.
            Field("rb" & (4 * n - 4 + CInt(Next_Setting()))).Checked = True
            For k = 5 * n - 4 To 5 * n
                Field("t" & k).Text = Next_Setting()
            Next
        Next
        OSR.Close()
        Exit Sub
ERROR1:
        ' A failed import closes the reader and reports the file as not a settings file, whatever
        ' the cause.
        If Not OSR Is Nothing Then OSR.Close()
        Beep()
        lblEPu.Text = "ERROR, NOT A SETTINGS FILE"
    End Sub

    ' The next line of the settings file; a file that ends early is not a settings file.
    Private Function Next_Setting() As String
        ' Err.Raise has no handler here, so the error passes to Import_Settings, whose On Error
        ' sends it to ERROR1.
        Next_Setting = OSR.ReadLine()
        If Next_Setting Is Nothing Then Err.Raise(62)
    End Function

    ' The control of that name, wherever it stands on the form.
    Private Function Field(ByVal name As String) As Object
        ' Searches child containers as well as the form. With no match, the empty result makes (0)
        ' raise an error. Returning Object lets callers use .Checked, .Text and .SelectedIndex
        ' late-bound.
        Return Me.Controls.Find(name, True)(0)
    End Function

End Class
