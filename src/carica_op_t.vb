''' <summary>
''' Builds a pool of 130 hidden Label controls on MainForm and keeps a reference to each in the
''' array op_t, so other code can show, place and fill any of them by index. The module keeps no
''' state of its own, because both op_t and MainForm are declared outside it. Its single sub works
''' in two phases: it first creates each label and adds it to the form, then hides them all in one
''' loop. It must run before any code reads op_t(1) through op_t(130), since those slots hold
''' Nothing until it does.
''' </summary>
Module carica_op_t
    ''' <summary>
    ''' Creates the 130 labels op_t(1) through op_t(130) and adds each to MainForm's Controls. Index
    ''' 0 of op_t is never assigned here. Call it once: a second call adds another 130 labels, and
    ''' the earlier ones stay on MainForm with no reference left in op_t.
    ''' </summary>
    Sub carica_40_label_op()
        'op--------------------------------------------------------------------------------------------------------------------------
        op_t(1) = New Label
        ' No Location, Size or Text is set on any label. Each one keeps the Label defaults, so
        ' they all sit stacked at the top-left corner of MainForm until other code positions and
        ' fills them.
        MainForm.Controls.Add(op_t(1))
        ' Each label is stored in op_t before it is passed to Add, so op_t(n) and the control on
        ' the form are one and the same object. A later change made through op_t(2), such as to
        ' Text or Location, therefore shows on screen directly.
        op_t(2) = New Label
        MainForm.Controls.Add(op_t(2))
        ' Controls.Add appends each label to the end of MainForm's Controls collection, after any
        ' controls already on the form. The labels therefore keep op_t order there, with op_t(1)
        ' first and op_t(130) last.
        op_t(3) = New Label
        MainForm.Controls.Add(op_t(3))
        op_t(4) = New Label
        MainForm.Controls.Add(op_t(4))
        op_t(5) = New Label
        MainForm.Controls.Add(op_t(5))
        ' In Windows Forms the control that comes first in the Controls collection is drawn in
        ' front. With every label at the same default spot, op_t(1) covers op_t(2), which covers
        ' op_t(3), and so on down to op_t(130) at the back.
        op_t(6) = New Label
        MainForm.Controls.Add(op_t(6))
        op_t(7) = New Label
        MainForm.Controls.Add(op_t(7))
        op_t(8) = New Label
        MainForm.Controls.Add(op_t(8))
        op_t(9) = New Label
        MainForm.Controls.Add(op_t(9))
        op_t(10) = New Label
        MainForm.Controls.Add(op_t(10))
        op_t(11) = New Label
        MainForm.Controls.Add(op_t(11))
        op_t(12) = New Label
        MainForm.Controls.Add(op_t(12))
        op_t(13) = New Label
        MainForm.Controls.Add(op_t(13))
        op_t(14) = New Label
        MainForm.Controls.Add(op_t(14))
        ' Once added, each label belongs to MainForm's Controls, so disposing MainForm disposes
        ' these labels too. op_t keeps its references after that, so code that reads op_t once the
        ' form is gone gets disposed controls.
        op_t(15) = New Label
        MainForm.Controls.Add(op_t(15))
        op_t(16) = New Label
        MainForm.Controls.Add(op_t(16))
        op_t(17) = New Label
        MainForm.Controls.Add(op_t(17))
        op_t(18) = New Label
        MainForm.Controls.Add(op_t(18))
        op_t(19) = New Label
        MainForm.Controls.Add(op_t(19))
        op_t(20) = New Label
        MainForm.Controls.Add(op_t(20))
        op_t(21) = New Label
        MainForm.Controls.Add(op_t(21))
        op_t(22) = New Label
        MainForm.Controls.Add(op_t(22))
        op_t(23) = New Label
        MainForm.Controls.Add(op_t(23))
        op_t(24) = New Label
        MainForm.Controls.Add(op_t(24))
        ' These calls change MainForm's control tree, so the sub has to run on the thread that
        ' created MainForm's window, as with any Windows Forms control.
        op_t(25) = New Label
        MainForm.Controls.Add(op_t(25))
        op_t(26) = New Label
        MainForm.Controls.Add(op_t(26))
        op_t(27) = New Label
        MainForm.Controls.Add(op_t(27))
        op_t(28) = New Label
        MainForm.Controls.Add(op_t(28))
        op_t(29) = New Label
        MainForm.Controls.Add(op_t(29))
        op_t(30) = New Label
        MainForm.Controls.Add(op_t(30))
        op_t(31) = New Label
        MainForm.Controls.Add(op_t(31))
        op_t(32) = New Label
        MainForm.Controls.Add(op_t(32))
        op_t(33) = New Label
        MainForm.Controls.Add(op_t(33))
        op_t(34) = New Label
        MainForm.Controls.Add(op_t(34))
        op_t(35) = New Label
        MainForm.Controls.Add(op_t(35))
        op_t(36) = New Label
        MainForm.Controls.Add(op_t(36))
        op_t(37) = New Label
        MainForm.Controls.Add(op_t(37))
        op_t(38) = New Label
        MainForm.Controls.Add(op_t(38))
        op_t(39) = New Label
        MainForm.Controls.Add(op_t(39))
        op_t(40) = New Label
        MainForm.Controls.Add(op_t(40))
        op_t(41) = New Label
        MainForm.Controls.Add(op_t(41))
        op_t(42) = New Label
        MainForm.Controls.Add(op_t(42))
        op_t(43) = New Label
        MainForm.Controls.Add(op_t(43))
        op_t(44) = New Label
        MainForm.Controls.Add(op_t(44))
        op_t(45) = New Label
        MainForm.Controls.Add(op_t(45))
        op_t(46) = New Label
        MainForm.Controls.Add(op_t(46))
        op_t(47) = New Label
        MainForm.Controls.Add(op_t(47))
        op_t(48) = New Label
        MainForm.Controls.Add(op_t(48))
        op_t(49) = New Label
        MainForm.Controls.Add(op_t(49))
        op_t(50) = New Label
        MainForm.Controls.Add(op_t(50))
        op_t(51) = New Label
        MainForm.Controls.Add(op_t(51))
        op_t(52) = New Label
        MainForm.Controls.Add(op_t(52))
        op_t(53) = New Label
        MainForm.Controls.Add(op_t(53))
        op_t(54) = New Label
        MainForm.Controls.Add(op_t(54))
        op_t(55) = New Label
        MainForm.Controls.Add(op_t(55))
        op_t(56) = New Label
        MainForm.Controls.Add(op_t(56))
        op_t(57) = New Label
        MainForm.Controls.Add(op_t(57))
        op_t(58) = New Label
        MainForm.Controls.Add(op_t(58))
        op_t(59) = New Label
        MainForm.Controls.Add(op_t(59))
        op_t(60) = New Label
        MainForm.Controls.Add(op_t(60))
        op_t(61) = New Label
        MainForm.Controls.Add(op_t(61))
        op_t(62) = New Label
        MainForm.Controls.Add(op_t(62))
        op_t(63) = New Label
        MainForm.Controls.Add(op_t(63))
        op_t(64) = New Label
        MainForm.Controls.Add(op_t(64))
        op_t(65) = New Label
        MainForm.Controls.Add(op_t(65))
        op_t(66) = New Label
        MainForm.Controls.Add(op_t(66))
        op_t(67) = New Label
        MainForm.Controls.Add(op_t(67))
        op_t(68) = New Label
        MainForm.Controls.Add(op_t(68))
        op_t(69) = New Label
        MainForm.Controls.Add(op_t(69))
        op_t(70) = New Label
        MainForm.Controls.Add(op_t(70))
        op_t(71) = New Label
        MainForm.Controls.Add(op_t(71))
        op_t(72) = New Label
        MainForm.Controls.Add(op_t(72))
        op_t(73) = New Label
        MainForm.Controls.Add(op_t(73))
        op_t(74) = New Label
        MainForm.Controls.Add(op_t(74))
        op_t(75) = New Label
        MainForm.Controls.Add(op_t(75))
        op_t(76) = New Label
        MainForm.Controls.Add(op_t(76))
        op_t(77) = New Label
        MainForm.Controls.Add(op_t(77))
        op_t(78) = New Label
        MainForm.Controls.Add(op_t(78))
        op_t(79) = New Label
        MainForm.Controls.Add(op_t(79))
        op_t(80) = New Label
        MainForm.Controls.Add(op_t(80))
        op_t(81) = New Label
        MainForm.Controls.Add(op_t(81))
        op_t(82) = New Label
        MainForm.Controls.Add(op_t(82))
        op_t(83) = New Label
        MainForm.Controls.Add(op_t(83))
        op_t(84) = New Label
        MainForm.Controls.Add(op_t(84))
        op_t(85) = New Label
        MainForm.Controls.Add(op_t(85))
        op_t(86) = New Label
        MainForm.Controls.Add(op_t(86))
        op_t(87) = New Label
        MainForm.Controls.Add(op_t(87))
        op_t(88) = New Label
        MainForm.Controls.Add(op_t(88))
        op_t(89) = New Label
        MainForm.Controls.Add(op_t(89))
        ' No event handler is attached to any label here. A click on one of them reaches only the
        ' handlers that other code wires to op_t(n).
        op_t(90) = New Label
        MainForm.Controls.Add(op_t(90))
        op_t(91) = New Label
        MainForm.Controls.Add(op_t(91))
        op_t(92) = New Label
        MainForm.Controls.Add(op_t(92))
        op_t(93) = New Label
        MainForm.Controls.Add(op_t(93))
        op_t(94) = New Label
        MainForm.Controls.Add(op_t(94))
        op_t(95) = New Label
        MainForm.Controls.Add(op_t(95))
        op_t(96) = New Label
        MainForm.Controls.Add(op_t(96))
        op_t(97) = New Label
        MainForm.Controls.Add(op_t(97))
        op_t(98) = New Label
        MainForm.Controls.Add(op_t(98))
        op_t(99) = New Label
        MainForm.Controls.Add(op_t(99))

        ' The blank lines that split the sequence at 100, 110 and 120 only group the code. Labels
        ' from op_t(100) on are created and added exactly like the earlier ones.
        op_t(100) = New Label
        MainForm.Controls.Add(op_t(100))
        op_t(101) = New Label
        MainForm.Controls.Add(op_t(101))
        op_t(102) = New Label
        MainForm.Controls.Add(op_t(102))
        op_t(103) = New Label
        MainForm.Controls.Add(op_t(103))
        op_t(104) = New Label
        MainForm.Controls.Add(op_t(104))
        op_t(105) = New Label
        MainForm.Controls.Add(op_t(105))
        op_t(106) = New Label
        MainForm.Controls.Add(op_t(106))
        op_t(107) = New Label
        MainForm.Controls.Add(op_t(107))
        op_t(108) = New Label
        MainForm.Controls.Add(op_t(108))
        op_t(109) = New Label
        MainForm.Controls.Add(op_t(109))

        op_t(110) = New Label
        MainForm.Controls.Add(op_t(110))
        op_t(111) = New Label
        MainForm.Controls.Add(op_t(111))
        op_t(112) = New Label
        MainForm.Controls.Add(op_t(112))
        op_t(113) = New Label
        MainForm.Controls.Add(op_t(113))
        op_t(114) = New Label
        MainForm.Controls.Add(op_t(114))
        op_t(115) = New Label
        MainForm.Controls.Add(op_t(115))
        op_t(116) = New Label
        MainForm.Controls.Add(op_t(116))
        op_t(117) = New Label
        MainForm.Controls.Add(op_t(117))
        op_t(118) = New Label
        MainForm.Controls.Add(op_t(118))
        op_t(119) = New Label
        MainForm.Controls.Add(op_t(119))

        op_t(120) = New Label
        MainForm.Controls.Add(op_t(120))
        op_t(121) = New Label
        MainForm.Controls.Add(op_t(121))
        op_t(122) = New Label
        MainForm.Controls.Add(op_t(122))
        op_t(123) = New Label
        MainForm.Controls.Add(op_t(123))
        op_t(124) = New Label
        MainForm.Controls.Add(op_t(124))
        op_t(125) = New Label
        MainForm.Controls.Add(op_t(125))
        op_t(126) = New Label
        MainForm.Controls.Add(op_t(126))
        op_t(127) = New Label
        MainForm.Controls.Add(op_t(127))
        op_t(128) = New Label
        MainForm.Controls.Add(op_t(128))
        ' Adding one more label takes three edits that must agree: a new create-and-add pair here,
        ' an upper bound on op_t large enough to hold it, and a matching end value in the hiding
        ' loop below.
        op_t(129) = New Label
        MainForm.Controls.Add(op_t(129))

        ' op_t needs an upper bound of at least 130. Otherwise this assignment throws
        ' IndexOutOfRangeException before the hiding loop runs, and the labels already added stay
        ' visible on the form.
        op_t(130) = New Label
        ' After this Add, MainForm holds 130 more controls than before the call. For example, if
        ' it already had 12 controls, it now has 142, with op_t(1) at collection index 12 and
        ' op_t(130) at index 141.
        MainForm.Controls.Add(op_t(130))
        ' This bound must equal the last index created above. A lower bound leaves the remaining
        ' labels visible. A higher one fails on an element that is Nothing or past the end of the
        ' array.
        For LoopIndex = 1 To 130
            ' A new Label is visible by default, so every label shows from the moment it is added
            ' until this loop runs. Code that displays an exercise has to set Visible back to True
            ' on the labels it uses.
            op_t(LoopIndex).visible = False
        Next
    End Sub
End Module
