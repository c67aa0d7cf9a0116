' Resets the form's environment-setting table to built-in defaults when the matching menu item is
' clicked: the click handler forwards to one routine that writes a fixed list of slots in
' ma.mh.KankyoSettei, each from a call on ma.ml or an empty string, and sets the img field to 4.
' Only the listed indices are written; every gap, such as 6, 7, 12 to 18, 21 and 29, keeps
' whatever it held before. The routine runs straight through with no branching, so its result does
' not depend on the table's current contents.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the reset at once, with no prompt and no Try block, so an exception thrown by any ma.ml
    ''' call propagates out of the menu click event.
    ''' </summary>
    Private Sub 環境設定削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 環境設定削除ToolStripMenuItem.Click
        SetDefaultKankyoSettei()
    End Sub

    ''' <summary>
    ''' Each ma.ml method is called once for every slot it feeds, even where many slots use the same
    ''' method, such as kfb for 420 through 459, so each slot gets the value returned by its own
    ''' call. If a call throws, the slots already written stay reset and the later ones keep their
    ''' old values. The highest index written is 499, so KankyoSettei must accept indices 0 to 499.
    ''' </summary>
    Private Sub SetDefaultKankyoSettei()

        ' Slots 0 to 5 are written in order; 6 and 7 are left alone, and img is set between slot 5
        ' and slot 8.
        ma.mh.KankyoSettei(0) = ma.ml.kfb()
        ma.mh.KankyoSettei(1) = ma.ml.kfb()
        ma.mh.KankyoSettei(2) = ma.ml.µљ()
        ma.mh.KankyoSettei(3) = ma.ml.µњ()
        ma.mh.KankyoSettei(4) = ma.ml.kfb()
        ma.mh.KankyoSettei(5) = ma.ml.Ι()
        ' img is a form field separate from the table, and it is the only form field this routine
        ' assigns directly; it takes the constant 4 whatever its earlier value.
        img = 4

        ' From here the indices are sparse: 8 to 11, then 19 and 20, skipping 12 to 18, then 22 to
        ' 28, skipping 21.
        ma.mh.KankyoSettei(8) = ma.ml.kjj()
        ma.mh.KankyoSettei(9) = ma.ml.kfb()
        ma.mh.KankyoSettei(10) = ma.ml.kjj()
        ma.mh.KankyoSettei(11) = ma.ml.mxc()
        ma.mh.KankyoSettei(19) = ma.ml.mxc()
        ma.mh.KankyoSettei(20) = ma.ml.µћ()
        ma.mh.KankyoSettei(22) = ma.ml.mxc()
        ma.mh.KankyoSettei(23) = ma.ml.kjj()
        ma.mh.KankyoSettei(24) = ma.ml.kfb()
        ma.mh.KankyoSettei(25) = ma.ml.mxc()
        ma.mh.KankyoSettei(26) = ma.ml.Λ()
        ma.mh.KankyoSettei(27) = ma.ml.Γ()
        ma.mh.KankyoSettei(28) = ma.ml.mxc()
        ma.mh.KankyoSettei(30) = ma.ml.ndj()
        ma.mh.KankyoSettei(31) = ma.ml.nfh()
        ma.mh.KankyoSettei(35) = ma.ml.myo()
        ma.mh.KankyoSettei(36) = ma.ml.nfh()
        ma.mh.KankyoSettei(37) = ma.ml.nfh()
        ma.mh.KankyoSettei(38) = ma.ml.й()
        ma.mh.KankyoSettei(40) = ma.ml.mxc()
        ma.mh.KankyoSettei(41) = ma.ml.kzp()
        ma.mh.KankyoSettei(42) = ma.ml.µќ()
        ma.mh.KankyoSettei(43) = ma.ml.Α()
        ma.mh.KankyoSettei(44) = ma.ml.mxc()
        ' Slots 45 to 49 are set to the empty string rather than to a method result; slot 60 below
        ' is handled the same way.
        ma.mh.KankyoSettei(45) = ""
        ma.mh.KankyoSettei(46) = ""
        ma.mh.KankyoSettei(47) = ""
        ma.mh.KankyoSettei(48) = ""
        ma.mh.KankyoSettei(49) = ""
        ma.mh.KankyoSettei(50) = ma.ml.kjj()
        ma.mh.KankyoSettei(51) = ma.ml.Τ()
        ma.mh.KankyoSettei(52) = ma.ml.mxc()
        ma.mh.KankyoSettei(53) = ma.ml.Ι()
        ma.mh.KankyoSettei(54) = ma.ml.Α()
        ma.mh.KankyoSettei(59) = ma.ml.Γ()
        ma.mh.KankyoSettei(60) = ""
        ma.mh.KankyoSettei(61) = ma.ml.Γ()
        ma.mh.KankyoSettei(62) = ma.ml.kfb()
        ma.mh.KankyoSettei(63) = ma.ml.kjj()
        ma.mh.KankyoSettei(64) = ma.ml.kjj()
        ma.mh.KankyoSettei(65) = ma.ml.kjj()
        ma.mh.KankyoSettei(66) = ma.ml.kjj()
        ma.mh.KankyoSettei(67) = ma.ml.Ό()
        ma.mh.KankyoSettei(68) = ma.ml.kux()
        ma.mh.KankyoSettei(69) = ma.ml.Γ()
        ma.mh.KankyoSettei(70) = ma.ml.Γ()
        ma.mh.KankyoSettei(71) = ma.ml.kfb()
        ma.mh.KankyoSettei(72) = ma.ml.kfb()
        ma.mh.KankyoSettei(73) = ma.ml.kfb()
        ma.mh.KankyoSettei(74) = ma.ml.kfb()
        ma.mh.KankyoSettei(75) = ma.ml.kfb()
        ma.mh.KankyoSettei(76) = ma.ml.ndj()
        ma.mh.KankyoSettei(77) = ma.ml.µў()
        ma.mh.KankyoSettei(78) = ma.ml.nau()
        ma.mh.KankyoSettei(79) = ma.ml.kfb()
        ma.mh.KankyoSettei(80) = ma.ml.Τ()
        ma.mh.KankyoSettei(81) = ma.ml.kfb()
        ' Between 81 and 109 only 85, 90, 95, 96, 98, 100 to 107 and 109 are written; the other
        ' indices in that range are not touched.
        ma.mh.KankyoSettei(85) = ma.ml.Γ()
        ma.mh.KankyoSettei(90) = ma.ml.koh()
        ma.mh.KankyoSettei(95) = ma.ml.kjj()
        ma.mh.KankyoSettei(96) = ma.ml.mxc()
        ma.mh.KankyoSettei(98) = ma.ml.kjj()
        ma.mh.KankyoSettei(100) = ma.ml.mxc()
        ma.mh.KankyoSettei(101) = ma.ml.kfb()
        ma.mh.KankyoSettei(102) = ma.ml.kfb()
        ma.mh.KankyoSettei(103) = ma.ml.kjj()
        ma.mh.KankyoSettei(104) = ma.ml.μ()
        ma.mh.KankyoSettei(105) = ma.ml.Γ()
        ma.mh.KankyoSettei(106) = ma.ml.Γ()
        ma.mh.KankyoSettei(107) = ma.ml.mxc()
        ma.mh.KankyoSettei(109) = ma.ml.kjj()
        ma.mh.KankyoSettei(115) = ma.ml.mxc()
        ma.mh.KankyoSettei(120) = ma.ml.mxc()
        ma.mh.KankyoSettei(121) = ma.ml.mxc()
        ' Slots 130 to 133 are emptied, while 134 to 141 that follow take method results, with tqb
        ' feeding both 135 and 136.
        ma.mh.KankyoSettei(130) = ""
        ma.mh.KankyoSettei(131) = ""
        ma.mh.KankyoSettei(132) = ""
        ma.mh.KankyoSettei(133) = ""
        ma.mh.KankyoSettei(134) = ma.ml.kzp()
        ma.mh.KankyoSettei(135) = ma.ml.tqb()
        ma.mh.KankyoSettei(136) = ma.ml.tqb()
        ma.mh.KankyoSettei(137) = ma.ml.µџ()
        ma.mh.KankyoSettei(138) = ma.ml.µҐ()
        ma.mh.KankyoSettei(139) = ma.ml.nfh()
        ma.mh.KankyoSettei(140) = ma.ml.lva()
        ma.mh.KankyoSettei(141) = ma.ml.µґ()
        ' Numbering jumps from 141 to 203, so indices 142 to 202 are never written by this routine
        ' and keep their current values.
        ma.mh.KankyoSettei(203) = ma.ml.mxc()
        ' Slots 211 to 221 repeat a four-slot pattern: 211, 215 and 219 each get a different
        ' method, and the next slots get µғ, then nas, then µҖ. The third group stops at 221, so
        ' 222 is not written.
        ma.mh.KankyoSettei(210) = ma.ml.ncy()
        ma.mh.KankyoSettei(211) = ma.ml.µҒ()
        ma.mh.KankyoSettei(212) = ma.ml.µғ()
        ma.mh.KankyoSettei(213) = ma.ml.nas()
        ma.mh.KankyoSettei(214) = ma.ml.µҖ()
        ma.mh.KankyoSettei(215) = ma.ml.µҗ()
        ma.mh.KankyoSettei(216) = ma.ml.µғ()
        ma.mh.KankyoSettei(217) = ma.ml.nas()
        ma.mh.KankyoSettei(218) = ma.ml.µҖ()
        ma.mh.KankyoSettei(219) = ma.ml.µҚ()
        ma.mh.KankyoSettei(220) = ma.ml.µғ()
        ma.mh.KankyoSettei(221) = ma.ml.nas()
        ma.mh.KankyoSettei(230) = ma.ml.kux()
        ma.mh.KankyoSettei(231) = ma.ml.й()
        ma.mh.KankyoSettei(232) = ma.ml.kzt()
        ma.mh.KankyoSettei(233) = ma.ml.µқ()
        ma.mh.KankyoSettei(234) = ma.ml.µҜ()
        ma.mh.KankyoSettei(235) = ma.ml.Α()
        ma.mh.KankyoSettei(236) = ma.ml.µҝ()
        ma.mh.KankyoSettei(237) = ma.ml.mxc()
        ma.mh.KankyoSettei(238) = ma.ml.µҢ()
        ma.mh.KankyoSettei(239) = ma.ml.µң()
        ma.mh.KankyoSettei(240) = ma.ml.mxc()
        ' Slots 241 to 251 and 262 to 273 are all set to the empty string, framing 252 to 261,
        ' which take ten different methods, one per slot.
        ma.mh.KankyoSettei(241) = ""
        ma.mh.KankyoSettei(242) = ""
        ma.mh.KankyoSettei(243) = ""
        ma.mh.KankyoSettei(244) = ""
        ma.mh.KankyoSettei(245) = ""
        ma.mh.KankyoSettei(246) = ""
        ma.mh.KankyoSettei(247) = ""
        ma.mh.KankyoSettei(248) = ""
        ma.mh.KankyoSettei(249) = ""
        ma.mh.KankyoSettei(250) = ""
        ma.mh.KankyoSettei(251) = ""
        ma.mh.KankyoSettei(252) = ma.ml.µҮ()
        ma.mh.KankyoSettei(253) = ma.ml.µү()
        ma.mh.KankyoSettei(254) = ma.ml.µҰ()
        ma.mh.KankyoSettei(255) = ma.ml.µұ()
        ma.mh.KankyoSettei(256) = ma.ml.µҲ()
        ma.mh.KankyoSettei(257) = ma.ml.µҳ()
        ma.mh.KankyoSettei(258) = ma.ml.µҸ()
        ma.mh.KankyoSettei(259) = ma.ml.µҹ()
        ma.mh.KankyoSettei(260) = ma.ml.µҺ()
        ma.mh.KankyoSettei(261) = ma.ml.µһ()
        ma.mh.KankyoSettei(262) = ""
        ma.mh.KankyoSettei(263) = ""
        ma.mh.KankyoSettei(264) = ""
        ma.mh.KankyoSettei(265) = ""
        ma.mh.KankyoSettei(266) = ""
        ma.mh.KankyoSettei(267) = ""
        ma.mh.KankyoSettei(268) = ""
        ma.mh.KankyoSettei(269) = ""
        ma.mh.KankyoSettei(270) = ""
        ma.mh.KankyoSettei(271) = ""
        ma.mh.KankyoSettei(272) = ""
        ma.mh.KankyoSettei(273) = ""
        ' Slots 280 to 284 and 287 are written, while 285 and 286 are skipped, as are 288 and 289
        ' before the next group.
        ma.mh.KankyoSettei(280) = ma.ml.mxc()
        ma.mh.KankyoSettei(281) = ma.ml.kjj()
        ma.mh.KankyoSettei(282) = ma.ml.mxc()
        ma.mh.KankyoSettei(283) = ma.ml.mxc()
        ma.mh.KankyoSettei(284) = ma.ml.mxc()
        ma.mh.KankyoSettei(287) = ma.ml.kjj()
        ma.mh.KankyoSettei(290) = ma.ml.kfb()
        ma.mh.KankyoSettei(291) = ma.ml.Γ()
        ma.mh.KankyoSettei(292) = ma.ml.Γ()
        ma.mh.KankyoSettei(293) = ma.ml.Γ()
        ma.mh.KankyoSettei(294) = ma.ml.ªС()
        ma.mh.KankyoSettei(296) = ma.ml.Γ()
        ' Slots 300 to 302 get kfb, 303 is skipped, and 304 to 309 all get Γ before 310 and 311
        ' share µҖ.
        ma.mh.KankyoSettei(300) = ma.ml.kfb()
        ma.mh.KankyoSettei(301) = ma.ml.kfb()
        ma.mh.KankyoSettei(302) = ma.ml.kfb()
        ma.mh.KankyoSettei(304) = ma.ml.Γ()
        ma.mh.KankyoSettei(305) = ma.ml.Γ()
        ma.mh.KankyoSettei(306) = ma.ml.Γ()
        ma.mh.KankyoSettei(307) = ma.ml.Γ()
        ma.mh.KankyoSettei(308) = ma.ml.Γ()
        ma.mh.KankyoSettei(309) = ma.ml.Γ()
        ma.mh.KankyoSettei(310) = ma.ml.µҖ()
        ma.mh.KankyoSettei(311) = ma.ml.µҖ()
        ma.mh.KankyoSettei(312) = ma.ml.µӘ()
        ma.mh.KankyoSettei(315) = ma.ml.µә()
        ma.mh.KankyoSettei(316) = ma.ml.µӨ()
        ma.mh.KankyoSettei(317) = ma.ml.µө()
        ' Slots 320 to 322 all get ozu, 323 and 324 get ozv and ozw, and 325 and 326 reuse nas and
        ' ncy, the methods that also feed 213 and 210.
        ma.mh.KankyoSettei(320) = ma.ml.ozu()
        ma.mh.KankyoSettei(321) = ma.ml.ozu()
        ma.mh.KankyoSettei(322) = ma.ml.ozu()
        ma.mh.KankyoSettei(323) = ma.ml.ozv()
        ma.mh.KankyoSettei(324) = ma.ml.ozw()
        ma.mh.KankyoSettei(325) = ma.ml.nas()
        ma.mh.KankyoSettei(326) = ma.ml.ncy()
        ma.mh.KankyoSettei(330) = ma.ml.njo()
        ma.mh.KankyoSettei(331) = ma.ml.lye()
        ma.mh.KankyoSettei(332) = ma.ml.µъ()
        ma.mh.KankyoSettei(333) = ma.ml.kvr()
        ma.mh.KankyoSettei(334) = ma.ml.ozx()
        ma.mh.KankyoSettei(335) = ma.ml.Γ()
        ma.mh.KankyoSettei(336) = ma.ml.ozy()
        ma.mh.KankyoSettei(337) = ma.ml.Α()
        ma.mh.KankyoSettei(338) = ""
        ma.mh.KankyoSettei(339) = ""
        ma.mh.KankyoSettei(340) = ma.ml.з()
        ma.mh.KankyoSettei(341) = ma.ml.ozz()
        ma.mh.KankyoSettei(342) = ma.ml.Ќ()
        ma.mh.KankyoSettei(343) = ma.ml.ªС()
        ma.mh.KankyoSettei(350) = ma.ml.Γ()
        ma.mh.KankyoSettei(351) = ma.ml.Γ()
        ma.mh.KankyoSettei(352) = ma.ml.Γ()
        ma.mh.KankyoSettei(353) = ma.ml.kqp()
        ma.mh.KankyoSettei(354) = ma.ml.Γ()
        ma.mh.KankyoSettei(355) = ma.ml.Γ()
        ' Slots 360 to 362 and 370 to 379 are all cleared; 363 to 369 lie between the two runs and
        ' are not written.
        ma.mh.KankyoSettei(360) = ""
        ma.mh.KankyoSettei(361) = ""
        ma.mh.KankyoSettei(362) = ""
        ma.mh.KankyoSettei(370) = ""
        ma.mh.KankyoSettei(371) = ""
        ma.mh.KankyoSettei(372) = ""
        ma.mh.KankyoSettei(373) = ""
        ma.mh.KankyoSettei(374) = ""
        ma.mh.KankyoSettei(375) = ""
        ma.mh.KankyoSettei(376) = ""
        ma.mh.KankyoSettei(377) = ""
        ma.mh.KankyoSettei(378) = ""
        ma.mh.KankyoSettei(379) = ""
        ' Slots 380 to 388 skip 383 and 387; 382 and 386 both take Ц.
        ma.mh.KankyoSettei(380) = ma.ml.lwm()
        ma.mh.KankyoSettei(381) = ma.ml.µы()
        ma.mh.KankyoSettei(382) = ma.ml.Ц()
        ma.mh.KankyoSettei(384) = ma.ml.и()
        ma.mh.KankyoSettei(385) = ma.ml.µь()
        ma.mh.KankyoSettei(386) = ma.ml.Ц()
        ma.mh.KankyoSettei(388) = ma.ml.kux()
        ' The run from 400 to 416 mixes kfb and Γ, and 401 is the only slot in it set to the empty
        ' string.
        ma.mh.KankyoSettei(400) = ma.ml.kfb()
        ma.mh.KankyoSettei(401) = ""
        ma.mh.KankyoSettei(402) = ma.ml.kfb()
        ma.mh.KankyoSettei(403) = ma.ml.kfb()
        ma.mh.KankyoSettei(404) = ma.ml.Γ()
        ma.mh.KankyoSettei(405) = ma.ml.kfb()
        ma.mh.KankyoSettei(406) = ma.ml.kfb()
        ma.mh.KankyoSettei(407) = ma.ml.kfb()
        ma.mh.KankyoSettei(408) = ma.ml.kfb()
        ma.mh.KankyoSettei(409) = ma.ml.Γ()
        ma.mh.KankyoSettei(410) = ma.ml.Γ()
        ma.mh.KankyoSettei(411) = ma.ml.Γ()
        ma.mh.KankyoSettei(412) = ma.ml.Γ()
        ma.mh.KankyoSettei(413) = ma.ml.kfb()
        ma.mh.KankyoSettei(414) = ma.ml.kfb()
        ma.mh.KankyoSettei(415) = ma.ml.Γ()
        ma.mh.KankyoSettei(416) = ma.ml.Γ()
        ' Every slot from 420 to 459, forty in all, gets kfb, each through a separate call.
        ma.mh.KankyoSettei(420) = ma.ml.kfb()
        ma.mh.KankyoSettei(421) = ma.ml.kfb()
        ma.mh.KankyoSettei(422) = ma.ml.kfb()
        ma.mh.KankyoSettei(423) = ma.ml.kfb()
        ma.mh.KankyoSettei(424) = ma.ml.kfb()
        ma.mh.KankyoSettei(425) = ma.ml.kfb()
        ma.mh.KankyoSettei(426) = ma.ml.kfb()
        ma.mh.KankyoSettei(427) = ma.ml.kfb()
        ma.mh.KankyoSettei(428) = ma.ml.kfb()
        ma.mh.KankyoSettei(429) = ma.ml.kfb()
        ma.mh.KankyoSettei(430) = ma.ml.kfb()
        ma.mh.KankyoSettei(431) = ma.ml.kfb()
        ma.mh.KankyoSettei(432) = ma.ml.kfb()
        ma.mh.KankyoSettei(433) = ma.ml.kfb()
        ma.mh.KankyoSettei(434) = ma.ml.kfb()
        ma.mh.KankyoSettei(435) = ma.ml.kfb()
        ma.mh.KankyoSettei(436) = ma.ml.kfb()
        ma.mh.KankyoSettei(437) = ma.ml.kfb()
        ma.mh.KankyoSettei(438) = ma.ml.kfb()
        ma.mh.KankyoSettei(439) = ma.ml.kfb()
        ma.mh.KankyoSettei(440) = ma.ml.kfb()
        ma.mh.KankyoSettei(441) = ma.ml.kfb()
        ma.mh.KankyoSettei(442) = ma.ml.kfb()
        ma.mh.KankyoSettei(443) = ma.ml.kfb()
        ma.mh.KankyoSettei(444) = ma.ml.kfb()
        ma.mh.KankyoSettei(445) = ma.ml.kfb()
        ma.mh.KankyoSettei(446) = ma.ml.kfb()
        ma.mh.KankyoSettei(447) = ma.ml.kfb()
        ma.mh.KankyoSettei(448) = ma.ml.kfb()
        ma.mh.KankyoSettei(449) = ma.ml.kfb()
        ma.mh.KankyoSettei(450) = ma.ml.kfb()
        ma.mh.KankyoSettei(451) = ma.ml.kfb()
        ma.mh.KankyoSettei(452) = ma.ml.kfb()
        ma.mh.KankyoSettei(453) = ma.ml.kfb()
        ma.mh.KankyoSettei(454) = ma.ml.kfb()
        ma.mh.KankyoSettei(455) = ma.ml.kfb()
        ma.mh.KankyoSettei(456) = ma.ml.kfb()
        ma.mh.KankyoSettei(457) = ma.ml.kfb()
        ma.mh.KankyoSettei(458) = ma.ml.kfb()
        ma.mh.KankyoSettei(459) = ma.ml.kfb()
        ' Slots 470 to 479 take one method per slot, with µѕ used twice, at 477 and 479; 480 to
        ' 487 are skipped.
        ma.mh.KankyoSettei(470) = ma.ml.µэ()
        ma.mh.KankyoSettei(471) = ma.ml.µю()
        ma.mh.KankyoSettei(472) = ma.ml.µя()
        ma.mh.KankyoSettei(473) = ma.ml.µё()
        ma.mh.KankyoSettei(474) = ma.ml.µђ()
        ma.mh.KankyoSettei(475) = ma.ml.µѓ()
        ma.mh.KankyoSettei(476) = ma.ml.µє()
        ma.mh.KankyoSettei(477) = ma.ml.µѕ()
        ma.mh.KankyoSettei(478) = ma.ml.µі()
        ma.mh.KankyoSettei(479) = ma.ml.µѕ()
        ' Slots 488 to 498 get kfb and the last slot, 499, gets Γ; 499 is the largest index this
        ' routine writes.
        ma.mh.KankyoSettei(488) = ma.ml.kfb()
        ma.mh.KankyoSettei(489) = ma.ml.kfb()
        ma.mh.KankyoSettei(490) = ma.ml.kfb()
        ma.mh.KankyoSettei(491) = ma.ml.kfb()
        ma.mh.KankyoSettei(492) = ma.ml.kfb()
        ma.mh.KankyoSettei(493) = ma.ml.kfb()
        ma.mh.KankyoSettei(494) = ma.ml.kfb()
        ma.mh.KankyoSettei(495) = ma.ml.kfb()
        ma.mh.KankyoSettei(496) = ma.ml.kfb()
        ma.mh.KankyoSettei(497) = ma.ml.kfb()
        ma.mh.KankyoSettei(498) = ma.ml.kfb()
        ma.mh.KankyoSettei(499) = ma.ml.Γ()

    End Sub


End Class
