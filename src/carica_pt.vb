Partial Module carica_pt
    ''' <summary>
    ''' Creates boxes 1 to 200 on MainForm, stores box n in pt(n) and hides them all. It then wires
    ''' MouseClick for boxes 1 to 4, and MouseDown, MouseUp and MouseMove for boxes 1 to 101. It
    ''' must run on the thread that owns MainForm. Each call builds 200 new boxes; after a second
    ''' call the first 200 stay on the form, hidden and still wired, while pt refers only to the new
    ''' ones.
    ''' </summary>
    Public Sub carica_50picturebox()


        ' Nothing here sets Location, Size or Image. Every box starts at (0, 0) with the
        ' PictureBox default size of 100 by 50 and no picture, so all 200 lie stacked in the
        ' form's top-left corner.
        Dim p1 As New PictureBox()
        ' Controls.Add appends to the end of MainForm.Controls, which is the back of the z-order.
        ' Where boxes overlap, a lower number is drawn above a higher one, and every box sits
        ' beneath the controls already on the form. The form becomes each box's parent, so
        ' disposing the form also disposes the boxes.
        MainForm.Controls.Add(p1)
        ' pt must already accept every index from 1 to 200, and slot 0 is never set here. If pt is
        ' too short for an index, the assignment throws after that box is already on the form.
        ' That box and all earlier ones then stay on the form visible, and no handler is attached
        ' to any of them.
        pt(1) = p1

        ' Boxes 2 to 200 repeat the three steps used for box 1: create the box, add it to
        ' MainForm, then store it in pt under the number its local carries. Local pN and slot N
        ' must stay in step for boxes 1 to 101. The wiring at the end reads the locals, not pt, so
        ' a local stored under another slot would leave pt pointing at a box whose handlers carry
        ' a different number.
        Dim p2 As New PictureBox()
        MainForm.Controls.Add(p2)
        pt(2) = p2

        ' If MainForm already holds k controls when the sub starts, box n lands at index k + n - 1
        ' of MainForm.Controls. With k = 10, box 3 sits at index 12 and box 200 at index 209, and
        ' Controls.Count ends at 210. A second call adds 200 more and brings the count to 410.
        Dim p3 As New PictureBox()
        MainForm.Controls.Add(p3)
        pt(3) = p3

        ' Box 4 is the highest number given a MouseClick handler below. From box 5 on, a press and
        ' release over a box reaches only its mousedown and mouseup handlers, and nothing in this
        ' sub reacts to the click as such.
        Dim p4 As New PictureBox()
        MainForm.Controls.Add(p4)
        pt(4) = p4

        ' These adds are not wrapped in SuspendLayout and ResumeLayout, so MainForm may run a
        ' layout pass as each child arrives. Boxes with the default Dock and Anchor keep their
        ' Location through those passes, so all of them stay stacked at (0, 0).
        Dim p5 As New PictureBox()
        MainForm.Controls.Add(p5)
        pt(5) = p5

        Dim p6 As New PictureBox()
        MainForm.Controls.Add(p6)
        pt(6) = p6

        ' The order of the adds fixes the z-order until code calls BringToFront, SendToBack or
        ' SetChildIndex. Within the 200 boxes, box 7 is drawn above boxes 8 to 200 and below boxes
        ' 1 to 6.
        Dim p7 As New PictureBox()
        MainForm.Controls.Add(p7)
        pt(7) = p7

        Dim p8 As New PictureBox()
        MainForm.Controls.Add(p8)
        pt(8) = p8

        Dim p9 As New PictureBox()
        MainForm.Controls.Add(p9)
        pt(9) = p9

        ' The locals p1 to p200 last only until the sub returns. After that, each box can be
        ' reached through pt and through MainForm.Controls. The form keeps a box alive while it
        ' stays in that collection, even if its pt slot is later overwritten.
        Dim p10 As New PictureBox()
        MainForm.Controls.Add(p10)
        pt(10) = p10

        ' Every box starts in the same 100 by 50 rectangle. If two boxes are shown and neither is
        ' moved, they cover each other exactly, and only the lower-numbered one is seen and
        ' receives input there.
        Dim p11 As New PictureBox()
        MainForm.Controls.Add(p11)
        pt(11) = p11

        Dim p12 As New PictureBox()
        MainForm.Controls.Add(p12)
        pt(12) = p12

        Dim p13 As New PictureBox()
        MainForm.Controls.Add(p13)
        pt(13) = p13

        Dim p14 As New PictureBox()
        MainForm.Controls.Add(p14)
        pt(14) = p14

        Dim p15 As New PictureBox()
        MainForm.Controls.Add(p15)
        pt(15) = p15

        Dim p16 As New PictureBox()
        MainForm.Controls.Add(p16)
        pt(16) = p16

        Dim p17 As New PictureBox()
        MainForm.Controls.Add(p17)
        pt(17) = p17

        Dim p18 As New PictureBox()
        MainForm.Controls.Add(p18)
        pt(18) = p18

        Dim p19 As New PictureBox()
        MainForm.Controls.Add(p19)
        pt(19) = p19

        ' Name, Tag and Location stay at their defaults, so a box taken from MainForm.Controls
        ' carries nothing that shows its number. The box's slot in pt, found by comparing
        ' references, is the only link between a box and its number.
        Dim p20 As New PictureBox()
        MainForm.Controls.Add(p20)
        pt(20) = p20

        Dim p21 As New PictureBox()
        MainForm.Controls.Add(p21)
        pt(21) = p21

        Dim p22 As New PictureBox()
        MainForm.Controls.Add(p22)
        pt(22) = p22

        Dim p23 As New PictureBox()
        MainForm.Controls.Add(p23)
        pt(23) = p23

        Dim p24 As New PictureBox()
        MainForm.Controls.Add(p24)
        pt(24) = p24

        ' pt and MainForm.Controls are separate collections that this sub fills side by side.
        ' Removing a box from the form leaves its pt slot pointing at it, and overwriting a pt
        ' slot leaves the old box on the form.
        Dim p25 As New PictureBox()
        MainForm.Controls.Add(p25)
        pt(25) = p25

        Dim p26 As New PictureBox()
        MainForm.Controls.Add(p26)
        pt(26) = p26

        Dim p27 As New PictureBox()
        MainForm.Controls.Add(p27)
        pt(27) = p27

        Dim p28 As New PictureBox()
        MainForm.Controls.Add(p28)
        pt(28) = p28

        Dim p29 As New PictureBox()
        MainForm.Controls.Add(p29)
        pt(29) = p29

        ' With boxes 3 and 30 both made visible and never moved, a press at form point (10, 10)
        ' lies inside both. Box 3 receives it, because it was added earlier and so sits above box
        ' 30. Only puls_pt_3_mousedown runs, and box 30 gets no event.
        Dim p30 As New PictureBox()
        MainForm.Controls.Add(p30)
        pt(30) = p30

        Dim p31 As New PictureBox()
        MainForm.Controls.Add(p31)
        pt(31) = p31

        Dim p32 As New PictureBox()
        MainForm.Controls.Add(p32)
        pt(32) = p32

        Dim p33 As New PictureBox()
        MainForm.Controls.Add(p33)
        pt(33) = p33

        Dim p34 As New PictureBox()
        MainForm.Controls.Add(p34)
        pt(34) = p34

        Dim p35 As New PictureBox()
        MainForm.Controls.Add(p35)
        pt(35) = p35

        Dim p36 As New PictureBox()
        MainForm.Controls.Add(p36)
        pt(36) = p36

        Dim p37 As New PictureBox()
        MainForm.Controls.Add(p37)
        pt(37) = p37

        Dim p38 As New PictureBox()
        MainForm.Controls.Add(p38)
        pt(38) = p38

        Dim p39 As New PictureBox()
        MainForm.Controls.Add(p39)
        pt(39) = p39

        ' Enabled stays at its default True, so once a box is made visible it can raise the mouse
        ' events wired below.
        Dim p40 As New PictureBox()
        MainForm.Controls.Add(p40)
        pt(40) = p40

        Dim p41 As New PictureBox()
        MainForm.Controls.Add(p41)
        pt(41) = p41

        Dim p42 As New PictureBox()
        MainForm.Controls.Add(p42)
        pt(42) = p42

        Dim p43 As New PictureBox()
        MainForm.Controls.Add(p43)
        pt(43) = p43

        Dim p44 As New PictureBox()
        MainForm.Controls.Add(p44)
        pt(44) = p44

        ' SizeMode stays at Normal. An Image assigned later is drawn from the box's top-left
        ' corner at the image's own size and is clipped to the box's 100 by 50 area unless Size is
        ' changed as well.
        Dim p45 As New PictureBox()
        MainForm.Controls.Add(p45)
        pt(45) = p45

        Dim p46 As New PictureBox()
        MainForm.Controls.Add(p46)
        pt(46) = p46

        Dim p47 As New PictureBox()
        MainForm.Controls.Add(p47)
        pt(47) = p47

        Dim p48 As New PictureBox()
        MainForm.Controls.Add(p48)
        pt(48) = p48

        Dim p49 As New PictureBox()
        MainForm.Controls.Add(p49)
        pt(49) = p49

        Dim p50 As New PictureBox()
        MainForm.Controls.Add(p50)
        pt(50) = p50


        ' Boxes 51 to 101 are treated the same as boxes 5 to 50 at every step of this sub:
        ' created, added, stored, hidden, then given mousedown, mouseup and mousemove handlers but
        ' no MouseClick handler.
        Dim p51 As New PictureBox()
        MainForm.Controls.Add(p51)
        pt(51) = p51

        Dim p52 As New PictureBox()
        MainForm.Controls.Add(p52)
        pt(52) = p52

        Dim p53 As New PictureBox()
        MainForm.Controls.Add(p53)
        pt(53) = p53

        Dim p54 As New PictureBox()
        MainForm.Controls.Add(p54)
        pt(54) = p54

        Dim p55 As New PictureBox()
        MainForm.Controls.Add(p55)
        pt(55) = p55

        Dim p56 As New PictureBox()
        MainForm.Controls.Add(p56)
        pt(56) = p56

        Dim p57 As New PictureBox()
        MainForm.Controls.Add(p57)
        pt(57) = p57

        Dim p58 As New PictureBox()
        MainForm.Controls.Add(p58)
        pt(58) = p58

        Dim p59 As New PictureBox()
        MainForm.Controls.Add(p59)
        pt(59) = p59

        ' BorderStyle stays at None. A visible box with no image therefore shows no outline
        ' against the form.
        Dim p60 As New PictureBox()
        MainForm.Controls.Add(p60)
        pt(60) = p60

        Dim p61 As New PictureBox()
        MainForm.Controls.Add(p61)
        pt(61) = p61

        Dim p62 As New PictureBox()
        MainForm.Controls.Add(p62)
        pt(62) = p62

        Dim p63 As New PictureBox()
        MainForm.Controls.Add(p63)
        pt(63) = p63

        Dim p64 As New PictureBox()
        MainForm.Controls.Add(p64)
        pt(64) = p64

        Dim p65 As New PictureBox()
        MainForm.Controls.Add(p65)
        pt(65) = p65

        Dim p66 As New PictureBox()
        MainForm.Controls.Add(p66)
        pt(66) = p66


        ' No BackColor is set, so a visible box with no Image paints its whole area in the color
        ' it takes from MainForm. It still hides whatever the form itself draws in that rectangle.
        Dim p67 As New PictureBox()
        MainForm.Controls.Add(p67)
        pt(67) = p67

        Dim p68 As New PictureBox()
        MainForm.Controls.Add(p68)
        pt(68) = p68

        Dim p69 As New PictureBox()
        MainForm.Controls.Add(p69)
        pt(69) = p69

        Dim p70 As New PictureBox()
        MainForm.Controls.Add(p70)
        pt(70) = p70

        Dim p71 As New PictureBox()
        MainForm.Controls.Add(p71)
        pt(71) = p71

        Dim p72 As New PictureBox()
        MainForm.Controls.Add(p72)
        pt(72) = p72

        Dim p73 As New PictureBox()
        MainForm.Controls.Add(p73)
        pt(73) = p73

        Dim p74 As New PictureBox()
        MainForm.Controls.Add(p74)
        pt(74) = p74

        Dim p75 As New PictureBox()
        MainForm.Controls.Add(p75)
        pt(75) = p75

        Dim p76 As New PictureBox()
        MainForm.Controls.Add(p76)
        pt(76) = p76

        Dim p77 As New PictureBox()
        MainForm.Controls.Add(p77)
        pt(77) = p77

        Dim p78 As New PictureBox()
        MainForm.Controls.Add(p78)
        pt(78) = p78

        Dim p79 As New PictureBox()
        MainForm.Controls.Add(p79)
        pt(79) = p79

        Dim p80 As New PictureBox()
        MainForm.Controls.Add(p80)
        pt(80) = p80

        Dim p81 As New PictureBox()
        MainForm.Controls.Add(p81)
        pt(81) = p81

        Dim p82 As New PictureBox()
        MainForm.Controls.Add(p82)
        pt(82) = p82


        ' Each pair of lines uses only its own local, so reordering boxes within this list would
        ' keep pt correct. It would change the z-order and the Controls indexes worked out above,
        ' and with them which box takes a press where boxes overlap.
        Dim p83 As New PictureBox()
        MainForm.Controls.Add(p83)
        pt(83) = p83


        Dim p84 As New PictureBox()
        MainForm.Controls.Add(p84)
        pt(84) = p84


        Dim p85 As New PictureBox()
        MainForm.Controls.Add(p85)
        pt(85) = p85


        Dim p86 As New PictureBox()
        MainForm.Controls.Add(p86)
        pt(86) = p86


        Dim p87 As New PictureBox()
        MainForm.Controls.Add(p87)
        pt(87) = p87


        Dim p88 As New PictureBox()
        MainForm.Controls.Add(p88)
        pt(88) = p88


        Dim p89 As New PictureBox()
        MainForm.Controls.Add(p89)
        pt(89) = p89


        Dim p90 As New PictureBox()
        MainForm.Controls.Add(p90)
        pt(90) = p90


        Dim p91 As New PictureBox()
        MainForm.Controls.Add(p91)
        pt(91) = p91


        ' Every box is added directly to MainForm, not to any container on it, so its Location is
        ' measured from the form's client area.
        Dim p92 As New PictureBox()
        MainForm.Controls.Add(p92)
        pt(92) = p92


        Dim p93 As New PictureBox()
        MainForm.Controls.Add(p93)
        pt(93) = p93


        Dim p94 As New PictureBox()
        MainForm.Controls.Add(p94)
        pt(94) = p94


        Dim p95 As New PictureBox()
        MainForm.Controls.Add(p95)
        pt(95) = p95


        Dim p96 As New PictureBox()
        MainForm.Controls.Add(p96)
        pt(96) = p96


        Dim p97 As New PictureBox()
        MainForm.Controls.Add(p97)
        pt(97) = p97


        Dim p98 As New PictureBox()
        MainForm.Controls.Add(p98)
        pt(98) = p98


        Dim p99 As New PictureBox()
        MainForm.Controls.Add(p99)
        pt(99) = p99


        Dim p100 As New PictureBox()
        MainForm.Controls.Add(p100)
        pt(100) = p100


        ' Box 101 is the highest number that gets any handler. A visible box 101 lying over a
        ' visible box 102 at the same point takes the press there, because it was added earlier
        ' and sits above it.
        Dim p101 As New PictureBox()
        MainForm.Controls.Add(p101)
        pt(101) = p101


        ' Boxes 102 to 200 get no handlers in this sub. Once made visible, such a box still takes
        ' the mouse input over its own area, so a control lying under it is not clicked.
        Dim p102 As New PictureBox()
        MainForm.Controls.Add(p102)
        pt(102) = p102


        Dim p103 As New PictureBox()
        MainForm.Controls.Add(p103)
        pt(103) = p103

        Dim p104 As New PictureBox()
        MainForm.Controls.Add(p104)
        pt(104) = p104

        Dim p105 As New PictureBox()
        MainForm.Controls.Add(p105)
        pt(105) = p105

        Dim p106 As New PictureBox()
        MainForm.Controls.Add(p106)
        pt(106) = p106

        Dim p107 As New PictureBox()
        MainForm.Controls.Add(p107)
        pt(107) = p107

        Dim p108 As New PictureBox()
        MainForm.Controls.Add(p108)
        pt(108) = p108

        Dim p109 As New PictureBox()
        MainForm.Controls.Add(p109)
        pt(109) = p109

        Dim p110 As New PictureBox()
        MainForm.Controls.Add(p110)
        pt(110) = p110

        Dim p111 As New PictureBox()
        MainForm.Controls.Add(p111)
        pt(111) = p111

        Dim p112 As New PictureBox()
        MainForm.Controls.Add(p112)
        pt(112) = p112

        Dim p113 As New PictureBox()
        MainForm.Controls.Add(p113)
        pt(113) = p113

        Dim p114 As New PictureBox()
        MainForm.Controls.Add(p114)
        pt(114) = p114

        Dim p115 As New PictureBox()
        MainForm.Controls.Add(p115)
        pt(115) = p115

        Dim p116 As New PictureBox()
        MainForm.Controls.Add(p116)
        pt(116) = p116

        Dim p117 As New PictureBox()
        MainForm.Controls.Add(p117)
        pt(117) = p117

        Dim p118 As New PictureBox()
        MainForm.Controls.Add(p118)
        pt(118) = p118


        Dim p119 As New PictureBox()
        MainForm.Controls.Add(p119)
        pt(119) = p119


        Dim p120 As New PictureBox()
        MainForm.Controls.Add(p120)
        pt(120) = p120

        Dim p121 As New PictureBox()
        MainForm.Controls.Add(p121)
        pt(121) = p121

        Dim p122 As New PictureBox()
        MainForm.Controls.Add(p122)
        pt(122) = p122

        Dim p123 As New PictureBox()
        MainForm.Controls.Add(p123)
        pt(123) = p123


        Dim p124 As New PictureBox()
        MainForm.Controls.Add(p124)
        pt(124) = p124


        Dim p125 As New PictureBox()
        MainForm.Controls.Add(p125)
        pt(125) = p125


        Dim p126 As New PictureBox()
        MainForm.Controls.Add(p126)
        pt(126) = p126


        Dim p127 As New PictureBox()
        MainForm.Controls.Add(p127)
        pt(127) = p127


        Dim p128 As New PictureBox()
        MainForm.Controls.Add(p128)
        pt(128) = p128


        Dim p129 As New PictureBox()
        MainForm.Controls.Add(p129)
        pt(129) = p129


        Dim p130 As New PictureBox()
        MainForm.Controls.Add(p130)
        pt(130) = p130


        Dim p131 As New PictureBox()
        MainForm.Controls.Add(p131)
        pt(131) = p131


        Dim p132 As New PictureBox()
        MainForm.Controls.Add(p132)
        pt(132) = p132

        ' A PictureBox cannot take the keyboard focus. Pressing one leaves the focus on whatever
        ' control had it, and no key events reach these boxes.
        Dim p133 As New PictureBox()
        MainForm.Controls.Add(p133)
        pt(133) = p133

        Dim p134 As New PictureBox()
        MainForm.Controls.Add(p134)
        pt(134) = p134

        Dim p135 As New PictureBox()
        MainForm.Controls.Add(p135)
        pt(135) = p135

        Dim p136 As New PictureBox()
        MainForm.Controls.Add(p136)
        pt(136) = p136

        Dim p137 As New PictureBox()
        MainForm.Controls.Add(p137)
        pt(137) = p137


        Dim p138 As New PictureBox()
        MainForm.Controls.Add(p138)
        pt(138) = p138


        Dim p139 As New PictureBox()
        MainForm.Controls.Add(p139)

        pt(139) = p139

        Dim p140 As New PictureBox()
        MainForm.Controls.Add(p140)

        pt(140) = p140


        Dim p141 As New PictureBox()
        MainForm.Controls.Add(p141)

        pt(141) = p141


        Dim p142 As New PictureBox()
        MainForm.Controls.Add(p142)

        pt(142) = p142

        Dim p143 As New PictureBox()
        MainForm.Controls.Add(p143)

        pt(143) = p143

        Dim p144 As New PictureBox()
        MainForm.Controls.Add(p144)

        pt(144) = p144

        Dim p145 As New PictureBox()
        MainForm.Controls.Add(p145)

        pt(145) = p145

        Dim p146 As New PictureBox()
        MainForm.Controls.Add(p146)

        pt(146) = p146


        Dim p147 As New PictureBox()
        MainForm.Controls.Add(p147)

        pt(147) = p147

        Dim p148 As New PictureBox()
        MainForm.Controls.Add(p148)

        pt(148) = p148

        Dim p149 As New PictureBox()
        MainForm.Controls.Add(p149)

        pt(149) = p149

        ' If box 3 is hidden and box 150 is visible and unmoved, a press at form point (10, 10)
        ' lands on box 150. Box 150 has no handler in this sub, so no puls_pt method runs for that
        ' press.
        Dim p150 As New PictureBox()
        MainForm.Controls.Add(p150)

        pt(150) = p150


        Dim p151 As New PictureBox()
        MainForm.Controls.Add(p151)

        pt(151) = p151

        Dim p152 As New PictureBox()
        MainForm.Controls.Add(p152)

        pt(152) = p152


        Dim p153 As New PictureBox()
        MainForm.Controls.Add(p153)

        pt(153) = p153

        Dim p154 As New PictureBox()
        MainForm.Controls.Add(p154)

        pt(154) = p154

        Dim p155 As New PictureBox()
        MainForm.Controls.Add(p155)

        pt(155) = p155

        Dim p156 As New PictureBox()
        MainForm.Controls.Add(p156)

        pt(156) = p156

        Dim p157 As New PictureBox()
        MainForm.Controls.Add(p157)

        pt(157) = p157

        Dim p158 As New PictureBox()
        MainForm.Controls.Add(p158)

        pt(158) = p158

        Dim p159 As New PictureBox()
        MainForm.Controls.Add(p159)

        pt(159) = p159

        Dim p160 As New PictureBox()
        MainForm.Controls.Add(p160)

        pt(160) = p160

        ' Boxes 102 to 200 still count in MainForm.Controls and in the z-order like the wired
        ' boxes. Only their handler lists differ.
        Dim p161 As New PictureBox()
        MainForm.Controls.Add(p161)

        pt(161) = p161

        Dim p162 As New PictureBox()
        MainForm.Controls.Add(p162)

        pt(162) = p162

        Dim p163 As New PictureBox()
        MainForm.Controls.Add(p163)

        pt(163) = p163

        Dim p164 As New PictureBox()
        MainForm.Controls.Add(p164)

        pt(164) = p164

        Dim p165 As New PictureBox()
        MainForm.Controls.Add(p165)

        pt(165) = p165

        Dim p166 As New PictureBox()
        MainForm.Controls.Add(p166)

        pt(166) = p166

        Dim p167 As New PictureBox()
        MainForm.Controls.Add(p167)

        pt(167) = p167

        Dim p168 As New PictureBox()
        MainForm.Controls.Add(p168)

        pt(168) = p168

        Dim p169 As New PictureBox()
        MainForm.Controls.Add(p169)

        pt(169) = p169

        Dim p170 As New PictureBox()
        MainForm.Controls.Add(p170)

        pt(170) = p170

        Dim p171 As New PictureBox()
        MainForm.Controls.Add(p171)

        pt(171) = p171
        Dim p172 As New PictureBox()
        MainForm.Controls.Add(p172)

        pt(172) = p172

        Dim p173 As New PictureBox()
        MainForm.Controls.Add(p173)

        pt(173) = p173

        Dim p174 As New PictureBox()
        MainForm.Controls.Add(p174)

        pt(174) = p174

        Dim p175 As New PictureBox()
        MainForm.Controls.Add(p175)

        pt(175) = p175

        Dim p176 As New PictureBox()
        MainForm.Controls.Add(p176)

        pt(176) = p176

        Dim p177 As New PictureBox()
        MainForm.Controls.Add(p177)

        pt(177) = p177

        Dim p178 As New PictureBox()
        MainForm.Controls.Add(p178)

        pt(178) = p178

        Dim p179 As New PictureBox()
        MainForm.Controls.Add(p179)

        pt(179) = p179

        Dim p180 As New PictureBox()
        MainForm.Controls.Add(p180)

        pt(180) = p180


        Dim p181 As New PictureBox()
        MainForm.Controls.Add(p181)

        pt(181) = p181


        Dim p182 As New PictureBox()
        MainForm.Controls.Add(p182)

        pt(182) = p182


        Dim p183 As New PictureBox()
        MainForm.Controls.Add(p183)

        pt(183) = p183


        Dim p184 As New PictureBox()
        MainForm.Controls.Add(p184)

        pt(184) = p184

        Dim p185 As New PictureBox()
        MainForm.Controls.Add(p185)

        pt(185) = p185

        Dim p186 As New PictureBox()
        MainForm.Controls.Add(p186)

        pt(186) = p186

        Dim p187 As New PictureBox()
        MainForm.Controls.Add(p187)

        pt(187) = p187

        Dim p188 As New PictureBox()
        MainForm.Controls.Add(p188)

        pt(188) = p188

        Dim p189 As New PictureBox()
        MainForm.Controls.Add(p189)

        pt(189) = p189

        Dim p190 As New PictureBox()
        MainForm.Controls.Add(p190)

        pt(190) = p190

        Dim p191 As New PictureBox()
        MainForm.Controls.Add(p191)

        pt(191) = p191

        Dim p192 As New PictureBox()
        MainForm.Controls.Add(p192)

        pt(192) = p192


        Dim p193 As New PictureBox()
        MainForm.Controls.Add(p193)

        pt(193) = p193

        Dim p194 As New PictureBox()
        MainForm.Controls.Add(p194)

        pt(194) = p194

        Dim p195 As New PictureBox()
        MainForm.Controls.Add(p195)

        pt(195) = p195


        Dim p196 As New PictureBox()
        MainForm.Controls.Add(p196)

        pt(196) = p196

        Dim p197 As New PictureBox()
        MainForm.Controls.Add(p197)

        pt(197) = p197

        Dim p198 As New PictureBox()
        MainForm.Controls.Add(p198)

        pt(198) = p198

        Dim p199 As New PictureBox()
        MainForm.Controls.Add(p199)

        pt(199) = p199

        ' Box 200 is added last, so it is the backmost of the 200. Where boxes overlap it is drawn
        ' beneath all the others. It receives input only at points that no other visible box and
        ' no earlier control covers.
        Dim p200 As New PictureBox()
        MainForm.Controls.Add(p200)
        ' 200 is the highest index stored. The loop bound below must match it, or a stored box is
        ' left shown on the form.
        pt(200) = p200



        ' A new control starts with Visible True, so each box is shown the moment it is added.
        ' Hiding them all here, before the sub returns to the message loop, means no box is
        ' painted in between. A hidden box gets no mouse input, so none of the handlers below can
        ' run until its Visible is set back to True.
        For LoopIndex = 1 To 200
            ' visible binds to Control.Visible because Visual Basic names are not case sensitive.
            ' The loop reads pt, not the locals, so it hides whatever each slot holds at this
            ' point, which is the box just stored there. It starts at 1, so slot 0 is left alone,
            ' and when the loop ends LoopIndex holds 201.
            pt(LoopIndex).visible = False
        Next
        ' Boxes 1 to 4 also get mousedown and mouseup handlers. One click on such a box runs its
        ' handlers in the order mousedown, mouseclick, mouseup. MouseClick is raised only when the
        ' button is pressed and released over the same box.
        AddHandler p1.MouseClick, AddressOf puls_pt_1_mouseclick
        ' MouseClick is raised for any button, so a right or middle click on boxes 1 to 4 also
        ' runs these handlers. e.Button tells the buttons apart.
        AddHandler p2.MouseClick, AddressOf puls_pt_2_mouseclick
        AddHandler p3.MouseClick, AddressOf puls_pt_3_mouseclick
        AddHandler p4.MouseClick, AddressOf puls_pt_4_mouseclick

        ' Handlers are attached through the locals p1 to p101, which at this point hold the same
        ' boxes as pt(1) to pt(101). If an entry of pt is later replaced, the new box has no
        ' handlers and the old one keeps them. Each handler named here must be compatible with
        ' MouseEventHandler, taking a sender and a MouseEventArgs.
        AddHandler p1.Mousedown, AddressOf puls_pt_1_mousedown
        ' Mousedown, Mouseup and Mousemove bind to the MouseDown, MouseUp and MouseMove events of
        ' Control in the same case-insensitive way. AddHandler adds another copy of a handler each
        ' time it runs on the same box. Here each call wires boxes it has just created, so each
        ' box gets each handler once.
        AddHandler p2.Mousedown, AddressOf puls_pt_2_mousedown
        AddHandler p3.Mousedown, AddressOf puls_pt_3_mousedown
        AddHandler p4.Mousedown, AddressOf puls_pt_4_mousedown
        ' Box 5 is the first box with mousedown, mouseup and mousemove handlers but no MouseClick
        ' handler. That set of three is what every box from 5 to 101 gets.
        AddHandler p5.Mousedown, AddressOf puls_pt_5_mousedown
        AddHandler p6.Mousedown, AddressOf puls_pt_6_mousedown
        AddHandler p7.Mousedown, AddressOf puls_pt_7_mousedown
        AddHandler p8.Mousedown, AddressOf puls_pt_8_mousedown
        AddHandler p9.Mousedown, AddressOf puls_pt_9_mousedown
        AddHandler p10.Mousedown, AddressOf puls_pt_10_mousedown
        AddHandler p11.Mousedown, AddressOf puls_pt_11_mousedown
        AddHandler p12.Mousedown, AddressOf puls_pt_12_mousedown
        AddHandler p13.Mousedown, AddressOf puls_pt_13_mousedown
        AddHandler p14.Mousedown, AddressOf puls_pt_14_mousedown
        AddHandler p15.Mousedown, AddressOf puls_pt_15_mousedown
        AddHandler p16.Mousedown, AddressOf puls_pt_16_mousedown
        AddHandler p17.Mousedown, AddressOf puls_pt_17_mousedown
        AddHandler p18.Mousedown, AddressOf puls_pt_18_mousedown
        AddHandler p19.Mousedown, AddressOf puls_pt_19_mousedown
        AddHandler p20.Mousedown, AddressOf puls_pt_20_mousedown
        AddHandler p21.Mousedown, AddressOf puls_pt_21_mousedown
        AddHandler p22.Mousedown, AddressOf puls_pt_22_mousedown
        AddHandler p23.Mousedown, AddressOf puls_pt_23_mousedown
        AddHandler p24.Mousedown, AddressOf puls_pt_24_mousedown
        AddHandler p25.Mousedown, AddressOf puls_pt_25_mousedown
        AddHandler p26.Mousedown, AddressOf puls_pt_26_mousedown
        AddHandler p27.Mousedown, AddressOf puls_pt_27_mousedown
        AddHandler p28.Mousedown, AddressOf puls_pt_28_mousedown
        AddHandler p29.Mousedown, AddressOf puls_pt_29_mousedown
        AddHandler p30.Mousedown, AddressOf puls_pt_30_mousedown
        AddHandler p31.Mousedown, AddressOf puls_pt_31_mousedown
        AddHandler p32.Mousedown, AddressOf puls_pt_32_mousedown
        AddHandler p33.Mousedown, AddressOf puls_pt_33_mousedown
        AddHandler p34.Mousedown, AddressOf puls_pt_34_mousedown
        AddHandler p35.Mousedown, AddressOf puls_pt_35_mousedown
        AddHandler p36.Mousedown, AddressOf puls_pt_36_mousedown
        AddHandler p37.Mousedown, AddressOf puls_pt_37_mousedown
        AddHandler p38.Mousedown, AddressOf puls_pt_38_mousedown
        AddHandler p39.Mousedown, AddressOf puls_pt_39_mousedown
        AddHandler p40.Mousedown, AddressOf puls_pt_40_mousedown
        AddHandler p41.Mousedown, AddressOf puls_pt_41_mousedown
        AddHandler p42.Mousedown, AddressOf puls_pt_42_mousedown
        AddHandler p43.Mousedown, AddressOf puls_pt_43_mousedown
        AddHandler p44.Mousedown, AddressOf puls_pt_44_mousedown
        AddHandler p45.Mousedown, AddressOf puls_pt_45_mousedown
        AddHandler p46.Mousedown, AddressOf puls_pt_46_mousedown
        AddHandler p47.Mousedown, AddressOf puls_pt_47_mousedown
        AddHandler p48.Mousedown, AddressOf puls_pt_48_mousedown
        AddHandler p49.Mousedown, AddressOf puls_pt_49_mousedown
        ' The wiring pairs box n only with the methods whose names carry n. Which method runs is
        ' therefore what ties an event to box n, and nothing on the box itself carries the number.
        ' The sender argument is the box this local holds, which is still pt(n) as long as slot n
        ' is not overwritten.
        AddHandler p50.Mousedown, AddressOf puls_pt_50_mousedown
        AddHandler p51.Mousedown, AddressOf puls_pt_51_mousedown
        AddHandler p52.Mousedown, AddressOf puls_pt_52_mousedown
        AddHandler p53.Mousedown, AddressOf puls_pt_53_mousedown
        AddHandler p54.Mousedown, AddressOf puls_pt_54_mousedown
        AddHandler p55.Mousedown, AddressOf puls_pt_55_mousedown
        AddHandler p56.Mousedown, AddressOf puls_pt_56_mousedown
        AddHandler p57.Mousedown, AddressOf puls_pt_57_mousedown
        AddHandler p58.Mousedown, AddressOf puls_pt_58_mousedown
        AddHandler p59.Mousedown, AddressOf puls_pt_59_mousedown
        AddHandler p60.Mousedown, AddressOf puls_pt_60_mousedown
        AddHandler p61.Mousedown, AddressOf puls_pt_61_mousedown
        AddHandler p62.Mousedown, AddressOf puls_pt_62_mousedown
        AddHandler p63.Mousedown, AddressOf puls_pt_63_mousedown
        AddHandler p64.Mousedown, AddressOf puls_pt_64_mousedown
        ' MouseEventArgs gives X and Y relative to the box's own top-left corner. A box left at
        ' (0, 0) shares its coordinates with the form's client area, so a press at form point (30,
        ' 20) arrives as e.X = 30 and e.Y = 20. After the box is moved to (200, 100), that same
        ' form point lies outside it.
        AddHandler p65.Mousedown, AddressOf puls_pt_65_mousedown
        AddHandler p66.Mousedown, AddressOf puls_pt_66_mousedown
        AddHandler p67.Mousedown, AddressOf puls_pt_67_mousedown
        AddHandler p68.Mousedown, AddressOf puls_pt_68_mousedown
        AddHandler p69.Mousedown, AddressOf puls_pt_69_mousedown
        AddHandler p70.Mousedown, AddressOf puls_pt_70_mousedown
        AddHandler p71.Mousedown, AddressOf puls_pt_71_mousedown
        AddHandler p72.Mousedown, AddressOf puls_pt_72_mousedown
        AddHandler p73.Mousedown, AddressOf puls_pt_73_mousedown
        AddHandler p74.Mousedown, AddressOf puls_pt_74_mousedown
        AddHandler p75.Mousedown, AddressOf puls_pt_75_mousedown
        AddHandler p76.Mousedown, AddressOf puls_pt_76_mousedown
        AddHandler p77.Mousedown, AddressOf puls_pt_77_mousedown
        AddHandler p78.Mousedown, AddressOf puls_pt_78_mousedown
        AddHandler p79.Mousedown, AddressOf puls_pt_79_mousedown
        AddHandler p80.Mousedown, AddressOf puls_pt_80_mousedown
        AddHandler p81.Mousedown, AddressOf puls_pt_81_mousedown
        AddHandler p82.Mousedown, AddressOf puls_pt_82_mousedown
        AddHandler p83.Mousedown, AddressOf puls_pt_83_mousedown
        AddHandler p84.Mousedown, AddressOf puls_pt_84_mousedown
        ' All these handlers run on the UI thread, one event at a time. While a mousedown handler
        ' is still running, the moves and the mouseup that follow wait in the message queue and
        ' arrive in order once it returns.
        AddHandler p85.Mousedown, AddressOf puls_pt_85_mousedown
        AddHandler p86.Mousedown, AddressOf puls_pt_86_mousedown
        AddHandler p87.Mousedown, AddressOf puls_pt_87_mousedown
        AddHandler p88.Mousedown, AddressOf puls_pt_88_mousedown
        AddHandler p89.Mousedown, AddressOf puls_pt_89_mousedown
        AddHandler p90.Mousedown, AddressOf puls_pt_90_mousedown
        AddHandler p91.Mousedown, AddressOf puls_pt_91_mousedown
        AddHandler p92.Mousedown, AddressOf puls_pt_92_mousedown
        AddHandler p93.Mousedown, AddressOf puls_pt_93_mousedown
        AddHandler p94.Mousedown, AddressOf puls_pt_94_mousedown
        AddHandler p95.Mousedown, AddressOf puls_pt_95_mousedown
        AddHandler p96.Mousedown, AddressOf puls_pt_96_mousedown
        AddHandler p97.Mousedown, AddressOf puls_pt_97_mousedown
        AddHandler p98.Mousedown, AddressOf puls_pt_98_mousedown
        AddHandler p99.Mousedown, AddressOf puls_pt_99_mousedown
        AddHandler p100.Mousedown, AddressOf puls_pt_100_mousedown
        ' Box 101 is the last one wired. The mousedown, mouseup and mousemove lists all stop at
        ' the same box, so any box that can be pressed also reports its moves and its release.
        AddHandler p101.Mousedown, AddressOf puls_pt_101_mousedown

        ' Because of the capture taken on mousedown, a box's mouseup handler runs even when the
        ' button is released outside that box. For boxes 1 to 101 every mousedown is therefore
        ' followed by a mouseup on the same box.
        AddHandler p1.Mouseup, AddressOf puls_pt_1_mouseup
        ' If the left button goes down on box 7 and is released while the pointer is over box 8,
        ' the release goes to box 7, which holds the capture. Only puls_pt_7_mouseup runs, and box
        ' 8 gets no event.
        AddHandler p2.Mouseup, AddressOf puls_pt_2_mouseup
        AddHandler p3.Mouseup, AddressOf puls_pt_3_mouseup
        AddHandler p4.Mouseup, AddressOf puls_pt_4_mouseup
        AddHandler p5.Mouseup, AddressOf puls_pt_5_mouseup
        AddHandler p6.Mouseup, AddressOf puls_pt_6_mouseup
        AddHandler p7.Mouseup, AddressOf puls_pt_7_mouseup
        AddHandler p8.Mouseup, AddressOf puls_pt_8_mouseup
        AddHandler p9.Mouseup, AddressOf puls_pt_9_mouseup
        AddHandler p10.Mouseup, AddressOf puls_pt_10_mouseup
        AddHandler p11.Mouseup, AddressOf puls_pt_11_mouseup
        AddHandler p12.Mouseup, AddressOf puls_pt_12_mouseup
        AddHandler p13.Mouseup, AddressOf puls_pt_13_mouseup
        AddHandler p14.Mouseup, AddressOf puls_pt_14_mouseup
        AddHandler p15.Mouseup, AddressOf puls_pt_15_mouseup
        AddHandler p16.Mouseup, AddressOf puls_pt_16_mouseup
        AddHandler p17.Mouseup, AddressOf puls_pt_17_mouseup
        AddHandler p18.Mouseup, AddressOf puls_pt_18_mouseup
        AddHandler p19.Mouseup, AddressOf puls_pt_19_mouseup
        AddHandler p20.Mouseup, AddressOf puls_pt_20_mouseup
        AddHandler p21.Mouseup, AddressOf puls_pt_21_mouseup
        AddHandler p22.Mouseup, AddressOf puls_pt_22_mouseup
        AddHandler p23.Mouseup, AddressOf puls_pt_23_mouseup
        AddHandler p24.Mouseup, AddressOf puls_pt_24_mouseup
        AddHandler p25.Mouseup, AddressOf puls_pt_25_mouseup
        AddHandler p26.Mouseup, AddressOf puls_pt_26_mouseup
        AddHandler p27.Mouseup, AddressOf puls_pt_27_mouseup
        ' Release coordinates are relative to the box that took the press and can fall outside it.
        ' For an unmoved box of the default 100 by 50 size, releasing 30 pixels below its bottom
        ' edge gives e.Y = 80.
        AddHandler p28.Mouseup, AddressOf puls_pt_28_mouseup
        AddHandler p29.Mouseup, AddressOf puls_pt_29_mouseup
        AddHandler p30.Mouseup, AddressOf puls_pt_30_mouseup
        AddHandler p31.Mouseup, AddressOf puls_pt_31_mouseup
        AddHandler p32.Mouseup, AddressOf puls_pt_32_mouseup
        AddHandler p33.Mouseup, AddressOf puls_pt_33_mouseup
        AddHandler p34.Mouseup, AddressOf puls_pt_34_mouseup
        AddHandler p35.Mouseup, AddressOf puls_pt_35_mouseup
        AddHandler p36.Mouseup, AddressOf puls_pt_36_mouseup
        AddHandler p37.Mouseup, AddressOf puls_pt_37_mouseup
        ' For boxes 1 to 4 the MouseClick handler runs between the mousedown and mouseup handlers.
        ' For boxes 5 to 101, mouseup follows mousedown with only mousemove events, if any, in
        ' between.
        AddHandler p38.Mouseup, AddressOf puls_pt_38_mouseup
        AddHandler p39.Mouseup, AddressOf puls_pt_39_mouseup
        AddHandler p40.Mouseup, AddressOf puls_pt_40_mouseup
        AddHandler p41.Mouseup, AddressOf puls_pt_41_mouseup
        AddHandler p42.Mouseup, AddressOf puls_pt_42_mouseup
        AddHandler p43.Mouseup, AddressOf puls_pt_43_mouseup
        AddHandler p44.Mouseup, AddressOf puls_pt_44_mouseup
        AddHandler p45.Mouseup, AddressOf puls_pt_45_mouseup
        AddHandler p46.Mouseup, AddressOf puls_pt_46_mouseup
        AddHandler p47.Mouseup, AddressOf puls_pt_47_mouseup
        AddHandler p48.Mouseup, AddressOf puls_pt_48_mouseup
        AddHandler p49.Mouseup, AddressOf puls_pt_49_mouseup
        AddHandler p50.Mouseup, AddressOf puls_pt_50_mouseup
        AddHandler p51.Mouseup, AddressOf puls_pt_51_mouseup
        AddHandler p52.Mouseup, AddressOf puls_pt_52_mouseup
        AddHandler p53.Mouseup, AddressOf puls_pt_53_mouseup
        AddHandler p54.Mouseup, AddressOf puls_pt_54_mouseup
        AddHandler p55.Mouseup, AddressOf puls_pt_55_mouseup
        AddHandler p56.Mouseup, AddressOf puls_pt_56_mouseup
        AddHandler p57.Mouseup, AddressOf puls_pt_57_mouseup
        AddHandler p58.Mouseup, AddressOf puls_pt_58_mouseup
        AddHandler p59.Mouseup, AddressOf puls_pt_59_mouseup
        AddHandler p60.Mouseup, AddressOf puls_pt_60_mouseup
        AddHandler p61.Mouseup, AddressOf puls_pt_61_mouseup
        AddHandler p62.Mouseup, AddressOf puls_pt_62_mouseup
        AddHandler p63.Mouseup, AddressOf puls_pt_63_mouseup
        AddHandler p64.Mouseup, AddressOf puls_pt_64_mouseup
        AddHandler p65.Mouseup, AddressOf puls_pt_65_mouseup
        AddHandler p66.Mouseup, AddressOf puls_pt_66_mouseup
        AddHandler p67.Mouseup, AddressOf puls_pt_67_mouseup
        AddHandler p68.Mouseup, AddressOf puls_pt_68_mouseup
        AddHandler p69.Mouseup, AddressOf puls_pt_69_mouseup
        AddHandler p70.Mouseup, AddressOf puls_pt_70_mouseup
        AddHandler p71.Mouseup, AddressOf puls_pt_71_mouseup
        AddHandler p72.Mouseup, AddressOf puls_pt_72_mouseup
        AddHandler p73.Mouseup, AddressOf puls_pt_73_mouseup
        AddHandler p74.Mouseup, AddressOf puls_pt_74_mouseup
        AddHandler p75.Mouseup, AddressOf puls_pt_75_mouseup
        AddHandler p76.Mouseup, AddressOf puls_pt_76_mouseup
        AddHandler p77.Mouseup, AddressOf puls_pt_77_mouseup
        AddHandler p78.Mouseup, AddressOf puls_pt_78_mouseup
        AddHandler p79.Mouseup, AddressOf puls_pt_79_mouseup
        AddHandler p80.Mouseup, AddressOf puls_pt_80_mouseup
        AddHandler p81.Mouseup, AddressOf puls_pt_81_mouseup
        AddHandler p82.Mouseup, AddressOf puls_pt_82_mouseup
        AddHandler p83.Mouseup, AddressOf puls_pt_83_mouseup
        AddHandler p84.Mouseup, AddressOf puls_pt_84_mouseup
        AddHandler p85.Mouseup, AddressOf puls_pt_85_mouseup
        AddHandler p86.Mouseup, AddressOf puls_pt_86_mouseup
        AddHandler p87.Mouseup, AddressOf puls_pt_87_mouseup
        AddHandler p88.Mouseup, AddressOf puls_pt_88_mouseup
        AddHandler p89.Mouseup, AddressOf puls_pt_89_mouseup
        AddHandler p90.Mouseup, AddressOf puls_pt_90_mouseup
        AddHandler p91.Mouseup, AddressOf puls_pt_91_mouseup
        AddHandler p92.Mouseup, AddressOf puls_pt_92_mouseup
        AddHandler p93.Mouseup, AddressOf puls_pt_93_mouseup
        AddHandler p94.Mouseup, AddressOf puls_pt_94_mouseup
        AddHandler p95.Mouseup, AddressOf puls_pt_95_mouseup
        AddHandler p96.Mouseup, AddressOf puls_pt_96_mouseup
        AddHandler p97.Mouseup, AddressOf puls_pt_97_mouseup
        AddHandler p98.Mouseup, AddressOf puls_pt_98_mouseup
        AddHandler p99.Mouseup, AddressOf puls_pt_99_mouseup
        AddHandler p100.Mouseup, AddressOf puls_pt_100_mouseup
        AddHandler p101.Mouseup, AddressOf puls_pt_101_mouseup


        ' Once a mouse button goes down on a box, that box captures the mouse. Its mousemove
        ' handler then keeps firing while the pointer is dragged off the box, until the button is
        ' released.
        AddHandler p1.Mousemove, AddressOf puls_pt_1_mousemove
        ' Mousemove also fires while the pointer simply passes over a visible box with no button
        ' held, and then e.Button is MouseButtons.None. Such moves stop at the box's edges; only
        ' the capture taken by a press carries them beyond.
        AddHandler p2.Mousemove, AddressOf puls_pt_2_mousemove
        AddHandler p3.Mousemove, AddressOf puls_pt_3_mousemove
        AddHandler p4.Mousemove, AddressOf puls_pt_4_mousemove
        AddHandler p5.Mousemove, AddressOf puls_pt_5_mousemove
        AddHandler p6.Mousemove, AddressOf puls_pt_6_mousemove
        AddHandler p7.Mousemove, AddressOf puls_pt_7_mousemove
        AddHandler p8.Mousemove, AddressOf puls_pt_8_mousemove
        AddHandler p9.Mousemove, AddressOf puls_pt_9_mousemove
        AddHandler p10.Mousemove, AddressOf puls_pt_10_mousemove
        AddHandler p11.Mousemove, AddressOf puls_pt_11_mousemove
        AddHandler p12.Mousemove, AddressOf puls_pt_12_mousemove
        AddHandler p13.Mousemove, AddressOf puls_pt_13_mousemove
        AddHandler p14.Mousemove, AddressOf puls_pt_14_mousemove
        AddHandler p15.Mousemove, AddressOf puls_pt_15_mousemove
        AddHandler p16.Mousemove, AddressOf puls_pt_16_mousemove
        AddHandler p17.Mousemove, AddressOf puls_pt_17_mousemove
        AddHandler p18.Mousemove, AddressOf puls_pt_18_mousemove
        AddHandler p19.Mousemove, AddressOf puls_pt_19_mousemove
        AddHandler p20.Mousemove, AddressOf puls_pt_20_mousemove
        AddHandler p21.Mousemove, AddressOf puls_pt_21_mousemove
        AddHandler p22.Mousemove, AddressOf puls_pt_22_mousemove
        AddHandler p23.Mousemove, AddressOf puls_pt_23_mousemove
        AddHandler p24.Mousemove, AddressOf puls_pt_24_mousemove
        AddHandler p25.Mousemove, AddressOf puls_pt_25_mousemove
        AddHandler p26.Mousemove, AddressOf puls_pt_26_mousemove
        AddHandler p27.Mousemove, AddressOf puls_pt_27_mousemove
        AddHandler p28.Mousemove, AddressOf puls_pt_28_mousemove
        AddHandler p29.Mousemove, AddressOf puls_pt_29_mousemove
        AddHandler p30.Mousemove, AddressOf puls_pt_30_mousemove
        AddHandler p31.Mousemove, AddressOf puls_pt_31_mousemove
        ' The button goes down on unmoved box 32 at (10, 10), and the pointer is dragged to form
        ' point (130, 10), 30 pixels past the box's right edge. puls_pt_32_mousemove then receives
        ' e.X = 130, larger than the box's width of 100.
        AddHandler p32.Mousemove, AddressOf puls_pt_32_mousemove
        AddHandler p33.Mousemove, AddressOf puls_pt_33_mousemove
        AddHandler p34.Mousemove, AddressOf puls_pt_34_mousemove
        AddHandler p35.Mousemove, AddressOf puls_pt_35_mousemove
        AddHandler p36.Mousemove, AddressOf puls_pt_36_mousemove
        AddHandler p37.Mousemove, AddressOf puls_pt_37_mousemove
        AddHandler p38.Mousemove, AddressOf puls_pt_38_mousemove
        AddHandler p39.Mousemove, AddressOf puls_pt_39_mousemove
        AddHandler p40.Mousemove, AddressOf puls_pt_40_mousemove
        AddHandler p41.Mousemove, AddressOf puls_pt_41_mousemove
        AddHandler p42.Mousemove, AddressOf puls_pt_42_mousemove
        AddHandler p43.Mousemove, AddressOf puls_pt_43_mousemove
        AddHandler p44.Mousemove, AddressOf puls_pt_44_mousemove
        AddHandler p45.Mousemove, AddressOf puls_pt_45_mousemove
        AddHandler p46.Mousemove, AddressOf puls_pt_46_mousemove
        AddHandler p47.Mousemove, AddressOf puls_pt_47_mousemove
        AddHandler p48.Mousemove, AddressOf puls_pt_48_mousemove
        AddHandler p49.Mousemove, AddressOf puls_pt_49_mousemove
        AddHandler p50.Mousemove, AddressOf puls_pt_50_mousemove
        AddHandler p51.Mousemove, AddressOf puls_pt_51_mousemove
        AddHandler p52.Mousemove, AddressOf puls_pt_52_mousemove
        AddHandler p53.Mousemove, AddressOf puls_pt_53_mousemove
        AddHandler p54.Mousemove, AddressOf puls_pt_54_mousemove
        AddHandler p55.Mousemove, AddressOf puls_pt_55_mousemove
        AddHandler p56.Mousemove, AddressOf puls_pt_56_mousemove
        AddHandler p57.Mousemove, AddressOf puls_pt_57_mousemove
        AddHandler p58.Mousemove, AddressOf puls_pt_58_mousemove
        AddHandler p59.Mousemove, AddressOf puls_pt_59_mousemove
        AddHandler p60.Mousemove, AddressOf puls_pt_60_mousemove
        AddHandler p61.Mousemove, AddressOf puls_pt_61_mousemove
        ' During a drag, moves arrive whenever the pointer moves, not at a fixed rate. Time spent
        ' in a mousemove handler delays every later event, including the mouseup that ends the
        ' drag.
        AddHandler p62.Mousemove, AddressOf puls_pt_62_mousemove
        AddHandler p63.Mousemove, AddressOf puls_pt_63_mousemove
        AddHandler p64.Mousemove, AddressOf puls_pt_64_mousemove
        AddHandler p65.Mousemove, AddressOf puls_pt_65_mousemove
        AddHandler p66.Mousemove, AddressOf puls_pt_66_mousemove
        AddHandler p67.Mousemove, AddressOf puls_pt_67_mousemove
        AddHandler p68.Mousemove, AddressOf puls_pt_68_mousemove
        AddHandler p69.Mousemove, AddressOf puls_pt_69_mousemove
        AddHandler p70.Mousemove, AddressOf puls_pt_70_mousemove
        AddHandler p71.Mousemove, AddressOf puls_pt_71_mousemove
        AddHandler p72.Mousemove, AddressOf puls_pt_72_mousemove
        AddHandler p73.Mousemove, AddressOf puls_pt_73_mousemove
        AddHandler p74.Mousemove, AddressOf puls_pt_74_mousemove
        AddHandler p75.Mousemove, AddressOf puls_pt_75_mousemove
        AddHandler p76.Mousemove, AddressOf puls_pt_76_mousemove
        AddHandler p77.Mousemove, AddressOf puls_pt_77_mousemove
        AddHandler p78.Mousemove, AddressOf puls_pt_78_mousemove
        AddHandler p79.Mousemove, AddressOf puls_pt_79_mousemove
        AddHandler p80.Mousemove, AddressOf puls_pt_80_mousemove
        AddHandler p81.Mousemove, AddressOf puls_pt_81_mousemove
        AddHandler p82.Mousemove, AddressOf puls_pt_82_mousemove
        AddHandler p83.Mousemove, AddressOf puls_pt_83_mousemove
        AddHandler p84.Mousemove, AddressOf puls_pt_84_mousemove
        AddHandler p85.Mousemove, AddressOf puls_pt_85_mousemove
        AddHandler p86.Mousemove, AddressOf puls_pt_86_mousemove
        AddHandler p87.Mousemove, AddressOf puls_pt_87_mousemove
        AddHandler p88.Mousemove, AddressOf puls_pt_88_mousemove
        AddHandler p89.Mousemove, AddressOf puls_pt_89_mousemove
        AddHandler p90.Mousemove, AddressOf puls_pt_90_mousemove
        AddHandler p91.Mousemove, AddressOf puls_pt_91_mousemove
        AddHandler p92.Mousemove, AddressOf puls_pt_92_mousemove
        AddHandler p93.Mousemove, AddressOf puls_pt_93_mousemove
        AddHandler p94.Mousemove, AddressOf puls_pt_94_mousemove
        AddHandler p95.Mousemove, AddressOf puls_pt_95_mousemove
        AddHandler p96.Mousemove, AddressOf puls_pt_96_mousemove
        AddHandler p97.Mousemove, AddressOf puls_pt_97_mousemove
        AddHandler p98.Mousemove, AddressOf puls_pt_98_mousemove
        AddHandler p99.Mousemove, AddressOf puls_pt_99_mousemove
        AddHandler p100.Mousemove, AddressOf puls_pt_100_mousemove
        ' Mousemove is wired last, but the order of the three AddHandler lists does not set the
        ' order in which handlers run; the order of the mouse events does. With every box hidden
        ' at this point, none of them can fire before the sub returns.
        AddHandler p101.Mousemove, AddressOf puls_pt_101_mousemove

    End Sub


End Module
