''' <summary>
''' Builds Modbus requests, sends them over a serial port or TCP, checks replies, and converts
''' between 16-bit register pairs and single-precision floats. Each request builder records what it
''' expects back in the Rx fields, fills OutBuf, and then takes one of two paths. When TCP_On is
''' zero it appends a CRC16 (RTU) or LRC (ASCII) and calls SerialOut; otherwise it wraps the frame
''' with AdjustToTCP. ReadComPortModbus is then polled, first with stage 0 and then with later
''' stages, gathering reply bytes into InBuf across calls. When a reply's checksum matches, it calls
''' StoreReadings_Modbus, which checks the reply against the Rx fields. InitArrays must run before
''' any CRC is computed.
''' </summary>
Module MODBUS

    ''' <summary>
    ''' Inp and OUTP tell CRC16 which buffer to read: InBuf for a received frame, OutBuf for a
    ''' request being built.
    ''' </summary>
    Public Const Inp As Integer = 0
    Public Const OUTP As Integer = 1

    ''' <summary>
    ''' Lookup tables for CRC16 and Reg_CRC16, indexed by the running high byte Xor the next data
    ''' byte. They stay all zero until InitArrays fills them.
    ''' </summary>
    Dim CRCH(255) As Short
    Dim CRCL(255) As Short
    Private LRC As Short
    ''' <summary>
    ''' In ASCII receive, iCh holds the two hex characters of one byte and iChNum counts how many
    ''' are held. CharsChecked counts characters read since the last ':'.
    ''' </summary>
    Private iCh(2) As Short
    Private iChNum As Integer, CharsChecked As Object
    Public HoldRegs(10000) As Short, InputRegs(320) As Short
    ''' <summary>
    ''' The Rx fields record the request most recently built. StoreReadings_Modbus accepts a reply
    ''' only if its address and function match RxRTUAddr and RxModFunc, and it checks the reply's
    ''' byte count against RxNoOfRegs. RxStartReg keeps the 1-based register number as the caller
    ''' passed it.
    ''' </summary>
    Public RxReg As Integer, RxRTUAddr As Integer, RxModFunc As Integer, RxNoOfRegs As Integer, RxStartReg As UShort
    ''' <summary>
    ''' InBuf receives decoded reply bytes from index 0, which is the address byte. OutBuf holds the
    ''' request plus its checksum; the longest frame built here is 13 bytes.
    ''' </summary>
    Public InBuf(250) As Short, OutBuf(50) As Byte
    ''' <summary>
    ''' Result of the last CRC16 or Reg_CRC16 run. CRCHi is placed in the frame before CRCLo.
    ''' </summary>
    Public CRCHi As Byte, CRCLo As Byte
    ''' <summary>
    ''' Transaction number for TCP frames; AdjustToTCP raises it by one per frame and wraps it back
    ''' to 1 after 32000.
    ''' </summary>
    Public PollID As Short
    Public gSerialPortNo As Short
    ''' <summary>
    ''' ConvertToIEEE754 writes its result here. lwd32 holds the sign, the exponent and the top 7
    ''' mantissa bits; lwd10 holds the low 16 mantissa bits.
    ''' </summary>
    Public lngBaudRate As Integer, sParity As String, lwd32 As Integer, lwd10 As Integer
    ''' <summary>
    ''' ComPortMsg is 0 after a successful open and -1 after a failed one. This means the error box
    ''' appears once per run of failures.
    ''' </summary>
    Public ComPortMsg As Integer, gsMsg As String
    Public mRTU As Integer, mModFunc As Integer
    ''' <summary>
    ''' Status set by ReadComPortModbus: 1 when a reply passed its checksum during that call, 0
    ''' while still waiting, and -1 once gTimeOut seconds have passed since the stage 0 call.
    ''' </summary>
    Public ReadComPort_Modbus
    Dim RxPos, RxLength, RxFunction As Integer

    ''' <summary>
    ''' Sets the channel counts and device name in shared fields, then fills the CRC tables, so it
    ''' must run before any request is sent.
    ''' </summary>
    Sub InitDaq_Modbus()
        NUM_AIP = 16
        NUM_AOP = 2
        NUM_DIP = 8
        NUM_DOP = 8
        DAQNAME = "DAS100"
        InitArrays()
    End Sub

    ''' <summary>
    ''' Runs the same table-driven update as CRC16, but over the character codes of a string and
    ''' starting from the given seeds instead of 255 and 255. The result is left in CRCHi and CRCLo.
    ''' Both seeds must be 0 to 255 because they are stored in Byte fields, and DataLen must not
    ''' exceed Len(SNo), or Mid returns an empty string for Asc.
    ''' </summary>
    Sub Reg_CRC16(ByVal Seed1 As Integer, ByVal Seed2 As Integer, ByVal SNo As String, ByVal DataLen As Integer)
        Dim j As Integer, I As Integer
        Dim Index As Integer
        Dim CRCTemp As Integer
        CRCHi = Seed1
        CRCLo = Seed2
        For I = 0 To DataLen - 1
            CRCTemp = Asc(Mid(SNo, I + 1, 1))
            Index = CRCHi Xor CRCTemp
            ' Keeps the index inside the 256-entry tables.
            Index = Index And 255
            CRCTemp = CRCH(Index)
            CRCHi = CRCLo Xor CRCH(Index)
            CRCHi = CRCHi And 255
            j = CRCHi
            CRCLo = CRCL(Index)
            j = CRCLo
        Next
        j = CRCHi And 255
        j = CRCLo And 255
    End Sub

    ''' <summary>
    ''' Starts both bytes at 255 and updates them for each byte at indexes 0 to DataLen - 1 of the
    ''' chosen buffer. Example: a first byte of 1 gives Index 255 Xor 1 = 254, so CRCHi = 255 Xor
    ''' CRCH(254) = 255 Xor 129 = 126 and CRCLo = CRCL(254) = 128. With DataLen 0 the result stays
    ''' 255 and 255.
    ''' </summary>
    Sub CRC16(ByVal DataLen As Integer, ByVal Direction As Integer)
        Dim I As Integer
        Dim Index As Integer
        CRCHi = 255
        CRCLo = 255
        For I = 0 To DataLen - 1
            If Direction = Inp Then
                Index = CRCHi Xor InBuf(I)
            Else
                Index = CRCHi Xor OutBuf(I)
            End If
            Index = Index And 255
            CRCHi = CRCLo Xor CRCH(Index)
            CRCHi = CRCHi And 255
            CRCLo = CRCL(Index)
        Next
    End Sub
    ''' <summary>
    ''' Fills CRCH and CRCL. InitDaq_Modbus calls this, and CRC16 depends on it.
    ''' </summary>
    Public Sub InitArrays()

        CRCH(0) = 0 : CRCH(1) = 193 : CRCH(2) = 129 : CRCH(3) = 64 : CRCH(4) = 1 : CRCH(5) = 192 : CRCH(6) = 128 : CRCH(7) = 65
        CRCH(8) = 1 : CRCH(9) = 192 : CRCH(10) = 128 : CRCH(11) = 65 : CRCH(12) = 0 : CRCH(13) = 193 : CRCH(14) = 129 : CRCH(15) = 64
        CRCH(16) = 1 : CRCH(17) = 192 : CRCH(18) = 128 : CRCH(19) = 65 : CRCH(20) = 0 : CRCH(21) = 193 : CRCH(22) = 129 : CRCH(23) = 64
        CRCH(24) = 0 : CRCH(25) = 193 : CRCH(26) = 129 : CRCH(27) = 64 : CRCH(28) = 1 : CRCH(29) = 192 : CRCH(30) = 128 : CRCH(31) = 65
        CRCH(32) = 1 : CRCH(33) = 192 : CRCH(34) = 128 : CRCH(35) = 65 : CRCH(36) = 0 : CRCH(37) = 193 : CRCH(38) = 129 : CRCH(39) = 64
        CRCH(40) = 0 : CRCH(41) = 193 : CRCH(42) = 129 : CRCH(43) = 64 : CRCH(44) = 1 : CRCH(45) = 192 : CRCH(46) = 128 : CRCH(47) = 65
        CRCH(48) = 0 : CRCH(49) = 193 : CRCH(50) = 129 : CRCH(51) = 64 : CRCH(52) = 1 : CRCH(53) = 192 : CRCH(54) = 128 : CRCH(55) = 65
        CRCH(56) = 1 : CRCH(57) = 192 : CRCH(58) = 128 : CRCH(59) = 65 : CRCH(60) = 0 : CRCH(61) = 193 : CRCH(62) = 129 : CRCH(63) = 64
        CRCH(64) = 1 : CRCH(65) = 192 : CRCH(66) = 128 : CRCH(67) = 65 : CRCH(68) = 0 : CRCH(69) = 193 : CRCH(70) = 129 : CRCH(71) = 64
        CRCH(72) = 0 : CRCH(73) = 193 : CRCH(74) = 129 : CRCH(75) = 64 : CRCH(76) = 1 : CRCH(77) = 192 : CRCH(78) = 128 : CRCH(79) = 65
        CRCH(80) = 0 : CRCH(81) = 193 : CRCH(82) = 129 : CRCH(83) = 64 : CRCH(84) = 1 : CRCH(85) = 192 : CRCH(86) = 128 : CRCH(87) = 65
        CRCH(88) = 1 : CRCH(89) = 192 : CRCH(90) = 128 : CRCH(91) = 65 : CRCH(92) = 0 : CRCH(93) = 193 : CRCH(94) = 129 : CRCH(95) = 64
        CRCH(96) = 0 : CRCH(97) = 193 : CRCH(98) = 129 : CRCH(99) = 64 : CRCH(100) = 1 : CRCH(101) = 192 : CRCH(102) = 128 : CRCH(103) = 65
        CRCH(104) = 1 : CRCH(105) = 192 : CRCH(106) = 128 : CRCH(107) = 65 : CRCH(108) = 0 : CRCH(109) = 193 : CRCH(110) = 129 : CRCH(111) = 64
        CRCH(112) = 1 : CRCH(113) = 192 : CRCH(114) = 128 : CRCH(115) = 65 : CRCH(116) = 0 : CRCH(117) = 193 : CRCH(118) = 129 : CRCH(119) = 64
        CRCH(120) = 0 : CRCH(121) = 193 : CRCH(122) = 129 : CRCH(123) = 64 : CRCH(124) = 1 : CRCH(125) = 192 : CRCH(126) = 128 : CRCH(127) = 65
        CRCH(128) = 1 : CRCH(129) = 192 : CRCH(130) = 128 : CRCH(131) = 65 : CRCH(132) = 0 : CRCH(133) = 193 : CRCH(134) = 129 : CRCH(135) = 64
        CRCH(136) = 0 : CRCH(137) = 193 : CRCH(138) = 129 : CRCH(139) = 64 : CRCH(140) = 1 : CRCH(141) = 192 : CRCH(142) = 128 : CRCH(143) = 65
        CRCH(144) = 0 : CRCH(145) = 193 : CRCH(146) = 129 : CRCH(147) = 64 : CRCH(148) = 1 : CRCH(149) = 192 : CRCH(150) = 128 : CRCH(151) = 65
        CRCH(152) = 1 : CRCH(153) = 192 : CRCH(154) = 128 : CRCH(155) = 65 : CRCH(156) = 0 : CRCH(157) = 193 : CRCH(158) = 129 : CRCH(159) = 64
        CRCH(160) = 0 : CRCH(161) = 193 : CRCH(162) = 129 : CRCH(163) = 64 : CRCH(164) = 1 : CRCH(165) = 192 : CRCH(166) = 128 : CRCH(167) = 65
        CRCH(168) = 1 : CRCH(169) = 192 : CRCH(170) = 128 : CRCH(171) = 65 : CRCH(172) = 0 : CRCH(173) = 193 : CRCH(174) = 129 : CRCH(175) = 64
        CRCH(176) = 1 : CRCH(177) = 192 : CRCH(178) = 128 : CRCH(179) = 65 : CRCH(180) = 0 : CRCH(181) = 193 : CRCH(182) = 129 : CRCH(183) = 64
        CRCH(184) = 0 : CRCH(185) = 193 : CRCH(186) = 129 : CRCH(187) = 64 : CRCH(188) = 1 : CRCH(189) = 192 : CRCH(190) = 128 : CRCH(191) = 65
        CRCH(192) = 0 : CRCH(193) = 193 : CRCH(194) = 129 : CRCH(195) = 64 : CRCH(196) = 1 : CRCH(197) = 192 : CRCH(198) = 128 : CRCH(199) = 65
        CRCH(200) = 1 : CRCH(201) = 192 : CRCH(202) = 128 : CRCH(203) = 65 : CRCH(204) = 0 : CRCH(205) = 193 : CRCH(206) = 129 : CRCH(207) = 64
        CRCH(208) = 1 : CRCH(209) = 192 : CRCH(210) = 128 : CRCH(211) = 65 : CRCH(212) = 0 : CRCH(213) = 193 : CRCH(214) = 129 : CRCH(215) = 64
        CRCH(216) = 0 : CRCH(217) = 193 : CRCH(218) = 129 : CRCH(219) = 64 : CRCH(220) = 1 : CRCH(221) = 192 : CRCH(222) = 128 : CRCH(223) = 65
        CRCH(224) = 1 : CRCH(225) = 192 : CRCH(226) = 128 : CRCH(227) = 65 : CRCH(228) = 0 : CRCH(229) = 193 : CRCH(230) = 129 : CRCH(231) = 64
        CRCH(232) = 0 : CRCH(233) = 193 : CRCH(234) = 129 : CRCH(235) = 64 : CRCH(236) = 1 : CRCH(237) = 192 : CRCH(238) = 128 : CRCH(239) = 65
        CRCH(240) = 0 : CRCH(241) = 193 : CRCH(242) = 129 : CRCH(243) = 64 : CRCH(244) = 1 : CRCH(245) = 192 : CRCH(246) = 128 : CRCH(247) = 65
        CRCH(248) = 1 : CRCH(249) = 192 : CRCH(250) = 128 : CRCH(251) = 65 : CRCH(252) = 0 : CRCH(253) = 193 : CRCH(254) = 129 : CRCH(255) = 64

        CRCL(0) = 0 : CRCL(1) = 192 : CRCL(2) = 193 : CRCL(3) = 1 : CRCL(4) = 195 : CRCL(5) = 3 : CRCL(6) = 2 : CRCL(7) = 194
        CRCL(8) = 198 : CRCL(9) = 6 : CRCL(10) = 7 : CRCL(11) = 199 : CRCL(12) = 5 : CRCL(13) = 197 : CRCL(14) = 196 : CRCL(15) = 4
        CRCL(16) = 204 : CRCL(17) = 12 : CRCL(18) = 13 : CRCL(19) = 205 : CRCL(20) = 15 : CRCL(21) = 207 : CRCL(22) = 206 : CRCL(23) = 14
        CRCL(24) = 10 : CRCL(25) = 202 : CRCL(26) = 203 : CRCL(27) = 11 : CRCL(28) = 201 : CRCL(29) = 9 : CRCL(30) = 8 : CRCL(31) = 200
        CRCL(32) = 216 : CRCL(33) = 24 : CRCL(34) = 25 : CRCL(35) = 217 : CRCL(36) = 27 : CRCL(37) = 219 : CRCL(38) = 218 : CRCL(39) = 26
        CRCL(40) = 30 : CRCL(41) = 222 : CRCL(42) = 223 : CRCL(43) = 31 : CRCL(44) = 221 : CRCL(45) = 29 : CRCL(46) = 28 : CRCL(47) = 220
        CRCL(48) = 20 : CRCL(49) = 212 : CRCL(50) = 213 : CRCL(51) = 21 : CRCL(52) = 215 : CRCL(53) = 23 : CRCL(54) = 22 : CRCL(55) = 214
        CRCL(56) = 210 : CRCL(57) = 18 : CRCL(58) = 19 : CRCL(59) = 211 : CRCL(60) = 17 : CRCL(61) = 209 : CRCL(62) = 208 : CRCL(63) = 16
        CRCL(64) = 240 : CRCL(65) = 48 : CRCL(66) = 49 : CRCL(67) = 241 : CRCL(68) = 51 : CRCL(69) = 243 : CRCL(70) = 242 : CRCL(71) = 50
        CRCL(72) = 54 : CRCL(73) = 246 : CRCL(74) = 247 : CRCL(75) = 55 : CRCL(76) = 245 : CRCL(77) = 53 : CRCL(78) = 52 : CRCL(79) = 244
        CRCL(80) = 60 : CRCL(81) = 252 : CRCL(82) = 253 : CRCL(83) = 61 : CRCL(84) = 255 : CRCL(85) = 63 : CRCL(86) = 62 : CRCL(87) = 254
        CRCL(88) = 250 : CRCL(89) = 58 : CRCL(90) = 59 : CRCL(91) = 251 : CRCL(92) = 57 : CRCL(93) = 249 : CRCL(94) = 248 : CRCL(95) = 56
        CRCL(96) = 40 : CRCL(97) = 232 : CRCL(98) = 233 : CRCL(99) = 41 : CRCL(100) = 235 : CRCL(101) = 43 : CRCL(102) = 42 : CRCL(103) = 234
        CRCL(104) = 238 : CRCL(105) = 46 : CRCL(106) = 47 : CRCL(107) = 239 : CRCL(108) = 45 : CRCL(109) = 237 : CRCL(110) = 236 : CRCL(111) = 44
        CRCL(112) = 228 : CRCL(113) = 36 : CRCL(114) = 37 : CRCL(115) = 229 : CRCL(116) = 39 : CRCL(117) = 231 : CRCL(118) = 230 : CRCL(119) = 38
        CRCL(120) = 34 : CRCL(121) = 226 : CRCL(122) = 227 : CRCL(123) = 35 : CRCL(124) = 225 : CRCL(125) = 33 : CRCL(126) = 32 : CRCL(127) = 224
        CRCL(128) = 160 : CRCL(129) = 96 : CRCL(130) = 97 : CRCL(131) = 161 : CRCL(132) = 99 : CRCL(133) = 163 : CRCL(134) = 162 : CRCL(135) = 98
        CRCL(136) = 102 : CRCL(137) = 166 : CRCL(138) = 167 : CRCL(139) = 103 : CRCL(140) = 165 : CRCL(141) = 101 : CRCL(142) = 100 : CRCL(143) = 164
        CRCL(144) = 108 : CRCL(145) = 172 : CRCL(146) = 173 : CRCL(147) = 109 : CRCL(148) = 175 : CRCL(149) = 111 : CRCL(150) = 110 : CRCL(151) = 174
        CRCL(152) = 170 : CRCL(153) = 106 : CRCL(154) = 107 : CRCL(155) = 171 : CRCL(156) = 105 : CRCL(157) = 169 : CRCL(158) = 168 : CRCL(159) = 104
        CRCL(160) = 120 : CRCL(161) = 184 : CRCL(162) = 185 : CRCL(163) = 121 : CRCL(164) = 187 : CRCL(165) = 123 : CRCL(166) = 122 : CRCL(167) = 186
        CRCL(168) = 190 : CRCL(169) = 126 : CRCL(170) = 127 : CRCL(171) = 191 : CRCL(172) = 125 : CRCL(173) = 189 : CRCL(174) = 188 : CRCL(175) = 124
        CRCL(176) = 180 : CRCL(177) = 116 : CRCL(178) = 117 : CRCL(179) = 181 : CRCL(180) = 119 : CRCL(181) = 183 : CRCL(182) = 182 : CRCL(183) = 118
        CRCL(184) = 114 : CRCL(185) = 178 : CRCL(186) = 179 : CRCL(187) = 115 : CRCL(188) = 177 : CRCL(189) = 113 : CRCL(190) = 112 : CRCL(191) = 176
        CRCL(192) = 80 : CRCL(193) = 144 : CRCL(194) = 145 : CRCL(195) = 81 : CRCL(196) = 147 : CRCL(197) = 83 : CRCL(198) = 82 : CRCL(199) = 146
        CRCL(200) = 150 : CRCL(201) = 86 : CRCL(202) = 87 : CRCL(203) = 151 : CRCL(204) = 85 : CRCL(205) = 149 : CRCL(206) = 148 : CRCL(207) = 84
        CRCL(208) = 156 : CRCL(209) = 92 : CRCL(210) = 93 : CRCL(211) = 157 : CRCL(212) = 95 : CRCL(213) = 159 : CRCL(214) = 158 : CRCL(215) = 94
        CRCL(216) = 90 : CRCL(217) = 154 : CRCL(218) = 155 : CRCL(219) = 91 : CRCL(220) = 153 : CRCL(221) = 89 : CRCL(222) = 88 : CRCL(223) = 152
        CRCL(224) = 136 : CRCL(225) = 72 : CRCL(226) = 73 : CRCL(227) = 137 : CRCL(228) = 75 : CRCL(229) = 139 : CRCL(230) = 138 : CRCL(231) = 74
        CRCL(232) = 78 : CRCL(233) = 142 : CRCL(234) = 143 : CRCL(235) = 79 : CRCL(236) = 141 : CRCL(237) = 77 : CRCL(238) = 76 : CRCL(239) = 140
        CRCL(240) = 68 : CRCL(241) = 132 : CRCL(242) = 133 : CRCL(243) = 69 : CRCL(244) = 135 : CRCL(245) = 71 : CRCL(246) = 70 : CRCL(247) = 134
        CRCL(248) = 130 : CRCL(249) = 66 : CRCL(250) = 67 : CRCL(251) = 131 : CRCL(252) = 65 : CRCL(253) = 129 : CRCL(254) = 128 : CRCL(255) = 64

    End Sub
    ''' <summary>
    ''' Builds a function 5 request for one coil. Any nonzero State is sent as &amp;HFF in byte 4
    ''' with byte 5 zero. The wire address is StartReg - 1, split high byte first; for example,
    ''' StartReg 300 becomes 299, which gives OutBuf(2) = 1 and OutBuf(3) = 43.
    ''' </summary>
    Public Sub WriteDOP_Modbus(ByVal RTUAddr As Integer, ByVal StartReg As Integer, ByVal State As Integer)
        If State <> 0 Then
            State = &HFF
        End If
        RxStartReg = StartReg
        RxModFunc = 5
        RxRTUAddr = RTUAddr
        RxNoOfRegs = 1
        RxReg = State

        StartReg = StartReg - 1
        OutBuf(0) = RTUAddr
        OutBuf(1) = RxModFunc
        OutBuf(2) = StartReg \ 256
        OutBuf(3) = StartReg Mod 256
        OutBuf(4) = State
        OutBuf(5) = 0
        ' The request is six bytes before the checksum. RTU puts CRCHi and CRCLo at 6 and 7 and
        ' passes 7, the last index, to SerialOut; ASCII puts the LRC at 6. TCP sends the six bytes
        ' with no checksum.
        If TCP_On = 0 Then
            If gModbusType = RTUs Then
                CRC16(6, OUTP)
                OutBuf(6) = CRCHi
                OutBuf(7) = CRCLo
                SerialOut(7)
            Else
                LRC = CalcTxLRC(6)
                OutBuf(6) = LRC
                SerialOut(6)
            End If
        Else
            AdjustToTCP(6)
        End If
    End Sub
    ''' <summary>
    ''' iNumCh is the index of the last byte, so iNumCh + 1 bytes go out. RTU writes raw bytes and
    ''' shows them in decimal in TxtTx. ASCII turns each byte into two uppercase hex characters,
    ''' high nibble first, framed by ':' and CR LF. On Error Resume Next lets a failed write pass
    ''' without notice.
    ''' </summary>
    Public Sub SerialOut(ByVal iNumCh As Integer)
        Dim Q As Integer, iTemp As Byte, s As String, s1 As String
        On Error Resume Next
        If gModbusType = RTUs Then
            s1 = ""
            For Q = 0 To iNumCh
                s1 = s1 & Str(OutBuf(Q)) & " "
            Next Q
            mainFrm.TxtTx.Text = s1
            mainFrm.TxtRx.Text = ""
            gsMsg = ""
            mainFrm.CommPort.Write(OutBuf, 0, iNumCh + 1)
        Else
            s = ":" 'Add Starting ':' for ASCII Mode
            For Q = 0 To iNumCh
                ' Adding &H30 gives '0' to '9' for nibbles 0 to 9; larger results skip 7 codes to
                ' reach 'A' to 'F'. Example: byte 26 gives high nibble 1, which becomes '1', and
                ' low nibble 10, which becomes &H3A + 7 = 'A'.
                iTemp = OutBuf(Q) \ 16
                iTemp = iTemp + &H30
                If (iTemp > &H39) Then
                    iTemp = iTemp + 7
                End If
                s = s + Chr(iTemp)
                iTemp = OutBuf(Q) And &HF
                iTemp = iTemp + &H30
                If (iTemp > &H39) Then
                    iTemp = iTemp + 7
                End If
                ' The low-nibble character is appended only while the port is open.
                If (mainFrm.CommPort.IsOpen = True) Then
                    s = s + Chr(iTemp)
                End If
            Next Q
            'Add End of Message string '/n/r'
            s = s + vbCrLf
            mainFrm.CommPort.Write(s)
        End If
    End Sub

    ''' <summary>
    ''' Adds OutBuf(0) to OutBuf(iNumChs - 1) modulo 256 and returns the two's complement, so the
    ''' sum plus the LRC is 0 modulo 256. Example: bytes 1, 3, 0, 0, 0, 10 sum to 14, so the LRC is
    ''' 242. A sum of 0 gives 256, which is folded to 0.
    ''' </summary>
    Public Function CalcTxLRC(ByVal iNumChs As Short) As Short
        Dim i As Integer, Q As Integer
        Q = 0
        For i = 0 To iNumChs - 1
            Q = Q + OutBuf(i)
            Q = Q And &HFF
        Next i
        Q = 256 - Q
        If Q = 256 Then
            Q = 0
        End If
        CalcTxLRC = Q
    End Function
    ''' <summary>
    ''' Same calculation as CalcTxLRC, but over InBuf, for checking ASCII replies.
    ''' </summary>
    Public Function CalcRxLRC(ByVal iNumChs As Short) As Short
        Dim i As Integer, Q As Integer
        Q = 0
        For i = 0 To iNumChs - 1
            Q = Q + InBuf(i)
            Q = Q And &HFF
        Next i
        Q = 256 - Q
        If Q = 256 Then
            Q = 0
        End If
        CalcRxLRC = Q
    End Function
    ''' <summary>
    ''' Builds a function 6 request that writes one register.
    ''' </summary>
    Public Sub WriteAOP_Modbus(ByVal RTUAddr As Integer, ByVal StartReg As Integer, ByVal lReg As Single)
        RxStartReg = StartReg
        RxModFunc = 6
        RxRTUAddr = RTUAddr
        RxNoOfRegs = 1

        StartReg = StartReg - 1
        OutBuf(0) = RTUAddr
        OutBuf(1) = RxModFunc
        OutBuf(2) = StartReg \ 256
        OutBuf(3) = StartReg Mod 256
        ' The And converts the value to a whole number and keeps its low 16 bits. Example: 1000
        ' gives bytes 3 and 232, and -1 gives 255 and 255.
        lReg = lReg And &HFFFF
        OutBuf(4) = lReg \ 256
        OutBuf(5) = lReg Mod 256
        If TCP_On = 0 Then
            If gModbusType = RTUs Then
                CRC16(6, OUTP)
                OutBuf(6) = CRCHi
                OutBuf(7) = CRCLo
                SerialOut(7)
            Else
                LRC = CalcTxLRC(6)
                OutBuf(6) = LRC
                SerialOut(6)
            End If
        Else
            AdjustToTCP(6)
        End If
    End Sub
    ''' <summary>
    ''' Builds a function 1 request to read coils. NoOfRegs is a Byte, so the count's high byte is
    ''' always 0. StartReg must be at least 1, because StartReg - 1 is stored back into a UShort.
    ''' </summary>
    Public Sub ReadDOPs_Modbus(ByVal RTUAddr As Byte, ByVal StartReg As UShort, ByVal NoOfRegs As Byte)
        RxStartReg = StartReg
        RxModFunc = 1
        RxRTUAddr = RTUAddr
        RxNoOfRegs = NoOfRegs

        StartReg = StartReg - 1
        OutBuf(0) = RTUAddr
        OutBuf(1) = RxModFunc
        OutBuf(2) = StartReg \ 256
        OutBuf(3) = StartReg Mod 256
        OutBuf(4) = NoOfRegs \ 256
        OutBuf(5) = NoOfRegs Mod 256
        If TCP_On = 0 Then
            If gModbusType = RTUs Then
                CRC16(6, OUTP)
                OutBuf(6) = CRCHi
                OutBuf(7) = CRCLo
                SerialOut(7)
            Else
                LRC = CalcTxLRC(6)
                OutBuf(6) = LRC
                SerialOut(6)
            End If
        Else
            AdjustToTCP(6)
        End If
    End Sub
    ''' <summary>
    ''' Builds a function 3 request, laid out like ReadDOPs_Modbus, to read holding registers
    ''' starting at StartReg - 1.
    ''' </summary>
    Public Sub ReadAOPs_Modbus(ByVal RTUAddr As Byte, ByVal StartReg As UShort, ByVal NoOfRegs As Byte)

        RxStartReg = StartReg
        RxModFunc = 3
        RxRTUAddr = RTUAddr
        RxNoOfRegs = NoOfRegs

        StartReg = StartReg - 1
        OutBuf(0) = RTUAddr
        OutBuf(1) = RxModFunc
        OutBuf(2) = StartReg \ 256
        OutBuf(3) = StartReg Mod 256
        OutBuf(4) = NoOfRegs \ 256
        OutBuf(5) = NoOfRegs Mod 256
        If TCP_On = 0 Then
            If gModbusType = RTUs Then
                CRC16(6, OUTP)
                OutBuf(6) = CRCHi
                OutBuf(7) = CRCLo
                SerialOut(7)
            Else
                LRC = CalcTxLRC(6)
                OutBuf(6) = LRC
                SerialOut(6)
            End If
        Else
            AdjustToTCP(6)
        End If
    End Sub
    ''' <summary>
    ''' Builds a function 4 request, laid out like ReadDOPs_Modbus, to read input registers.
    ''' </summary>
    Public Sub ReadAIPs_Modbus(ByVal RTUAddr As Byte, ByVal StartReg As UShort, ByVal NoOfRegs As Byte)
        RxStartReg = StartReg
        RxModFunc = 4
        RxRTUAddr = RTUAddr
        RxNoOfRegs = NoOfRegs

        StartReg = StartReg - 1
        OutBuf(0) = RTUAddr
        OutBuf(1) = RxModFunc
        OutBuf(2) = StartReg \ 256
        OutBuf(3) = StartReg Mod 256
        OutBuf(4) = NoOfRegs \ 256
        OutBuf(5) = NoOfRegs Mod 256
        If TCP_On = 0 Then
            If gModbusType = RTUs Then
                CRC16(6, OUTP)
                OutBuf(6) = CRCHi
                OutBuf(7) = CRCLo
                SerialOut(7)
            Else
                LRC = CalcTxLRC(6)
                OutBuf(6) = LRC
                SerialOut(6)
            End If
        Else
            AdjustToTCP(6)
        End If
    End Sub
    ''' <summary>
    ''' Builds a function 2 request, laid out like ReadDOPs_Modbus, to read discrete inputs.
    ''' </summary>
    Public Sub ReadDIPs_Modbus(ByVal RTUAddr As Byte, ByVal StartReg As UShort, ByVal NoOfRegs As Byte)

        RxStartReg = StartReg
        RxModFunc = 2
        RxRTUAddr = RTUAddr
        RxNoOfRegs = NoOfRegs

        StartReg = StartReg - 1
        OutBuf(0) = RTUAddr
        OutBuf(1) = RxModFunc
        OutBuf(2) = StartReg \ 256
        OutBuf(3) = StartReg Mod 256
        OutBuf(4) = NoOfRegs \ 256
        OutBuf(5) = NoOfRegs Mod 256
        If TCP_On = 0 Then
            If gModbusType = RTUs Then
                CRC16(6, OUTP)
                OutBuf(6) = CRCHi
                OutBuf(7) = CRCLo
                SerialOut(7)
            Else
                LRC = CalcTxLRC(6)
                OutBuf(6) = LRC
                SerialOut(6)
            End If
        Else
            AdjustToTCP(6)
        End If
    End Sub
    ''' <summary>
    ''' Builds a function &amp;H10 request that writes two consecutive registers: the count 2 goes
    ''' in bytes 4 and 5, the data byte count 4 goes in byte 6, and l1 then l2 follow high byte
    ''' first at 7 to 10. l1 and l2 must be 0 to 65535, because each half is stored into a Byte.
    ''' </summary>
    Public Sub Write2AOPs_Modbus(ByVal RTUAddr As Integer, ByVal StartReg As UShort, ByVal l1 As Long, ByVal l2 As Long)

        Dim Val As Integer, i As Integer
        Dim c As Integer

        RxStartReg = StartReg
        RxModFunc = &H10
        RxRTUAddr = RTUAddr
        RxNoOfRegs = 2

        Val = 2
        StartReg = StartReg - 1
        OutBuf(0) = RTUAddr
        OutBuf(1) = RxModFunc
        OutBuf(2) = StartReg \ 256
        OutBuf(3) = StartReg Mod 256
        OutBuf(4) = Val \ 256
        OutBuf(5) = Val Mod 256
        i = Val Mod 256
        OutBuf(6) = i * 2
        c = 7
        OutBuf(c) = l1 \ 256
        OutBuf(c + 1) = l1 Mod 256

        OutBuf(c + 2) = l2 \ 256
        OutBuf(c + 3) = l2 Mod 256

        ' c becomes 11, the frame length without the checksum. RTU then adds its two CRC bytes at
        ' 11 and 12.
        c = c + 4
        If TCP_On = 0 Then
            If gModbusType = RTUs Then
                CRC16(c, OUTP)
                OutBuf(c) = CRCHi
                OutBuf(c + 1) = CRCLo
                SerialOut(c + 1)
            Else
                LRC = CalcTxLRC(c)
                OutBuf(c) = LRC
                SerialOut(c)
            End If
        Else
            AdjustToTCP(c)
        End If
    End Sub
    ''' <summary>
    ''' Puts a six-byte header before OutBuf: the transaction number PollID, a zero protocol number
    ''' and the length Num, each high byte first. It then sends header and body as one string with
    ''' one Chr per byte. Example: Num 6 gives length bytes 0 and 6 and a 12-byte message.
    ''' </summary>
    Public Sub AdjustToTCP(ByVal Num As Integer)
        Dim BufArray(50) As Byte
        Dim s1 As String, s2 As String, i As Integer
        PollID = PollID + 1
        If PollID > 32000 Then
            PollID = 1
        End If
        BufArray(0) = PollID \ 256 'Use Current ID
        BufArray(1) = PollID Mod 256
        BufArray(2) = 0 'No Protocol ID for Modbus
        BufArray(3) = 0 'No Protocol ID for Modbus

        BufArray(4) = Num \ 256
        BufArray(5) = Num Mod 256
        For i = 0 To (Num - 1)
            BufArray(i + 6) = OutBuf(i)
        Next i

        For i = 0 To (Num + 5) 'Number of Channels + 6 (1 Byte RTU + 1 Byte Function + 2 Bytes Register + 2 Bytes Readings
            ' Hex writes no leading zero, so the byte 5 shows as [5].
            s1 = s1 & "[" & Hex(BufArray(i)) & "]"
            s2 = s2 & Chr(BufArray(i))
        Next i
        SendModbusTCP(s2)
        mainFrm.TxtTx.Text = s1
        mainFrm.TxtRx.Text = ""
        gsMsg = ""
    End Sub
    ''' <summary>
    ''' Meant to be polled. Each call reads the bytes waiting, carries a partly received frame over
    ''' to the next call, and reports its outcome through ReadComPort_Modbus. The stage 0 call
    ''' starts the timeout clock and resets the receive state.
    ''' </summary>
    Public Function ReadComPortModbus(ByVal iRTU As Integer, ByVal Stage As Integer)
        Dim j As Integer
        Dim n As Integer, ifEnd As Integer, Iter As Integer
        Dim ch As String
        ' Kept between calls, so a later stage measures from the stage 0 call.
        Static sTime As New Stopwatch
        Dim TimeTaken As TimeSpan
        Dim Loopcount As Integer

        Loopcount = 1
        ifEnd = 0
        ' State is kept between calls in the module fields RxPos (next byte index), RxFunction
        ' (function code) and RxLength (expected frame length). Stage 0 resets that state and discards whatever input is
        ' already waiting. In ASCII mode RxPos = -1 means a ':' has not been seen yet.
        If Stage = 0 Then 'Initialisation
            sTime.Restart()
            If gModbusType = RTUs Then
                RxPos = 0
            Else
                RxPos = -1
            End If
            RxFunction = 0
            ' Drains stale input so that only bytes arriving after the request can be matched.
            Do
                ch = mainFrm.CommPort.ReadExisting()
                Loopcount = Len(ch)
            Loop While (Loopcount > 0)
        End If
        TimeTaken = sTime.Elapsed 'Takes the time elapsed
        ' The timeout runs from the last stage 0 call. Once it passes, every call reports -1
        ' without reading anything.
        If TimeTaken.TotalSeconds > gTimeOut Then
            ReadComPort_Modbus = -1
            Exit Function
        End If

        If gModbusType = RTUs Then 'Modbus RTU
            Iter = 0
            Do
                Loopcount = 0
                ' Loopcount is the number of bytes waiting before this read, so the loop goes on
                ' until a pass finds the buffer empty.
                If mainFrm.CommPort.BytesToRead <> 0 Then
                    ' One byte a pass, while bytes are waiting.
                    Loopcount = mainFrm.CommPort.BytesToRead
                    j = mainFrm.CommPort.ReadByte()
                    Iter = -1
                    ' Only a byte equal to iRTU can start a frame. Any other byte leaves Iter at
                    ' 0, so RxPos stays 0 and the byte is dropped.
                    If RxPos = 0 Then
                        RxFunction = 0

                        If j = iRTU Then
                            InBuf(RxPos) = j
                        Else
                            Iter = 0
                        End If
                    End If
                    ' Only function codes 1 to 6, 15 and 16 are accepted. Any other code sends the
                    ' parser back to waiting for the address.
                    If RxPos = 1 Then
                        Select Case j
                            Case 1 To 6, 15, 16
                                InBuf(RxPos) = j
                                RxFunction = j
                            Case Else
                                RxPos = 0
                                Iter = 0

                        End Select
                    End If
                    ' For read functions this byte is the data byte count, so the frame is the
                    ' address, function, count, data and two CRC bytes, which is count + 5.
                    ' Example: reading 2 registers gives a count of 4 and RxLength 9. Replies to
                    ' functions 5, 6, 15 and 16 are a fixed 8 bytes.
                    If RxPos = 2 Then
                        Select Case RxFunction
                            Case 1, 2
                                InBuf(RxPos) = j
                                RxLength = j + 5
                            Case 3, 4
                                InBuf(RxPos) = j
                                RxLength = j + 5
                            Case 5, 6, 15, 16
                                InBuf(RxPos) = j
                                RxLength = 8
                            Case Else
                                RxPos = 0
                                Iter = 0
                        End Select
                    End If
                    If RxPos > 2 Then
                        InBuf(RxPos) = j
                    End If
                    ' The CRC covers every byte except the last two, which hold the received CRC.
                    ' The parser starts over whether or not they match.
                    If RxPos = RxLength - 1 Then 'Checksum
                        CRC16(RxLength - 2, Inp)
                        If (CRCHi = InBuf(RxPos - 1)) And (CRCLo = InBuf(RxPos)) Then
                            StoreReadings_Modbus()
                            ifEnd = 1
                        End If
                        RxPos = 0
                        Iter = 0
                    End If
                    ' RxPos advances only when this byte was accepted as part of the frame.
                    If Iter = -1 Then
                        RxPos = RxPos + 1
                    End If
                End If
                ' Lets the form process its events while bytes are read.
                Application.DoEvents()
            Loop While (Loopcount > 0)
            ReadComPort_Modbus = ifEnd
        End If
        ' ASCII mode waits for ':', then decodes each pair of hex characters into one byte and
        ' runs it through the same address, function and length checks as RTU.
        If gModbusType <> RTUs Then 'Modbus ASCII
            Iter = 0
            Do
                Loopcount = 0
                If (RxPos = -1) And mainFrm.CommPort.BytesToRead <> 0 Then
                    Loopcount = mainFrm.CommPort.BytesToRead
                    j = mainFrm.CommPort.ReadByte()
                    If (j = &H3A) Then
                        RxPos = 0  'check for ':'
                        iChNum = 0 'Initialize ASCII Characters Checked
                        CharsChecked = 0 'Initialize Counter of Check
                    End If
                End If
                If (RxPos >= 0) And mainFrm.CommPort.BytesToRead <> 0 Then
                    ' Loopcount is refreshed here only after 23 characters since ':'. Until then,
                    ' a pass that did not see ':' leaves it at 0 and the loop stops after one
                    ' character, and later calls continue. The loop also stops when fewer than two
                    ' bytes were waiting.
                    If (CharsChecked >= 23) Then
                        Loopcount = mainFrm.CommPort.BytesToRead
                    End If
                    CharsChecked = CharsChecked + 1
                    iCh(iChNum) = mainFrm.CommPort.ReadByte()
                    iChNum = iChNum + 1
                    If (iChNum = 2) Then 'Dont come here for ':' or CrLf, only Characters after ':' are stored to iCh(0), iCh(1)
                        On Error Resume Next
                        iCh(0) = iCh(0) & &H7F 'iCh(0) Should be 0-9 or A-F and converted to 0-15
                        ' Subtracting &H30, then 7 more for letters, turns '0' to '9' into 0 to 9
                        ' and 'A' (&H41) into 17 - 7 = 10.
                        iCh(0) = iCh(0) - &H30
                        If (iCh(0) > &H9) Then 'Test for A-F
                            iCh(0) = iCh(0) - 7
                        End If
                        iCh(1) = iCh(1) & &H7F
                        iCh(1) = iCh(1) - &H30
                        If (iCh(1) > &H9) Then 'Test for A-F
                            iCh(1) = iCh(1) - 7
                        End If
                        ' Example: the pair "1A" gives 1 * 16 + 10 = 26.
                        j = 16 * iCh(0) + iCh(1) 'If both are 0-F, then iCh(0)*16+iCh(1) Will Be 0-Ff
                        Iter = -1
                        If RxPos = 0 Then
                            RxFunction = 0
                            If j = iRTU Then
                                InBuf(RxPos) = j
                            Else
                                Iter = 0
                            End If
                        End If
                        If RxPos = 1 Then
                            Select Case j
                                Case 1 To 6, 15, 16
                                    InBuf(RxPos) = j
                                    RxFunction = j
                                Case Else
                                    RxPos = 0
                                    Iter = 0
                            End Select
                        End If
                        If RxPos = 2 Then
                            Select Case RxFunction
                                Case 1, 2
                                    InBuf(RxPos) = j
                                    ' Plus 4 rather than 5, because ASCII ends with one LRC byte
                                    ' instead of two CRC bytes. The fixed replies are therefore 7
                                    ' bytes.
                                    RxLength = j + 4
                                Case 3, 4
                                    InBuf(RxPos) = j
                                    RxLength = j + 4
                                Case 5, 6, 15, 16
                                    InBuf(RxPos) = j
                                    RxLength = 7
                                Case Else
                                    RxPos = 0
                                    Iter = 0
                            End Select
                        End If
                        If RxPos > 2 Then
                            InBuf(RxPos) = j
                        End If
                        If RxPos = RxLength - 1 Then 'Checksum
                            ' The LRC covers every decoded byte before it, indexes 0 to RxLength - 2,
                            ' and is compared with the byte at RxLength - 1.
                            n = CalcRxLRC(RxLength - 1)
                            If n = InBuf(RxPos) Then
                                StoreReadings_Modbus()
                                ifEnd = 1
                            End If
                            RxPos = 0
                            Iter = 0
                        End If
                        ' A rejected pair or a finished frame waits for the next ':', so line ends
                        ' and the next marker are not decoded as data.
                        If Iter = -1 Then
                            RxPos = RxPos + 1
                        Else
                            RxPos = -1
                        End If
                        ' Clears the pair so that the next two characters form the next byte.
                        iChNum = 0
                    End If
                End If
                Application.DoEvents()
            Loop While (Loopcount > 1)
            ReadComPort_Modbus = ifEnd
        End If
    End Function
    ''' <summary>
    ''' Ignores any reply whose address or function differs from the last request built. For
    ''' register reads it checks that the byte count / 2 equals RxNoOfRegs, then joins each high and
    ''' low byte into ReadRegs from index 1. Replies to other functions store nothing.
    ''' </summary>
    Sub StoreReadings_Modbus()

        Dim i As Integer, j As Integer, m As Integer, q As Integer
        Dim n As Integer, n1 As Integer

        j = InBuf(0)
        q = InBuf(1)
        If j <> RxRTUAddr Or q <> RxModFunc Then
            Exit Sub
        End If
        If q = 1 Or q = 2 Then
            n = InBuf(2) 'Number of Bytes in Buffer
            ' The byte count must be RxNoOfRegs / 8 rounded up; for example, 10 coils need (10 +
            ' 7) \ 8 = 2 bytes. The packed bytes are copied as they are into ReadRegs from index
            ' 1.
            m = (RxNoOfRegs + 7) \ 8
            If (n <> m) Then
                Exit Sub
            End If
            For i = 1 To n
                ReadRegs(i) = InBuf(2 + i)
            Next i
        End If
        If q = 3 Or q = 4 Then
            ' Integer division, so an odd byte count such as 5 gives 2.
            n = InBuf(2) \ 2
            If (n <> RxNoOfRegs) Then
                Exit Sub
            End If
            m = 3 : n1 = 1
            For i = 1 To RxNoOfRegs
                ReadRegs(n1) = InBuf(m)
                ' Example: bytes 1 and 44 give 1 * 256 + 44 = 300.
                ReadRegs(n1) = ReadRegs(n1) * 256 + InBuf(m + 1)
                n1 = n1 + 1 : m = m + 2
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Reads and discards input until ReadExisting returns an empty string.
    ''' </summary>
    Public Sub ClearComPort()
        Dim ch As String
        Do
            ch = mainFrm.CommPort.ReadExisting()
        Loop Until ch = ""
    End Sub
    ''' <summary>
    ''' Configures and opens the port named "COM" plus PortNo. Parity is Even or Odd only for the
    ''' exact strings "EVEN" and "ODD" and None otherwise. Data bits other than 7 or 8 become 8, and
    ''' stop bits other than 1 or 2 become 1. An already open port is closed first, because settings
    ''' are changed before Open.
    ''' </summary>
    Public Sub OpenComPort(ByVal PortNo As Integer, ByVal BR As Long, ByVal DB As Integer, ByVal sParity As String, ByVal SB As Integer)
        Dim Prty As System.IO.Ports.Parity
        On Error GoTo serr
        If sParity = "EVEN" Then
            Prty = IO.Ports.Parity.Even
        Else
            If sParity = "ODD" Then
                Prty = IO.Ports.Parity.Odd
            Else
                Prty = IO.Ports.Parity.None
            End If
        End If
        If (mainFrm.CommPort.IsOpen = True) Then
            mainFrm.CommPort.Close()
        End If
        mainFrm.CommPort.PortName = "COM" & PortNo.ToString
        If (DB <> &H7) And (DB <> &H8) Then
            DB = &H8
        End If
        If (SB <> &H1) And (SB <> &H2) Then
            SB = &H1
        End If
        mainFrm.CommPort.BaudRate = BR
        mainFrm.CommPort.Parity = Prty
        mainFrm.CommPort.DataBits = DB
        mainFrm.CommPort.StopBits = SB
        mainFrm.CommPort.ReceivedBytesThreshold = 1
        mainFrm.CommPort.RtsEnable = True
        mainFrm.CommPort.Open()
        ComPortMsg = 0
        Exit Sub

' Any error jumps here. The message box appears only if the previous attempt did not already fail,
' and a later successful open resets ComPortMsg to 0.
serr:
        If ComPortMsg = 0 Then
            ComPortMsg = -1
            MsgBox("Unable to open Com Port " & PortNo & " at " & BR & " Baud", , "Error")
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds a Single from two words. iw32 carries the sign in bit 15, the biased exponent in
    ''' bits 14 to 7 and the top 7 mantissa bits; iw10 carries the low 16 mantissa bits. The value
    ''' starts at 2^exp, and for each set mantissa bit, from the top down, it adds the next smaller
    ''' power of two. Example: &amp;H4120 and 0 give exponent 130 - 127 = 3, so the value starts at
    ''' 8; only the second mantissa bit is set, which adds 2 and gives 10.
    ''' </summary>
    Public Function IntegerToIEEE754(ByVal iw32 As Long, ByVal iw10 As Long) As Single

        Dim v, exp, mVal, m23, neg As Long
        Dim fact, fact2 As Single
        Dim i

        If iw32 = 0 And iw10 = 0 Then
            IntegerToIEEE754 = 0
            Exit Function
        End If
        neg = iw32 And &H8000
        exp = iw32 And &H7F80          'Calculate Exponent
        exp = exp / 128                       'Shift to LSB
        exp = exp - 127                       'Subtract bias 127
        m23 = iw32 And 127            'Take the mantissa bits from MSW
        m23 = (m23 * 65536) + iw10    'Take the mantissa bits from LSW
        fact = 2 ^ exp                        ' Find 2^exponent
        fact2 = fact / 2
        mVal = &H400000

        For i = 1 To 23
            v = (m23 And mVal)
            If v <> 0 Then
                fact = fact + fact2
            End If
            mVal = mVal / 2
            fact2 = fact2 / 2
        Next i
        If neg <> 0 Then
            fact = -1 * fact
        End If
        IntegerToIEEE754 = fact
    End Function
    ''' <summary>
    ''' Reverses IntegerToIEEE754 into lwd32 and lwd10. The value is halved or doubled into the
    ''' range 1 to 2 to find the exponent, then 2^exp is removed and each lower power of two is
    ''' tested to set 23 mantissa bits. Example: 10 gives exponent 3 and a remainder of 2, which
    ''' sets the second mantissa bit, so lwd32 = 130 * 128 Or &amp;H20 = &amp;H4120 and lwd10 = 0.
    ''' </summary>
    Public Sub ConvertToIEEE754(ByVal fp As Single)
        Dim ipart As Single
        Dim i, ee
        Dim m As Long, msb_lsb As Long
        Dim exp, mantissa, neg, mant23 As Long, test_fact As Single

        neg = 0
        exp = 0
        If fp = 0 Then
            neg = 0 : exp = 0 : mantissa = 0
            lwd32 = 0 : lwd10 = 0
        Else
            If fp < 0 Then
                neg = 1
                fp = -1 * fp 'Make it POsitive for Calculating Exponent
            End If
            ipart = fp
            ' Values from 1 up to but not including 2 pass through neither loop and keep exponent
            ' 0.
            If fp >= 2 Then
                Do While ipart >= 1
                    ipart = ipart / 2
                    exp = exp + 1
                Loop
                ipart = ipart * 2
                exp = exp - 1
            End If
            If fp < 1 Then
                Do While ipart < 1
                    ipart = ipart * 2
                    exp = exp - 1
                Loop

            End If
            ipart = ipart - 1
            mant23 = 0
            fp = fp - (2 ^ exp)
            ee = exp - 1
            For i = 1 To 23
                test_fact = (2 ^ ee)
                ee = ee - 1
                mant23 = mant23 * 2
                If fp >= test_fact Then
                    fp = fp - test_fact
                    mant23 = mant23 Or &H1
                End If
            Next i
            ' Sign at bit 15 and biased exponent from bit 7 up. The top 7 of the 23 mantissa bits
            ' fill bits 6 to 0.
            lwd32 = (neg * 32768) + ((127 + exp) * 128)
            msb_lsb = 65536
            lwd32 = lwd32 Or (mant23 \ msb_lsb)
            m = 65535
            lwd10 = mant23 Mod 65536
        End If

    End Sub
End Module
