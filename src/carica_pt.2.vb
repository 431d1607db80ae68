Partial Module carica_pt
    ''' <summary>
    ''' Handles a mouse click by passing the fixed number 1 to evento_mouse with kind "im", not the
    ''' sender's Tag. Whatever control this method is attached to is therefore reported as number 1.
    ''' The literal and the digit in the method name must change together.
    ''' </summary>
    Private Sub puls_pt_1_mouseclick(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 1, e, "mouseclick")
    End Sub
    ''' <summary>
    ''' Click handlers stop at number 4, while the press, release and move handlers run to 101, so
    ''' evento_mouse only ever sees "mouseclick" for numbers 1 to 4.
    ''' </summary>
    Private Sub puls_pt_2_mouseclick(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 2, e, "mouseclick")
    End Sub
    ''' <summary>
    ''' For a control wired to both sets, Windows Forms raises MouseDown, then MouseClick, then
    ''' MouseUp. A single press and release on number 3 therefore reaches evento_mouse as
    ''' "mousedown", "mouseclick" and "mouseup" in that order.
    ''' </summary>
    Private Sub puls_pt_3_mouseclick(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 3, e, "mouseclick")
    End Sub
    ''' <summary>
    ''' This is the last click handler. A clickable number 5 would need its own method here passing
    ''' the literal 5, since no shared handler derives the number from sender.
    ''' </summary>
    Private Sub puls_pt_4_mouseclick(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 4, e, "mouseclick")
    End Sub
    ''' <summary>
    ''' A press on the control bound to this method reaches evento_mouse as ("im", 1, e,
    ''' "mousedown"). e is forwarded untouched, so its X and Y stay relative to that control's own
    ''' top-left corner, not to MainForm.
    ''' </summary>
    Private Sub puls_pt_1_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 1, e, "mousedown")
    End Sub
    Private Sub puls_pt_2_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 2, e, "mousedown")
    End Sub
    Private Sub puls_pt_3_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 3, e, "mousedown")
    End Sub
    ''' <summary>
    ''' Number 4 is the last press handler with a matching click handler; for higher numbers only
    ''' press, release and move are forwarded.
    ''' </summary>
    Private Sub puls_pt_4_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 4, e, "mousedown")
    End Sub
    ''' <summary>
    ''' Being Private, this method and each of its siblings can be attached with AddressOf only from
    ''' code inside the carica_pt module.
    ''' </summary>
    Private Sub puls_pt_5_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 5, e, "mousedown")
    End Sub
    Private Sub puls_pt_6_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 6, e, "mousedown")
    End Sub
    Private Sub puls_pt_7_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 7, e, "mousedown")
    End Sub
    Private Sub puls_pt_8_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 8, e, "mousedown")
    End Sub
    Private Sub puls_pt_9_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 9, e, "mousedown")
    End Sub
    ''' <summary>
    ''' Worked example: a left press at X 10, Y 5 on the control bound here calls evento_mouse("im",
    ''' 10, e, "mousedown") with e.Button Left, e.X 10 and e.Y 5. sender is never read.
    ''' </summary>
    Private Sub puls_pt_10_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 10, e, "mousedown")
    End Sub
    Private Sub puls_pt_11_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 11, e, "mousedown")
    End Sub
    Private Sub puls_pt_12_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 12, e, "mousedown")
    End Sub
    Private Sub puls_pt_13_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 13, e, "mousedown")
    End Sub
    Private Sub puls_pt_14_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 14, e, "mousedown")
    End Sub
    Private Sub puls_pt_15_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 15, e, "mousedown")
    End Sub
    Private Sub puls_pt_16_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 16, e, "mousedown")
    End Sub
    Private Sub puls_pt_17_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 17, e, "mousedown")
    End Sub
    Private Sub puls_pt_18_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 18, e, "mousedown")
    End Sub
    Private Sub puls_pt_19_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 19, e, "mousedown")
    End Sub
    ''' <summary>
    ''' A second quick press on the same control raises MouseDown again with e.Clicks set to 2. A
    ''' double press on 20 is therefore visible only through e, not through a separate event name.
    ''' </summary>
    Private Sub puls_pt_20_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 20, e, "mousedown")
    End Sub
    Private Sub puls_pt_21_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 21, e, "mousedown")
    End Sub
    Private Sub puls_pt_22_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 22, e, "mousedown")
    End Sub
    Private Sub puls_pt_23_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 23, e, "mousedown")
    End Sub
    Private Sub puls_pt_24_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 24, e, "mousedown")
    End Sub
    Private Sub puls_pt_25_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 25, e, "mousedown")
    End Sub
    Private Sub puls_pt_26_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 26, e, "mousedown")
    End Sub
    Private Sub puls_pt_27_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 27, e, "mousedown")
    End Sub
    Private Sub puls_pt_28_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 28, e, "mousedown")
    End Sub
    Private Sub puls_pt_29_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 29, e, "mousedown")
    End Sub
    ''' <summary>
    ''' Because sender is ignored, attaching this method to a second control would make that control
    ''' also report 30, so each control needs its own numbered method.
    ''' </summary>
    Private Sub puls_pt_30_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 30, e, "mousedown")
    End Sub
    Private Sub puls_pt_31_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 31, e, "mousedown")
    End Sub
    Private Sub puls_pt_32_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 32, e, "mousedown")
    End Sub
    Private Sub puls_pt_33_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 33, e, "mousedown")
    End Sub
    Private Sub puls_pt_34_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 34, e, "mousedown")
    End Sub
    Private Sub puls_pt_35_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 35, e, "mousedown")
    End Sub
    Private Sub puls_pt_36_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 36, e, "mousedown")
    End Sub
    Private Sub puls_pt_37_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 37, e, "mousedown")
    End Sub
    Private Sub puls_pt_38_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 38, e, "mousedown")
    End Sub
    Private Sub puls_pt_39_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 39, e, "mousedown")
    End Sub
    ''' <summary>
    ''' All 101 slots share the kind string "im", so only this integer literal, 40 here, separates
    ''' one slot's press from another's inside evento_mouse.
    ''' </summary>
    Private Sub puls_pt_40_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 40, e, "mousedown")
    End Sub
    Private Sub puls_pt_41_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 41, e, "mousedown")
    End Sub
    Private Sub puls_pt_42_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 42, e, "mousedown")
    End Sub
    Private Sub puls_pt_43_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 43, e, "mousedown")
    End Sub
    Private Sub puls_pt_44_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 44, e, "mousedown")
    End Sub
    Private Sub puls_pt_45_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 45, e, "mousedown")
    End Sub
    Private Sub puls_pt_46_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 46, e, "mousedown")
    End Sub
    Private Sub puls_pt_47_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 47, e, "mousedown")
    End Sub
    Private Sub puls_pt_48_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 48, e, "mousedown")
    End Sub
    Private Sub puls_pt_49_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 49, e, "mousedown")
    End Sub
    ''' <summary>
    ''' The reported number comes only from this literal. Changing what this handler reports means
    ''' editing both the method name and the 50 together, or names and numbers drift apart.
    ''' </summary>
    Private Sub puls_pt_50_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 50, e, "mousedown")
    End Sub
    Private Sub puls_pt_51_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 51, e, "mousedown")
    End Sub
    Private Sub puls_pt_52_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 52, e, "mousedown")
    End Sub
    Private Sub puls_pt_53_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 53, e, "mousedown")
    End Sub
    Private Sub puls_pt_54_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 54, e, "mousedown")
    End Sub
    Private Sub puls_pt_55_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 55, e, "mousedown")
    End Sub
    Private Sub puls_pt_56_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 56, e, "mousedown")
    End Sub
    Private Sub puls_pt_57_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 57, e, "mousedown")
    End Sub
    Private Sub puls_pt_58_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 58, e, "mousedown")
    End Sub
    Private Sub puls_pt_59_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 59, e, "mousedown")
    End Sub
    ''' <summary>
    ''' evento_mouse runs synchronously on the UI thread inside the MouseDown event, so any work it
    ''' does for number 60 delays the release and move events that follow.
    ''' </summary>
    Private Sub puls_pt_60_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 60, e, "mousedown")
    End Sub
    Private Sub puls_pt_61_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 61, e, "mousedown")
    End Sub
    Private Sub puls_pt_62_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 62, e, "mousedown")
    End Sub
    Private Sub puls_pt_63_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 63, e, "mousedown")
    End Sub
    Private Sub puls_pt_64_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 64, e, "mousedown")
    End Sub
    Private Sub puls_pt_65_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 65, e, "mousedown")
    End Sub
    Private Sub puls_pt_66_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 66, e, "mousedown")
    End Sub
    Private Sub puls_pt_67_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 67, e, "mousedown")
    End Sub
    Private Sub puls_pt_68_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 68, e, "mousedown")
    End Sub
    Private Sub puls_pt_69_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 69, e, "mousedown")
    End Sub
    ''' <summary>
    ''' Once this press lands, Windows Forms captures the mouse for the pressed control. The
    ''' matching release and moves then arrive at number 70's up and move handlers even if the
    ''' pointer leaves it.
    ''' </summary>
    Private Sub puls_pt_70_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 70, e, "mousedown")
    End Sub
    Private Sub puls_pt_71_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 71, e, "mousedown")
    End Sub
    Private Sub puls_pt_72_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 72, e, "mousedown")
    End Sub
    Private Sub puls_pt_73_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 73, e, "mousedown")
    End Sub
    Private Sub puls_pt_74_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 74, e, "mousedown")
    End Sub
    Private Sub puls_pt_75_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 75, e, "mousedown")
    End Sub
    Private Sub puls_pt_76_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 76, e, "mousedown")
    End Sub
    Private Sub puls_pt_77_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 77, e, "mousedown")
    End Sub
    Private Sub puls_pt_78_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 78, e, "mousedown")
    End Sub
    Private Sub puls_pt_79_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 79, e, "mousedown")
    End Sub
    ''' <summary>
    ''' Each press handler has a release twin and a move twin with the same number. The triples for
    ''' 1 to 101 must stay complete, or a slot would report presses without releases.
    ''' </summary>
    Private Sub puls_pt_80_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 80, e, "mousedown")
    End Sub
    Private Sub puls_pt_81_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 81, e, "mousedown")
    End Sub
    Private Sub puls_pt_82_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 82, e, "mousedown")
    End Sub
    Private Sub puls_pt_83_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 83, e, "mousedown")
    End Sub
    Private Sub puls_pt_84_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 84, e, "mousedown")
    End Sub
    Private Sub puls_pt_85_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 85, e, "mousedown")
    End Sub
    Private Sub puls_pt_86_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 86, e, "mousedown")
    End Sub
    Private Sub puls_pt_87_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 87, e, "mousedown")
    End Sub
    Private Sub puls_pt_88_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 88, e, "mousedown")
    End Sub
    Private Sub puls_pt_89_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 89, e, "mousedown")
    End Sub
    ''' <summary>
    ''' Right and middle presses arrive here too. Which button was pressed travels only in e.Button,
    ''' and the event string is "mousedown" for number 90 whatever the button.
    ''' </summary>
    Private Sub puls_pt_90_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 90, e, "mousedown")
    End Sub
    Private Sub puls_pt_91_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 91, e, "mousedown")
    End Sub
    Private Sub puls_pt_92_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 92, e, "mousedown")
    End Sub
    Private Sub puls_pt_93_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 93, e, "mousedown")
    End Sub
    Private Sub puls_pt_94_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 94, e, "mousedown")
    End Sub
    Private Sub puls_pt_95_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 95, e, "mousedown")
    End Sub
    Private Sub puls_pt_96_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 96, e, "mousedown")
    End Sub
    Private Sub puls_pt_97_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 97, e, "mousedown")
    End Sub
    Private Sub puls_pt_98_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 98, e, "mousedown")
    End Sub
    Private Sub puls_pt_99_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 99, e, "mousedown")
    End Sub
    ''' <summary>
    ''' Numbers go past 99 into three digits, so evento_mouse receives index 100 here and 101 just
    ''' below, the largest number this module passes for any event.
    ''' </summary>
    Private Sub puls_pt_100_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 100, e, "mousedown")
    End Sub
    ''' <summary>
    ''' This is the highest press handler; 101 is the upper bound of the numbers passed with kind
    ''' "im" for press, release and move.
    ''' </summary>
    Private Sub puls_pt_101_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 101, e, "mousedown")
    End Sub
    ''' <summary>
    ''' Release handlers mirror the press handlers one for one and pass "mouseup" with the same
    ''' fixed number, here 1. A press and its release on one control therefore pair up by number.
    ''' </summary>
    Private Sub puls_pt_1_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 1, e, "mouseup")
    End Sub
    Private Sub puls_pt_2_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 2, e, "mouseup")
    End Sub
    Private Sub puls_pt_3_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 3, e, "mouseup")
    End Sub
    ''' <summary>
    ''' For numbers 1 to 4, this release follows the "mouseclick" call only when the press and
    ''' release happen over the same control. A release after dragging off it gets no click first.
    ''' </summary>
    Private Sub puls_pt_4_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 4, e, "mouseup")
    End Sub
    ''' <summary>
    ''' From number 5 on, the release is the last event evento_mouse sees for a press, since no
    ''' click handler exists for these numbers.
    ''' </summary>
    Private Sub puls_pt_5_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 5, e, "mouseup")
    End Sub
    Private Sub puls_pt_6_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 6, e, "mouseup")
    End Sub
    Private Sub puls_pt_7_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 7, e, "mouseup")
    End Sub
    Private Sub puls_pt_8_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 8, e, "mouseup")
    End Sub
    Private Sub puls_pt_9_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 9, e, "mouseup")
    End Sub
    ''' <summary>
    ''' Because of mouse capture, a press on number 10 released over number 11 still arrives here as
    ''' ("im", 10, e, "mouseup"). In that case e.X and e.Y can lie outside number 10's bounds or be
    ''' negative.
    ''' </summary>
    Private Sub puls_pt_10_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 10, e, "mouseup")
    End Sub
    Private Sub puls_pt_11_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 11, e, "mouseup")
    End Sub
    Private Sub puls_pt_12_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 12, e, "mouseup")
    End Sub
    Private Sub puls_pt_13_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 13, e, "mouseup")
    End Sub
    Private Sub puls_pt_14_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 14, e, "mouseup")
    End Sub
    Private Sub puls_pt_15_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 15, e, "mouseup")
    End Sub
    Private Sub puls_pt_16_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 16, e, "mouseup")
    End Sub
    Private Sub puls_pt_17_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 17, e, "mouseup")
    End Sub
    Private Sub puls_pt_18_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 18, e, "mouseup")
    End Sub
    Private Sub puls_pt_19_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 19, e, "mouseup")
    End Sub
    ''' <summary>
    ''' If two buttons are held on 20, each release calls this method once, with e.Button naming the
    ''' button just released.
    ''' </summary>
    Private Sub puls_pt_20_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 20, e, "mouseup")
    End Sub
    Private Sub puls_pt_21_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 21, e, "mouseup")
    End Sub
    Private Sub puls_pt_22_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 22, e, "mouseup")
    End Sub
    Private Sub puls_pt_23_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 23, e, "mouseup")
    End Sub
    Private Sub puls_pt_24_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 24, e, "mouseup")
    End Sub
    Private Sub puls_pt_25_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 25, e, "mouseup")
    End Sub
    Private Sub puls_pt_26_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 26, e, "mouseup")
    End Sub
    Private Sub puls_pt_27_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 27, e, "mouseup")
    End Sub
    Private Sub puls_pt_28_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 28, e, "mouseup")
    End Sub
    Private Sub puls_pt_29_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 29, e, "mouseup")
    End Sub
    ''' <summary>
    ''' sender is declared but unused, and the released control is identified only by the literal
    ''' 30. This method must be bound to the same control as puls_pt_30_mousedown for press and
    ''' release to match.
    ''' </summary>
    Private Sub puls_pt_30_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 30, e, "mouseup")
    End Sub
    Private Sub puls_pt_31_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 31, e, "mouseup")
    End Sub
    Private Sub puls_pt_32_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 32, e, "mouseup")
    End Sub
    Private Sub puls_pt_33_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 33, e, "mouseup")
    End Sub
    Private Sub puls_pt_34_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 34, e, "mouseup")
    End Sub
    Private Sub puls_pt_35_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 35, e, "mouseup")
    End Sub
    Private Sub puls_pt_36_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 36, e, "mouseup")
    End Sub
    Private Sub puls_pt_37_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 37, e, "mouseup")
    End Sub
    Private Sub puls_pt_38_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 38, e, "mouseup")
    End Sub
    Private Sub puls_pt_39_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 39, e, "mouseup")
    End Sub
    ''' <summary>
    ''' Worked example: press at X 3, Y 4 on slot 40, drag left by 10 pixels and release. Capture
    ''' delivers this call with e.X -7 and e.Y 4.
    ''' </summary>
    Private Sub puls_pt_40_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 40, e, "mouseup")
    End Sub
    Private Sub puls_pt_41_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 41, e, "mouseup")
    End Sub
    Private Sub puls_pt_42_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 42, e, "mouseup")
    End Sub
    Private Sub puls_pt_43_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 43, e, "mouseup")
    End Sub
    Private Sub puls_pt_44_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 44, e, "mouseup")
    End Sub
    Private Sub puls_pt_45_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 45, e, "mouseup")
    End Sub
    Private Sub puls_pt_46_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 46, e, "mouseup")
    End Sub
    Private Sub puls_pt_47_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 47, e, "mouseup")
    End Sub
    Private Sub puls_pt_48_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 48, e, "mouseup")
    End Sub
    Private Sub puls_pt_49_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 49, e, "mouseup")
    End Sub
    ''' <summary>
    ''' evento_mouse gets the same four-argument shape for every event and slot. The kind "im", the
    ''' number 50 and "mouseup" together are all that tell this call apart.
    ''' </summary>
    Private Sub puls_pt_50_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 50, e, "mouseup")
    End Sub
    Private Sub puls_pt_51_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 51, e, "mouseup")
    End Sub
    Private Sub puls_pt_52_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 52, e, "mouseup")
    End Sub
    Private Sub puls_pt_53_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 53, e, "mouseup")
    End Sub
    Private Sub puls_pt_54_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 54, e, "mouseup")
    End Sub
    Private Sub puls_pt_55_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 55, e, "mouseup")
    End Sub
    Private Sub puls_pt_56_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 56, e, "mouseup")
    End Sub
    Private Sub puls_pt_57_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 57, e, "mouseup")
    End Sub
    Private Sub puls_pt_58_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 58, e, "mouseup")
    End Sub
    Private Sub puls_pt_59_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 59, e, "mouseup")
    End Sub
    ''' <summary>
    ''' A slot 102 would need three new methods, down, up and move, each with the literal 102 in its
    ''' body and name, since the numbers are not computed anywhere here.
    ''' </summary>
    Private Sub puls_pt_60_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 60, e, "mouseup")
    End Sub
    Private Sub puls_pt_61_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 61, e, "mouseup")
    End Sub
    Private Sub puls_pt_62_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 62, e, "mouseup")
    End Sub
    Private Sub puls_pt_63_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 63, e, "mouseup")
    End Sub
    Private Sub puls_pt_64_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 64, e, "mouseup")
    End Sub
    Private Sub puls_pt_65_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 65, e, "mouseup")
    End Sub
    Private Sub puls_pt_66_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 66, e, "mouseup")
    End Sub
    Private Sub puls_pt_67_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 67, e, "mouseup")
    End Sub
    Private Sub puls_pt_68_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 68, e, "mouseup")
    End Sub
    Private Sub puls_pt_69_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 69, e, "mouseup")
    End Sub
    ''' <summary>
    ''' The release for 70 passes e exactly as received, so location and button values come straight
    ''' from Windows Forms for this control.
    ''' </summary>
    Private Sub puls_pt_70_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 70, e, "mouseup")
    End Sub
    Private Sub puls_pt_71_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 71, e, "mouseup")
    End Sub
    Private Sub puls_pt_72_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 72, e, "mouseup")
    End Sub
    Private Sub puls_pt_73_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 73, e, "mouseup")
    End Sub
    Private Sub puls_pt_74_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 74, e, "mouseup")
    End Sub
    Private Sub puls_pt_75_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 75, e, "mouseup")
    End Sub
    Private Sub puls_pt_76_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 76, e, "mouseup")
    End Sub
    Private Sub puls_pt_77_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 77, e, "mouseup")
    End Sub
    Private Sub puls_pt_78_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 78, e, "mouseup")
    End Sub
    Private Sub puls_pt_79_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 79, e, "mouseup")
    End Sub
    ''' <summary>
    ''' This method forwards every release it receives for 80 without first checking whether a
    ''' matching press was reported.
    ''' </summary>
    Private Sub puls_pt_80_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 80, e, "mouseup")
    End Sub
    Private Sub puls_pt_81_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 81, e, "mouseup")
    End Sub
    Private Sub puls_pt_82_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 82, e, "mouseup")
    End Sub
    Private Sub puls_pt_83_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 83, e, "mouseup")
    End Sub
    Private Sub puls_pt_84_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 84, e, "mouseup")
    End Sub
    Private Sub puls_pt_85_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 85, e, "mouseup")
    End Sub
    Private Sub puls_pt_86_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 86, e, "mouseup")
    End Sub
    Private Sub puls_pt_87_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 87, e, "mouseup")
    End Sub
    Private Sub puls_pt_88_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 88, e, "mouseup")
    End Sub
    Private Sub puls_pt_89_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 89, e, "mouseup")
    End Sub
    ''' <summary>
    ''' Releasing the middle button over 90 calls evento_mouse("im", 90, e, "mouseup") with e.Button
    ''' Middle; the event string itself carries no button information.
    ''' </summary>
    Private Sub puls_pt_90_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 90, e, "mouseup")
    End Sub
    Private Sub puls_pt_91_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 91, e, "mouseup")
    End Sub
    Private Sub puls_pt_92_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 92, e, "mouseup")
    End Sub
    Private Sub puls_pt_93_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 93, e, "mouseup")
    End Sub
    Private Sub puls_pt_94_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 94, e, "mouseup")
    End Sub
    Private Sub puls_pt_95_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 95, e, "mouseup")
    End Sub
    Private Sub puls_pt_96_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 96, e, "mouseup")
    End Sub
    Private Sub puls_pt_97_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 97, e, "mouseup")
    End Sub
    Private Sub puls_pt_98_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 98, e, "mouseup")
    End Sub
    Private Sub puls_pt_99_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 99, e, "mouseup")
    End Sub
    ''' <summary>
    ''' Three-digit slots are handled no differently; 100 is passed as an integer literal like every
    ''' other number.
    ''' </summary>
    Private Sub puls_pt_100_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 100, e, "mouseup")
    End Sub
    ''' <summary>
    ''' This is the last release handler, closing the 1 to 101 range. It must stay paired with
    ''' puls_pt_101_mousedown and puls_pt_101_mousemove.
    ''' </summary>
    Private Sub puls_pt_101_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 101, e, "mouseup")
    End Sub
    ''' <summary>
    ''' Move handlers forward every MouseMove for their slot, here 1. Windows Forms raises MouseMove
    ''' repeatedly as the pointer travels, so evento_mouse runs many times per gesture and should
    ''' stay quick.
    ''' </summary>
    Private Sub puls_pt_1_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 1, e, "mousemove")
    End Sub
    Private Sub puls_pt_2_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 2, e, "mousemove")
    End Sub
    Private Sub puls_pt_3_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 3, e, "mousemove")
    End Sub
    Private Sub puls_pt_4_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 4, e, "mousemove")
    End Sub
    ''' <summary>
    ''' Moves arrive even with no button held, in which case e.Button is None. A drag on 5 shows up
    ''' as moves whose e.Button is Left between a press and a release.
    ''' </summary>
    Private Sub puls_pt_5_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 5, e, "mousemove")
    End Sub
    Private Sub puls_pt_6_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 6, e, "mousemove")
    End Sub
    Private Sub puls_pt_7_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 7, e, "mousemove")
    End Sub
    Private Sub puls_pt_8_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 8, e, "mousemove")
    End Sub
    Private Sub puls_pt_9_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 9, e, "mousemove")
    End Sub
    ''' <summary>
    ''' With a button held, capture keeps moves coming here after the pointer leaves slot 10, so e.X
    ''' and e.Y can exceed the control's size or fall below zero.
    ''' </summary>
    Private Sub puls_pt_10_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 10, e, "mousemove")
    End Sub
    Private Sub puls_pt_11_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 11, e, "mousemove")
    End Sub
    Private Sub puls_pt_12_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 12, e, "mousemove")
    End Sub
    Private Sub puls_pt_13_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 13, e, "mousemove")
    End Sub
    Private Sub puls_pt_14_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 14, e, "mousemove")
    End Sub
    Private Sub puls_pt_15_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 15, e, "mousemove")
    End Sub
    Private Sub puls_pt_16_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 16, e, "mousemove")
    End Sub
    Private Sub puls_pt_17_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 17, e, "mousemove")
    End Sub
    Private Sub puls_pt_18_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 18, e, "mousemove")
    End Sub
    Private Sub puls_pt_19_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 19, e, "mousemove")
    End Sub
    ''' <summary>
    ''' Worked example: holding left on 20 and moving from X 2 to X 6 in one step sends one call
    ''' with e.X 6. No delta is passed, so the distance of 4 has to come from comparing with an
    ''' earlier call.
    ''' </summary>
    Private Sub puls_pt_20_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 20, e, "mousemove")
    End Sub
    Private Sub puls_pt_21_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 21, e, "mousemove")
    End Sub
    Private Sub puls_pt_22_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 22, e, "mousemove")
    End Sub
    Private Sub puls_pt_23_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 23, e, "mousemove")
    End Sub
    Private Sub puls_pt_24_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 24, e, "mousemove")
    End Sub
    Private Sub puls_pt_25_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 25, e, "mousemove")
    End Sub
    Private Sub puls_pt_26_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 26, e, "mousemove")
    End Sub
    Private Sub puls_pt_27_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 27, e, "mousemove")
    End Sub
    Private Sub puls_pt_28_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 28, e, "mousemove")
    End Sub
    Private Sub puls_pt_29_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 29, e, "mousemove")
    End Sub
    ''' <summary>
    ''' The literal 30 is what ties these moves to the press and release reported by the other two
    ''' handlers for 30; sender would give the same control but is not used.
    ''' </summary>
    Private Sub puls_pt_30_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 30, e, "mousemove")
    End Sub
    Private Sub puls_pt_31_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 31, e, "mousemove")
    End Sub
    Private Sub puls_pt_32_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 32, e, "mousemove")
    End Sub
    Private Sub puls_pt_33_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 33, e, "mousemove")
    End Sub
    Private Sub puls_pt_34_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 34, e, "mousemove")
    End Sub
    Private Sub puls_pt_35_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 35, e, "mousemove")
    End Sub
    Private Sub puls_pt_36_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 36, e, "mousemove")
    End Sub
    Private Sub puls_pt_37_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 37, e, "mousemove")
    End Sub
    Private Sub puls_pt_38_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 38, e, "mousemove")
    End Sub
    Private Sub puls_pt_39_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 39, e, "mousemove")
    End Sub
    ''' <summary>
    ''' Without capture, moves over slot 40 stop as soon as the pointer leaves it, and the next
    ''' moves come from whichever control is under the pointer.
    ''' </summary>
    Private Sub puls_pt_40_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 40, e, "mousemove")
    End Sub
    Private Sub puls_pt_41_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 41, e, "mousemove")
    End Sub
    Private Sub puls_pt_42_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 42, e, "mousemove")
    End Sub
    Private Sub puls_pt_43_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 43, e, "mousemove")
    End Sub
    Private Sub puls_pt_44_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 44, e, "mousemove")
    End Sub
    Private Sub puls_pt_45_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 45, e, "mousemove")
    End Sub
    Private Sub puls_pt_46_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 46, e, "mousemove")
    End Sub
    Private Sub puls_pt_47_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 47, e, "mousemove")
    End Sub
    Private Sub puls_pt_48_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 48, e, "mousemove")
    End Sub
    Private Sub puls_pt_49_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 49, e, "mousemove")
    End Sub
    ''' <summary>
    ''' Each move over 50 is a separate call with kind "im" and the string "mousemove", and nothing
    ''' here throttles or merges them.
    ''' </summary>
    Private Sub puls_pt_50_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 50, e, "mousemove")
    End Sub
    Private Sub puls_pt_51_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 51, e, "mousemove")
    End Sub
    Private Sub puls_pt_52_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 52, e, "mousemove")
    End Sub
    Private Sub puls_pt_53_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 53, e, "mousemove")
    End Sub
    Private Sub puls_pt_54_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 54, e, "mousemove")
    End Sub
    Private Sub puls_pt_55_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 55, e, "mousemove")
    End Sub
    Private Sub puls_pt_56_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 56, e, "mousemove")
    End Sub
    Private Sub puls_pt_57_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 57, e, "mousemove")
    End Sub
    Private Sub puls_pt_58_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 58, e, "mousemove")
    End Sub
    Private Sub puls_pt_59_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 59, e, "mousemove")
    End Sub
    ''' <summary>
    ''' While a control captured by a press on 59 holds the mouse, this handler for 60 receives no
    ''' moves, even when the pointer crosses slot 60.
    ''' </summary>
    Private Sub puls_pt_60_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 60, e, "mousemove")
    End Sub
    Private Sub puls_pt_61_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 61, e, "mousemove")
    End Sub
    Private Sub puls_pt_62_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 62, e, "mousemove")
    End Sub
    Private Sub puls_pt_63_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 63, e, "mousemove")
    End Sub
    Private Sub puls_pt_64_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 64, e, "mousemove")
    End Sub
    Private Sub puls_pt_65_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 65, e, "mousemove")
    End Sub
    Private Sub puls_pt_66_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 66, e, "mousemove")
    End Sub
    Private Sub puls_pt_67_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 67, e, "mousemove")
    End Sub
    Private Sub puls_pt_68_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 68, e, "mousemove")
    End Sub
    Private Sub puls_pt_69_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 69, e, "mousemove")
    End Sub
    ''' <summary>
    ''' Worked example: the pointer enters slot 70 at X 0, Y 12 and crosses to X 30. evento_mouse
    ''' receives a run of ("im", 70, e, "mousemove") calls whose e.X rises from 0 toward 30, with
    ''' the exact steps depending on pointer speed.
    ''' </summary>
    Private Sub puls_pt_70_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 70, e, "mousemove")
    End Sub
    Private Sub puls_pt_71_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 71, e, "mousemove")
    End Sub
    Private Sub puls_pt_72_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 72, e, "mousemove")
    End Sub
    Private Sub puls_pt_73_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 73, e, "mousemove")
    End Sub
    Private Sub puls_pt_74_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 74, e, "mousemove")
    End Sub
    Private Sub puls_pt_75_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 75, e, "mousemove")
    End Sub
    Private Sub puls_pt_76_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 76, e, "mousemove")
    End Sub
    Private Sub puls_pt_77_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 77, e, "mousemove")
    End Sub
    Private Sub puls_pt_78_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 78, e, "mousemove")
    End Sub
    Private Sub puls_pt_79_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 79, e, "mousemove")
    End Sub
    ''' <summary>
    ''' e.Location is in this control's client coordinates, so the same screen point gives different
    ''' X and Y in slot 80 than in a neighbouring slot.
    ''' </summary>
    Private Sub puls_pt_80_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 80, e, "mousemove")
    End Sub
    Private Sub puls_pt_81_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 81, e, "mousemove")
    End Sub
    Private Sub puls_pt_82_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 82, e, "mousemove")
    End Sub
    Private Sub puls_pt_83_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 83, e, "mousemove")
    End Sub
    Private Sub puls_pt_84_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 84, e, "mousemove")
    End Sub
    Private Sub puls_pt_85_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 85, e, "mousemove")
    End Sub
    Private Sub puls_pt_86_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 86, e, "mousemove")
    End Sub
    Private Sub puls_pt_87_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 87, e, "mousemove")
    End Sub
    Private Sub puls_pt_88_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 88, e, "mousemove")
    End Sub
    Private Sub puls_pt_89_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 89, e, "mousemove")
    End Sub
    ''' <summary>
    ''' Only MouseMove is forwarded here, so turning the wheel over 90 produces no call from this
    ''' method.
    ''' </summary>
    Private Sub puls_pt_90_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 90, e, "mousemove")
    End Sub
    Private Sub puls_pt_91_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 91, e, "mousemove")
    End Sub
    Private Sub puls_pt_92_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 92, e, "mousemove")
    End Sub
    Private Sub puls_pt_93_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 93, e, "mousemove")
    End Sub
    Private Sub puls_pt_94_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 94, e, "mousemove")
    End Sub
    Private Sub puls_pt_95_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 95, e, "mousemove")
    End Sub
    Private Sub puls_pt_96_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 96, e, "mousemove")
    End Sub
    Private Sub puls_pt_97_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 97, e, "mousemove")
    End Sub
    Private Sub puls_pt_98_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 98, e, "mousemove")
    End Sub
    Private Sub puls_pt_99_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 99, e, "mousemove")
    End Sub
    ''' <summary>
    ''' This is the move handler for 100. Its name and literal must agree with its twins
    ''' puls_pt_100_mousedown and puls_pt_100_mouseup for a drag on this slot to be reported under
    ''' one number.
    ''' </summary>
    Private Sub puls_pt_100_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 100, e, "mousemove")
    End Sub
    ''' <summary>
    ''' This final move handler, for 101, completes down, up and move coverage for every number from
    ''' 1 to 101.
    ''' </summary>
    Private Sub puls_pt_101_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("im", 101, e, "mousemove")
    End Sub

End Module
