''' <summary>
''' Creates the forty t4 text boxes on MainForm and sends their input first to memorizza, then to
''' ritorno. Every event is tagged "t4" plus a slot number, so a recorded event leads back to
''' t4_t(n).
''' </summary>
Module carica_t4_t
    ''' <summary>
    ''' Needs MainForm to exist and t4_t to accept indices 1 to 40. Slot 0 is never set here. Each
    ''' call makes forty new boxes. Boxes from an earlier call stay in MainForm.Controls with their
    ''' handlers still attached, but t4_t then points only at the new ones.
    ''' </summary>
    Public Sub carica_textbox4()

        ' Box names run in five groups of eight: txt_t41 to txt_t48, then the same names with
        ' suffix a, b, c and d. The slot is group * 8 + last digit, with the unsuffixed group as
        ' 0. For example, txt_t43b is 2 * 8 + 3 = 19 and txt_t45c is 3 * 8 + 5 = 29.
        Dim txt_t41 As New TextBox
        ' Adding the box to Controls puts it on MainForm. From then on it is disposed together
        ' with the form's other controls.
        MainForm.Controls.Add(txt_t41)
        ' The rest of the exercise reaches a box through t4_t. This slot must equal the literal
        ' number its handlers pass to memorizza, or events are booked to the wrong box.
        t4_t(1) = txt_t41

        ' In the unsuffixed group the slot equals the name's last digit: txt_t42 is 0 * 8 + 2 = 2.
        ' From group a onward the two part ways. A slot there must be worked out from the group
        ' and can't be read off the name.
        Dim txt_t42 As New TextBox
        ' Controls.Add appends to the end of MainForm.Controls, after any controls the form
        ' already holds. A box's position in that collection is therefore not its t4_t slot and
        ' can't be used to find it.
        MainForm.Controls.Add(txt_t42)
        t4_t(2) = txt_t42

        Dim txt_t43 As New TextBox
        MainForm.Controls.Add(txt_t43)
        t4_t(3) = txt_t43

        Dim txt_t44 As New TextBox
        MainForm.Controls.Add(txt_t44)
        t4_t(4) = txt_t44

        ' This method sets no Location, Size or Text, so every box keeps the TextBox defaults. All
        ' forty start at Location (0, 0), stacked on each other. A mouseup on a box still at that
        ' spot stores 0 and 0 as its left and top.
        Dim txt_t45 As New TextBox
        MainForm.Controls.Add(txt_t45)
        t4_t(5) = txt_t45

        Dim txt_t46 As New TextBox
        MainForm.Controls.Add(txt_t46)
        t4_t(6) = txt_t46

        Dim txt_t47 As New TextBox
        MainForm.Controls.Add(txt_t47)
        t4_t(7) = txt_t47

        Dim txt_t48 As New TextBox
        MainForm.Controls.Add(txt_t48)
        ' txt_t48 closes the first group at slot 8, and group a resumes at 1 * 8 + 1 = 9. The
        ' forty names therefore fill slots 1 to 40 with no gap and no slot used twice.
        t4_t(8) = txt_t48

        ' Suffix a covers slots 9 to 16.
        Dim txt_t41a As New TextBox
        ' txt_t41a repeats the digit of txt_t41 but sits eight slots further on: 1 * 8 + 1 = 9
        ' against 0 * 8 + 1 = 1. Each suffix letter adds eight to the slot.
        MainForm.Controls.Add(txt_t41a)
        t4_t(9) = txt_t41a

        Dim txt_t42a As New TextBox
        MainForm.Controls.Add(txt_t42a)
        t4_t(10) = txt_t42a

        Dim txt_t43a As New TextBox
        MainForm.Controls.Add(txt_t43a)
        t4_t(11) = txt_t43a

        Dim txt_t44a As New TextBox
        MainForm.Controls.Add(txt_t44a)
        t4_t(12) = txt_t44a

        Dim txt_t45a As New TextBox
        MainForm.Controls.Add(txt_t45a)
        ' txt_t45a is 1 * 8 + 5 = 13. If a slot were written twice, the first box would stay on
        ' MainForm, still wired to its handlers, but could no longer be reached through t4_t.
        t4_t(13) = txt_t45a

        Dim txt_t46a As New TextBox
        MainForm.Controls.Add(txt_t46a)
        t4_t(14) = txt_t46a

        Dim txt_t47a As New TextBox
        MainForm.Controls.Add(txt_t47a)
        t4_t(15) = txt_t47a

        Dim txt_t48a As New TextBox
        MainForm.Controls.Add(txt_t48a)
        ' txt_t48a is 1 * 8 + 8 = 16, the last slot of group a. Group b continues at 17.
        t4_t(16) = txt_t48a

        ' Suffix b covers slots 17 to 24.
        Dim txt_t41b As New TextBox
        MainForm.Controls.Add(txt_t41b)
        t4_t(17) = txt_t41b

        Dim txt_t42b As New TextBox
        MainForm.Controls.Add(txt_t42b)
        t4_t(18) = txt_t42b

        Dim txt_t43b As New TextBox
        MainForm.Controls.Add(txt_t43b)
        t4_t(19) = txt_t43b

        Dim txt_t44b As New TextBox
        MainForm.Controls.Add(txt_t44b)
        ' txt_t44b is 2 * 8 + 4 = 20. If t4_t has an upper bound below 40, the first assignment
        ' past it throws. Every box added before that point then stays on MainForm without any
        ' handler, because AddHandler only runs after all forty are created.
        t4_t(20) = txt_t44b

        Dim txt_t45b As New TextBox
        MainForm.Controls.Add(txt_t45b)
        t4_t(21) = txt_t45b

        Dim txt_t46b As New TextBox
        MainForm.Controls.Add(txt_t46b)
        t4_t(22) = txt_t46b

        Dim txt_t47b As New TextBox
        MainForm.Controls.Add(txt_t47b)
        t4_t(23) = txt_t47b

        Dim txt_t48b As New TextBox
        MainForm.Controls.Add(txt_t48b)
        t4_t(24) = txt_t48b

        ' Suffix c covers slots 25 to 32.
        Dim txt_t41c As New TextBox
        MainForm.Controls.Add(txt_t41c)
        ' txt_t41c opens group c at 3 * 8 + 1 = 25. Each box is created, added to Controls and
        ' stored in t4_t before the next one is made. An exception at any step therefore stops
        ' creation at that box.
        t4_t(25) = txt_t41c

        Dim txt_t42c As New TextBox
        MainForm.Controls.Add(txt_t42c)
        t4_t(26) = txt_t42c

        Dim txt_t43c As New TextBox
        MainForm.Controls.Add(txt_t43c)
        t4_t(27) = txt_t43c

        Dim txt_t44c As New TextBox
        MainForm.Controls.Add(txt_t44c)
        t4_t(28) = txt_t44c

        Dim txt_t45c As New TextBox
        MainForm.Controls.Add(txt_t45c)
        t4_t(29) = txt_t45c

        Dim txt_t46c As New TextBox
        MainForm.Controls.Add(txt_t46c)
        t4_t(30) = txt_t46c

        Dim txt_t47c As New TextBox
        MainForm.Controls.Add(txt_t47c)
        ' txt_t47c is 3 * 8 + 7 = 31, one before the end of group c.
        t4_t(31) = txt_t47c

        Dim txt_t48c As New TextBox
        MainForm.Controls.Add(txt_t48c)
        t4_t(32) = txt_t48c

        ' Suffix d covers slots 33 to 40.
        Dim txt_t41d As New TextBox
        MainForm.Controls.Add(txt_t41d)
        ' txt_t41d opens group d, the last group of eight, at 4 * 8 + 1 = 33.
        t4_t(33) = txt_t41d

        Dim txt_t42d As New TextBox
        MainForm.Controls.Add(txt_t42d)
        t4_t(34) = txt_t42d

        Dim txt_t43d As New TextBox
        MainForm.Controls.Add(txt_t43d)
        t4_t(35) = txt_t43d

        Dim txt_t44d As New TextBox
        MainForm.Controls.Add(txt_t44d)
        t4_t(36) = txt_t44d

        Dim txt_t45d As New TextBox
        MainForm.Controls.Add(txt_t45d)
        t4_t(37) = txt_t45d

        Dim txt_t46d As New TextBox
        MainForm.Controls.Add(txt_t46d)
        ' txt_t46d is 4 * 8 + 6 = 38.
        t4_t(38) = txt_t46d

        Dim txt_t47d As New TextBox
        MainForm.Controls.Add(txt_t47d)
        t4_t(39) = txt_t47d

        Dim txt_t48d As New TextBox
        MainForm.Controls.Add(txt_t48d)
        ' txt_t48d takes 4 * 8 + 8 = 40, the top slot. After this line t4_t holds the forty new
        ' boxes in slots 1 to 40. Any box stored there by an earlier call has been replaced.
        t4_t(40) = txt_t48d

        ' A hidden box takes no focus and no mouse input, so none of the handlers below fires for
        ' it until it is made visible.
        For LoopIndex = 1 To 40
            ' The loop goes through t4_t rather than the local names, so it hides whatever each
            ' slot holds now, which is the box created above. Boxes from an earlier call are no
            ' longer in t4_t and keep their visibility. Visual Basic is case-insensitive, so
            ' visible names the Visible property.
            t4_t(LoopIndex).visible = False
        Next

        ' Each KeyPress handler carries its slot as a literal instead of reading it from sender.
        ' This wiring and the t4_t assignments above must change together. For example, txt_t41a
        ' goes to puls9, which is slot 9.
        AddHandler txt_t41.KeyPress, AddressOf puls1_t4_KeyPress
        ' AddHandler adds a delegate and never removes one, so a box wired twice would have its
        ' typing recorded twice. Here every box is new, and each gets one KeyPress handler from
        ' this method.
        AddHandler txt_t42.KeyPress, AddressOf puls2_t4_KeyPress
        AddHandler txt_t43.KeyPress, AddressOf puls3_t4_KeyPress
        AddHandler txt_t44.KeyPress, AddressOf puls4_t4_KeyPress
        AddHandler txt_t45.KeyPress, AddressOf puls5_t4_KeyPress
        AddHandler txt_t46.KeyPress, AddressOf puls6_t4_KeyPress
        AddHandler txt_t47.KeyPress, AddressOf puls7_t4_KeyPress
        AddHandler txt_t48.KeyPress, AddressOf puls8_t4_KeyPress
        AddHandler txt_t41a.KeyPress, AddressOf puls9_t4_KeyPress
        AddHandler txt_t42a.KeyPress, AddressOf puls10_t4_KeyPress
        AddHandler txt_t43a.KeyPress, AddressOf puls11_t4_KeyPress
        AddHandler txt_t44a.KeyPress, AddressOf puls12_t4_KeyPress
        AddHandler txt_t45a.KeyPress, AddressOf puls13_t4_KeyPress
        AddHandler txt_t46a.KeyPress, AddressOf puls14_t4_KeyPress
        AddHandler txt_t47a.KeyPress, AddressOf puls15_t4_KeyPress
        AddHandler txt_t48a.KeyPress, AddressOf puls16_t4_KeyPress
        ' Group b starts here: txt_t41b goes to puls17, and 2 * 8 + 1 = 17 is also its t4_t slot.
        AddHandler txt_t41b.KeyPress, AddressOf puls17_t4_KeyPress
        AddHandler txt_t42b.KeyPress, AddressOf puls18_t4_KeyPress
        ' Suppose this line and the next had their handler names swapped. t4_t would still be
        ' right, but typing in txt_t43b would be stored as slot 20 and typing in txt_t44b as slot
        ' 19.
        AddHandler txt_t43b.KeyPress, AddressOf puls19_t4_KeyPress
        AddHandler txt_t44b.KeyPress, AddressOf puls20_t4_KeyPress
        AddHandler txt_t45b.KeyPress, AddressOf puls21_t4_KeyPress
        AddHandler txt_t46b.KeyPress, AddressOf puls22_t4_KeyPress
        AddHandler txt_t47b.KeyPress, AddressOf puls23_t4_KeyPress
        AddHandler txt_t48b.KeyPress, AddressOf puls24_t4_KeyPress
        ' txt_t41c goes to puls25, its slot 3 * 8 + 1.
        AddHandler txt_t41c.KeyPress, AddressOf puls25_t4_KeyPress
        AddHandler txt_t42c.KeyPress, AddressOf puls26_t4_KeyPress
        AddHandler txt_t43c.KeyPress, AddressOf puls27_t4_KeyPress
        AddHandler txt_t44c.KeyPress, AddressOf puls28_t4_KeyPress
        AddHandler txt_t45c.KeyPress, AddressOf puls29_t4_KeyPress
        AddHandler txt_t46c.KeyPress, AddressOf puls30_t4_KeyPress
        AddHandler txt_t47c.KeyPress, AddressOf puls31_t4_KeyPress
        AddHandler txt_t48c.KeyPress, AddressOf puls32_t4_KeyPress
        ' txt_t41d goes to puls33, its slot 4 * 8 + 1 = 33. The d group runs on to puls40 with
        ' txt_t48d.
        AddHandler txt_t41d.KeyPress, AddressOf puls33_t4_KeyPress
        AddHandler txt_t42d.KeyPress, AddressOf puls34_t4_KeyPress
        AddHandler txt_t43d.KeyPress, AddressOf puls35_t4_KeyPress
        AddHandler txt_t44d.KeyPress, AddressOf puls36_t4_KeyPress
        AddHandler txt_t45d.KeyPress, AddressOf puls37_t4_KeyPress
        AddHandler txt_t46d.KeyPress, AddressOf puls38_t4_KeyPress
        AddHandler txt_t47d.KeyPress, AddressOf puls39_t4_KeyPress
        ' This is the last KeyPress wiring. A box left out of this list would still be created,
        ' hidden and stored in t4_t, but typing in it would never reach memorizza.
        AddHandler txt_t48d.KeyPress, AddressOf puls40_t4_KeyPress

        ' MouseUp reports in e.Button which button was released, so a single event covers both
        ' left and right clicks.
        AddHandler txt_t41.MouseUp, AddressOf puls1_t4_mouseup
        ' The MouseUp list follows the KeyPress list box for box. Each box therefore has the same
        ' number in both handler names; for example, txt_t45c gets puls29 in both.
        AddHandler txt_t42.MouseUp, AddressOf puls2_t4_mouseup
        AddHandler txt_t43.MouseUp, AddressOf puls3_t4_mouseup
        AddHandler txt_t44.MouseUp, AddressOf puls4_t4_mouseup
        AddHandler txt_t45.MouseUp, AddressOf puls5_t4_mouseup
        AddHandler txt_t46.MouseUp, AddressOf puls6_t4_mouseup
        AddHandler txt_t47.MouseUp, AddressOf puls7_t4_mouseup
        AddHandler txt_t48.MouseUp, AddressOf puls8_t4_mouseup
        ' txt_t41a goes to puls9_t4_mouseup, matching its KeyPress handler puls9 and its slot 9.
        AddHandler txt_t41a.MouseUp, AddressOf puls9_t4_mouseup
        AddHandler txt_t42a.MouseUp, AddressOf puls10_t4_mouseup
        AddHandler txt_t43a.MouseUp, AddressOf puls11_t4_mouseup
        AddHandler txt_t44a.MouseUp, AddressOf puls12_t4_mouseup
        AddHandler txt_t45a.MouseUp, AddressOf puls13_t4_mouseup
        AddHandler txt_t46a.MouseUp, AddressOf puls14_t4_mouseup
        AddHandler txt_t47a.MouseUp, AddressOf puls15_t4_mouseup
        AddHandler txt_t48a.MouseUp, AddressOf puls16_t4_mouseup
        AddHandler txt_t41b.MouseUp, AddressOf puls17_t4_mouseup
        AddHandler txt_t42b.MouseUp, AddressOf puls18_t4_mouseup
        ' txt_t43b goes to puls19, the same slot as in the KeyPress list.
        AddHandler txt_t43b.MouseUp, AddressOf puls19_t4_mouseup
        AddHandler txt_t44b.MouseUp, AddressOf puls20_t4_mouseup
        AddHandler txt_t45b.MouseUp, AddressOf puls21_t4_mouseup
        AddHandler txt_t46b.MouseUp, AddressOf puls22_t4_mouseup
        AddHandler txt_t47b.MouseUp, AddressOf puls23_t4_mouseup
        AddHandler txt_t48b.MouseUp, AddressOf puls24_t4_mouseup
        AddHandler txt_t41c.MouseUp, AddressOf puls25_t4_mouseup
        AddHandler txt_t42c.MouseUp, AddressOf puls26_t4_mouseup
        AddHandler txt_t43c.MouseUp, AddressOf puls27_t4_mouseup
        AddHandler txt_t44c.MouseUp, AddressOf puls28_t4_mouseup
        AddHandler txt_t45c.MouseUp, AddressOf puls29_t4_mouseup
        AddHandler txt_t46c.MouseUp, AddressOf puls30_t4_mouseup
        AddHandler txt_t47c.MouseUp, AddressOf puls31_t4_mouseup
        AddHandler txt_t48c.MouseUp, AddressOf puls32_t4_mouseup
        ' Group d again starts at puls33, with txt_t41d.
        AddHandler txt_t41d.MouseUp, AddressOf puls33_t4_mouseup
        AddHandler txt_t42d.MouseUp, AddressOf puls34_t4_mouseup
        AddHandler txt_t43d.MouseUp, AddressOf puls35_t4_mouseup
        AddHandler txt_t44d.MouseUp, AddressOf puls36_t4_mouseup
        AddHandler txt_t45d.MouseUp, AddressOf puls37_t4_mouseup
        AddHandler txt_t46d.MouseUp, AddressOf puls38_t4_mouseup
        AddHandler txt_t47d.MouseUp, AddressOf puls39_t4_mouseup
        ' This is the last MouseUp wiring. As with KeyPress, each call of this method attaches
        ' these handlers to its new boxes only. Boxes from an earlier call keep just the handlers
        ' they got then.
        AddHandler txt_t48d.MouseUp, AddressOf puls40_t4_mouseup
    End Sub

    ''' <summary>
    ''' Records a button release on box 1. bott_int is 1 for left and 2 for right. Any other button,
    ''' such as the middle or a side button, leaves it at the Integer default of 0. That click is
    ''' still recorded, and ritorno still runs.
    ''' </summary>
    Private Sub puls1_t4_mouseup(sender As Object, e As MouseEventArgs)
        ' bott_int is declared inside the handler, so it starts at 0 on every event. No button
        ' code carries over from the previous click.
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        ' The two tests are separate Ifs, not ElseIf. e.Button equals one MouseButtons value, and
        ' Left and Right are different values, so at most one test matches and neither overwrites
        ' the other.
        If e.Button = MouseButtons.Right Then bott_int = 2

        ' sender is an Object, so sender.left and sender.top are resolved by late binding, which
        ' needs Option Strict Off. They give the box's own position on MainForm, not the point
        ' clicked inside it. Argument order matters: button code second, "t4" third, box number
        ' fourth, left and top fifth and sixth, event name thirteenth, and Nothing in every other
        ' slot.
        memorizza(True, bott_int, "t4", 1, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' ritorno is the last step, so the click is stored before control goes back to the
        ' exercise.
        ritorno()
    End Sub

    ''' <summary>
    ''' Same as puls1_t4_mouseup, for box 2. The literal slot number is the only difference between
    ''' these handlers.
    ''' </summary>
    Private Sub puls2_t4_mouseup(sender As Object, e As MouseEventArgs)
        ' For box 2, a middle-button release and a side-button release both pass 0. The stored
        ' record can't tell them apart; only left (1) and right (2) are distinguished.
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        ' This 2 must match the index of txt_t42 in t4_t.
        memorizza(True, bott_int, "t4", 2, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' ritorno is reached only if memorizza returns normally. An exception from memorizza
        ' leaves this handler before ritorno runs.
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 3 is txt_t43, 0 * 8 + 3 = 3. sender is the box that raised the event. Right after
    ''' carica_textbox4 runs, it is the same object as t4_t(3).
    ''' </summary>
    Private Sub puls3_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        ' sender.left and sender.top are read when the button is released. A box moved after
        ' creation reports where it is now, not where it was made.
        memorizza(True, bott_int, "t4", 3, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 4 is txt_t44. After a second call of carica_textbox4, a click on the old txt_t44 still
    ''' lands here and is stored as slot 4, the same as a click on the new one.
    ''' </summary>
    Private Sub puls4_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        ' The late-bound Left and Top resolve because, with the wiring in carica_textbox4, the
        ' sender of this handler is a TextBox.
        memorizza(True, bott_int, "t4", 4, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 5 is txt_t45. A double-click sends two button releases. It therefore produces two
    ''' memorizza records and two ritorno calls here.
    ''' </summary>
    Private Sub puls5_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 5, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 6 is txt_t46, 0 * 8 + 6 = 6.
    ''' </summary>
    Private Sub puls6_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        ' Every mouseup call in this module fills arguments 1 to 6 and 13 and leaves the rest
        ' Nothing. Every keypress call fills 1, 3, 4, 13 and 17. Arguments 3 and 4 are shared, so
        ' a box's clicks and keys carry the same "t4" and slot.
        memorizza(True, bott_int, "t4", 6, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 7 is txt_t47. e.Button reports only mouse buttons. A left release with Shift or Ctrl
    ''' held down still gives 1, and the modifier state is not passed to memorizza.
    ''' </summary>
    Private Sub puls7_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 7, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 8 is txt_t48, 0 * 8 + 8 = 8, the last of the unsuffixed group.
    ''' </summary>
    Private Sub puls8_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 8, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' ritorno takes no arguments, so the call itself hands it nothing about this click.
        ' Anything it uses has to come from state it can reach on its own.
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 9 is txt_t41a, the first of group a: 1 * 8 + 1 = 9.
    ''' </summary>
    Private Sub puls9_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        ' Here sender is txt_t41a, so sender.left and sender.top are its position, not the
        ' position of txt_t41 in slot 1.
        memorizza(True, bott_int, "t4", 9, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 10 is txt_t42a: 1 * 8 + 2 = 10.
    ''' </summary>
    Private Sub puls10_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 10, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 11 is txt_t43a: 1 * 8 + 3 = 11.
    ''' </summary>
    Private Sub puls11_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 11, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 12 is txt_t44a: 1 * 8 + 4 = 12.
    ''' </summary>
    Private Sub puls12_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 12, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 13 is txt_t45a: 1 * 8 + 5 = 13.
    ''' </summary>
    Private Sub puls13_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 13, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 14 is txt_t46a: 1 * 8 + 6 = 14.
    ''' </summary>
    Private Sub puls14_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 14, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 15 is txt_t47a: 1 * 8 + 7 = 15.
    ''' </summary>
    Private Sub puls15_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 15, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 16 is txt_t48a: 1 * 8 + 8 = 16, the last of group a.
    ''' </summary>
    Private Sub puls16_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 16, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 17 is txt_t41b, the first of group b: 2 * 8 + 1 = 17.
    ''' </summary>
    Private Sub puls17_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 17, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 18 is txt_t42b: 2 * 8 + 2 = 18.
    ''' </summary>
    Private Sub puls18_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 18, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 19 is txt_t43b: 2 * 8 + 3 = 19.
    ''' </summary>
    Private Sub puls19_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 19, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 20 is txt_t44b: 2 * 8 + 4 = 20.
    ''' </summary>
    Private Sub puls20_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 20, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 21 is txt_t45b: 2 * 8 + 5 = 21.
    ''' </summary>
    Private Sub puls21_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 21, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 22 is txt_t46b: 2 * 8 + 6 = 22.
    ''' </summary>
    Private Sub puls22_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 22, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 23 is txt_t47b: 2 * 8 + 7 = 23.
    ''' </summary>
    Private Sub puls23_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 23, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 24 is txt_t48b: 2 * 8 + 8 = 24, the last of group b.
    ''' </summary>
    Private Sub puls24_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 24, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 25 is txt_t41c, the first of group c: 3 * 8 + 1 = 25.
    ''' </summary>
    Private Sub puls25_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 25, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 26 is txt_t42c: 3 * 8 + 2 = 26.
    ''' </summary>
    Private Sub puls26_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 26, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 27 is txt_t43c: 3 * 8 + 3 = 27.
    ''' </summary>
    Private Sub puls27_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 27, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 28 is txt_t44c: 3 * 8 + 4 = 28.
    ''' </summary>
    Private Sub puls28_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 28, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 29 is txt_t45c: 3 * 8 + 5 = 29.
    ''' </summary>
    Private Sub puls29_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 29, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 30 is txt_t46c: 3 * 8 + 6 = 30.
    ''' </summary>
    Private Sub puls30_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 30, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 31 is txt_t47c: 3 * 8 + 7 = 31.
    ''' </summary>
    Private Sub puls31_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 31, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 32 is txt_t48c: 3 * 8 + 8 = 32, the last of group c.
    ''' </summary>
    Private Sub puls32_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 32, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 33 is txt_t41d, the first of group d: 4 * 8 + 1 = 33.
    ''' </summary>
    Private Sub puls33_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 33, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 34 is txt_t42d: 4 * 8 + 2 = 34.
    ''' </summary>
    Private Sub puls34_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 34, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 35 is txt_t43d: 4 * 8 + 3 = 35.
    ''' </summary>
    Private Sub puls35_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 35, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 36 is txt_t44d: 4 * 8 + 4 = 36.
    ''' </summary>
    Private Sub puls36_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 36, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 37 is txt_t45d: 4 * 8 + 5 = 37.
    ''' </summary>
    Private Sub puls37_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 37, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 38 is txt_t46d: 4 * 8 + 6 = 38.
    ''' </summary>
    Private Sub puls38_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 38, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 39 is txt_t47d: 4 * 8 + 7 = 39.
    ''' </summary>
    Private Sub puls39_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 39, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 40 is txt_t48d: 4 * 8 + 8 = 40, the highest slot and the last mouseup handler.
    ''' </summary>
    Private Sub puls40_t4_mouseup(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2

        memorizza(True, bott_int, "t4", 40, sender.left, sender.top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mouseup", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub

    ''' <summary>
    ''' Records a character typed into box 1. KeyPress delivers characters, not keys. Shift, the
    ''' arrow keys and the function keys never reach this handler. Backspace (8) and Enter (13) do.
    ''' </summary>
    Private Sub puls1_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' AscW gives the UTF-16 code of the character, for example "7" gives 55, "+" gives 43 and
        ' Backspace gives 8. The code, not the character, goes to memorizza as argument 17.
        Dim s As Integer = AscW(e.KeyChar)
        ' The code is taken and stored before KeyChar is overwritten, so memorizza receives the
        ' key that was actually pressed. Only the box number, "keypress" and s are filled. The
        ' button and position slots are Nothing.
        memorizza(True, Nothing, "t4", 1, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        ' The TextBox acts on KeyChar only after this handler returns. This change is what stops
        ' the typed character from appearing, so it has to be made here, before the handler ends.
        e.KeyChar = ""
        ' ritorno runs only after the character is stored and KeyChar is replaced.
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 2. Identical to puls1_t4_KeyPress apart from the slot number.
    ''' </summary>
    Private Sub puls2_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' The code is read before memorizza is called, and the slot passed is 2. For a typed "7"
        ' the call stores 55 against slot 2.
        Dim s As Integer = AscW(e.KeyChar)
        ' This 2 must match the index of txt_t42 in t4_t.
        memorizza(True, Nothing, "t4", 2, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ' Holding a key down makes KeyPress repeat. Each repeat of the character is stored and
        ' followed by another ritorno call.
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 3. Ctrl with a letter arrives as a control character, so Ctrl+A stores 1 and Ctrl+Z
    ''' stores 26 under slot 3.
    ''' </summary>
    Private Sub puls3_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 3, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 4. s can range from 0 to 65535, the values AscW returns for a single Char.
    ''' </summary>
    Private Sub puls4_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 4, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 5. ritorno runs inside the handler, so the TextBox has not yet acted on KeyChar when
    ''' ritorno executes. The box's Text is still as it was before the key.
    ''' </summary>
    Private Sub puls5_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 5, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 6 is txt_t46. The keypress handlers never read sender; the slot comes only from the
    ''' literal 6.
    ''' </summary>
    Private Sub puls6_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 6, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 7. Punctuation is stored by its code as well: "," gives 44, "-" gives 45 and "." gives
    ''' 46.
    ''' </summary>
    Private Sub puls7_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 7, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 8 is txt_t48, the last unsuffixed box. The digits "0" to "9" store 48 to 57.
    ''' </summary>
    Private Sub puls8_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 8, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 9 is txt_t41a: 1 * 8 + 1 = 9.
    ''' </summary>
    Private Sub puls9_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        ' A key typed in txt_t41a is stored as slot 9, even though the box's name ends in 1.
        memorizza(True, Nothing, "t4", 9, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 10 is txt_t42a: 1 * 8 + 2 = 10.
    ''' </summary>
    Private Sub puls10_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 10, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 11 is txt_t43a: 1 * 8 + 3 = 11.
    ''' </summary>
    Private Sub puls11_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 11, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 12 is txt_t44a: 1 * 8 + 4 = 12.
    ''' </summary>
    Private Sub puls12_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 12, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 13 is txt_t45a: 1 * 8 + 5 = 13.
    ''' </summary>
    Private Sub puls13_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 13, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 14 is txt_t46a: 1 * 8 + 6 = 14.
    ''' </summary>
    Private Sub puls14_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 14, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 15 is txt_t47a: 1 * 8 + 7 = 15.
    ''' </summary>
    Private Sub puls15_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 15, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 16 is txt_t48a: 1 * 8 + 8 = 16, the last of group a.
    ''' </summary>
    Private Sub puls16_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 16, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 17 is txt_t41b: 2 * 8 + 1 = 17.
    ''' </summary>
    Private Sub puls17_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        ' Typing in txt_t41b is stored under 17. That is eight above txt_t41a and sixteen above
        ' txt_t41.
        memorizza(True, Nothing, "t4", 17, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 18 is txt_t42b: 2 * 8 + 2 = 18.
    ''' </summary>
    Private Sub puls18_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 18, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 19 is txt_t43b: 2 * 8 + 3 = 19.
    ''' </summary>
    Private Sub puls19_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 19, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 20 is txt_t44b: 2 * 8 + 4 = 20.
    ''' </summary>
    Private Sub puls20_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 20, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 21 is txt_t45b: 2 * 8 + 5 = 21.
    ''' </summary>
    Private Sub puls21_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 21, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 22 is txt_t46b: 2 * 8 + 6 = 22.
    ''' </summary>
    Private Sub puls22_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 22, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 23 is txt_t47b: 2 * 8 + 7 = 23.
    ''' </summary>
    Private Sub puls23_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 23, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 24 is txt_t48b: 2 * 8 + 8 = 24, the last of group b.
    ''' </summary>
    Private Sub puls24_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 24, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 25 is txt_t41c: 3 * 8 + 1 = 25.
    ''' </summary>
    Private Sub puls25_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        ' Space gives 32, so a space typed here is stored as 32 under slot 25.
        memorizza(True, Nothing, "t4", 25, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 26 is txt_t42c: 3 * 8 + 2 = 26.
    ''' </summary>
    Private Sub puls26_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 26, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 27 is txt_t43c: 3 * 8 + 3 = 27.
    ''' </summary>
    Private Sub puls27_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 27, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 28 is txt_t44c: 3 * 8 + 4 = 28.
    ''' </summary>
    Private Sub puls28_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 28, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 29 is txt_t45c: 3 * 8 + 5 = 29.
    ''' </summary>
    Private Sub puls29_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 29, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 30 is txt_t46c: 3 * 8 + 6 = 30.
    ''' </summary>
    Private Sub puls30_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 30, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 31 is txt_t47c: 3 * 8 + 7 = 31.
    ''' </summary>
    Private Sub puls31_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 31, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 32 is txt_t48c: 3 * 8 + 8 = 32, the last of group c.
    ''' </summary>
    Private Sub puls32_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 32, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 33 is txt_t41d, the first of group d: 4 * 8 + 1 = 33.
    ''' </summary>
    Private Sub puls33_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        ' memorizza gets Nothing as the button argument here. If that parameter is a value type,
        ' Nothing arrives as its default, which for an Integer is the same 0 a mouseup passes for
        ' a middle button.
        memorizza(True, Nothing, "t4", 33, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 34 is txt_t42d: 4 * 8 + 2 = 34.
    ''' </summary>
    Private Sub puls34_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 34, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 35 is txt_t43d: 4 * 8 + 3 = 35.
    ''' </summary>
    Private Sub puls35_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 35, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 36 is txt_t44d: 4 * 8 + 4 = 36.
    ''' </summary>
    Private Sub puls36_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 36, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 37 is txt_t45d: 4 * 8 + 5 = 37.
    ''' </summary>
    Private Sub puls37_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 37, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 38 is txt_t46d: 4 * 8 + 6 = 38.
    ''' </summary>
    Private Sub puls38_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 38, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 39 is txt_t47d: 4 * 8 + 7 = 39.
    ''' </summary>
    Private Sub puls39_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t4", 39, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 40 is txt_t48d, the last slot: 4 * 8 + 8 = 40.
    ''' </summary>
    Private Sub puls40_t4_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Enter typed in this last box is stored as 13 under slot 40.
        Dim s As Integer = AscW(e.KeyChar)
        ' 40 is the highest slot written to t4_t. Any higher number would point past the boxes
        ' created here.
        memorizza(True, Nothing, "t4", 40, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ' ritorno is the final call in each of the eighty handlers in this module, forty for
        ' mouseup and forty for keypress.
        ritorno()
    End Sub

End Module
