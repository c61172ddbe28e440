' Event handlers for switches 3 to 5 turn each press, hold or release combo-box choice into a byte
' code kept in form fields (b3cor, b4cop, b4coh, b4cor, b5cop). They also show or hide the text
' boxes that a choice needs and set "yes"/"no" string flags such as lock4 and ip10. Each handler
' then passes its switch's three current codes, press first, to PV, so the other two codes are
' whatever their own handlers last stored. A switch's lock flag is shared by its combos, and the
' pri field decides at each handler's end whether the lock text box may stay visible. Checking or
' clearing c5 drives cbOP5, cbOH5 and cbOR5 through their selected indices, which raises their
' change handlers.
Partial Class frmHome

#Region "Switch 4 Press"
    Private Sub cbOP4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOP4.SelectedIndexChanged
        ' strc is a form-level field that every handler here overwrites, so it holds only the text
        ' of the combo that changed most recently.
        strc = cbOP4.Text
        ' t16 is hidden first and shown again only by the cases that need a number, so a stale
        ' entry box never stays up after a choice that doesn't use it. t19 is not reset here, so
        ' when pri is not "no" it keeps its earlier visibility unless a lock case shows it.
        t16.Visible = False
        ' lock4 is shared by cbOP4, cbOH4 and cbOR4. cbOH4 and cbOR4 clear it only while the
        ' press choice is not a lock.
        lock4 = "no"
        ip10 = "no"
        rb13.Enabled = True
        rb15.Enabled = True
        rb16.Enabled = True
        c4.Enabled = True
        ' Text that matches no case, an empty selection included, leaves b4cop at its previous
        ' value, and PV is still called with it.
        Select Case strc

            Case "On Press"
                b4cop = &HFF
            Case "Up"
                b4cop = &HFE
            Case "Down"
                b4cop = &HFD
            Case "Stop"
                b4cop = &HFC
            Case "Next IP Up"
                b4cop = &HFA
            Case "Next IP Down"
                b4cop = &HF9
            Case "Go to IP #"
                b4cop = &HFB
                t16.Visible = True
                ip10 = "yes"
            Case "Go to %"
                b4cop = &HEF
                t16.Visible = True
            Case "Jog Up X 10 ms"
                b4cop = &HF5
                t16.Visible = True
            Case "Jog Down X 10 ms"
                b4cop = &HF4
                t16.Visible = True
            ' The five lock and unlock choices use the codes &HDB to &HDF, the same range the hold
            ' and release handlers test before they clear lock4.
            Case "Lock @ Up"
                b4cop = &HDE
                lock4 = "yes"
                t19.Visible = True
            Case "Lock @ Down"
                b4cop = &HDD
                lock4 = "yes"
                t19.Visible = True
            Case "Lock @ Current"
                b4cop = &HDF
                lock4 = "yes"
                t19.Visible = True
            ' The only press choice that shows both the number box t16 and the lock box t19, and
            ' it also raises ip10.
            Case "Lock @ IP #"
                b4cop = &HDC
                lock4 = "yes"
                t16.Visible = True
                t19.Visible = True
                ip10 = "yes"
            Case "Unlock"
                b4cop = &HDB
                lock4 = "yes"
                t19.Visible = True
            Case "Go to Pulse #"
                b4cop = &HF7
                t16.Visible = True
            Case "Jog Up Pulse"
                b4cop = &HF3
                t16.Visible = True
            Case "Jog Down Pulse"
                b4cop = &HF2
                t16.Visible = True
            Case "Set IP #"
                b4cop = &HDA
                t16.Visible = True
                ip10 = "yes"
            ' Sets no code, so b4cop keeps the value from the previous choice. Checking c4 raises
            ' c4's own CheckedChanged handler.
            Case "Command #1"
                c4.Checked = True
            ' Disabling rb13, rb15, rb16 and c4 lasts only until the next press choice, because
            ' the handler re-enables all four at its top. Checking rb14 raises
            ' rb14_CheckedChanged, which shows t20, and rb14 stays checked after another choice is
            ' made.
            Case "Group"
                b4cop = &HEE
                rb13.Enabled = False
                rb14.Checked = True
                rb15.Enabled = False
                rb16.Enabled = False
                c4.Enabled = False

        End Select

        ' Runs after every selection, even one that left b4cop unchanged, with the hold and
        ' release codes as their handlers last set them.
        PV(b4cop, b4coh, b4cor)
        ' The lock cases above may have shown t19, but when pri is "no" it is hidden again, so the
        ' lock box can stay visible only while pri is something other than "no".
        If pri = "no" Then
            t19.Visible = False
        End If

    End Sub

