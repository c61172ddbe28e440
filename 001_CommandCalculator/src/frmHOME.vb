''' <summary>
''' Builds hexadecimal command frames from form inputs. A movement or lock command chosen in cbMOVE,
''' or a position or limit query chosen in cbFB, becomes a frame in txtFRAME, with an
''' acknowledgement or sample reply in txtACK. Each builder first sets svalue to the sum of the
''' fixed bytes it will write. It then calls Generate, which parses the destination, source and node
''' boxes into shared sums and hex strings and passes the grand total through cs and b to checkSUM.
''' checkSUM leaves the high and low checksum bytes in c(1) and c(2) for the caller to append. Each
''' TextChanged handler here blanks txtFRAME, and cmdCalc and cmdDET rebuild the output by
''' re-selecting the current combo entry.
''' </summary>
Public Class frmHOME
    ''' <summary>
    ''' intCK and c are Short arrays indexed 0 to 4 but used from 1: intCK holds the digit values of
    ''' cs, and c(1), c(2) hold the checksum's high and low bytes. t keeps address bytes: t(1) to
    ''' t(3) for the destination, t(5) to t(7) for the source, and t(9), t(10) for the node, with
    ''' t(4) and t(8) as swap temporaries. d(1) and d(2) hold the data word's bytes, and d(3) is
    ''' their swap temporary.
    ''' </summary>
    Dim intCK(4), c(4) As Short, X, p, q, Y, z As String, t(10), d(4) As Short 'Hold 2 digit Input
    ''' <summary>
    ''' Hex text of the byte total being checksummed; its length decides how checkSUM splits it.
    ''' </summary>
    Dim cs As String
    ''' <summary>
    ''' One character of cs per element, indices 1 to 4, copied in by each caller just before
    ''' checkSUM runs, so cs can have at most four digits.
    ''' </summary>
    Dim b(4) As String
    Dim intCount As Short 'Holds Converted Variable
    ''' <summary>
    ''' intMa receives each hex digit's value, complemented for destination, node and data or plain
    ''' for the source, and strAddrSing receives the matching uppercased character; Generate and
    ''' Two_Data both reuse them, so their contents only hold between a parse and its use.
    ''' </summary>
    Dim intMa(6) As Short, strAddrSing(6) As String 'Holds Manual Address Input
    Dim strManInput As String
    ''' <summary>
    ''' Byte sums of the destination, source and node, set by Generate; the acknowledgement and
    ''' reply checksums reuse totalm and totalg but leave out totaln.
    ''' </summary>
    Dim totalm, totalg, totaln, node As Short
    Dim strc As String
    ''' <summary>
    ''' svalue is the sum of the fixed bytes a builder writes into its frame, to which Generate adds
    ''' the address and node sums; ssvalue is the one-lower base the Next IP commands start from.
    ''' </summary>
    Dim svalue As Double, ssvalue As Object 'Sum of s
    ''' <summary>
    ''' Hex text written into the frames: RevInv is six digits, the complemented destination bytes
    ''' in reverse order, and RevNode is the two-digit complemented node.
    ''' </summary>
    Dim RevInv, RevNode As String 'Reversed Address of Input
    ''' <summary>
    ''' datai is the numeric input (or 255 minus the priority), datas is its hex text as padded for
    ''' the frame, and dataIP is 255 minus the IP number or percentage.
    ''' </summary>
    Dim datai As Double
    Dim datas As String
    Dim dataIP As Short
    ''' <summary>
    ''' The frame's second byte as hex text; each acknowledged form is 80 hex lower (F0 to 70, F3 to
    ''' 73, EF to 6F, F4 to 74), which is why svalue drops by 128 alongside it.
    ''' </summary>
    Dim length As String
    ''' <summary>
    ''' Position reply byte: 255 minus the position as a percentage of the limit.
    ''' </summary>
    Dim scratch As Short

    Private Sub frmHOME_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens Form and Compiles the Combo Box information

        'Show Version Info on Title Bar
        Me.Text = "Sydera SDN String Calculator - Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor

        'Filling the Movement ComboBox
        cbMOVE.Items.Add("--") '0
        ' cbMOVE_SelectedIndexChanged dispatches on the item text, so each string here must match
        ' its Case label there exactly.
        cbMOVE.Items.Add("Up") '1
        cbMOVE.Items.Add("Down") '2
        cbMOVE.Items.Add("Stop") '3
        cbMOVE.Items.Add("Next IP Up") '4
        cbMOVE.Items.Add("Next IP Down") '5
        cbMOVE.Items.Add("Go to IP #") '6
        cbMOVE.Items.Add("Go to %") '7
        cbMOVE.Items.Add("Go to Pulse Position") '8
        cbMOVE.Items.Add("Jog Up 10 ms") '9
        cbMOVE.Items.Add("Jog Down 10 ms") '10
        cbMOVE.Items.Add("Jog Up Pulses") '11
        cbMOVE.Items.Add("Jog Down Pulses") '12
        cbMOVE.Items.Add("Lock Up") '13
        cbMOVE.Items.Add("Lock Down") '14
        cbMOVE.Items.Add("Lock Current") '15
        cbMOVE.Items.Add("Lock @ IP #") '16
        cbMOVE.Items.Add("Lock @ Percentage") '17
        cbMOVE.Items.Add("Unlock") '18
        ' Selecting the first entry raises cbMOVE_SelectedIndexChanged, whose "--" case hides the
        ' data and priority inputs and the Calculate button, so the form opens with no frame.
        cbMOVE.SelectedIndex = 0 'sets the first choice in ComboBox

        'Filling the CB Combo Box
        cbFB.Items.Add("--") '0
        cbFB.Items.Add("Get Position") '1
        cbFB.Items.Add("Get Limit") '2
        ' This raises cbFB_SelectedIndexChanged as well, which hides lblINFO and exits on "--";
        ' its cases also match on these item texts.
        cbFB.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Splits the hex total in cs, already copied into b by the caller, into the checksum's high
    ''' byte c(1) and low byte c(2); the split assumes three or four digits, that is, totals from
    ''' 256 to 65535.
    ''' </summary>
    Sub checkSUM()

        'Setting up Array
        For intCount = 1 To 4
            ' Digits that the loop below does not reach, or that are not hex, stay 0.
            intCK(intCount) = 0
        Next intCount
        'Sets Variables to Null
        p = ""
        q = ""
        X = ""
        Y = ""
        z = ""

        'Converts Hex to Integer
        For intCount = 1 To Len(cs)
            ' Hex always returns upper case, so every character of cs matches one of these cases.
            Select Case b(intCount)
                Case "0"
                    intCK(intCount) = 0
                Case "1"
                    intCK(intCount) = 1
                Case "2"
                    intCK(intCount) = 2
                Case "3"
                    intCK(intCount) = 3
                Case "4"
                    intCK(intCount) = 4
                Case "5"
                    intCK(intCount) = 5
                Case "6"
                    intCK(intCount) = 6
                Case "7"
                    intCK(intCount) = 7
                Case "8"
                    intCK(intCount) = 8
                Case "9"
                    intCK(intCount) = 9
                Case "A"
                    intCK(intCount) = 10
                Case "B"
                    intCK(intCount) = 11
                Case "C"
                    intCK(intCount) = 12
                Case "D"
                    intCK(intCount) = 13
                Case "E"
                    intCK(intCount) = 14
                Case "F"
                    intCK(intCount) = 15
                Case Else
            End Select
        Next intCount

        'Check Sum Calculator
        If Len(cs) = 4 Then
            ' Four digits pair up into bytes: "1A2B" gives c(1) = 1*16 + 10 = 26 (1A) and c(2) =
            ' 2*16 + 11 = 43 (2B).
            intCK(1) = intCK(1) * 16
            intCK(3) = intCK(3) * 16
            c(1) = intCK(1) + intCK(2)
            c(2) = intCK(3) + intCK(4)
        Else
            ' Three digits: the first digit alone is the high byte, so "AC2" gives c(1) = 10 (0A)
            ' and c(2) = 12*16 + 2 = 194 (C2).
            intCK(2) = intCK(2) * 16
            c(1) = intCK(1)
            c(2) = intCK(2) + intCK(3)
        End If

        'Used to Create 0 barriers on small check sum digits
        If Len(Hex(c(1))) = 1 Then
            p = "0"
        Else : End If

        If Len(Hex(c(2))) = 1 Then
            q = "0"
        Else : End If

        If Len(Hex(t(1))) = 1 Then
            X = "0"
        Else : End If

        If Len(Hex(t(2))) = 1 Then
            Y = "0"
        Else : End If

        If Len(Hex(t(3))) = 1 Then
            z = "0"
        Else : End If
    End Sub

    'Buttons
    Private Sub cmdCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalc.Click
        Dim Index As Short
        ' Padding the node changes txtNode, whose TextChanged handler blanks both outputs; the
        ' rebuild below fills them again.
        If Len(txtNode.Text) = 1 Then
            txtNode.Text = "0" & txtNode.Text
        End If
        lblINFO.Text = ""
        ' Going through index 0 and back makes cbMOVE_SelectedIndexChanged run for the current
        ' command, because assigning the index the combo already has raises no event; the frame is
        ' thus rebuilt from the current inputs. With "--" selected, both assignments are 0 and
        ' nothing is rebuilt.
        Index = cbMOVE.SelectedIndex
        cbMOVE.SelectedIndex = 0
        cbMOVE.SelectedIndex = Index
        ' Acknowledgement checksum: 515 is 80 + F4 + 8F (128 + 244 + 143), plus the destination
        ' and source sums from the last Generate but no node. Destination 123456 and source 808080
        ' give 609 + 384 + 515 = 1508 = 5E4, so the checksum is 05E4.
        svalue = 515
        cs = Hex(totalm + totalg + svalue)
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next intCount
        checkSUM()
        txtACK.Text = "80 F4 8F " & RevInv & " " & txtSADDR.Text & " "
        ' Each checksum byte is written as exactly two hex digits, so 10 becomes 0A.
        If Len(Hex(c(1))) = 1 Then
            txtACK.Text = txtACK.Text & "0" & Hex(c(1))
        Else
            txtACK.Text = txtACK.Text & Hex(c(1))
        End If
        If Len(Hex(c(2))) = 1 Then
            txtACK.Text = txtACK.Text & "0" & Hex(c(2))
        Else
            txtACK.Text = txtACK.Text & Hex(c(2))
        End If
    End Sub

    'Group Selector
    Private Sub rbGROUP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGROUP.CheckedChanged
        ' Group mode fixes the destination at 000000 and locks the box; Generate complements each
        ' digit, so it goes out as FFFFFF with totalm 765.
        If rbGROUP.Checked = True Then
            txtDADDR.Text = "000000"
            txtDADDR.Enabled = False
        End If
    End Sub

    Private Sub rbMOTOR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMOTOR.CheckedChanged
        ' Motor mode resets the source address to 808080 and re-enables destination entry; like
        ' any text change, this blanks the frame and acknowledgement.
        If rbMOTOR.Checked = True Then
            txtSADDR.Text = "808080"
            txtDADDR.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the selected command's frame and acknowledgement. Every case follows the same order.
    ''' It sets length and svalue to the sum of the fixed bytes it will write, adds any data bytes,
    ''' and calls Generate to add the address and node bytes and compute c. It then writes the
    ''' frame, and the checksum is appended after the Select. Up, for example, is FC + F0 + FE + FF
    ''' + FF + FF = 252 + 240 + 254 + 765 = 1511, which is 1257 + 254.
    ''' </summary>
    Private Sub cbMOVE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMOVE.SelectedIndexChanged
        lblINFO.Text = ""
        strc = cbMOVE.Text
        ' Inputs start hidden on every selection; only the data and lock cases show the boxes and
        ' button they need.
        txtDATA.Visible = False
        txtPRI.Visible = False
        cmdCalc.Visible = False
        lblDATA.Visible = False
        lblPRI.Visible = False
        ' 1257 is FC + F0 + FF + FF + FF (252 + 240 + 765), and 1256 is the same with FB; the Up
        ' and Down style cases add their first data byte, FE (254) or FF (255).
        svalue = 1257
        length = "F0"
        ssvalue = 1256
        ' With an acknowledgement requested, the length byte loses bit 7 (F0 to 70), so both bases
        ' drop by 128.
        If cbACK.Checked = True Then
            svalue = 1129
            ssvalue = 1128
            length = "70"
        End If

        Select Case strc
            Case "Up"
                svalue = svalue + 254
                Generate()
                txtFRAME.Text = "FC " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FE FF FF FF "
            Case "Down"
                svalue = svalue + 255
                Generate()
                txtFRAME.Text = "FC " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FF FF FF FF "
            Case "Stop"
                ' Stop has a shorter frame: FD + F3 + FF = 253 + 243 + 255 = 751, or 623 with
                ' length 73.
                svalue = 751
                length = "F3"
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "73"
                End If

                Generate()
                txtFRAME.Text = "FD " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Go to Pulse Position"
                cmdCalc.Visible = True
                txtDATA.Visible = True
                lblDATA.Visible = True
                txtDATA.MaxLength = 5
                lblDATA.Text = "Go To Pulse Count"
                ' Val reads the digits as decimal, so 1000 becomes 3E8. The value is read at
                ' selection time, so a value typed afterwards takes effect only through Calculate.
                datai = Val(txtDATA.Text)
                datas = Hex(datai)
                Two_Data()
                ' 999 is FC + F0 + FC + FF (252 + 240 + 252 + 255); resetting svalue discards the
                ' defaults above, so the acknowledged -128 and length 70 are applied again here.
                svalue = 999
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "70"
                End If
                ' Data bytes must join the sum before Generate, because Generate turns the
                ' complete total into cs.
                svalue = svalue + d(1) + d(2)
                Generate()
                txtFRAME.Text = "FC " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                ' Two_Data's bytes go out complemented, low byte first: 1000 (03E8) becomes 17FC.
                txtFRAME.Text = txtFRAME.Text & "FC " & d(1).ToString("X2") & d(2).ToString("X2") & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Go to %"
                cmdCalc.Visible = True
                txtDATA.Visible = True
                txtDATA.MaxLength = 2
                lblDATA.Visible = True
                lblDATA.Text = "Go to %"
                datai = Val(txtDATA.Text)
                datas = Hex(datai)
                Two_Data()
                ' 998 is FC + F0 + FB + FF (252 + 240 + 251 + 255).
                svalue = 998
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "70"
                End If

                svalue = svalue + d(1) + d(2)
                Generate()
                txtFRAME.Text = "FC " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FB " & d(1).ToString("X2") & d(2).ToString("X2") & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Go to IP #"
                cmdCalc.Visible = True
                txtDATA.Visible = True
                txtDATA.MaxLength = 2
                lblDATA.Visible = True
                lblDATA.Text = "Go To IP #"
                datai = Val(txtDATA.Text)
                datas = Hex(datai)
                Two_Data()
                ' 1000 is FC + F0 + FD + FF (252 + 240 + 253 + 255).
                svalue = 1000
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "70"
                End If

                svalue = svalue + d(1) + d(2)
                Generate()
                txtFRAME.Text = "FC " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FD " & d(1).ToString("X2") & d(2).ToString("X2") & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Next IP Up"
                ' Next IP frames start with FB, so they add the FE or FF byte to the FB base, 1256
                ' or 1128 when acknowledged.
                svalue = ssvalue + 254
                Generate()
                txtFRAME.Text = "FB " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FE FF FF FF "
            Case "Next IP Down"
                svalue = ssvalue + 255
                Generate()
                txtFRAME.Text = "FB " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FF FF FF FF "
            Case "Jog Down 10 ms"
                cmdCalc.Visible = True
                txtDATA.Visible = True
                txtDATA.MaxLength = 3
                lblDATA.Visible = True
                lblDATA.Text = "Jog Down X 10 ms"
                datai = Val(txtDATA.Text)
                datas = Hex(datai)
                Two_Data()
                ' 997 is FB + F0 + FB + FF (251 + 240 + 251 + 255).
                svalue = 997
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "70"
                End If

                svalue = svalue + d(1) + d(2)
                Generate()
                txtFRAME.Text = "FB " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FB " & d(1).ToString("X2") & d(2).ToString("X2") & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Jog Up 10 ms"
                cmdCalc.Visible = True
                txtDATA.Visible = True
                txtDATA.MaxLength = 3
                lblDATA.Visible = True
                lblDATA.Text = "Jog Up X 10 ms"
                datai = Val(txtDATA.Text)
                datas = Hex(datai)
                Two_Data()
                ' 996 is FB + F0 + FA + FF (251 + 240 + 250 + 255).
                svalue = 996
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "70"
                End If

                svalue = svalue + d(1) + d(2)
                Generate()
                txtFRAME.Text = "FB " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FA " & d(1).ToString("X2") & d(2).ToString("X2") & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Jog Up Pulses"
                cmdCalc.Visible = True
                txtDATA.Visible = True
                txtDATA.MaxLength = 3
                lblDATA.Visible = True
                lblDATA.Text = "Jog Up Pulses"
                datai = Val(txtDATA.Text)
                datas = Hex(datai)
                Two_Data()
                ' 998 here is FB + F0 + FC + FF (251 + 240 + 252 + 255).
                svalue = 998
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "70"
                End If
                svalue = svalue + d(1) + d(2)
                Generate()
                txtFRAME.Text = "FB " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FC " & d(1).ToString("X2") & d(2).ToString("X2") & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Jog Down Pulses"
                cmdCalc.Visible = True
                txtDATA.Visible = True
                txtDATA.MaxLength = 3
                lblDATA.Visible = True
                lblDATA.Text = "Jog Down Pulses"
                datai = Val(txtDATA.Text)
                datas = Hex(datai)
                Two_Data()
                ' 999 here is FB + F0 + FD + FF (251 + 240 + 253 + 255).
                svalue = 999
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "70"
                End If

                svalue = svalue + d(1) + d(2)
                Generate()
                txtFRAME.Text = "FB " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FD " & d(1).ToString("X2") & d(2).ToString("X2") & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Lock Current"
                cmdCalc.Visible = True
                txtPRI.Visible = True
                lblPRI.Text = "Priority"
                lblPRI.Visible = True
                ' Lock commands use length EF; the priority is sent complemented, so priority 3
                ' gives 255 - 3 = 252, written FC.
                length = "EF"
                datai = 255 - Val(txtPRI.Text)
                datas = Hex(datai)
                If Len(datas) = 1 Then
                    datas = "0" & datas
                End If
                ' 743 is F9 + EF + FF (249 + 239 + 255), and the three 255s are the next FF, FF
                ' and closing FF, giving 1508 plus the priority byte.
                svalue = 743 + datai + 255 + 255 + 255
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "6F"
                End If

                Generate()
                txtFRAME.Text = "F9 " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FF FF FF"
                txtFRAME.Text = txtFRAME.Text & " " & datas & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Lock Up"
                cmdCalc.Visible = True
                txtPRI.Visible = True
                lblPRI.Text = "Priority"
                lblPRI.Visible = True
                length = "EF"
                datai = 255 - Val(txtPRI.Text)
                datas = Hex(datai)
                If Len(datas) = 1 Then
                    datas = "0" & datas
                End If
                ' 742 here, and 741 and 738 below, follow from the first data byte FE, FD or FA
                ' replacing FF, which is 1, 2 or 5 less than 255.
                svalue = 742 + datai + 255 + 255 + 255
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "6F"
                End If

                Generate()
                txtFRAME.Text = "F9 " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FE FF FF"
                txtFRAME.Text = txtFRAME.Text & " " & datas & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Lock Down"
                cmdCalc.Visible = True
                txtPRI.Visible = True
                lblPRI.Text = "Priority"
                lblPRI.Visible = True
                length = "EF"
                datai = 255 - Val(txtPRI.Text)
                datas = Hex(datai)
                If Len(datas) = 1 Then
                    datas = "0" & datas
                End If
                svalue = 741 + datai + 255 + 255 + 255
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "6F"
                End If

                Generate()
                txtFRAME.Text = "F9 " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FD FF FF"
                txtFRAME.Text = txtFRAME.Text & " " & datas & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Unlock"
                cmdCalc.Visible = True
                txtPRI.Visible = True
                lblPRI.Text = "Priority"
                lblPRI.Visible = True
                length = "EF"
                datai = 255 - Val(txtPRI.Text)
                datas = Hex(datai)
                If Len(datas) = 1 Then
                    datas = "0" & datas
                End If
                svalue = 738 + datai + 255 + 255 + 255
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "6F"
                End If

                Generate()
                txtFRAME.Text = "F9 " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FA FF FF"
                txtFRAME.Text = txtFRAME.Text & " " & datas & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Lock @ IP #"
                cmdCalc.Visible = True
                txtPRI.Visible = True
                txtDATA.Visible = True
                txtDATA.MaxLength = 2
                lblDATA.Visible = True
                lblPRI.Text = "Priority"
                lblPRI.Visible = True
                lblDATA.Text = "Lock @ IP #"
                length = "EF"
                datai = 255 - Val(txtPRI.Text)
                datas = Hex(datai)
                If Len(datas) = 1 Then
                    datas = "0" & datas
                End If
                ' The IP number is complemented the same way and written with Hex; 739 is F9 + EF
                ' + FB (249 + 239 + 251), and the two 255s are the middle FF and the closing FF.
                dataIP = 255 - Val(txtDATA.Text)
                svalue = 739 + dataIP + 255 + datai + 255
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "6F"
                End If

                Generate()
                txtFRAME.Text = "F9 " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "FB " & Hex(dataIP) & " FF"
                txtFRAME.Text = txtFRAME.Text & " " & datas & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "Lock @ Percentage"
                cmdCalc.Visible = True
                txtPRI.Visible = True
                txtDATA.Visible = True
                txtDATA.MaxLength = 2
                lblDATA.Visible = True
                lblPRI.Text = "Priority"
                lblPRI.Visible = True
                lblDATA.Text = "Lock @ Percentage"
                length = "EF"
                datai = 255 - Val(txtPRI.Text)
                datas = Hex(datai)
                If Len(datas) = 1 Then
                    datas = "0" & datas
                End If
                dataIP = 255 - Val(txtDATA.Text)
                ' 736 is F9 + EF + F8 (249 + 239 + 248).
                svalue = 736 + dataIP + 255 + datai + 255
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "6F"
                End If
                Generate()
                txtFRAME.Text = "F9 " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                txtFRAME.Text = txtFRAME.Text & "F8 " & Hex(dataIP) & " FF"
                txtFRAME.Text = txtFRAME.Text & " " & datas & " "
                txtFRAME.Text = txtFRAME.Text & "FF "
            Case "--"
                ' With nothing selected, this returns before the checksum and acknowledgement
                ' blocks, leaving txtFRAME and txtACK as they were.
                cmdCalc.Visible = False
                Exit Sub
            Case Else

        End Select
        ' Appends the checksum that Generate's checkSUM call left in c. Up to destination 123456
        ' from source 808080 at node 05 sums 1511 + 609 + 384 + 250 = 2754 = AC2, so the frame
        ' ends 0AC2.
        If Len(Hex(c(1))) = 1 Then
            txtFRAME.Text = txtFRAME.Text & "0" & Hex(c(1))
        Else
            txtFRAME.Text = txtFRAME.Text & Hex(c(1))
        End If

        If Len(Hex(c(2))) = 1 Then
            txtFRAME.Text = txtFRAME.Text & "0" & Hex(c(2))
        Else
            txtFRAME.Text = txtFRAME.Text & Hex(c(2))
        End If
        ' The acknowledgement is rebuilt whether or not cbACK is ticked, since cbACK only controls
        ' whether txtACK is visible; this overwrites c, which the frame has already used.
        svalue = 515
        cs = Hex(totalm + totalg + svalue)
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next intCount
        checkSUM()
        txtACK.Text = "80 F4 8F " & RevInv & " " & txtSADDR.Text & " "
        If Len(Hex(c(1))) = 1 Then
            txtACK.Text = txtACK.Text & "0" & Hex(c(1))
        Else
            txtACK.Text = txtACK.Text & Hex(c(1))
        End If
        If Len(Hex(c(2))) = 1 Then
            txtACK.Text = txtACK.Text & "0" & Hex(c(2))
        Else
            txtACK.Text = txtACK.Text & Hex(c(2))
        End If
    End Sub

    ''' <summary>
    ''' Parses the destination, source and node boxes and adds their bytes to svalue, which the
    ''' caller must set first, then leaves the checksum in c through checkSUM. Destination and node
    ''' digits are complemented (each digit d becomes 15 - d, so 0 maps to F), and the destination
    ''' bytes are also reversed; the source is read as typed.
    ''' </summary>
    Sub Generate()
        'Formation of Movement Address and Changing Opacode Example Send Down Back
        'Manual Input of Movement Adress
        strManInput = ""
        ' Only the first six characters are read, uppercased and written back, so longer input is
        ' cut, and a short input yields empty characters that fail the Select below. If the text
        ' changes, txtDADDR_TextChanged blanks txtFRAME and txtACK; callers write both only after
        ' Generate returns.
        For intCount = 1 To 6
            strAddrSing(intCount) = UCase(Mid(txtDADDR.Text, intCount, 1))
            strManInput = strManInput & strAddrSing(intCount)
        Next
        txtDADDR.Text = strManInput

        For intCount = 1 To 6
            Select Case strAddrSing(intCount)
                Case "F"
                    intMa(intCount) = 0
                Case "E"
                    intMa(intCount) = 1
                Case "D"
                    intMa(intCount) = 2
                Case "C"
                    intMa(intCount) = 3
                Case "B"
                    intMa(intCount) = 4
                Case "A"
                    intMa(intCount) = 5
                Case "9"
                    intMa(intCount) = 6
                Case "8"
                    intMa(intCount) = 7
                Case "7"
                    intMa(intCount) = 8
                Case "6"
                    intMa(intCount) = 9
                Case "5"
                    intMa(intCount) = 10
                Case "4"
                    intMa(intCount) = 11
                Case "3"
                    intMa(intCount) = 12
                Case "2"
                    intMa(intCount) = 13
                Case "1"
                    intMa(intCount) = 14
                Case "0"
                    intMa(intCount) = 15
                Case Else
                    ' On a non-hex character Generate reports the error and returns at once, and
                    ' each of its three error branches writes asterisks into txtSADDR. totalm,
                    ' totalg, RevInv, RevNode and c then keep their values from the last complete
                    ' run, and the caller still writes its frame from them.
                    lblNOTE.Text = "ERROR, Invalid Address Input"
                    txtSADDR.Text = "******"
                    Exit Sub
            End Select
        Next

        ' Destination 123456, for example, complements to ED CB A9 (237, 203, 169).
        t(1) = intMa(1) * 16
        t(1) = t(1) + intMa(2)
        t(2) = intMa(3) * 16
        t(2) = t(2) + intMa(4)
        t(3) = intMa(5) * 16
        t(3) = t(3) + intMa(6)

        ' Swapping t(1) and t(3) through t(4) reverses the byte order, so RevInv reads A9CBED;
        ' totalm is 609 either way.
        t(4) = t(1)
        t(1) = t(3)
        t(3) = t(4)
        totalm = t(1) + t(2) + t(3)

        If Len(Hex(t(1))) = 1 Then
            RevInv = "0" & Hex(t(1))
        Else
            RevInv = Hex(t(1))
        End If
        If Len(Hex(t(2))) = 1 Then
            RevInv = RevInv & "0" & Hex(t(2))
        Else
            RevInv = RevInv & Hex(t(2))
        End If
        If Len(Hex(t(3))) = 1 Then
            RevInv = RevInv & "0" & Hex(t(3))
        Else
            RevInv = RevInv & Hex(t(3))
        End If

        'Manual Input of Motor Adress
        strManInput = ""
        For intCount = 1 To 6
            strAddrSing(intCount) = UCase(Mid(txtSADDR.Text, intCount, 1))
            strManInput = strManInput & strAddrSing(intCount)
        Next
        ' The uppercased source box is what the frames print, since callers append txtSADDR.Text
        ' rather than t(5) to t(7).
        txtSADDR.Text = strManInput
        For intCount = 1 To 6
            ' Source digits keep their plain values: 808080 gives 128 three times, so totalg is
            ' 384.
            Select Case strAddrSing(intCount)
                Case "0"
                    intMa(intCount) = 0
                Case "1"
                    intMa(intCount) = 1
                Case "2"
                    intMa(intCount) = 2
                Case "3"
                    intMa(intCount) = 3
                Case "4"
                    intMa(intCount) = 4
                Case "5"
                    intMa(intCount) = 5
                Case "6"
                    intMa(intCount) = 6
                Case "7"
                    intMa(intCount) = 7
                Case "8"
                    intMa(intCount) = 8
                Case "9"
                    intMa(intCount) = 9
                Case "A"
                    intMa(intCount) = 10
                Case "B"
                    intMa(intCount) = 11
                Case "C"
                    intMa(intCount) = 12
                Case "D"
                    intMa(intCount) = 13
                Case "E"
                    intMa(intCount) = 14
                Case "F"
                    intMa(intCount) = 15
                Case Else
                    lblNOTE.Text = "ERROR, Invalid Address Input"
                    txtSADDR.Text = "******"
                    Exit Sub
            End Select
        Next

        t(5) = intMa(1) * 16
        t(5) = t(5) + intMa(2)
        t(6) = intMa(3) * 16
        t(6) = t(6) + intMa(4)
        t(7) = intMa(5) * 16
        t(7) = t(7) + intMa(6)
        totalg = t(5) + t(6) + t(7)

        t(8) = t(5)
        t(5) = t(7)
        t(7) = t(8)

        'Manual Input of Node
        If Len(txtNode.Text) = 1 Then
            txtNode.Text = "0" & txtNode.Text
        Else
            'NOTHING
        End If

        strManInput = ""
        For intCount = 1 To 2
            strAddrSing(intCount) = UCase(Mid(txtNode.Text, intCount, 1))
            strManInput = strManInput & strAddrSing(intCount)
        Next
        txtNode.Text = strManInput
        For intCount = 1 To 2
            Select Case strAddrSing(intCount)
                Case "F"
                    intMa(intCount) = 0
                Case "E"
                    intMa(intCount) = 1
                Case "D"
                    intMa(intCount) = 2
                Case "C"
                    intMa(intCount) = 3
                Case "B"
                    intMa(intCount) = 4
                Case "A"
                    intMa(intCount) = 5
                Case "9"
                    intMa(intCount) = 6
                Case "8"
                    intMa(intCount) = 7
                Case "7"
                    intMa(intCount) = 8
                Case "6"
                    intMa(intCount) = 9
                Case "5"
                    intMa(intCount) = 10
                Case "4"
                    intMa(intCount) = 11
                Case "3"
                    intMa(intCount) = 12
                Case "2"
                    intMa(intCount) = 13
                Case "1"
                    intMa(intCount) = 14
                Case "0"
                    intMa(intCount) = 15
                Case Else
                    lblNOTE.Text = "ERROR, Invalid Address Input"
                    txtSADDR.Text = "******"
                    Exit Sub
            End Select
        Next

        ' Node 05 complements to F and A, so totaln is 15*16 + 10 = 250 and RevNode is FA.
        t(9) = intMa(1) * 16
        t(10) = intMa(2)
        totaln = t(9) + t(10)
        RevNode = Hex(totaln)
        If Len(RevNode) = 1 Then
            RevNode = "0" & RevNode
        End If

        ' Grand total for the frame checksum; cs must stay within four hex digits because b holds
        ' only indices 1 to 4.
        cs = Hex(totalm + totalg + svalue + totaln)
        For intCount = 1 To Len(cs)
            b(intCount) = Mid(cs, intCount, 1)
        Next intCount
        txtFRAME.Text = ""

        checkSUM()
    End Sub

    Private Sub cbACK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbACK.CheckedChanged
        ' When the text changes, writing 15 into txtDATA fires txtDATA_TextChanged first, so the
        ' message set on the next line is the one left showing.
        txtDATA.Text = "15"
        lblINFO.Text = "Frame Reset, Choose Command"
        txtFRAME.Text = ""
        txtACK.Text = ""
        ' Only visibility changes here; no frame is rebuilt until a command is chosen again or
        ' Calculate is used.
        If cbACK.Checked = True Then
            txtACK.Visible = True
        Else
            txtACK.Visible = False
        End If
    End Sub

    Private Sub txtDATA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDATA.TextChanged
        ' Blanks the frame but leaves txtACK, whose sum uses only the address bytes.
        lblINFO.Text = "Frame Reset, Choose Command or Calculate"
        txtFRAME.Text = ""
    End Sub

    ''' <summary>
    ''' Turns datas, the hex text of a value, into two frame bytes. It left-pads datas to four
    ''' digits, complements each digit and swaps the bytes, so d(1) is the complemented low byte and
    ''' d(2) the complemented high byte. 1000 = 3E8 becomes 03E8, then FC17, so d(1) = 17 (23) and
    ''' d(2) = FC (252). An empty box reads as 0, so both bytes are FF.
    ''' </summary>
    Private Sub Two_Data()
        If Len(datas) = 1 Then
            datas = "000" & datas
        End If
        If Len(datas) = 2 Then
            datas = "00" & datas
        End If
        If Len(datas) = 3 Then
            datas = "0" & datas
        End If

        'Manual Input of 1ST Data
        strManInput = ""
        ' Values above FFFF have five or more digits, and only the leading four are read.
        For intCount = 1 To 4
            strAddrSing(intCount) = UCase(Mid(datas, intCount, 1))
            strManInput = strManInput & strAddrSing(intCount)
        Next

        For intCount = 1 To 4
            Select Case strAddrSing(intCount)
                Case "F"
                    intMa(intCount) = 0
                Case "E"
                    intMa(intCount) = 1
                Case "D"
                    intMa(intCount) = 2
                Case "C"
                    intMa(intCount) = 3
                Case "B"
                    intMa(intCount) = 4
                Case "A"
                    intMa(intCount) = 5
                Case "9"
                    intMa(intCount) = 6
                Case "8"
                    intMa(intCount) = 7
                Case "7"
                    intMa(intCount) = 8
                Case "6"
                    intMa(intCount) = 9
                Case "5"
                    intMa(intCount) = 10
                Case "4"
                    intMa(intCount) = 11
                Case "3"
                    intMa(intCount) = 12
                Case "2"
                    intMa(intCount) = 13
                Case "1"
                    intMa(intCount) = 14
                Case "0"
                    intMa(intCount) = 15
                Case Else
                    lblNOTE.Text = "ERROR, Data Input"
                    Exit Sub
            End Select
        Next
        d(1) = intMa(1) * 16
        d(1) = d(1) + intMa(2)
        d(2) = intMa(3) * 16
        d(2) = d(2) + intMa(4)
        d(3) = d(1)
        d(1) = d(2)
        d(2) = d(3)
    End Sub

    Private Sub txtNode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNode.TextChanged
        txtACK.Text = ""
        txtFRAME.Text = ""
        lblINFO.Text = "Frame Reset, Choose Command or Calculate"
        ' Re-shows Calculate or Get for whichever combo has a selection, since re-picking the same
        ' entry raises no event and those buttons are the way to rebuild.
        If cbMOVE.SelectedIndex <> 0 Then
            cmdCalc.Visible = True
        Else
            'nothing
        End If
        If cbFB.SelectedIndex <> 0 Then
            cmdDET.Visible = True
        Else
            'nothing
        End If
    End Sub

    Private Sub txtSADDR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSADDR.TextChanged
        lblINFO.Text = "Frame Reset, Choose Command or Calculate"
        txtACK.Text = ""
        txtFRAME.Text = ""
        If cbMOVE.SelectedIndex <> 0 Then
            cmdCalc.Visible = True
        Else
            'nothing
        End If
        If cbFB.SelectedIndex <> 0 Then
            cmdDET.Visible = True
        Else
            'nothing
        End If

    End Sub

    Private Sub txtDADDR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDADDR.TextChanged
        lblINFO.Text = "Frame Reset, Choose Command or Calculate"
        txtACK.Text = ""
        txtFRAME.Text = ""
        If cbMOVE.SelectedIndex <> 0 Then
            cmdCalc.Visible = True
        Else
            'nothing
        End If
        If cbFB.SelectedIndex <> 0 Then
            cmdDET.Visible = True
        Else
            'nothing
        End If
    End Sub

    Private Sub txtPRI_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPRI.TextChanged
        lblINFO.Text = "Frame Reset, Choose Command or Calculate"
        txtFRAME.Text = ""
    End Sub

    ''' <summary>
    ''' Builds a Get Limit or Get Position query frame, then a sample reply in txtACK from txtLIMIT
    ''' or txtPOS and from txtIP. The query checksum is appended before the reply's checkSUM call
    ''' overwrites c, and the reply is shown whatever cbACK says.
    ''' </summary>
    Private Sub cbFB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFB.SelectedIndexChanged
        strc = cbFB.Text
        ' lblINFO is hidden here and shown again by the txtPOS, txtLIMIT and txtIP handlers.
        lblINFO.Visible = False
        Select Case strc
            Case "Get Limit"
                length = "F4"
                ' 466 is DE + F4 (222 + 244), the only fixed bytes in this short query, or 338
                ' with length 74.
                svalue = 466
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "74"
                End If

                Generate()
                txtFRAME.Text = "DE " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                If Len(Hex(c(1))) = 1 Then
                    txtFRAME.Text = txtFRAME.Text & "0" & Hex(c(1))
                Else
                    txtFRAME.Text = txtFRAME.Text & Hex(c(1))
                End If
                If Len(Hex(c(2))) = 1 Then
                    txtFRAME.Text = txtFRAME.Text & "0" & Hex(c(2))
                Else
                    txtFRAME.Text = txtFRAME.Text & Hex(c(2))
                End If

                datai = Val(txtLIMIT.Text)
                datas = Hex(datai)
                Two_Data()
                txtACK.Visible = True
                ' CE F0 8F sum to 589 (206 + 240 + 143); like the acknowledgement, the reply
                ' checksum covers the destination and source sums but not the node.
                txtACK.Text = "CE F0 8F "
                txtACK.Text = txtACK.Text & RevInv & " " & txtSADDR.Text & " "
                txtACK.Text = txtACK.Text & " " & " FFFF " & d(1).ToString("X2") & d(2).ToString("X2") & " "
                ' The 510 is the FF FF pair, and the PreSet byte is added as sent. Example: limit
                ' 450 = 1C2 gives "FE3D" after complementing, so d(1) = 3D (61) and d(2) = FE (254).
                svalue = 589 + d(1) + d(2) + 510 + (255 - Val(txtIP.Text))
                cs = Hex(totalm + totalg + svalue)
                For intCount = 1 To Len(cs)
                    b(intCount) = Mid(cs, intCount, 1)
                Next intCount
                checkSUM()
                txtACK.Text = txtACK.Text & Hex(255 - Val(txtIP.Text)) & " "
                If Len(Hex(c(1))) = 1 Then
                    txtACK.Text = txtACK.Text & "0" & Hex(c(1))
                Else
                    txtACK.Text = txtACK.Text & Hex(c(1))
                End If
                If Len(Hex(c(2))) = 1 Then
                    txtACK.Text = txtACK.Text & "0" & Hex(c(2))
                Else
                    txtACK.Text = txtACK.Text & Hex(c(2))
                End If


            Case "Get Position"
                length = "F4"
                ' 487 is F3 + F4 (243 + 244).
                svalue = 487
                If cbACK.Checked = True Then
                    svalue = svalue - 128
                    length = "74"
                End If

                Generate()
                txtFRAME.Text = "F3 " & length & " " & RevNode & " "
                txtFRAME.Text = txtFRAME.Text & txtSADDR.Text & " " & RevInv & " "
                If Len(Hex(c(1))) = 1 Then
                    txtFRAME.Text = txtFRAME.Text & "0" & Hex(c(1))
                Else
                    txtFRAME.Text = txtFRAME.Text & Hex(c(1))
                End If
                If Len(Hex(c(2))) = 1 Then
                    txtFRAME.Text = txtFRAME.Text & "0" & Hex(c(2))
                Else
                    txtFRAME.Text = txtFRAME.Text & Hex(c(2))
                End If
                datai = Val(txtPOS.Text)
                datas = Hex(datai)
                Two_Data()
                txtACK.Visible = True
                ' F2 EF 8F sum to 624 (242 + 239 + 143); the 00 byte adds nothing to the sum.
                txtACK.Text = "F2 EF 8F "
                txtACK.Text = txtACK.Text & RevInv & " " & txtSADDR.Text & " "
                txtACK.Text = txtACK.Text & d(1).ToString("X2") & d(2).ToString("X2") & " "
                ' Position 225 of limit 450 gives 255 - 50 = 205, written CD. txtLIMIT must be
                ' nonzero, because dividing by 0 gives infinity or NaN, which cannot convert to
                ' Short.
                scratch = (255 - ((Val(txtPOS.Text)) / (Val(txtLIMIT.Text))) * 100)
                txtACK.Text = txtACK.Text & Hex(scratch) & " 00 "
                svalue = 624 + d(1) + d(2) + scratch
                ' The IP byte is 255 minus txtIP, so IP 2 adds 253 (FD), the same byte that is
                ' written just below.
                svalue = svalue + (255 - Val(txtIP.Text))
                cs = Hex(totalm + totalg + svalue)
                For intCount = 1 To Len(cs)
                    b(intCount) = Mid(cs, intCount, 1)
                Next intCount

                checkSUM()
                txtACK.Text = txtACK.Text & Hex(255 - Val(txtIP.Text)) & " "
                If Len(Hex(c(1))) = 1 Then
                    txtACK.Text = txtACK.Text & "0" & Hex(c(1))
                Else
                    txtACK.Text = txtACK.Text & Hex(c(1))
                End If
                If Len(Hex(c(2))) = 1 Then
                    txtACK.Text = txtACK.Text & "0" & Hex(c(2))
                Else
                    txtACK.Text = txtACK.Text & Hex(c(2))
                End If


            Case "--"
                Exit Sub
            Case Else
        End Select

    End Sub

    Private Sub txtPOS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPOS.TextChanged
        lblINFO.Text = "Frame Reset, Choose Command"
        ' Makes lblINFO visible again after cbFB_SelectedIndexChanged hid it.
        lblINFO.Visible = True
        txtFRAME.Text = ""
        txtACK.Text = ""
        If cbFB.SelectedIndex <> 0 Then
            cmdDET.Visible = True
        Else
            'nothing
        End If
    End Sub

    Private Sub txtLIMIT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLIMIT.TextChanged
        lblINFO.Text = "Frame Reset, Choose Command"
        txtFRAME.Text = ""
        lblINFO.Visible = True
        txtACK.Text = ""
        If cbFB.SelectedIndex <> 0 Then
            cmdDET.Visible = True
        Else
            'nothing
        End If
    End Sub

    Private Sub txtIP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIP.TextChanged
        lblINFO.Text = "Frame Reset, Choose Command"
        txtFRAME.Text = ""
        lblINFO.Visible = True
        txtACK.Text = ""
        If cbFB.SelectedIndex <> 0 Then
            cmdDET.Visible = True
        Else
            'nothing
        End If
    End Sub

    Private Sub cmdDET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDET.Click
        If Len(txtNode.Text) = 1 Then
            txtNode.Text = "0" & txtNode.Text
        End If
        lblINFO.Text = ""
        Dim Index As Short
        ' Same detour through index 0 as in cmdCalc_Click, re-running cbFB_SelectedIndexChanged
        ' with the current inputs.
        Index = cbFB.SelectedIndex
        cbFB.SelectedIndex = 0
        cbFB.SelectedIndex = Index
        ' Hidden last, because the rebuild can write back txtNode or an address box, whose
        ' TextChanged handlers re-show this button.
        cmdDET.Visible = False
    End Sub

End Class
