' Five timer handlers form a chain, one per group numbered 3 to 7 after the timer names. Each one
' decodes the shared receive buffer rcvBuf into that group's combo boxes, radio buttons, check box
' and text boxes. It then disables its own timer, calls Get_Data with the next index and enables
' the next timer. Every handler reads the same buffer offsets: bytes 10, 17 and 24 go through CMD
' for the three combos, and the pairs 11/12, 18/19 and 25/26 hold values stored inverted as 255
' minus the byte. Scratch state (input, ci, answer, ppa) is shared, so each value must be read
' right after the call that fills it, before the next call overwrites it.
Partial Friend Class frmHome

    ''' <summary>
    ''' Decodes one reply for group 3; the four handlers below repeat this exact sequence with only
    ''' control names and flag variables changed, so a change to the layout must be made in all
    ''' five.
    ''' </summary>
    Private Sub tmrPB3_Tick(sender As Object, e As EventArgs) Handles tmrPB3.Tick

        ' CMD works on the shared input(1) and leaves its result in ci, so each byte is staged,
        ' converted and read back before the next byte overwrites input(1).
        input(1) = rcvBuf(10)
        CMD()
        cbOP3.SelectedIndex = ci
        input(1) = rcvBuf(17)
        CMD()
        cbOH3.SelectedIndex = ci
        input(1) = rcvBuf(24)
        CMD()
        cbOR3.SelectedIndex = ci

        ' Each call leaves its verdict in the shared answer string, which is tested before the
        ' next call replaces it; only the exact text yes counts. The last four checks also tick
        ' c3, and nothing in this handler ever unticks it.
        A255()
        If answer = "yes" Then rb9.Checked = True
        A254()
        If answer = "yes" Then rb11.Checked = True
        A253()
        If answer = "yes" Then
            rb12.Checked = True
            ' PP_Addr runs only on the two branches that select rb12, and its ppa result goes to
            ' t15, so on every other tick t15 keeps its previous text.
            PP_Addr()
            t15.Text = ppa
        End If
        A127()
        If answer = "yes" Then rb10.Checked = True
        A191()
        If answer = "yes" Then
            rb9.Checked = True
            c3.Checked = True
        End If
        A63()
        If answer = "yes" Then
            rb10.Checked = True
            c3.Checked = True
        End If
        A190()
        If answer = "yes" Then
            rb11.Checked = True
            c3.Checked = True
        End If
        A189()
        If answer = "yes" Then
            rb12.Checked = True
            c3.Checked = True
            PP_Addr()
            t15.Text = ppa
        End If

        ' The two bytes are inverted and combined low byte first: with rcvBuf(11)=200 and
        ' rcvBuf(12)=254, input(1)=55 and input(2)=1*256=256, giving 311.
        input(1) = 255 - rcvBuf(11)
        input(2) = (255 - rcvBuf(12)) * 256

        ' When ip7 is yes the high byte is ignored and ipoff is added to the inverted low byte
        ' instead, for example 55 plus ipoff.
        If ip7 = "yes" Then
            t11.Text = input(1) + ipoff
        Else
            t11.Text = input(1) + input(2)
        End If


        ' A code of 239 replaces the value just written: with RBILT3 checked the inverted low byte
        ' is shown alone, otherwise it is scaled against 255 and rounded, so 55 becomes 21.57 and
        ' then 22.
        If b3cop = 239 Then
            If RBILT3.Checked = True Then
                t11.Text = Math.Round(255 - rcvBuf(11))
            Else
                t11.Text = Math.Round(((255 - rcvBuf(11)) / 255) * 100)
            End If
        End If

        ' Second value uses the same decode on bytes 18 and 19, steered by ip8 and b3coh.
        input(1) = 255 - rcvBuf(18)
        input(2) = (255 - rcvBuf(19)) * 256


        If ip8 = "yes" Then
            t12.Text = input(1) + ipoff
        Else
            t12.Text = input(1) + input(2)
        End If


        If b3coh = 239 Then
            If RBILT3.Checked = True Then
                t12.Text = Math.Round(255 - rcvBuf(18))
            Else
                t12.Text = Math.Round(((255 - rcvBuf(18)) / 255) * 100)
            End If
        End If

        ' Byte 26 serves as the high byte of this third value and is also shown on its own in t14
        ' below.
        input(1) = 255 - rcvBuf(25)
        input(2) = (255 - rcvBuf(26)) * 256


        If ip9 = "yes" Then
            t13.Text = input(1) + ipoff
        Else
            t13.Text = input(1) + input(2)
        End If

        If b3cor = 239 Then
            If RBILT3.Checked = True Then
                t13.Text = Math.Round(255 - rcvBuf(25))
            Else
                t13.Text = Math.Round(((255 - rcvBuf(25)) / 255) * 100)
            End If
        End If

        ' t14 is written on every tick, whatever ip9 and b3cor hold.
        t14.Text = 255 - rcvBuf(26)

        ' With RBILT3 checked, a code of 251 adds one to the shown value; VB converts the text to
        ' a number for the addition, so this relies on the text set above being numeric.
        If RBILT3.Checked = True Then
            If b3cop = 251 Then t11.Text = t11.Text + 1
            If b3coh = 251 Then t12.Text = t12.Text + 1
            If b3cor = 251 Then t13.Text = t13.Text + 1
        End If
        ' The timer is stopped first so this handler runs once per step; Get_Data(2) is called
        ' before tmrPB4 is enabled, so the next handler reads rcvBuf only after that call.
        tmrPB3.Enabled = False
        Get_Data(2)
        tmrPB4.Enabled = True
    End Sub
    ''' <summary>
    ''' Same decode as tmrPB3 for group 4, using rb13 to rb16, c4, t16 to t20, flags ip10 to ip12
    ''' and codes b4cop, b4coh and b4cor.
    ''' </summary>
    Private Sub tmrPB4_Tick(sender As Object, e As EventArgs) Handles tmrPB4.Tick

        input(1) = rcvBuf(10)
        CMD()
        cbOP4.SelectedIndex = ci
        input(1) = rcvBuf(17)
        CMD()
        cbOH4.SelectedIndex = ci
        input(1) = rcvBuf(24)
        CMD()
        cbOR4.SelectedIndex = ci

        ' rb13 to rb16 take the roles rb9 to rb12 had above; A253 and A189 both lead to rb16 and
        ' refresh t20 from ppa.
        A255()
        If answer = "yes" Then rb13.Checked = True
        A254()
        If answer = "yes" Then rb15.Checked = True
        A253()
        If answer = "yes" Then
            rb16.Checked = True
            PP_Addr()
            t20.Text = ppa
        End If
        A127()
        If answer = "yes" Then rb14.Checked = True
        A191()
        If answer = "yes" Then
            rb13.Checked = True
            c4.Checked = True
        End If
        A63()
        If answer = "yes" Then
            rb14.Checked = True
            c4.Checked = True
        End If
        A190()
        If answer = "yes" Then
            rb15.Checked = True
            c4.Checked = True
        End If
        A189()
        If answer = "yes" Then
            rb16.Checked = True
            c4.Checked = True
            PP_Addr()
            t20.Text = ppa
        End If

        ' Inversion makes raw bytes of 255 read as 0, while both bytes at 0 give 255 + 255*256 =
        ' 65535, the largest value this decode can show.
        input(1) = 255 - rcvBuf(11)
        input(2) = (255 - rcvBuf(12)) * 256


        If ip10 = "yes" Then
            t16.Text = input(1) + ipoff
        Else
            t16.Text = input(1) + input(2)
        End If

        If b4cop = 239 Then
            If RBILT3.Checked = True Then
                t16.Text = Math.Round(255 - rcvBuf(11))
            Else
                t16.Text = Math.Round(((255 - rcvBuf(11)) / 255) * 100)
            End If

        End If

        input(1) = 255 - rcvBuf(18)
        input(2) = (255 - rcvBuf(19)) * 256


        If ip11 = "yes" Then
            t17.Text = input(1) + ipoff
        Else
            t17.Text = input(1) + input(2)
        End If


        If b4coh = 239 Then
            If RBILT3.Checked = True Then
                t17.Text = Math.Round(255 - rcvBuf(18))
            Else
                t17.Text = Math.Round(((255 - rcvBuf(18)) / 255) * 100)
            End If

        End If

        input(1) = 255 - rcvBuf(25)
        input(2) = (255 - rcvBuf(26)) * 256


        If ip12 = "yes" Then
            t18.Text = input(1) + ipoff
        Else
            t18.Text = input(1) + input(2)
        End If

        If b4cor = 239 Then
            If RBILT3.Checked = True Then
                t18.Text = Math.Round(255 - rcvBuf(25))
            Else
                t18.Text = Math.Round(((255 - rcvBuf(25)) / 255) * 100)
            End If

        End If

        ' t19 repeats the inverted byte 26 that also formed the high part of t18 when ip12 is not
        ' yes.
        t19.Text = 255 - rcvBuf(26)
        If RBILT3.Checked = True Then
            If b4cop = 251 Then t16.Text = t16.Text + 1
            If b4coh = 251 Then t17.Text = t17.Text + 1
            If b4cor = 251 Then t18.Text = t18.Text + 1
        End If
        ' Requests index 3 before enabling tmrPB5, keeping the one-handler-per-step order.
        tmrPB4.Enabled = False
        Get_Data(3)
        tmrPB5.Enabled = True
    End Sub
    ''' <summary>
    ''' Group 5 decode: rb17 to rb20, c5, t21 to t25, flags ip13 to ip15 and codes b5cop, b5coh and
    ''' b5cor.
    ''' </summary>
    Private Sub tmrPB5_Tick(sender As Object, e As EventArgs) Handles tmrPB5.Tick

        input(1) = rcvBuf(10)
        CMD()
        cbOP5.SelectedIndex = ci
        input(1) = rcvBuf(17)
        CMD()
        cbOH5.SelectedIndex = ci
        input(1) = rcvBuf(24)
        CMD()
        cbOR5.SelectedIndex = ci

        ' The checks run in a fixed order, so if several report yes, the radio button set last is
        ' the final assignment made on this tick.
        A255()
        If answer = "yes" Then rb17.Checked = True
        A254()
        If answer = "yes" Then rb19.Checked = True
        A253()
        If answer = "yes" Then
            rb20.Checked = True
            PP_Addr()
            t25.Text = ppa
        End If
        A127()
        If answer = "yes" Then rb18.Checked = True
        A191()
        If answer = "yes" Then
            rb17.Checked = True
            c5.Checked = True
        End If
        A63()
        If answer = "yes" Then
            rb18.Checked = True
            c5.Checked = True
        End If
        A190()
        If answer = "yes" Then
            rb19.Checked = True
            c5.Checked = True
        End If
        A189()
        If answer = "yes" Then
            rb20.Checked = True
            c5.Checked = True
            PP_Addr()
            t25.Text = ppa
        End If

        input(1) = 255 - rcvBuf(11)
        input(2) = (255 - rcvBuf(12)) * 256


        If ip13 = "yes" Then
            t21.Text = input(1) + ipoff
        Else
            t21.Text = input(1) + input(2)
        End If

        ' In percentage mode an inverted byte of 0 shows 0 and 255 shows 100, since the byte is
        ' divided by 255 before being multiplied by 100.
        If b5cop = 239 Then
            If RBILT3.Checked = True Then
                t21.Text = Math.Round(255 - rcvBuf(11))
            Else
                t21.Text = Math.Round(((255 - rcvBuf(11)) / 255) * 100)
            End If

        End If

        input(1) = 255 - rcvBuf(18)
        input(2) = (255 - rcvBuf(19)) * 256


        If ip14 = "yes" Then
            t22.Text = input(1) + ipoff
        Else
            t22.Text = input(1) + input(2)
        End If

        If b5coh = 239 Then
            If RBILT3.Checked = True Then
                t22.Text = Math.Round(255 - rcvBuf(18))
            Else
                t22.Text = Math.Round(((255 - rcvBuf(18)) / 255) * 100)
            End If

        End If


        input(1) = 255 - rcvBuf(25)
        input(2) = (255 - rcvBuf(26)) * 256


        If ip15 = "yes" Then
            t23.Text = input(1) + ipoff
        Else
            t23.Text = input(1) + input(2)
        End If

        If b5cor = 239 Then
            If RBILT3.Checked = True Then
                t23.Text = Math.Round(255 - rcvBuf(25))
            Else
                t23.Text = Math.Round(((255 - rcvBuf(25)) / 255) * 100)
            End If

        End If

        t24.Text = 255 - rcvBuf(26)

        ' The plus-one adjustment only applies together with RBILT3, so code 251 changes nothing
        ' when the percentage mode is selected.
        If RBILT3.Checked = True Then
            If b5cop = 251 Then t21.Text = t21.Text + 1
            If b5coh = 251 Then t22.Text = t22.Text + 1
            If b5cor = 251 Then t23.Text = t23.Text + 1
        End If
        ' Requests index 4 for the handler that follows, then enables tmrPB6.
        tmrPB5.Enabled = False
        Get_Data(4)
        tmrPB6.Enabled = True
    End Sub
    ''' <summary>
    ''' Group 6 decode: rb21 to rb24, c6, t26 to t30, flags ip16 to ip18 and codes b6cop, b6coh and
    ''' b6cor.
    ''' </summary>
    Private Sub tmrPB6_Tick(sender As Object, e As EventArgs) Handles tmrPB6.Tick

        input(1) = rcvBuf(10)
        CMD()
        cbOP6.SelectedIndex = ci
        input(1) = rcvBuf(17)
        CMD()
        cbOH6.SelectedIndex = ci
        input(1) = rcvBuf(24)
        CMD()
        cbOR6.SelectedIndex = ci

        A255()
        If answer = "yes" Then rb21.Checked = True
        A254()
        If answer = "yes" Then rb23.Checked = True
        A253()
        If answer = "yes" Then
            rb24.Checked = True
            PP_Addr()
            t30.Text = ppa
        End If
        A127()
        If answer = "yes" Then rb22.Checked = True
        A191()
        If answer = "yes" Then
            rb21.Checked = True
            c6.Checked = True
        End If
        A63()
        If answer = "yes" Then
            rb22.Checked = True
            c6.Checked = True
        End If
        A190()
        If answer = "yes" Then
            rb23.Checked = True
            c6.Checked = True
        End If
        A189()
        If answer = "yes" Then
            rb24.Checked = True
            c6.Checked = True
            ' t30 is refreshed from ppa only when rb24 is chosen, through either A253 or A189.
            PP_Addr()
            t30.Text = ppa
        End If

        input(1) = 255 - rcvBuf(11)
        input(2) = (255 - rcvBuf(12)) * 256

        ' With ip16 yes the shown value is the inverted byte 11 plus ipoff, and byte 12 plays no
        ' part.
        If ip16 = "yes" Then
            t26.Text = input(1) + ipoff
        Else
            t26.Text = input(1) + input(2)
        End If

        If b6cop = 239 Then
            If RBILT3.Checked = True Then
                t26.Text = Math.Round(255 - rcvBuf(11))
            Else
                t26.Text = Math.Round(((255 - rcvBuf(11)) / 255) * 100)
            End If
        End If

        input(1) = 255 - rcvBuf(18)
        input(2) = (255 - rcvBuf(19)) * 256


        If ip17 = "yes" Then
            t27.Text = input(1) + ipoff
        Else
            t27.Text = input(1) + input(2)
        End If

        If b6coh = 239 Then
            If RBILT3.Checked = True Then
                t27.Text = Math.Round(255 - rcvBuf(18))
            Else
                t27.Text = Math.Round(((255 - rcvBuf(18)) / 255) * 100)
            End If
        End If

        input(1) = 255 - rcvBuf(25)
        input(2) = (255 - rcvBuf(26)) * 256

        If ip18 = "yes" Then
            t28.Text = input(1) + ipoff
        Else
            t28.Text = input(1) + input(2)
        End If

        If b6cor = 239 Then
            If RBILT3.Checked = True Then
                t28.Text = Math.Round(255 - rcvBuf(25))
            Else
                t28.Text = Math.Round(((255 - rcvBuf(25)) / 255) * 100)
            End If
        End If

        ' t29 shows the raw inverted byte 26 even when t28 was overridden by a 239 code.
        t29.Text = 255 - rcvBuf(26)

        If RBILT3.Checked = True Then
            If b6cop = 251 Then t26.Text = t26.Text + 1
            If b6coh = 251 Then t27.Text = t27.Text + 1
            If b6cor = 251 Then t28.Text = t28.Text + 1
        End If
        ' Requests index 5 before enabling tmrPB7.
        tmrPB6.Enabled = False
        Get_Data(5)
        tmrPB7.Enabled = True
    End Sub
    ''' <summary>
    ''' Group 7 decode: rb25 to rb28, c7, t31 to t35, flags ip19 to ip21 and codes b7cop, b7coh and
    ''' b7cor.
    ''' </summary>
    Private Sub tmrPB7_Tick(sender As Object, e As EventArgs) Handles tmrPB7.Tick

        ' As in every handler, combo indices are set straight from ci, so whatever CMD leaves
        ' there must be a valid index for these combos.
        input(1) = rcvBuf(10)
        CMD()
        cbOP7.SelectedIndex = ci
        input(1) = rcvBuf(17)
        CMD()
        cbOH7.SelectedIndex = ci
        input(1) = rcvBuf(24)
        CMD()
        cbOR7.SelectedIndex = ci

        A255()
        If answer = "yes" Then rb25.Checked = True
        A254()
        If answer = "yes" Then rb27.Checked = True
        A253()
        If answer = "yes" Then
            rb28.Checked = True
            PP_Addr()
            t35.Text = ppa
        End If
        A127()
        If answer = "yes" Then rb26.Checked = True
        A191()
        If answer = "yes" Then
            rb25.Checked = True
            c7.Checked = True
        End If
        A63()
        If answer = "yes" Then
            rb26.Checked = True
            c7.Checked = True
        End If
        A190()
        If answer = "yes" Then
            rb27.Checked = True
            c7.Checked = True
        End If
        A189()
        If answer = "yes" Then
            rb28.Checked = True
            c7.Checked = True
            PP_Addr()
            t35.Text = ppa
        End If

        input(1) = 255 - rcvBuf(11)
        input(2) = (255 - rcvBuf(12)) * 256


        If ip19 = "yes" Then
            t31.Text = input(1) + ipoff
        Else
            t31.Text = input(1) + input(2)
        End If

        ' A 239 code overrides the ip19 result, since this branch runs after it and writes t31
        ' again.
        If b7cop = 239 Then
            If RBILT3.Checked = True Then
                t31.Text = Math.Round(255 - rcvBuf(11))
            Else
                t31.Text = Math.Round(((255 - rcvBuf(11)) / 255) * 100)
            End If
        End If

        input(1) = 255 - rcvBuf(18)
        input(2) = (255 - rcvBuf(19)) * 256


        If ip20 = "yes" Then
            t32.Text = input(1) + ipoff
        Else
            t32.Text = input(1) + input(2)
        End If


        If b7coh = 239 Then
            If RBILT3.Checked = True Then
                t32.Text = Math.Round(255 - rcvBuf(18))
            Else
                t32.Text = Math.Round(((255 - rcvBuf(18)) / 255) * 100)
            End If
        End If

        input(1) = 255 - rcvBuf(25)
        input(2) = (255 - rcvBuf(26)) * 256

        If ip21 = "yes" Then
            t33.Text = input(1) + ipoff
        Else
            t33.Text = input(1) + input(2)
        End If

        If b7cor = 239 Then
            If RBILT3.Checked = True Then
                t33.Text = Math.Round(255 - rcvBuf(25))
            Else
                t33.Text = Math.Round(((255 - rcvBuf(25)) / 255) * 100)
            End If
        End If

        ' t34 takes the inverted byte 26 alone, as t14, t19, t24 and t29 do for the earlier
        ' groups.
        t34.Text = 255 - rcvBuf(26)

        If RBILT3.Checked = True Then
            If b7cop = 251 Then t31.Text = t31.Text + 1
            If b7coh = 251 Then t32.Text = t32.Text + 1
            If b7cor = 251 Then t33.Text = t33.Text + 1
        End If

        ' Requests index 6 and enables tmrPB8 to continue the chain past group 7.
        tmrPB7.Enabled = False
        Get_Data(6)
        tmrPB8.Enabled = True
    End Sub
End Class
