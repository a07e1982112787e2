' Loads a saved CPU slot into the hardware dialog. ArmCpu splits the semicolon-separated
' ModulProperty string and reads field 0 as the module name. It uses that name first to enable,
' disable or hide channel controls and to rebuild the analog-input type lists. Only after that
' does it copy the remaining fields, by fixed position, into numeric, check, combo and text
' controls, relying on implicit string conversion for each one. Fields after index 96 are optional
' and get defaults when absent, and the address refresh routines run last, once every range has
' been set.
Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The name argument only becomes the tab caption; everything else comes from ModulProperty.
    ''' ModulProperty must hold at least 96 fields (97 for the two names that read field 96), and
    ''' each field must convert to its target type, or a conversion exception is raised. A numeric
    ''' value outside a control's Minimum/Maximum, or a SelectedIndex at or past a combo's item
    ''' count, throws ArgumentOutOfRangeException.
    ''' </summary>
    Sub ArmCpu(ByVal name As String)
        'Slot nesnesi yaratilirken mevcut olan parametrelerini buraya aktarırız
        Dim saParam() As String = Split(ModulProperty, ";")
        ModulName = saParam(0)
        Me.Height = 639
        Me.Width = 1024
        TabPage6.Text = name
        TabControl1.TabPages.Add(TabPage6)
        ' The module name decides which channel controls are usable. A name that matches no Case
        ' leaves these controls in whatever state they already had.
        Select Case ModulName
            ' For all six HMI names, the four group boxes and every DI4-DI7 and AI2-AI5 control
            ' are enabled and GroupBox24 is hidden. Only the type lists differ, chosen by the
            ' inner Select.
            Case "HMI Basic L0 (xB-xxxxxx-0x)", _
                 "HMI Basic L1 (xB-xxxxxx-1x)", _
                "HMI Basic L2 (xB-xxxxxx-2x)", _
                "HMI Plus L0 (xP-xxxxxx-0x)", _
                "HMI Plus L1 (xP-xxxxxx-1x)", _
                "HMI Plus L2 (xP-xxxxxx-2x)"
                'Buraya HMi pluslar gelecek dokunmatik ekranlar
                GroupBox9.Enabled = True : GroupBox13.Enabled = True : GroupBox23.Enabled = True
                GroupBox22.Enabled = True
                GroupBox24.Visible = False
                Label95.Enabled = True
                Label89.Enabled = True
                Label70.Enabled = True
                Label65.Enabled = True
                DI4TipComboBox.Enabled = True
                DI5TipComboBox.Enabled = True
                DI6TipComboBox.Enabled = True
                DI7TipComboBox.Enabled = True
                Label107.Enabled = True
                Label104.Enabled = True
                Label101.Enabled = True
                Label98.Enabled = True

                Label43.Enabled = True
                Label44.Enabled = True
                Label45.Enabled = True
                Label46.Enabled = True
                A2TipComboBox.Enabled = True
                A3TipComboBox.Enabled = True
                A2FilterComboBox.Enabled = True
                A3FilterComboBox.Enabled = True
                Label47.Enabled = True
                Label48.Enabled = True
                Label49.Enabled = True
                Label50.Enabled = True
                A4TipComboBox.Enabled = True
                A5TipComboBox.Enabled = True
                A4FilterComboBox.Enabled = True
                A5FilterComboBox.Enabled = True

                DisableAI6_7()
                'AI1/AI2 de önce itemleri temizle sonra seçilen kısmineklenecek kısma bak
                A2TipComboBox.Items.Clear() : A3TipComboBox.Items.Clear()
                A4TipComboBox.Items.Clear() : A5TipComboBox.Items.Clear()
                Select Case ModulName
                    ' Each AI2-AI5 list gets a copy of every TypeCombo1 entry. The array is sized
                    ' from Items.Count, so an empty TypeCombo1 gives a zero-length array and empty
                    ' lists.
                    Case "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Plus L0 (xP-xxxxxx-0x)"
                        'tüm inputlar selectable olusun
                        Dim daLoadItem(TypeCombo1.Items.Count - 1) As String
                        TypeCombo1.Items.CopyTo(daLoadItem, 0)
                        A2TipComboBox.Items.AddRange(daLoadItem) : A3TipComboBox.Items.AddRange(daLoadItem)
                        A4TipComboBox.Items.AddRange(daLoadItem) : A5TipComboBox.Items.AddRange(daLoadItem)
                    ' AI2 and AI3 get the full TypeCombo1 list, but AI4 and AI5 get only two
                    ' entries. A saved index for fields 78 and 79 must therefore be 0 or 1 (or
                    ' -1).
                    Case "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Plus L1 (xP-xxxxxx-1x)"
                        'ikisi de selectable olarak bekleyecek
                        Dim daLoadItem(TypeCombo1.Items.Count - 1) As String
                        TypeCombo1.Items.CopyTo(daLoadItem, 0)

                        A2TipComboBox.Items.AddRange(daLoadItem) : A3TipComboBox.Items.AddRange(daLoadItem)
                        A4TipComboBox.Items.Add(AnaSayfa.ObjectNameList(165))
                        A4TipComboBox.Items.Add(AnaSayfa.ObjectNameList(560))
                        A5TipComboBox.Items.Add(AnaSayfa.ObjectNameList(165))
                        A5TipComboBox.Items.Add(AnaSayfa.ObjectNameList(560))

                    ' Because the outer Case admits only the six HMI names, this branch is reached
                    ' only by the two remaining names. All four lists get the same two entries, so
                    ' fields 76-79 must be 0, 1 or -1.
                    Case Else ' "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                        A2TipComboBox.Items.Add(AnaSayfa.ObjectNameList(165))
                        A2TipComboBox.Items.Add(AnaSayfa.ObjectNameList(560))
                        A3TipComboBox.Items.Add(AnaSayfa.ObjectNameList(165))
                        A3TipComboBox.Items.Add(AnaSayfa.ObjectNameList(560))
                        A4TipComboBox.Items.Add(AnaSayfa.ObjectNameList(165))
                        A4TipComboBox.Items.Add(AnaSayfa.ObjectNameList(560))
                        A5TipComboBox.Items.Add(AnaSayfa.ObjectNameList(165))
                        A5TipComboBox.Items.Add(AnaSayfa.ObjectNameList(560))
                End Select

            ' These two names enable every channel, including AI6/AI7, and are the only ones that
            ' show GroupBox24. They are also the only names for which field 96 is read further
            ' down.
            Case "STM 407 (SC-03210-80)", _
                "CPU ZERO (SC-03210-00)"
                GroupBox9.Enabled = True : GroupBox23.Enabled = True : GroupBox22.Enabled = True
                GroupBox13.Enabled = True : GroupBox24.Visible = True
                Label95.Enabled = True
                Label89.Enabled = True
                Label70.Enabled = True
                Label65.Enabled = True
                DI4TipComboBox.Enabled = True
                DI5TipComboBox.Enabled = True
                DI6TipComboBox.Enabled = True
                DI7TipComboBox.Enabled = True
                Label107.Enabled = True
                Label104.Enabled = True
                Label101.Enabled = True
                Label98.Enabled = True

                Label43.Enabled = True
                Label44.Enabled = True
                Label45.Enabled = True
                Label46.Enabled = True
                A2TipComboBox.Enabled = True
                A3TipComboBox.Enabled = True
                A2FilterComboBox.Enabled = True
                A3FilterComboBox.Enabled = True
                Label47.Enabled = True
                Label48.Enabled = True
                Label49.Enabled = True
                Label50.Enabled = True
                A4TipComboBox.Enabled = True
                A5TipComboBox.Enabled = True
                A4FilterComboBox.Enabled = True
                A5FilterComboBox.Enabled = True

                Label51.Enabled = True
                Label52.Enabled = True
                Label53.Enabled = True
                Label54.Enabled = True
                A6TipComboBox.Enabled = True
                A7TipComboBox.Enabled = True
                A6FilterComboBox.Enabled = True
                A7FilterComboBox.Enabled = True

                ' A0TipComboBox's item list is the template. It is snapshotted into an array once,
                ' and that one array feeds all four AddRange calls. A0 itself is never cleared, so
                ' the copy is unaffected by the clears that follow.
                Dim daLoadItem(A0TipComboBox.Items.Count - 1) As String
                Dim daLoadItem1(A0TipComboBox.Items.Count - 1) As String
                A0TipComboBox.Items.CopyTo(daLoadItem, 0)
                A2TipComboBox.Items.Clear() : A3TipComboBox.Items.Clear()
                A4TipComboBox.Items.Clear() : A5TipComboBox.Items.Clear()

                A2TipComboBox.Items.AddRange(daLoadItem) : A3TipComboBox.Items.AddRange(daLoadItem)
                A4TipComboBox.Items.AddRange(daLoadItem) : A5TipComboBox.Items.AddRange(daLoadItem)

            ' For this name, the DI4-DI7 labels and combos are disabled, and DQ4-DQ7 are reset to
            ' their first entry and disabled. AI2-AI7 are handed to the Disable helpers. The DQ
            ' override after this Select skips this name, so DQ4-DQ7 stay disabled.
            Case "CPU ONE (SC-00604-00)"
                'HMI plusda da disable olacak
                GroupBox9.Enabled = False : GroupBox23.Enabled = True : GroupBox22.Enabled = False
                GroupBox13.Enabled = True : GroupBox24.Visible = False
                Label95.Enabled = False
                Label89.Enabled = False
                Label70.Enabled = False
                Label65.Enabled = False
                DI4TipComboBox.Enabled = False
                DI5TipComboBox.Enabled = False
                DI6TipComboBox.Enabled = False
                DI7TipComboBox.Enabled = False
                Label107.Enabled = False
                Label104.Enabled = False
                Label101.Enabled = False
                Label98.Enabled = False

                DQ4TipCombo.Enabled = False : DQ5TipCombo.Enabled = False : DQ6TipCombo.Enabled = False : DQ7TipCombo.Enabled = False
                DQ4TipCombo.SelectedIndex = 0 : DQ5TipCombo.SelectedIndex = 0 : DQ6TipCombo.SelectedIndex = 0 : DQ7TipCombo.SelectedIndex = 0

                DisableAI2_3()
                DisableAI4_5()
                DisableAI6_7()


            ' In this family the four group boxes are disabled while DI4-DI7 stay enabled. No AI
            ' list is rebuilt here, so AI2-AI5 keep whatever items they already held.
            Case "CPU 100 (SC-10808-00)", _
                "CPU 100F (SC-10808-20)", _
                "CPU 100R (SC-10808-40)", _
                "CPU 200 (SC-20808-00)", _
                "CPU 200F (SC-20808-20)", _
                "CPU 200R (SC-20808-40)"
                '100,100F,100R,200, 200F, 200R da  7 adet giriş olur
                'Buradaki modulo naoblmasi gereken bolum, digital output disable olacak
                'Fullar da paralel de input dan kullanılan bir userın olacak giden selectable
                'Dolayısıyla zaten disable oluyor tum io lar
                'HMI plusda da disable olacak
                GroupBox9.Enabled = False : GroupBox23.Enabled = False : GroupBox22.Enabled = False
                GroupBox13.Enabled = False : GroupBox24.Visible = False
                Label95.Enabled = True
                Label89.Enabled = True
                Label70.Enabled = True
                Label65.Enabled = True
                DI4TipComboBox.Enabled = True
                DI5TipComboBox.Enabled = True
                DI6TipComboBox.Enabled = True
                DI7TipComboBox.Enabled = True
                Label107.Enabled = True
                Label104.Enabled = True
                Label101.Enabled = True
                Label98.Enabled = True
            ' GroupBox9 is turned off while AI2-AI5 are enabled and refilled from the A0 template.
            ' AI6 and AI7 go through DisableAI6_7.
            Case "CPU 101 (SC-11410-00)", _
                  "CPU 101F (SC-11410-20)", _
                  "CPU 101R (SC-11410-40)", _
                  "CPU 201 (SC-21410-00)", _
                  "CPU 201F (SC-21410-20)", _
                    "CPU 201R (SC-21410-40)", _
                    "CPU 301 (SC-31410-00)"
                'Dunun 100 CPUdan farkı D0-DAC3 UyOLacak  ve inlar azlaıyor selectable diger Userlaprda selectable
                'Yani CPU 301 de AI2_5 inlarının ucundaki filterlar aktif degil, bundan sonra diger CPU100 develere uygun kodu yazıp 
                'kısmen bu kodu override al)malıyız,


                GroupBox9.Enabled = False : GroupBox13.Enabled = True : GroupBox23.Enabled = True
                GroupBox22.Enabled = True
                GroupBox24.Visible = False
                Label95.Enabled = True
                Label89.Enabled = True
                Label70.Enabled = True
                Label65.Enabled = True
                DI4TipComboBox.Enabled = True
                DI5TipComboBox.Enabled = True
                DI6TipComboBox.Enabled = True
                DI7TipComboBox.Enabled = True
                Label107.Enabled = True
                Label104.Enabled = True
                Label101.Enabled = True
                Label98.Enabled = True

                Label43.Enabled = True
                Label44.Enabled = True
                Label45.Enabled = True
                Label46.Enabled = True
                A2TipComboBox.Enabled = True
                A3TipComboBox.Enabled = True
                A2FilterComboBox.Enabled = True
                A3FilterComboBox.Enabled = True
                Label47.Enabled = True
                Label48.Enabled = True
                Label49.Enabled = True
                Label50.Enabled = True
                A4TipComboBox.Enabled = True
                A5TipComboBox.Enabled = True
                A4FilterComboBox.Enabled = True
                A5FilterComboBox.Enabled = True
                'D0-D4 Leri comlya.doc a gore alınmıstır.Orada D4 AI6 filtre alanı secilmeye kapatılmıs 
                'filtre olarak 5 degeri veriliyor ama filtre yok icin 0 u 
                'Analog output leri pluss serisi ayrıca secilebiliyor
                ''Buradaki inputlar LOW_POWER_AIODevice gibi istege göre secilsin
                DisableAI6_7()
                Dim daLoadItem(A0TipComboBox.Items.Count - 1) As String
                Dim daLoadItem1(A0TipComboBox.Items.Count - 1) As String
                A0TipComboBox.Items.CopyTo(daLoadItem, 0)
                A2TipComboBox.Items.Clear() : A3TipComboBox.Items.Clear()
                A4TipComboBox.Items.Clear() : A5TipComboBox.Items.Clear()
                A2TipComboBox.Items.AddRange(daLoadItem) : A3TipComboBox.Items.AddRange(daLoadItem)
                A4TipComboBox.Items.AddRange(daLoadItem) : A5TipComboBox.Items.AddRange(daLoadItem)

            ' Here only AI2 and AI3 are enabled and refilled from the A0 template. A4TipComboBox
            ' and A5TipComboBox are neither cleared nor refilled, so their saved indices must fit
            ' whatever items they already hold.
            Case "CPU 102 (SC-11210-00)", _
                "CPU 102F (SC-11210-20)", _
                "CPU 102R (SC-11210-40)", _
                "CPU 202 (SC-21210-00)", _
                "CPU 202F (SC-21210-20)", _
                "CPU 202R (SC-21210-40)"
                'Bu 300 ile Aynı tipte AI4_5 ve Ai6_7 ayni dur
                'Final kartlarda output da yine selectable digerlerinde BB kullanılbr

                GroupBox9.Enabled = True : GroupBox23.Enabled = True : GroupBox22.Enabled = True
                GroupBox13.Enabled = True : GroupBox24.Visible = False
                Label95.Enabled = True
                Label89.Enabled = True
                Label70.Enabled = True
                Label65.Enabled = True
                DI4TipComboBox.Enabled = True
                DI5TipComboBox.Enabled = True
                DI6TipComboBox.Enabled = True
                DI7TipComboBox.Enabled = True
                Label107.Enabled = True
                Label104.Enabled = True
                Label101.Enabled = True
                Label98.Enabled = True
                Label43.Enabled = True
                Label44.Enabled = True
                Label45.Enabled = True
                Label46.Enabled = True
                A2TipComboBox.Enabled = True
                A3TipComboBox.Enabled = True
                A2FilterComboBox.Enabled = True
                A3FilterComboBox.Enabled = True
                DisableAI4_5()
                ' AI4/AI5 de disable ol,acak
                DisableAI6_7()
                Dim daLoadItem(A0TipComboBox.Items.Count - 1) As String
                Dim daLoadItem1(A0TipComboBox.Items.Count - 1) As String
                A0TipComboBox.Items.CopyTo(daLoadItem, 0)
                A2TipComboBox.Items.Clear() : A3TipComboBox.Items.Clear()
                A2TipComboBox.Items.AddRange(daLoadItem) : A3TipComboBox.Items.AddRange(daLoadItem)

        End Select

        'Giden herhangi bir user output u veya input i name access list secilmemesi gerektiginde burada da override alınacak
        ''selected edilmemesi gereken cpular icin override
        If ModulName = "CPU 100R (SC-10808-40)" Or ModulName = "CPU 101R (SC-11410-40)" Or _
           ModulName = "CPU 102R (SC-11210-40)" Or ModulName = "CPU 200R (SC-20808-40)" Or _
            ModulName = "CPU 201R (SC-21410-40)" Or ModulName = "CPU 202R (SC-21210-40)" Then


            'Cıkısları al
            DQ0TipCombo.SelectedIndex = 0 : DQ0TipCombo.Enabled = False
            DQ1TipCombo.SelectedIndex = 0 : DQ1TipCombo.Enabled = False
            DQ2TipCombo.SelectedIndex = 0 : DQ2TipCombo.Enabled = False
            DQ3TipCombo.SelectedIndex = 0 : DQ3TipCombo.Enabled = False
            DQ4TipCombo.SelectedIndex = 0 : DQ4TipCombo.Enabled = False
            DQ5TipCombo.SelectedIndex = 0 : DQ5TipCombo.Enabled = False
            DQ6TipCombo.SelectedIndex = 0 : DQ6TipCombo.Enabled = False
            DQ7TipCombo.SelectedIndex = 0 : DQ7TipCombo.Enabled = False
            'onlar cıkınca ones io al
        ElseIf Not (ModulName = "CPU ONE (SC-00604-00)") Then
            DQ0TipCombo.Enabled = True
            DQ1TipCombo.Enabled = True
            DQ2TipCombo.Enabled = True
            DQ3TipCombo.Enabled = True
            DQ4TipCombo.Enabled = True
            DQ5TipCombo.Enabled = True
            DQ6TipCombo.Enabled = True
            DQ7TipCombo.Enabled = True
        End If


        'Cpu settings
        ModAdrNumeric.Value = saParam(1)
        ' Minimum is raised before Value is assigned, so a stored cycle value of 0 now throws
        ' instead of loading.
        MaxCycleNumeric.Minimum = 1
        MaxCycleNumeric.Value = saParam(2)
        WPCheckBox.Checked = saParam(3)
        RWCheckBox.Checked = saParam(4)
        PassTextBox.Text = saParam(5)
        RunModLastRadio.Checked = saParam(6)
        RunModStopRadio.Checked = saParam(7)
        RunModRunRadio.Checked = saParam(8)

        'Digital IO 3,4
        InpStartNumeric.Maximum = 1024 - saParam(10)
        InpStartNumeric.Value = saParam(9)
        InpEndNumeric.Maximum = 1023
        ' The end address is start + count - 1. For example, start 8 and count 16 give 8 + 15 =
        ' 23.
        InpEndNumeric.Value = Val(saParam(9)) + Val(saParam(10) - 1)
        ' Output addresses follow the same rule from fields 11 and 12. Start 0 with count 8 gives
        ' an end of 7 and a start Maximum of 1016.
        OutStartNumeric.Maximum = 1024 - saParam(12)
        OutStartNumeric.Value = saParam(11)
        OutEndNumeric.Maximum = 1023
        OutEndNumeric.Value = Val(saParam(11)) + Val(saParam(12) - 1)

        'IO (5,6,7,8,9,10)
        Com1CheckBox.Checked = saParam(13)
        Com1BaudCombo.SelectedItem = saParam(14)
        Com1ParityCombo.SelectedItem = saParam(15)
        Com1StpBitCombo.SelectedItem = saParam(16)
        Com1DataCombo.SelectedItem = saParam(17)
        Com2CheckBox.Checked = saParam(18)
        Com2BaudCombo.SelectedItem = saParam(19)
        Com2ParityCombo.SelectedItem = saParam(20)
        Com2StpBitCombo.SelectedItem = saParam(21)
        Com2DataCombo.SelectedItem = saParam(22)
        TimeIntTimeNumeric.Value = saParam(23)
        TimeIntFlagNumeric.Value = saParam(24)

        ' web
        EthEnbCheckBox.Checked = saParam(25)
        TcpEnbCheckBox.Checked = saParam(26)
        WebEnbCheckBox.Checked = saParam(27)
        WebPortNumeric.Value = saParam(28)
        WebTimeOutNumeric.Value = saParam(29)
        TcpPortNumeric.Value = saParam(30)
        TcpTimeOutNumeric.Value = saParam(31)
        DhcpCheckBox.Checked = saParam(32)
        'SINIFTA BUNLAR VARDI Wire nesnesini De/Serialize ederken bunları yine Wire nesnesi keydetti
        Ip0Numeric.Value = saParam(33)
        Ip1Numeric.Value = saParam(34)
        Ip2Numeric.Value = saParam(35)
        Ip3Numeric.Value = saParam(36)
        IpMask0Numeric.Value = saParam(38)
        IpMask1Numeric.Value = saParam(39)
        IpMask2Numeric.Value = saParam(40)
        IpMask3Numeric.Value = saParam(41)
        Gate0Numeric.Value = saParam(42)
        Gate1Numeric.Value = saParam(43)
        Gate2Numeric.Value = saParam(44)
        Gate3Numeric.Value = saParam(45)
        PDns0Numeric.Value = saParam(46)
        PDns1Numeric.Value = saParam(47)
        PDns2Numeric.Value = saParam(48)
        PDns3Numeric.Value = saParam(49)
        SDns0Numeric.Value = saParam(50)
        SDns1Numeric.Value = saParam(51)
        SDns2Numeric.Value = saParam(52)
        SDns3Numeric.Value = saParam(53)
        WebUserNameTextBox.Text = saParam(54)

        WebPasswordTextBox.Text = saParam(55)
        EthHostTextBox.Text = saParam(56)
        ' A blank or non-numeric web type is replaced with 0 before use, so such a string selects
        ' the first entry instead of failing conversion.
        If Not (IsNumeric(saParam(57))) Then saParam(57) = 0
        WebTypeCombo.SelectedIndex = saParam(57)

        'DI 0-7
        DI0TipComboBox.SelectedIndex = saParam(58)
        DI1TipComboBox.SelectedIndex = saParam(59)
        DI2TipComboBox.SelectedIndex = saParam(60)
        DI3TipComboBox.SelectedIndex = saParam(61)
        DI4TipComboBox.SelectedIndex = saParam(62)
        DI5TipComboBox.SelectedIndex = saParam(63)
        DI6TipComboBox.SelectedIndex = saParam(64)
        DI7TipComboBox.SelectedIndex = saParam(65)

        'DQ0TipCombo
        DQ0TipCombo.SelectedIndex = saParam(66)
        DQ1TipCombo.SelectedIndex = saParam(67)
        DQ2TipCombo.SelectedIndex = saParam(68)
        DQ3TipCombo.SelectedIndex = saParam(69)
        DQ4TipCombo.SelectedIndex = saParam(70)
        DQ5TipCombo.SelectedIndex = saParam(71)
        DQ6TipCombo.SelectedIndex = saParam(72)
        DQ7TipCombo.SelectedIndex = saParam(73)

        ''AI_0_7
        A0TipComboBox.SelectedIndex = saParam(74)
        A1TipComboBox.SelectedIndex = saParam(75)
        A2TipComboBox.SelectedIndex = saParam(76)
        A3TipComboBox.SelectedIndex = saParam(77)
        A4TipComboBox.SelectedIndex = saParam(78)
        A5TipComboBox.SelectedIndex = saParam(79)
        A6TipComboBox.SelectedIndex = saParam(80)
        A7TipComboBox.SelectedIndex = saParam(81)
        A0FilterComboBox.SelectedIndex = saParam(82)
        A1FilterComboBox.SelectedIndex = saParam(83)
        A2FilterComboBox.SelectedIndex = saParam(84)
        A3FilterComboBox.SelectedIndex = saParam(85)
        A4FilterComboBox.SelectedIndex = saParam(86)
        A5FilterComboBox.SelectedIndex = saParam(87)
        A6FilterComboBox.SelectedIndex = saParam(88)
        A7FilterComboBox.SelectedIndex = saParam(89)


        ''Analog Output
        AQ0WordAdrTextBox.Tag = saParam(90)
        AQ1WordAdrTextBox.Tag = saParam(91)

        'Analog input 2,3
        AnInpStartNumeric.Maximum = 1024 - saParam(93)
        AnInpStartNumeric.Value = saParam(92)
        AnInpEndNumeric.Maximum = 1023
        AnInpEndNumeric.Value = Val(saParam(92)) + Val(saParam(93) - 1)
        AnOutStartNumeric.Maximum = 1024 - saParam(95)
        AnOutStartNumeric.Value = saParam(94)
        AnOutEndNumeric.Maximum = 1023
        AnOutEndNumeric.Value = Val(saParam(94)) + Val(saParam(95) - 1)

        ''Stm407 de digital output lar secilecek smartio machinalar icin
        If ModulName = "STM 407 (SC-03210-80)" Or ModulName = "CPU ZERO (SC-03210-00)" Then

            ' Field 96 must parse as a UInt16, so its value must fall between 0 and 65535.
            Dim IOValue As UInt16 = saParam(96) 'Paramdan 16 bitlik variable
            Dim ConvByte As Byte() = BitConverter.GetBytes(IOValue) 'ialı bytelara cevirmeliyjiz
            ' BitConverter follows the machine's byte order. On a little-endian machine, BitArray
            ' index i is bit i of the value, with bit 0 the least significant.
            Dim bitAr As New BitArray(ConvByte) 'bytelar bit arraye aktarılır

            ' Each set bit i selects entry 1 in SelecTable_IOi, and a clear bit selects entry 0.
            ' For example, a stored "5" (binary 101) puts IO0 and IO2 on entry 1 and IO1 and
            ' IO3-IO15 on entry 0.
            If bitAr.Item(0) = True Then SelecTable_IO0.SelectedIndex = 1 Else SelecTable_IO0.SelectedIndex = 0
            If bitAr.Item(1) = True Then SelecTable_IO1.SelectedIndex = 1 Else SelecTable_IO1.SelectedIndex = 0
            If bitAr.Item(2) = True Then SelecTable_IO2.SelectedIndex = 1 Else SelecTable_IO2.SelectedIndex = 0
            If bitAr.Item(3) = True Then SelecTable_IO3.SelectedIndex = 1 Else SelecTable_IO3.SelectedIndex = 0
            If bitAr.Item(4) = True Then SelecTable_IO4.SelectedIndex = 1 Else SelecTable_IO4.SelectedIndex = 0
            If bitAr.Item(5) = True Then SelecTable_IO5.SelectedIndex = 1 Else SelecTable_IO5.SelectedIndex = 0
            If bitAr.Item(6) = True Then SelecTable_IO6.SelectedIndex = 1 Else SelecTable_IO6.SelectedIndex = 0
            If bitAr.Item(7) = True Then SelecTable_IO7.SelectedIndex = 1 Else SelecTable_IO7.SelectedIndex = 0
            If bitAr.Item(8) = True Then SelecTable_IO8.SelectedIndex = 1 Else SelecTable_IO8.SelectedIndex = 0
            If bitAr.Item(9) = True Then SelecTable_IO9.SelectedIndex = 1 Else SelecTable_IO9.SelectedIndex = 0
            If bitAr.Item(10) = True Then SelecTable_IO10.SelectedIndex = 1 Else SelecTable_IO10.SelectedIndex = 0
            If bitAr.Item(11) = True Then SelecTable_IO11.SelectedIndex = 1 Else SelecTable_IO11.SelectedIndex = 0
            If bitAr.Item(12) = True Then SelecTable_IO12.SelectedIndex = 1 Else SelecTable_IO12.SelectedIndex = 0
            If bitAr.Item(13) = True Then SelecTable_IO13.SelectedIndex = 1 Else SelecTable_IO13.SelectedIndex = 0
            If bitAr.Item(14) = True Then SelecTable_IO14.SelectedIndex = 1 Else SelecTable_IO14.SelectedIndex = 0
            If bitAr.Item(15) = True Then SelecTable_IO15.SelectedIndex = 1 Else SelecTable_IO15.SelectedIndex = 0

        End If

        ' A length above 99 means indices 97-99 exist. Strings with fewer fields, even 98 or 99,
        ' take the defaults in the Else branch instead.
        If saParam.Length > 99 Then
            RemoteIOPort.Value = saParam(97)
            UdpMinCycle.Value = saParam(98)
            WaitRemoteIO.Checked = saParam(99)
            ' Field 100 is optional on its own, and True is used when it is absent.
            If saParam.Length > 100 Then
                IOModuleGotoStopMode.Checked = saParam(100)
            Else
                IOModuleGotoStopMode.Checked = True
            End If

        Else
            RemoteIOPort.Value = 1000
            UdpMinCycle.Value = 20
            WaitRemoteIO.Checked = True
            IOModuleGotoStopMode.Checked = True
        End If

        ' These two calls come last so that they run after every start, end and range value above
        ' has been assigned.
        RefreshInpAdr()
        RefreshOutAdr()
    End Sub

End Class