#End Region

#Region "Switch 3 Release"
    Private Sub cbOR3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOR3.SelectedIndexChanged
        strc = cbOR3.Text
        t13.Visible = False
        ' Resets the entry text to "3" on every change of the release choice, so a value typed for
        ' an earlier choice is discarded.
        t13.Text = "3"
        ' lock3 is cleared only when the press code lies outside &HDB–&HDF. For example, with
        ' b3cop = &HDE (&HDE is neither below &HDB nor above &HDF), a non-lock release choice
        ' leaves lock3 as the press handler set it.
        If b3cop < &HDB Or b3cop > &HDF Then lock3 = "no"
        ip9 = "no"

        Select Case strc
            Case "On Release"
                b3cor = &HFF
            Case "Up"
                b3cor = &HFE
            Case "Down"
                b3cor = &HFD
            Case "Stop"
                b3cor = &HFC
            Case "Next IP Up"
                b3cor = &HFA
            Case "Next IP Down"
                b3cor = &HF9
            Case "Go to IP #"
                b3cor = &HFB
                t13.Visible = True
                ip9 = "yes"
            Case "Go to %"
                b3cor = &HEF
                t13.Visible = True
            Case "Jog Up X 10 ms"
                b3cor = &HF5
                t13.Visible = True
            Case "Jog Down X 10 ms"
                b3cor = &HF4
                t13.Visible = True
            Case "Lock @ Up"
                b3cor = &HDE
                lock3 = "yes"
                t14.Visible = True
            Case "Lock @ Down"
                b3cor = &HDD
                lock3 = "yes"
                t14.Visible = True
            Case "Lock @ Current"
                b3cor = &HDF
                lock3 = "yes"
                t14.Visible = True
            Case "Lock @ IP #"
                b3cor = &HDC
                lock3 = "yes"
                t13.Visible = True
                t14.Visible = True
                ip9 = "yes"
            Case "Unlock"
                b3cor = &HDB
                lock3 = "yes"
                t14.Visible = True
            Case "Go to Pulse #"
                b3cor = &HF7
                t13.Visible = True
            Case "Jog Up Pulse"
                b3cor = &HF3
                t13.Visible = True
            Case "Jog Down Pulse"
                b3cor = &HF2
                t13.Visible = True
            Case "Set IP #"
                b3cor = &HDA
                t13.Visible = True
                ip9 = "yes"
            ' Like the press handler's "Command" case, this sets no code, so b3cor keeps its
            ' previous value.
            Case "Command #3"
                c3.Checked = True

        End Select

        ' Switch 3's press and hold codes come from their fields as last stored, so PV always
        ' receives a full set of three.
        PV(b3cop, b3coh, b3cor)
        If pri = "no" Then
            t14.Visible = False
        End If

    End Sub

#End Region

#Region "Switch 4 Hold"
    Private Sub cbOH4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOH4.SelectedIndexChanged
        strc = cbOH4.Text
        t17.Visible = False
        t17.Text = "4"
        ' Same guard as for switch 3: with b4cop = &HD0 (below &HDB) lock4 is cleared here, and
        ' with b4cop = &HDC (inside &HDB–&HDF) it keeps its value from the press handler.
        If b4cop < &HDB Or b4cop > &HDF Then lock4 = "no"
        ip11 = "no"

        Select Case strc

            Case "On Hold"
                b4coh = &HFF
            Case "Up"
                b4coh = &HFE
            Case "Down"
                b4coh = &HFD
            Case "Stop"
                b4coh = &HFC
            Case "Next IP Up"
                b4coh = &HFA
            Case "Next IP Down"
                b4coh = &HF9
            Case "Go to IP #"
                b4coh = &HFB
                t17.Visible = True
                ip11 = "yes"
            Case "Go to %"
                b4coh = &HEF
                t17.Visible = True
            Case "Jog Up X 10 ms"
                b4coh = &HF5
                t17.Visible = True
            Case "Jog Down X 10 ms"
                b4coh = &HF4
                t17.Visible = True
            Case "Lock @ Up"
                b4coh = &HDE
                lock4 = "yes"
                t19.Visible = True
            Case "Lock @ Down"
                b4coh = &HDD
                lock4 = "yes"
                t19.Visible = True
            Case "Lock @ Current"
                b4coh = &HDF
                lock4 = "yes"
                t19.Visible = True
            Case "Lock @ IP #"
                b4coh = &HDC
                lock4 = "yes"
                t17.Visible = True
                t19.Visible = True
                ip11 = "yes"
            Case "Unlock"
                b4coh = &HDB
                lock4 = "yes"
                t19.Visible = True
            Case "Go to Pulse #"
                b4coh = &HF7
                t17.Visible = True
            Case "Jog Up Pulse"
                b4coh = &HF3
                t17.Visible = True
            Case "Jog Down Pulse"
                b4coh = &HF2
                t17.Visible = True
            Case "Set IP #"
                b4coh = &HDA
                t17.Visible = True
                ip11 = "yes"
            ' Checks c4 as the press handler's "Command #1" does, but leaves b4coh unchanged.
            Case "Command #2"
                c4.Checked = True

        End Select

        PV(b4cop, b4coh, b4cor)
        If pri = "no" Then
            t19.Visible = False
        End If

    End Sub

