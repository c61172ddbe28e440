' Turns the press, hold and release choices for switches 7 and 8 into one-byte command codes, from
' &HDA to &HFF, and keeps the form's boxes in step with them. Each combo handler maps its text to
' a code, sets the switch's lock and ip flags, and shows the boxes its case lists. It then calls
' PV with all three codes of that switch at once. Checking or unchecking c7 or c8 recolours the
' switch and reselects all three of its combos, which runs the handlers again. The handlers share
' the form fields strc, pri, the lock flags and the code bytes, and the hold and release handlers
' read the press code.
Partial Class frmHome

    ''' <summary>
    ''' Press handler for switch 7. It clears t31, lock7 and ip19 first, so each choice keeps only
    ''' what its own case sets again. For example, "Lock @ IP #" gives b7cop = &amp;HDC, sets lock7
    ''' and ip19 to "yes", shows t31 and t34, and then calls PV(&amp;HDC, b7coh, b7cor). Unlike the
    ''' hold and release handlers, it resets lock7 without any condition, because the press code is
    ''' the value the other two test.
    ''' </summary>
    Private Sub cbOP7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOP7.SelectedIndexChanged

        ' strc is a shared form field. If c7.Checked below re-enters the combo handlers, strc is
        ' overwritten, but only after this Select has already picked its case.
        strc = cbOP7.Text
        t31.Visible = False
        ' t34 is not hidden at the start. In this file it is turned off only by the pri check at
        ' the end.
        lock7 = "no"
        ip19 = "no"
        Select Case strc
            Case "On Press"
                b7cop = &HFF
            Case "Up"
                b7cop = &HFE
            Case "Down"
                b7cop = &HFD
            Case "Stop"
                b7cop = &HFC
            Case "Next IP Up"
                b7cop = &HFA
            Case "Next IP Down"
                b7cop = &HF9
            Case "Go to IP #"
                b7cop = &HFB
                t31.Visible = True
                ip19 = "yes"
            Case "Go to %"
                b7cop = &HEF
                t31.Visible = True
            Case "Jog Up X 10 ms"
                b7cop = &HF5
                t31.Visible = True
            Case "Jog Down X 10 ms"
                b7cop = &HF4
                t31.Visible = True
            Case "Lock @ Up"
                b7cop = &HDE
                lock7 = "yes"
                t34.Visible = True
            Case "Lock @ Down"
                b7cop = &HDD
                lock7 = "yes"
                t34.Visible = True
            Case "Lock @ Current"
                b7cop = &HDF
                lock7 = "yes"
                t34.Visible = True
            Case "Lock @ IP #"
                b7cop = &HDC
                lock7 = "yes"
                t31.Visible = True
                t34.Visible = True
                ip19 = "yes"
            Case "Unlock"
                b7cop = &HDB
                lock7 = "yes"
                t34.Visible = True
            Case "Go to Pulse #"
                b7cop = &HF7
                t31.Visible = True
            Case "Jog Up Pulse"
                b7cop = &HF3
                t31.Visible = True
            Case "Jog Down Pulse"
                b7cop = &HF2
                t31.Visible = True
            Case "Set IP #"
                b7cop = &HDA
                t31.Visible = True
                ip19 = "yes"
            Case "Command #1"
                ' The Command choice assigns no code, so b7cop keeps its previous value for PV.
                ' Checking c7 raises c7_CheckedChanged only if c7 was not already checked.
                c7.Checked = True
            ' Unlisted text also leaves b7cop unchanged, so PV still gets the old press code.
            Case Else
        End Select
        ' PV is called with all three codes of switch 7, whichever slot changed.
        PV(b7cop, b7coh, b7cor)

        ' This runs after the Select, so when pri is "no" it hides t34 even after a lock case
        ' showed it. lock7 stays "yes" in that case.
        If pri = "no" Then
            t34.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Hold handler for switch 7, built like the press handler but writing t32, ip20 and b7coh. It
    ''' clears lock7 only under the range test on b7cop.
    ''' </summary>
    Private Sub cbOH7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOH7.SelectedIndexChanged

        strc = cbOH7.Text
        t32.Visible = False
        ' t32 is set to "7" on every hold change, even when the choice leaves it hidden. The press
        ' handler does not reset t31 this way.
        t32.Text = "7"
        ' lock7 is kept while the press choice is a lock, since a button's locks start there.
        If b7cop < &HDB Or b7cop > &HDF Then lock7 = "no"
        ip20 = "no"
        Select Case strc
            Case "On Hold"
                b7coh = &HFF
            Case "Up"
                b7coh = &HFE
            Case "Down"
                b7coh = &HFD
            Case "Stop"
                b7coh = &HFC
            Case "Next IP Up"
                b7coh = &HFA
            Case "Next IP Down"
                b7coh = &HF9
            Case "Go to IP #"
                b7coh = &HFB
                t32.Visible = True
                ip20 = "yes"
            Case "Go to %"
                b7coh = &HEF
                t32.Visible = True
            Case "Jog Up X 10 ms"
                b7coh = &HF5
                t32.Visible = True
            Case "Jog Down X 10 ms"
                b7coh = &HF4
                t32.Visible = True
            Case "Lock @ Up"
                b7coh = &HDE
                lock7 = "yes"
                t34.Visible = True
            Case "Lock @ Down"
                b7coh = &HDD
                lock7 = "yes"
                t34.Visible = True
            Case "Lock @ Current"
                b7coh = &HDF
                lock7 = "yes"
                t34.Visible = True
            Case "Lock @ IP #"
                b7coh = &HDC
                lock7 = "yes"
                t32.Visible = True
                t34.Visible = True
                ip20 = "yes"
            Case "Unlock"
                b7coh = &HDB
                lock7 = "yes"
                t34.Visible = True
            Case "Go to Pulse #"
                b7coh = &HF7
                t32.Visible = True
            Case "Jog Up Pulse"
                b7coh = &HF3
                t32.Visible = True
            Case "Jog Down Pulse"
                b7coh = &HF2
                t32.Visible = True
            Case "Set IP #"
                b7coh = &HDA
                t32.Visible = True
                ip20 = "yes"
            ' "Command #2" likewise keeps the old b7coh and checks c7.
            Case "Command #2"
                c7.Checked = True
            Case Else
        End Select
        ' b7cop and b7cor are passed as they stand, so a hold change does not alter them.
        PV(b7cop, b7coh, b7cor)

        If pri = "no" Then
            t34.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Release handler for switch 7, matching the hold handler but writing t33, ip21 and b7cor.
    ''' </summary>
    Private Sub cbOR7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOR7.SelectedIndexChanged

        strc = cbOR7.Text
        t33.Visible = False
        t33.Text = "7"
        ' With b7cop at &HDC ("Lock @ IP #"), the value lies inside &HDB–&HDF and lock7 survives.
        ' With &HDA ("Set IP #") or &HFF, lock7 is cleared before this slot's own lock cases can
        ' set it again.
        If b7cop < &HDB Or b7cop > &HDF Then lock7 = "no"
        ip21 = "no"
        Select Case strc
            Case "On Release"
                b7cor = &HFF
            Case "Up"
                b7cor = &HFE
            Case "Down"
                b7cor = &HFD
            Case "Stop"
                b7cor = &HFC
            Case "Next IP Up"
                b7cor = &HFA
            Case "Next IP Down"
                b7cor = &HF9
            Case "Go to IP #"
                b7cor = &HFB
                t33.Visible = True
                ip21 = "yes"
            Case "Go to %"
                b7cor = &HEF
                t33.Visible = True
            Case "Jog Up X 10 ms"
                b7cor = &HF5
                t33.Visible = True
            Case "Jog Down X 10 ms"
                b7cor = &HF4
                t33.Visible = True
            Case "Lock @ Up"
                b7cor = &HDE
                lock7 = "yes"
                t34.Visible = True
            Case "Lock @ Down"
                b7cor = &HDD
                lock7 = "yes"
                t34.Visible = True
            Case "Lock @ Current"
                b7cor = &HDF
                lock7 = "yes"
                t34.Visible = True
            Case "Lock @ IP #"
                b7cor = &HDC
                lock7 = "yes"
                t33.Visible = True
                t34.Visible = True
                ip21 = "yes"
            Case "Unlock"
                b7cor = &HDB
                lock7 = "yes"
                t34.Visible = True
            Case "Go to Pulse #"
                b7cor = &HF7
                t33.Visible = True
            Case "Jog Up Pulse"
                b7cor = &HF3
                t33.Visible = True
            Case "Jog Down Pulse"
                b7cor = &HF2
                t33.Visible = True
            Case "Set IP #"
                b7cor = &HDA
                t33.Visible = True
                ip21 = "yes"
            Case "Command #3"
                c7.Checked = True
            Case Else
        End Select
        PV(b7cop, b7coh, b7cor)
        If pri = "no" Then
            t34.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Marks switch 7 as a sequence or returns it to normal. Setting SelectedIndex raises each
    ''' combo's SelectedIndexChanged when the index actually changes, so codes and flags are rebuilt
    ''' through the handlers above. The press combo is set first, so the hold and release handlers
    ''' see its new b7cop when they decide on lock7.
    ''' </summary>
    Private Sub c7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c7.CheckedChanged

        If c7.CheckState = CheckState.Checked Then
            frm7.Text = "Switch, DC 7 is SEQUENCE"
            frm7.ForeColor = Color.DarkViolet
            cbOP7.ForeColor = Color.DarkViolet
            cbOH7.ForeColor = Color.DarkViolet
            cbOR7.ForeColor = Color.DarkViolet
            cbOP7.SelectedIndex = 19
            cbOH7.SelectedIndex = 19
            cbOR7.SelectedIndex = 19
        Else
            frm7.Text = "Switch, DC #7"
            frm7.ForeColor = Color.Black
            cbOP7.ForeColor = Color.Black
            cbOH7.ForeColor = Color.Black
            cbOR7.ForeColor = Color.Black
            ' Index 0 on unchecking runs the three handlers again for any combo not already at
            ' index 0.
            cbOP7.SelectedIndex = 0
            cbOH7.SelectedIndex = 0
            cbOR7.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' rb30 and rb32 both write t40.Visible, so t40 follows whichever of the two raised
    ''' CheckedChanged last. Unchecking either one hides it.
    ''' </summary>
    Private Sub rb30_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb30.CheckedChanged
        If rb30.Checked = True Then
            t40.Visible = True
        Else
            t40.Visible = False
        End If
    End Sub
    Private Sub rb32_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb32.CheckedChanged
        If rb32.Checked = True Then
            t40.Visible = True
        Else
            t40.Visible = False
        End If

    End Sub



    ''' <summary>
    ''' Same pattern as c7_CheckedChanged for switch 8, using frm8 and the cbOP8, cbOH8 and cbOR8
    ''' combos. Each reselection runs that combo's handler when the index changes.
    ''' </summary>
    Private Sub c8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c8.CheckedChanged

        If c8.CheckState = CheckState.Checked Then
            frm8.Text = "Switch, DC 8 is SEQUENCE"
            frm8.ForeColor = Color.DarkViolet
            cbOP8.ForeColor = Color.DarkViolet
            cbOH8.ForeColor = Color.DarkViolet
            cbOR8.ForeColor = Color.DarkViolet
            cbOP8.SelectedIndex = 19
            cbOH8.SelectedIndex = 19
            cbOR8.SelectedIndex = 19
        Else

            frm8.Text = "Switch, DC #8"
            frm8.ForeColor = Color.Black
            cbOP8.ForeColor = Color.Black
            cbOH8.ForeColor = Color.Black
            cbOR8.ForeColor = Color.Black
            cbOP8.SelectedIndex = 0
            cbOH8.SelectedIndex = 0
            cbOR8.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Press handler for switch 8, parallel to the switch 7 press handler. It uses t36 for the
    ''' extra box, t39 for locks, ip22, lock8 and b8cop, and always clears lock8 first.
    ''' </summary>
    Private Sub cbOP8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOP8.SelectedIndexChanged

        strc = cbOP8.Text
        t36.Visible = False
        lock8 = "no"
        ip22 = "no"
        Select Case strc
            Case "On Press"
                b8cop = &HFF
            Case "Up"
                b8cop = &HFE
            Case "Down"
                b8cop = &HFD
            Case "Stop"
                b8cop = &HFC
            Case "Next IP Up"
                b8cop = &HFA
            Case "Next IP Down"
                b8cop = &HF9

            Case "Go to IP #"
                b8cop = &HFB
                t36.Visible = True
                ip22 = "yes"
            Case "Go to %"
                b8cop = &HEF
                t36.Visible = True
            Case "Jog Up X 10 ms"
                b8cop = &HF5
                t36.Visible = True
            Case "Jog Down X 10 ms"
                b8cop = &HF4
                t36.Visible = True
            Case "Lock @ Up"
                b8cop = &HDE
                lock8 = "yes"
                t39.Visible = True
            Case "Lock @ Down"
                b8cop = &HDD
                lock8 = "yes"
                t39.Visible = True
            Case "Lock @ Current"
                b8cop = &HDF
                lock8 = "yes"
                t39.Visible = True
            Case "Lock @ IP #"
                b8cop = &HDC
                lock8 = "yes"
                t36.Visible = True
                t39.Visible = True
                ip22 = "yes"
            Case "Unlock"
                b8cop = &HDB
                lock8 = "yes"
                t39.Visible = True
            Case "Go to Pulse #"
                b8cop = &HF7
                t36.Visible = True
            Case "Jog Up Pulse"
                b8cop = &HF3
                t36.Visible = True
            Case "Jog Down Pulse"
                b8cop = &HF2
                t36.Visible = True

            Case "Set IP #"
                b8cop = &HDA
                t36.Visible = True
                ip22 = "yes"
            ' Assigns no code, so b8cop keeps its earlier value, and checking c8 reselects index
            ' 19 in all three switch 8 combos.
            Case "Command #1"
                c8.Checked = True
            Case Else
        End Select
        ' PV gets the current three switch 8 codes, whichever one changed.
        PV(b8cop, b8coh, b8cor)
        ' Hides t39 after the Select whenever pri is "no", overriding the lock cases above.
        If pri = "no" Then
            t39.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Hold handler for switch 8, writing t37, ip23 and b8coh.
    ''' </summary>
    Private Sub cbOH8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOH8.SelectedIndexChanged

        strc = cbOH8.Text
        t37.Visible = False
        ' t37 is set to "8" on each hold change, in the same way t32 gets "7".
        t37.Text = "8"
        ' lock8 survives only while b8cop holds a press lock code from &HDB to &HDF. For example,
        ' &HDD ("Lock @ Down") keeps it, while &HFC ("Stop") clears it.
        If b8cop < &HDB Or b8cop > &HDF Then lock8 = "no"
        ip23 = "no"
        Select Case strc
            Case "On Hold"
                b8coh = &HFF
            Case "Up"
                b8coh = &HFE
            Case "Down"
                b8coh = &HFD
            Case "Stop"
                b8coh = &HFC
            Case "Next IP Up"
                b8coh = &HFA
            Case "Next IP Down"
                b8coh = &HF9
            Case "Go to IP #"
                b8coh = &HFB
                t37.Visible = True
                ip23 = "yes"
            Case "Go to %"
                b8coh = &HEF
                t37.Visible = True
            Case "Jog Up X 10 ms"
                b8coh = &HF5
                t37.Visible = True
            Case "Jog Down X 10 ms"
                b8coh = &HF4
                t37.Visible = True
            Case "Lock @ Up"
                b8coh = &HDE
                lock8 = "yes"
                t39.Visible = True
            Case "Lock @ Down"
                b8coh = &HDD
                lock8 = "yes"
                t39.Visible = True
            Case "Lock @ Current"
                b8coh = &HDF
                lock8 = "yes"
                t39.Visible = True
            Case "Lock @ IP #"
                b8coh = &HDC
                lock8 = "yes"
                t37.Visible = True
                t39.Visible = True
                ip23 = "yes"
            Case "Unlock"
                b8coh = &HDB
                lock8 = "yes"
                t39.Visible = True
            Case "Go to Pulse #"
                b8coh = &HF7
                t37.Visible = True
            Case "Jog Up Pulse"
                b8coh = &HF3
                t37.Visible = True
            Case "Jog Down Pulse"
                b8coh = &HF2
                t37.Visible = True
            Case "Set IP #"
                b8coh = &HDA
                t37.Visible = True
                ip23 = "yes"
            Case "Command #2"
                c8.Checked = True
            Case Else
        End Select
        ' b8cop and b8cor are passed unchanged beside the new hold code.
        PV(b8cop, b8coh, b8cor)
        If pri = "no" Then
            t39.Visible = False
        End If

    End Sub

End Class
