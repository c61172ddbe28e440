' Maps each choice in the hold and release lists of switch 5 and in the press, hold and release
' lists of switch 6 to a one-byte action code, then passes that switch's three codes together to
' PV. Each list handler first hides its parameter box and clears its IP flag. The chosen case then
' shows the boxes the action needs and sets the lock and IP flags, and lock actions also show the
' switch's shared lock box, which is hidden again at the end whenever pri is "no". The press
' handler clears the lock flag outright, while the hold and release handlers keep it when the
' press code is a lock, so the press choice should be made before hold and release. Checking c6
' puts switch 6 in sequence mode by forcing all three of its lists to one index, which reruns
' their handlers, and each radio button pair shows or hides one shared text box.
Option Strict Off
Option Explicit On

Partial Friend Class frmHome

    ''' <summary>
    ''' Hold list for switch 5, writing b5coh and ip14; strc is a shared form field that only holds
    ''' the list text for the Select. For example, choosing "Go to IP #" sets b5coh to 251, shows
    ''' t22 for the number and sets ip14 to "yes", so PV receives (b5cop, 251, b5cor).
    ''' </summary>
    Private Sub cbOH5_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbOH5.SelectedIndexChanged
        strc = cbOH5.Text
        t22.Visible = False
        ' Each change of the list resets t22 to "5", so the parameter box starts from that value
        ' whenever a case shows it, replacing anything typed earlier.
        t22.Text = "5"
        ' The lock flag shared with the press and release lists is kept while the press action is
        ' a lock, since a button's locks start there.
        If b5cop < &HDB Or b5cop > &HDF Then lock5 = "no"
        ' Cleared before the Select, and only the three IP-number cases set it back to "yes", so
        ' after the handler ip14 matches the current choice.
        ip14 = "no"
        Select Case strc
            Case "On Hold"
                b5coh = 255
            Case "Up"
                b5coh = 254
            Case "Down"
                b5coh = 253
            Case "Stop"
                b5coh = 252
            Case "Next IP Up"
                b5coh = 250
            Case "Next IP Down"
                b5coh = 249
            Case "Go to IP #"
                b5coh = 251
                t22.Visible = True
                ip14 = "yes"
            Case "Go to %"
                b5coh = 239
                t22.Visible = True
            Case "Jog Up X 10 ms"
                b5coh = 245
                t22.Visible = True
            Case "Jog Down X 10 ms"
                b5coh = 244
                t22.Visible = True
            ' The five lock codes 219 to 223 are exactly the &HDB to &HDF range tested above,
            ' which is what lets a lock chosen on press keep lock5 set.
            Case "Lock @ Up"
                b5coh = 222
                lock5 = "yes"
                t24.Visible = True
            Case "Lock @ Down"
                b5coh = 221
                lock5 = "yes"
                t24.Visible = True
            Case "Lock @ Current"
                b5coh = 223
                lock5 = "yes"
                t24.Visible = True
            Case "Lock @ IP #"
                b5coh = 220
                lock5 = "yes"
                t22.Visible = True
                t24.Visible = True
                ip14 = "yes"
            Case "Unlock"
                b5coh = 219
                lock5 = "yes"
                t24.Visible = True
            Case "Go to Pulse #"
                b5coh = 247
                t22.Visible = True
            Case "Jog Up Pulse"
                b5coh = 243
                t22.Visible = True
            Case "Jog Down Pulse"
                b5coh = 242
                t22.Visible = True
            Case "Set IP #"
                b5coh = 218
                t22.Visible = True
                ip14 = "yes"
            ' No code is assigned here, so b5coh keeps its previous value when PV runs; the choice
            ' only checks c5.
            Case "Command #2"
                c5.Checked = True

        End Select
        ' PV always receives all three codes of the switch, so press and release are resent
        ' unchanged with the new hold code. Text that matches no case still reaches this call with
        ' b5coh unchanged.
        Call PV(b5cop, b5coh, b5cor)

        ' Placed after the Select so that pri "no" overrides any lock case that has just shown
        ' t24.
        If pri = "no" Then t24.Visible = False
    End Sub
    ''' <summary>
    ''' Release list for switch 5, the mirror of the hold list using t23, ip15 and b5cor, with "On
    ''' Release" as the 255 code.
    ''' </summary>
    Private Sub cbOR5_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbOR5.SelectedIndexChanged
        strc = cbOR5.Text
        t23.Visible = False
        t23.Text = "5"
        ' Example: with b5cop at 222 (Lock @ Up), 222 lies inside 219 to 223 and lock5 is kept;
        ' with b5cop at 254 (Up) the test is true, lock5 becomes "no", and only a lock case below
        ' sets it again.
        If b5cop < &HDB Or b5cop > &HDF Then lock5 = "no"
        ip15 = "no"
        Select Case strc
            Case "On Release"
                b5cor = 255
            Case "Up"
                b5cor = 254
            Case "Down"
                b5cor = 253
            Case "Stop"
                b5cor = 252
            Case "Next IP Up"
                b5cor = 250
            Case "Next IP Down"
                b5cor = 249
            Case "Go to IP #"
                b5cor = 251
                t23.Visible = True
                ip15 = "yes"

            Case "Go to %"
                b5cor = 239
                t23.Visible = True
            Case "Jog Up X 10 ms"
                b5cor = 245
                t23.Visible = True
            Case "Jog Down X 10 ms"
                b5cor = 244
                t23.Visible = True
            Case "Lock @ Up"
                b5cor = 222
                lock5 = "yes"
                t24.Visible = True
            Case "Lock @ Down"
                b5cor = 221
                lock5 = "yes"
                t24.Visible = True
            Case "Lock @ Current"
                b5cor = 223
                lock5 = "yes"
                t24.Visible = True
            Case "Lock @ IP #"
                b5cor = 220
                lock5 = "yes"
                t23.Visible = True
                t24.Visible = True
                ip15 = "yes"
            Case "Unlock"
                b5cor = 219
                lock5 = "yes"
                t24.Visible = True
            Case "Go to Pulse #"
                b5cor = 247
                t23.Visible = True
            Case "Jog Up Pulse"
                b5cor = 243
                t23.Visible = True
            Case "Jog Down Pulse"
                b5cor = 242
                t23.Visible = True
            Case "Set IP #"
                b5cor = 218
                t23.Visible = True
                ip15 = "yes"
            ' Like the other "Command" choices, this assigns no code and leaves b5cor as it was.
            Case "Command #3"
                c5.Checked = True
        End Select
        Call PV(b5cop, b5coh, b5cor)
        If pri = "no" Then t24.Visible = False
    End Sub
    ''' <summary>
    ''' rb18 and rb20 both drive t25, so its visibility follows whichever of the two handlers ran
    ''' last.
    ''' </summary>
    Private Sub rb18_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rb18.CheckedChanged
        If rb18.Checked Then
            t25.Visible = True
        Else
            t25.Visible = False
        End If
    End Sub
    Private Sub rb20_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rb20.CheckedChanged
        If rb20.Checked Then
            t25.Visible = True
        Else
            t25.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Checked state turns switch 6 into a sequence: the frame title and the three lists turn
    ''' violet, and the lists are moved to a fixed item.
    ''' </summary>
    Private Sub c6_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles c6.CheckedChanged
        If c6.CheckState = System.Windows.Forms.CheckState.Checked Then
            frm6.Text = "Switch, DC 6 is SEQUENCE"
            frm6.ForeColor = System.Drawing.Color.DarkViolet
            cbOP6.ForeColor = System.Drawing.Color.DarkViolet
            cbOH6.ForeColor = System.Drawing.Color.DarkViolet
            cbOR6.ForeColor = System.Drawing.Color.DarkViolet
            ' Setting SelectedIndex raises each list's SelectedIndexChanged handler below, so each
            ' recomputes its code and calls PV, three calls in all. Index 19 must exist in every
            ' list, or WinForms throws ArgumentOutOfRangeException.
            cbOP6.SelectedIndex = 19
            cbOH6.SelectedIndex = 19
            cbOR6.SelectedIndex = 19
        Else
            frm6.Text = "Switch, DC #6"
            frm6.ForeColor = System.Drawing.Color.Black
            cbOP6.ForeColor = System.Drawing.Color.Black
            cbOH6.ForeColor = System.Drawing.Color.Black
            cbOR6.ForeColor = System.Drawing.Color.Black
            ' Unchecking returns every list to its first item, again through the list handlers, so
            ' the codes and flags are rebuilt from that item.
            cbOP6.SelectedIndex = 0
            cbOH6.SelectedIndex = 0
            cbOR6.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' t30 is shared by rb22 and rb24 in the same way as t25 above.
    ''' </summary>
    Private Sub rb22_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rb22.CheckedChanged
        If rb22.Checked Then
            t30.Visible = True
        Else
            t30.Visible = False
        End If
    End Sub
    Private Sub rb24_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rb24.CheckedChanged
        If rb24.Checked Then
            t30.Visible = True
        Else
            t30.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Press list for switch 6; unlike the hold and release handlers it does not preset its
    ''' parameter box text.
    ''' </summary>
    Private Sub cbOP6_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbOP6.SelectedIndexChanged
        strc = cbOP6.Text
        t26.Visible = False
        ' Reset unconditionally because the press code is where a switch's lock begins; the hold
        ' and release handlers only keep lock6 while b6cop is in the lock range.
        lock6 = "no"
        ip16 = "no"
        Select Case strc
            Case "On Press"
                b6cop = 255
            Case "Up"
                b6cop = 254
            Case "Down"
                b6cop = 253
            Case "Stop"
                b6cop = 252
            Case "Next IP Up"
                b6cop = 250

            Case "Next IP Down"
                b6cop = 249
            Case "Go to IP #"
                b6cop = 251
                t26.Visible = True
                ip16 = "yes"

            Case "Go to %"
                b6cop = 239
                t26.Visible = True
            Case "Jog Up X 10 ms"
                b6cop = 245
                t26.Visible = True
            Case "Jog Down X 10 ms"
                b6cop = 244
                t26.Visible = True
            Case "Lock @ Up"
                b6cop = 222
                lock6 = "yes"
                t29.Visible = True
            Case "Lock @ Down"
                b6cop = 221
                lock6 = "yes"
                t29.Visible = True
            Case "Lock @ Current"
                b6cop = 223
                lock6 = "yes"
                t29.Visible = True
            Case "Lock @ IP #"
                b6cop = 220
                lock6 = "yes"
                t26.Visible = True
                t29.Visible = True
                ip16 = "yes"
            Case "Unlock"
                b6cop = 219
                lock6 = "yes"
                t29.Visible = True
            Case "Go to Pulse #"
                b6cop = 247
                t26.Visible = True
            Case "Jog Up Pulse"
                b6cop = 243
                t26.Visible = True
            Case "Jog Down Pulse"
                b6cop = 242
                t26.Visible = True
            Case "Set IP #"
                b6cop = 218
                t26.Visible = True
                ip16 = "yes"
            ' Checking c6 from here runs its handler when c6 was unchecked, and that handler sets
            ' this list to index 19, so this handler runs again for that item.
            Case "Command #1"
                c6.Checked = True
        End Select
        ' b6coh and b6cor are whatever the other two lists last set, so the switch's full triple
        ' is resent.
        Call PV(b6cop, b6coh, b6cor)
        If pri = "no" Then t29.Visible = False
    End Sub
    ''' <summary>
    ''' Hold list for switch 6, writing b6coh, ip17 and t27, and preset like the switch 5 hold list.
    ''' </summary>
    Private Sub cbOH6_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbOH6.SelectedIndexChanged
        strc = cbOH6.Text
        t27.Visible = False
        t27.Text = "6"
        ' The same 219 to 223 range test as for switch 5, read from the press code b6cop.
        If b6cop < &HDB Or b6cop > &HDF Then lock6 = "no"
        ip17 = "no"
        Select Case strc
            Case "On Hold"
                b6coh = 255
            Case "Up"
                b6coh = 254
            Case "Down"
                b6coh = 253
            Case "Stop"
                b6coh = 252
            Case "Next IP Up"
                b6coh = 250
            Case "Next IP Down"
                b6coh = 249
            Case "Go to IP #"
                b6coh = 251
                t27.Visible = True
                ip17 = "yes"
            Case "Go to %"
                b6coh = 239
                t27.Visible = True
            Case "Jog Up X 10 ms"
                b6coh = 245
                t27.Visible = True
            Case "Jog Down X 10 ms"
                b6coh = 244
                t27.Visible = True
            Case "Lock @ Up"
                b6coh = 222
                lock6 = "yes"
                t29.Visible = True
            Case "Lock @ Down"
                b6coh = 221
                lock6 = "yes"
                t29.Visible = True
            Case "Lock @ Current"
                b6coh = 223
                lock6 = "yes"
                t29.Visible = True
            Case "Lock @ IP #"
                b6coh = 220
                lock6 = "yes"
                t27.Visible = True
                ' Lock @ IP # is the one action that needs both the number box and the shared lock
                ' box t29.
                t29.Visible = True
                ip17 = "yes"
            Case "Unlock"
                b6coh = 219
                lock6 = "yes"
                t29.Visible = True
            Case "Go to Pulse #"
                b6coh = 247
                t27.Visible = True
            Case "Jog Up Pulse"
                b6coh = 243
                t27.Visible = True
            Case "Jog Down Pulse"
                b6coh = 242
                t27.Visible = True
            Case "Set IP #"
                b6coh = 218
                t27.Visible = True
                ip17 = "yes"
            Case "Command #2"
                c6.Checked = True
        End Select
        Call PV(b6cop, b6coh, b6cor)
        If pri = "no" Then t29.Visible = False
    End Sub
    ''' <summary>
    ''' Release list for switch 6, writing b6cor, ip18 and t28, with "On Release" as the 255 code.
    ''' </summary>
    Private Sub cbOR6_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbOR6.SelectedIndexChanged
        strc = cbOR6.Text
        t28.Visible = False
        t28.Text = "6"
        If b6cop < &HDB Or b6cop > &HDF Then lock6 = "no"
        ip18 = "no"
        Select Case strc
            Case "On Release"
                b6cor = 255
            Case "Up"
                b6cor = 254
            Case "Down"
                b6cor = 253
            Case "Stop"
                b6cor = 252
            Case "Next IP Up"
                b6cor = 250
            Case "Next IP Down"
                b6cor = 249
            Case "Go to IP #"
                b6cor = 251
                t28.Visible = True
                ip18 = "yes"
            Case "Go to %"
                b6cor = 239
                t28.Visible = True
            Case "Jog Up X 10 ms"
                b6cor = 245
                t28.Visible = True
            Case "Jog Down X 10 ms"
                b6cor = 244
                t28.Visible = True
            Case "Lock @ Up"
                b6cor = 222
                lock6 = "yes"
                t29.Visible = True
            Case "Lock @ Down"
                b6cor = 221
                lock6 = "yes"
                t29.Visible = True
            Case "Lock @ Current"
                b6cor = 223
                lock6 = "yes"
                t29.Visible = True
            Case "Lock @ IP #"
                b6cor = 220
                lock6 = "yes"
                t28.Visible = True
                t29.Visible = True
                ip18 = "yes"
            Case "Unlock"
                b6cor = 219
                lock6 = "yes"
                t29.Visible = True
            Case "Go to Pulse #"
                b6cor = 247
                t28.Visible = True
            Case "Jog Up Pulse"
                b6cor = 243
                t28.Visible = True
            Case "Jog Down Pulse"
                b6cor = 242
                t28.Visible = True
            Case "Set IP #"
                b6cor = 218
                t28.Visible = True
                ip18 = "yes"
            Case "Command #3"
                c6.Checked = True
        End Select
        Call PV(b6cop, b6coh, b6cor)
        ' As in the other handlers, pri "no" hides the lock box after the Select, even when a lock
        ' case showed it.
        If pri = "no" Then t29.Visible = False
    End Sub
    ''' <summary>
    ''' rb26 and rb28 share t35, so its final visibility depends on which handler ran last.
    ''' </summary>
    Private Sub rb26_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rb26.CheckedChanged
        If rb26.Checked Then
            t35.Visible = True
        Else
            t35.Visible = False
        End If
    End Sub
    Private Sub rb28_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rb28.CheckedChanged
        If rb28.Checked Then
            t35.Visible = True
        Else
            t35.Visible = False
        End If
    End Sub
End Class