#End Region

#Region "Switch 4 Release"
    Private Sub cbOR4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOR4.SelectedIndexChanged
        strc = cbOR4.Text
        t18.Visible = False
        t18.Text = "4"
        ' Hold and release share lock4, so a lock chosen for hold stays set after a non-lock
        ' release choice whenever the press code is inside &HDB–&HDF.
        If b4cop < &HDB Or b4cop > &HDF Then lock4 = "no"
        ip12 = "no"

        Select Case strc

            Case "On Release"
                b4cor = &HFF
            Case "Up"
                b4cor = &HFE
            Case "Down"
                b4cor = &HFD
            Case "Stop"
                b4cor = &HFC
            Case "Next IP Up"
                b4cor = &HFA
            Case "Next IP Down"
                b4cor = &HF9
            Case "Go to IP #"
                b4cor = &HFB
                t18.Visible = True
                ip12 = "yes"
            Case "Go to %"
                b4cor = &HEF
                t18.Visible = True
            Case "Jog Up X 10 ms"
                b4cor = &HF5
                t18.Visible = True
            Case "Jog Down X 10 ms"
                b4cor = &HF4
                t18.Visible = True
            Case "Lock @ Up"
                b4cor = &HDE
                lock4 = "yes"
                t19.Visible = True
            Case "Lock @ Down"
                b4cor = &HDD
                lock4 = "yes"
                t19.Visible = True
            Case "Lock @ Current"
                b4cor = &HDF
                lock4 = "yes"
                t19.Visible = True
            Case "Lock @ IP #"
                b4cor = &HDC
                lock4 = "yes"
                t18.Visible = True
                t19.Visible = True
                ip12 = "yes"
            Case "Unlock"
                b4cor = &HDB
                lock4 = "yes"
                t19.Visible = True
            Case "Go to Pulse #"
                b4cor = &HF7
                t18.Visible = True
            Case "Jog Up Pulse"
                b4cor = &HF3
                t18.Visible = True
            Case "Jog Down Pulse"
                b4cor = &HF2
                t18.Visible = True
            Case "Set IP #"
                b4cor = &HDA
                t18.Visible = True
                ip12 = "yes"
            Case "Command #3"
                c4.Checked = True

        End Select
        ' Called with switch 4's full set of codes, like the press and hold handlers, so whichever
        ' of the three changes last gives PV the same combined state.
        PV(b4cop, b4coh, b4cor)
        If pri = "no" Then
            t19.Visible = False
        End If

    End Sub

#End Region

#Region "Switch 4 Address"
    Private Sub rb16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb16.CheckedChanged
        ' t20 follows the CheckedChanged event raised most recently by either rb16 or rb14.
        ' Unchecking one of them hides t20 even when the other is checked.
        If rb16.Checked = True Then
            t20.Visible = True
        Else
            t20.Visible = False
        End If
    End Sub

    Private Sub rb14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb14.CheckedChanged
        If rb14.Checked = True Then
            t20.Visible = True
        Else
            t20.Visible = False
        End If
    End Sub

#End Region

