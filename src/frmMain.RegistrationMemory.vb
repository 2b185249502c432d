' Keeps a bank of sixteen registration-memory buttons on the main form showing which memory is
' current, with each button's background colour as the only state. The Indicate methods repaint
' the whole bank, giving the chosen button Linen and every other one LimeGreen. The hover and
' leave handlers briefly light a button GreenYellow while the pointer rests on it and put
' LimeGreen back when it leaves. Every handler first checks for Linen, so it never touches the
' selected button. Because an Indicate call rewrites all sixteen colours, it also wipes any hover
' highlight that was showing when it ran.
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Registration ..."

    ''' <summary>
    ''' Selects memory 2 on screen by writing all sixteen background colours, not just the two that
    ''' change. Whichever button held Linen before drops back to LimeGreen, so exactly one button is
    ''' marked when the method returns.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_2()

        ' Buttons are reset even when they are already LimeGreen, because one of them may be
        ' showing the GreenYellow hover colour at this moment.
        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        ' Linen is the value every hover and leave handler tests, so from here on button 2 keeps
        ' this colour while the pointer moves over it.
        Btn_Registration_Memory_2.BackColor = Color.Linen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Same full repaint, with button 3 as the one selected. For example, calling
    ''' Indicate_Registration_Memory_2 and then this method turns button 2 from Linen to LimeGreen
    ''' and button 3 from LimeGreen to Linen, and the other fourteen stay LimeGreen.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_3()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        ' Only this assignment differs from the sibling methods. The Linen slot sits at the button
        ' whose number matches the method's suffix.
        Btn_Registration_Memory_3.BackColor = Color.Linen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 4 as the current memory. Since all sixteen are written, calling it twice in a
    ''' row leaves the same picture, and calling it while another button is hovered replaces that
    ''' GreenYellow with LimeGreen.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_4()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        ' From now on the hover guard skips button 4, because its colour equals Color.Linen.
        Btn_Registration_Memory_4.BackColor = Color.Linen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 5 as the current memory. The result depends only on which method ran last, not
    ''' on the colours the buttons held before.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_5()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        ' Button 5 keeps this colour until a different Indicate method runs; its hover and leave
        ' handlers both leave a Linen button alone.
        Btn_Registration_Memory_5.BackColor = Color.Linen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 6 as the current memory. Trace: if button 6 is GreenYellow because the pointer
    ''' rests on it, this call sets Linen. Its later MouseLeave then finds Linen and does nothing,
    ''' so the mark survives the pointer moving away.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_6()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        ' Only this line sets the selected colour; the other fifteen lines of the method write
        ' LimeGreen.
        Btn_Registration_Memory_6.BackColor = Color.Linen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 7 as the current memory. The fifteen other buttons are written with LimeGreen
    ''' in numeric order; the order is not significant, because no assignment reads another button.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_7()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        ' Button 7 is now the selected memory, and its hover and leave handlers will skip it.
        Btn_Registration_Memory_7.BackColor = Color.Linen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 8 as the current memory. Because every call repaints the full bank, a
    ''' maintainer adding a seventeenth button must add a line to each Indicate method, or that
    ''' button would keep whatever colour it had before.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_8()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        ' Linen here is what later keeps button 8 out of the hover highlighting.
        Btn_Registration_Memory_8.BackColor = Color.Linen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 9 as the current memory and returns every other button, including any that is
    ''' hover-highlighted, to LimeGreen.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_9()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        ' This is the only non-LimeGreen colour the method writes. The invariant of one Linen
        ' button therefore holds straight after the call.
        Btn_Registration_Memory_9.BackColor = Color.Linen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 10 as the current memory. Trace from Indicate_Registration_Memory_16: button 16
    ''' goes from Linen to LimeGreen and button 10 from LimeGreen to Linen, while the rest are
    ''' rewritten unchanged.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_10()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        ' The selected colour goes here; the hover handler for button 10 will now leave it alone.
        Btn_Registration_Memory_10.BackColor = Color.Linen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 11 as the current memory with the same full repaint as its siblings, so no
    ''' earlier selection has to be cleared first.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_11()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        ' Once Linen is set here, hover and leave events on button 11 have no visible effect until
        ' another button is selected.
        Btn_Registration_Memory_11.BackColor = Color.Linen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 12 as the current memory. A button that was GreenYellow under the pointer
    ''' becomes LimeGreen now and stays LimeGreen when the pointer later leaves.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_12()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        ' Linen on button 12 is the single marker the hover and leave guards check.
        Btn_Registration_Memory_12.BackColor = Color.Linen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 13 as the current memory by repainting all sixteen buttons in one pass.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_13()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        ' After this assignment button 13 is the only button whose colour equals Color.Linen.
        Btn_Registration_Memory_13.BackColor = Color.Linen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 14 as the current memory. Running it again while button 14 is already selected
    ''' changes nothing visible except clearing a hover highlight on some other button.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_14()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        ' From here on the hover and leave guards treat button 14 as selected and do not recolour
        ' it.
        Btn_Registration_Memory_14.BackColor = Color.Linen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 15 as the current memory. Every line writes a fixed colour, so the method needs
    ''' no prior state and works on the very first call.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_15()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        ' Selected colour for button 15. Every other line in this method writes LimeGreen.
        Btn_Registration_Memory_15.BackColor = Color.Linen
        Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Marks button 16, the last in the bank, as the current memory, using the same sixteen-line
    ''' pattern as the other Indicate methods.
    ''' </summary>
    Private Sub Indicate_Registration_Memory_16()

        Btn_Registration_Memory_1.BackColor = Color.LimeGreen
        Btn_Registration_Memory_2.BackColor = Color.LimeGreen
        Btn_Registration_Memory_3.BackColor = Color.LimeGreen
        Btn_Registration_Memory_4.BackColor = Color.LimeGreen
        Btn_Registration_Memory_5.BackColor = Color.LimeGreen
        Btn_Registration_Memory_6.BackColor = Color.LimeGreen
        Btn_Registration_Memory_7.BackColor = Color.LimeGreen
        Btn_Registration_Memory_8.BackColor = Color.LimeGreen
        Btn_Registration_Memory_9.BackColor = Color.LimeGreen
        Btn_Registration_Memory_10.BackColor = Color.LimeGreen
        Btn_Registration_Memory_11.BackColor = Color.LimeGreen
        Btn_Registration_Memory_12.BackColor = Color.LimeGreen
        Btn_Registration_Memory_13.BackColor = Color.LimeGreen
        Btn_Registration_Memory_14.BackColor = Color.LimeGreen
        Btn_Registration_Memory_15.BackColor = Color.LimeGreen
        ' Button 16 now holds Linen and is skipped by its hover and leave handlers.
        Btn_Registration_Memory_16.BackColor = Color.Linen

    End Sub

    ''' <summary>
    ''' WinForms raises MouseHover once the pointer has rested on the control, not on entry, so the
    ''' highlight appears after a short pause. The Linen test stops the selected button from losing
    ''' its mark.
    ''' </summary>
    Private Sub Btn_Registration_Memory_1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_1.MouseHover

        If Btn_Registration_Memory_1.BackColor <> Color.Linen Then Btn_Registration_Memory_1.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Undoes the hover highlight on exit. The guard matters when button 1 was selected while the
    ''' pointer was over it: it stays Linen instead of being forced back to LimeGreen.
    ''' </summary>
    Private Sub Btn_Registration_Memory_1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_1.MouseLeave

        If Btn_Registration_Memory_1.BackColor <> Color.Linen Then Btn_Registration_Memory_1.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Highlights button 2 only when it is not the selected memory. Trace: if 2 is Linen, nothing
    ''' changes; if it is LimeGreen, it turns GreenYellow.
    ''' </summary>
    Private Sub Btn_Registration_Memory_2_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_2.MouseHover

        If Btn_Registration_Memory_2.BackColor <> Color.Linen Then Btn_Registration_Memory_2.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Returns button 2 to LimeGreen from either GreenYellow or LimeGreen, so a leave with no
    ''' preceding hover event is harmless.
    ''' </summary>
    Private Sub Btn_Registration_Memory_2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_2.MouseLeave

        If Btn_Registration_Memory_2.BackColor <> Color.Linen Then Btn_Registration_Memory_2.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' The guard compares with Color.Linen, the exact value the Indicate methods assign, so a
    ''' selected button 3 is recognised and left unchanged.
    ''' </summary>
    Private Sub Btn_Registration_Memory_3_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_3.MouseHover

        If Btn_Registration_Memory_3.BackColor <> Color.Linen Then Btn_Registration_Memory_3.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Restores LimeGreen for button 3. This relies on LimeGreen being the resting colour that
    ''' every Indicate method gives to unselected buttons.
    ''' </summary>
    Private Sub Btn_Registration_Memory_3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_3.MouseLeave

        If Btn_Registration_Memory_3.BackColor <> Color.Linen Then Btn_Registration_Memory_3.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 4. Any colour other than Linen counts as not selected and is
    ''' replaced with GreenYellow.
    ''' </summary>
    Private Sub Btn_Registration_Memory_4_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_4.MouseHover

        If Btn_Registration_Memory_4.BackColor <> Color.Linen Then Btn_Registration_Memory_4.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Clears the highlight on button 4 while keeping a Linen selection mark.
    ''' </summary>
    Private Sub Btn_Registration_Memory_4_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_4.MouseLeave

        If Btn_Registration_Memory_4.BackColor <> Color.Linen Then Btn_Registration_Memory_4.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 5. Hovering twice simply writes GreenYellow again, since only
    ''' Linen is checked.
    ''' </summary>
    Private Sub Btn_Registration_Memory_5_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_5.MouseHover

        If Btn_Registration_Memory_5.BackColor <> Color.Linen Then Btn_Registration_Memory_5.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Leave handler for button 5. It and the hover handler above share one rule: a Linen button is
    ''' never recoloured.
    ''' </summary>
    Private Sub Btn_Registration_Memory_5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_5.MouseLeave

        If Btn_Registration_Memory_5.BackColor <> Color.Linen Then Btn_Registration_Memory_5.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 6, skipped when 6 is the selected memory.
    ''' </summary>
    Private Sub Btn_Registration_Memory_6_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_6.MouseHover

        If Btn_Registration_Memory_6.BackColor <> Color.Linen Then Btn_Registration_Memory_6.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Puts button 6 back to its resting LimeGreen unless it is selected.
    ''' </summary>
    Private Sub Btn_Registration_Memory_6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_6.MouseLeave

        If Btn_Registration_Memory_6.BackColor <> Color.Linen Then Btn_Registration_Memory_6.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 7. If Indicate_Registration_Memory_7 runs while this highlight is
    ''' showing, the Indicate call overwrites it with Linen.
    ''' </summary>
    Private Sub Btn_Registration_Memory_7_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_7.MouseHover

        If Btn_Registration_Memory_7.BackColor <> Color.Linen Then Btn_Registration_Memory_7.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Leave handler for button 7. After that Indicate call, the guard keeps the new Linen mark in
    ''' place.
    ''' </summary>
    Private Sub Btn_Registration_Memory_7_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_7.MouseLeave

        If Btn_Registration_Memory_7.BackColor <> Color.Linen Then Btn_Registration_Memory_7.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 8, limited to buttons that do not show the selected colour.
    ''' </summary>
    Private Sub Btn_Registration_Memory_8_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_8.MouseHover

        If Btn_Registration_Memory_8.BackColor <> Color.Linen Then Btn_Registration_Memory_8.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Restores LimeGreen on button 8 when the pointer leaves, unless button 8 is the current
    ''' memory.
    ''' </summary>
    Private Sub Btn_Registration_Memory_8_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_8.MouseLeave

        If Btn_Registration_Memory_8.BackColor <> Color.Linen Then Btn_Registration_Memory_8.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 9, using the same Linen guard as the other fifteen buttons.
    ''' </summary>
    Private Sub Btn_Registration_Memory_9_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_9.MouseHover

        If Btn_Registration_Memory_9.BackColor <> Color.Linen Then Btn_Registration_Memory_9.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Leave handler for button 9. It has the same effect whether the button was highlighted or
    ''' not.
    ''' </summary>
    Private Sub Btn_Registration_Memory_9_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_9.MouseLeave

        If Btn_Registration_Memory_9.BackColor <> Color.Linen Then Btn_Registration_Memory_9.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 10. Trace: with memory 4 selected, resting on 10 turns it
    ''' GreenYellow, and button 4 stays Linen.
    ''' </summary>
    Private Sub Btn_Registration_Memory_10_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_10.MouseHover

        If Btn_Registration_Memory_10.BackColor <> Color.Linen Then Btn_Registration_Memory_10.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Leaving button 10 in that trace returns it to LimeGreen, and the bank is back to one Linen
    ''' button and fifteen LimeGreen ones.
    ''' </summary>
    Private Sub Btn_Registration_Memory_10_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_10.MouseLeave

        If Btn_Registration_Memory_10.BackColor <> Color.Linen Then Btn_Registration_Memory_10.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 11, ignored while 11 is selected.
    ''' </summary>
    Private Sub Btn_Registration_Memory_11_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_11.MouseHover

        If Btn_Registration_Memory_11.BackColor <> Color.Linen Then Btn_Registration_Memory_11.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Restores LimeGreen for button 11 on exit, preserving a Linen selection.
    ''' </summary>
    Private Sub Btn_Registration_Memory_11_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_11.MouseLeave

        If Btn_Registration_Memory_11.BackColor <> Color.Linen Then Btn_Registration_Memory_11.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 12. Because the check reads the live BackColor, no separate
    ''' selected-index field is needed.
    ''' </summary>
    Private Sub Btn_Registration_Memory_12_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_12.MouseHover

        If Btn_Registration_Memory_12.BackColor <> Color.Linen Then Btn_Registration_Memory_12.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Leave handler for button 12. It reads the same BackColor state as the hover handler above.
    ''' </summary>
    Private Sub Btn_Registration_Memory_12_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_12.MouseLeave

        If Btn_Registration_Memory_12.BackColor <> Color.Linen Then Btn_Registration_Memory_12.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 13, skipped when it carries the selection colour.
    ''' </summary>
    Private Sub Btn_Registration_Memory_13_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_13.MouseHover

        If Btn_Registration_Memory_13.BackColor <> Color.Linen Then Btn_Registration_Memory_13.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Returns button 13 to LimeGreen after hovering unless it is the current memory.
    ''' </summary>
    Private Sub Btn_Registration_Memory_13_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_13.MouseLeave

        If Btn_Registration_Memory_13.BackColor <> Color.Linen Then Btn_Registration_Memory_13.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 14, following the same Linen-guarded pattern.
    ''' </summary>
    Private Sub Btn_Registration_Memory_14_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_14.MouseHover

        If Btn_Registration_Memory_14.BackColor <> Color.Linen Then Btn_Registration_Memory_14.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Leave handler for button 14. It clears GreenYellow but never a Linen selection.
    ''' </summary>
    Private Sub Btn_Registration_Memory_14_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_14.MouseLeave

        If Btn_Registration_Memory_14.BackColor <> Color.Linen Then Btn_Registration_Memory_14.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for button 15, applied only while 15 is not the selected memory.
    ''' </summary>
    Private Sub Btn_Registration_Memory_15_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_15.MouseHover

        If Btn_Registration_Memory_15.BackColor <> Color.Linen Then Btn_Registration_Memory_15.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Restores the resting colour on button 15 when the pointer exits.
    ''' </summary>
    Private Sub Btn_Registration_Memory_15_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_15.MouseLeave

        If Btn_Registration_Memory_15.BackColor <> Color.Linen Then Btn_Registration_Memory_15.BackColor = Color.LimeGreen

    End Sub
    ''' <summary>
    ''' Hover highlight for the last button. As with the others, a Linen button keeps its colour.
    ''' </summary>
    Private Sub Btn_Registration_Memory_16_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_16.MouseHover

        If Btn_Registration_Memory_16.BackColor <> Color.Linen Then Btn_Registration_Memory_16.BackColor = Color.GreenYellow

    End Sub
    ''' <summary>
    ''' Leave handler for button 16, the last of the sixteen hover and leave pairs. Each pair
    ''' handles only its own button, so events on one button never recolour another.
    ''' </summary>
    Private Sub Btn_Registration_Memory_16_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Registration_Memory_16.MouseLeave

        If Btn_Registration_Memory_16.BackColor <> Color.Linen Then Btn_Registration_Memory_16.BackColor = Color.LimeGreen

    End Sub

#End Region

End Class