#Region "Switch 5 Press"

    Private Sub cbOP5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOP5.SelectedIndexChanged
        strc = cbOP5.Text
        ' Same structure as the switch 4 press handler. Here t21 is the number box, t24 the lock
        ' box, and lock5 and ip13 are the flags.
        t21.Visible = False
        lock5 = "no"
        ip13 = "no"
        rb17.Enabled = True
        rb19.Enabled = True
        rb20.Enabled = True
        c5.Enabled = True
        ' Unmatched text, "Command #1" included, leaves b5cop at its previous value.
        Select Case strc

            Case "On Press"
                b5cop = &HFF
            Case "Up"
                b5cop = &HFE
            Case "Down"
                b5cop = &HFD
            Case "Stop"
                b5cop = &HFC
            Case "Next IP Up"
                b5cop = &HFA
            Case "Next IP Down"
                b5cop = &HF9
            Case "Go to IP #"
                b5cop = &HFB
                t21.Visible = True
                ip13 = "yes"
            Case "Go to %"
                b5cop = &HEF
                t21.Visible = True
            Case "Jog Up X 10 ms"
                b5cop = &HF5
                t21.Visible = True
            Case "Jog Down X 10 ms"
                b5cop = &HF4
                t21.Visible = True
            Case "Lock @ Up"
                b5cop = &HDE
                lock5 = "yes"
                t24.Visible = True
            Case "Lock @ Down"
                b5cop = &HDD
                lock5 = "yes"
                t24.Visible = True
            Case "Lock @ Current"
                b5cop = &HDF
                lock5 = "yes"
                t24.Visible = True
            Case "Lock @ IP #"
                b5cop = &HDC
                lock5 = "yes"
                t21.Visible = True
                t24.Visible = True
                ip13 = "yes"
            Case "Unlock"
                b5cop = &HDB
                lock5 = "yes"
                t24.Visible = True
            Case "Go to Pulse #"
                b5cop = &HF7
                t21.Visible = True
            Case "Jog Up Pulse"
                b5cop = &HF3
                t21.Visible = True
            Case "Jog Down Pulse"
                b5cop = &HF2
                t21.Visible = True
            Case "Set IP #"
                b5cop = &HDA
                t21.Visible = True
                ip13 = "yes"
            ' Checking c5 raises c5_CheckedChanged, which sets cbOP5.SelectedIndex and so can
            ' bring this handler back with the text at that index.
            Case "Command #1"
                c5.Checked = True
            ' As with switch 4, the disabled controls are re-enabled by the next press choice.
            ' Checking rb18 raises that radio button's own change handling.
            Case "Group"
                b5cop = &HEE
                rb17.Enabled = False
                rb18.Checked = True
                rb19.Enabled = False
                rb20.Enabled = False
                c5.Enabled = False

        End Select
        ' PV receives switch 5's hold and release codes as their handlers last stored them.
        PV(b5cop, b5coh, b5cor)
        If pri = "no" Then
            t24.Visible = False
        End If

    End Sub

#End Region

#Region "Check Seq Change"

    Private Sub c5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c5.CheckedChanged
        ' Both branches recolour the frame and the three combos together, so the DarkViolet or
        ' Black colour always matches c5's state.
        If c5.CheckState = CheckState.Checked Then
            frm5.Text = "Switch, DC 5 is SEQUENCE"
            frm5.ForeColor = Color.DarkViolet
            cbOP5.ForeColor = Color.DarkViolet
            cbOH5.ForeColor = Color.DarkViolet
            cbOR5.ForeColor = Color.DarkViolet

            ' cbOP5 needs at least 21 items and cbOH5 and cbOR5 at least 20 each, or setting
            ' SelectedIndex throws ArgumentOutOfRangeException. Each assignment raises that
            ' combo's SelectedIndexChanged, so the codes and flags are recomputed from the chosen
            ' items.
            cbOP5.SelectedIndex = 20

            cbOH5.SelectedIndex = 19

            cbOR5.SelectedIndex = 19
        Else
            frm5.Text = "Switch, DC #5"
            frm5.ForeColor = Color.Black
            cbOP5.ForeColor = Color.Black
            cbOH5.ForeColor = Color.Black
            cbOR5.ForeColor = Color.Black

            ' Clearing c5 moves all three combos back to their first item, which again runs their
            ' change handlers.
            cbOP5.SelectedIndex = 0

            cbOH5.SelectedIndex = 0

            cbOR5.SelectedIndex = 0
        End If
    End Sub

#End Region

End Class
