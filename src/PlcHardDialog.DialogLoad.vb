' Fills the hardware settings dialog from one module's stored settings when the form loads. The
' semicolon-separated ModulProperty string is split once. Field 0 picks a branch, and that branch
' reads the other fields by position into the controls of the one tab page it adds back, after all
' seven pages have been removed. Packed fields are unpacked with shifts and masks. Helper calls
' that rebuild dependent combo lists run only after the selections they read have been restored.
' Module names without a branch of their own get a generic page whose extra NumericUpDown rows are
' built at run time from AnaSayfa.ExtensionModule and kept in Me.Tag, and the dialog is sized per
' module and centered at the end.
Partial Public Class PlcHardDialog
    Inherits Form

    ''' <summary>
    ''' Runs on the form's Load event. ModulProperty must already hold the settings string by then.
    ''' No field count is checked, so reading an index past the end of the split array throws
    ''' IndexOutOfRangeException, and a field that does not convert to the type it is read into
    ''' throws InvalidCastException. Each branch assumes its module's string is long enough for
    ''' every index it reads: the longest is field 86 in the branch at 52, and the Remote IO branch
    ''' reads up to field 34 of its own string.
    ''' </summary>
    Private Sub PlcHardDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All seven pages are removed before any branch runs, so only the page a branch adds back
        ' is visible. The CPU and panel branch adds no page in this method.
        TabControl1.TabPages.Remove(TabPage1)
        TabControl1.TabPages.Remove(TabPage2)
        TabControl1.TabPages.Remove(TabPage3)
        TabControl1.TabPages.Remove(TabPage4)
        TabControl1.TabPages.Remove(TabPage5)
        TabControl1.TabPages.Remove(TabPage6)
        TabControl1.TabPages.Remove(TabPage7)
        Dim str() As String
        ' Split keeps empty entries, so field positions stay fixed even when a value is blank. For
        ' example, "Name;;4" gives str(0)="Name", str(1)="" and str(2)="4".
        str = Split(ModulProperty, ";")
        ' ModulName is a member rather than a local, so it keeps its value after Load. It drives
        ' the Select below and the second name test at 888.
        ModulName = str(0)

        ' These three buttons start hidden on every load. Only the branch at 52 makes them visible
        ' again, so they never show for another module even if a previous dialog showed them.
        SetDefaultSettings.Visible = False
        SetBralarioCpuSettings.Visible = False
        SetBralarioCpuSettingsSpi.Visible = False

        ' Matching is an exact string comparison on the full module name, including the part in
        ' parentheses. Any name not listed falls to Case Else, which builds the generic page.
        Select Case ModulName
            Case "STM 407 (SC-03210-80)", _
                "CPU ZERO (SC-03210-00)", _
                "CPU ONE (SC-00604-00)", _
                "CPU 100 (SC-10808-00)", _
                "CPU 100F (SC-10808-20)", _
                "CPU 100R (SC-10808-40)", _
                "CPU 101 (SC-11410-00)", _
                "CPU 101F (SC-11410-20)", _
                "CPU 101R (SC-11410-40)", _
                "CPU 102 (SC-11210-00)", _
                "CPU 102F (SC-11210-20)", _
                "CPU 102R (SC-11210-40)", _
                "CPU 200 (SC-20808-00)", _
                "CPU 200F (SC-20808-20)", _
                "CPU 200R (SC-20808-40)", _
                "CPU 201 (SC-21410-00)", _
                "CPU 201F (SC-21410-20)", _
                "CPU 201R (SC-21410-40)", _
                "CPU 202 (SC-21210-00)", _
                "CPU 202F (SC-21210-20)", _
                "CPU 202R (SC-21210-40)", _
                "CPU 301 (SC-31410-00)", _
                "HMI Basic L0 (xB-xxxxxx-0x)", _
                "HMI Basic L1 (xB-xxxxxx-1x)", _
                "HMI Basic L2 (xB-xxxxxx-2x)", _
                "HMI Plus L0 (xP-xxxxxx-0x)", _
                "HMI Plus L1 (xP-xxxxxx-1x)", _
                "HMI Plus L2 (xP-xxxxxx-2x)"
                ' For every one of these names, all settings work is left to ArmCpu, which
                ' receives the name. In this method only the final CenterToScreen still applies to
                ' them.
                Call ArmCpu(ModulName)

            Case "Raspberry Pi (SC-00808-00)"
                ' These three combos are enabled only in this branch.
                PiCombo1.Enabled = True
                PiCombo2.Enabled = True
                PiCombo21.Enabled = True

                ' Each branch sets its own fixed size before filling controls. CenterToScreen at
                ' the end then centers whatever size was chosen.
                Me.Height = 687
                Me.Width = 1194

                ' Mono moves no hidden anchored control with the dialog and keeps the anchor it measured at
                ' the size another module's page gave the dialog: anchored again at this size, and shown
                ' only then, the buttons stay at the bottom of the dialog.
                For Each düğme As Button In {SetDefaultSettings, SetBralarioCpuSettings, SetBralarioCpuSettingsSpi}
                    düğme.Anchor = AnchorStyles.None
                    düğme.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
                Next
                SetDefaultSettings.Visible = True
                SetBralarioCpuSettings.Visible = True
                SetBralarioCpuSettingsSpi.Visible = True

                ' The page is renamed and added back here, after the earlier removal of all pages.
                TabPage1.Text = "Raspberry Pi (SC-00808-00)"
                TabControl1.TabPages.Add(TabPage1)

                ' Runs before any PiCombo or PiIOSetCombo index is restored below. SelectedIndex
                ' must be lower than a list's item count when it is set, so whatever items those
                ' lists need have to exist by this point.
                Call PiComboDoldur()

                ' Fields 1 and 2 are numbers. Minimum is raised to 1 before Value is set, so the
                ' stored value of field 2 must be at least 1. A value of 0 there would throw
                ' ArgumentOutOfRangeException, as would any value outside the control's range.
                NumericUpDown12.Value = CType(str(1), Decimal)
                NumericUpDown25.Minimum = 1
                NumericUpDown25.Value = CType(str(2), Decimal)

                ' CType from String to Boolean accepts "True"/"False" and also numeric text, where
                ' any nonzero number becomes True. Field 5 is copied as raw text.
                CheckBox11.Checked = CType(str(3), Boolean)
                CheckBox10.Checked = CType(str(4), Boolean)
                TextBox12.Text = str(5)

                ' Fields 6–8 are applied to the three radio buttons in this order. If the buttons
                ' share a container, checking one clears the others, so with more than one True
                ' field the last True assignment is the one left checked.
                RadioButton10.Checked = CType(str(6), Boolean)
                RadioButton9.Checked = CType(str(7), Boolean)
                RadioButton8.Checked = CType(str(8), Boolean)
                CheckBox14.Checked = CType(str(9), Boolean)

                ' Field 10 and fields 22–27 are matched against the combo items as strings, not as
                ' indexes.
                ComboBox19.SelectedItem = str(10)
                NumericUpDown33.Value = CType(str(11), Decimal)
                ' Fields 12 and 14 are not read in this branch. The numeric fields jump from 11 to
                ' 13 and from 13 to 15.
                NumericUpDown34.Value = CType(str(13), Decimal)
                CheckBox13.Checked = CType(str(15), Boolean)
                NumericUpDown30.Value = CType(str(16), Decimal)
                NumericUpDown29.Value = CType(str(17), Decimal)
                NumericUpDown28.Value = CType(str(18), Decimal)
                NumericUpDown27.Value = CType(str(19), Decimal)
                NumericUpDown26.Value = CType(str(20), Decimal)
                CheckBox12.Checked = CType(str(21), Boolean)
                ComboBox18.SelectedItem = str(22)
                ComboBox10.SelectedItem = str(23)
                ComboBox55.SelectedItem = str(24)
                ComboBox56.SelectedItem = str(25)
                ComboBox16.SelectedItem = str(26)
                ComboBox17.SelectedItem = str(27)
                NumericUpDown32.Value = CType(str(28), Decimal)
                NumericUpDown31.Value = CType(str(29), Decimal)

                ' Fields 30–55 map one-to-one onto PiCombo1–26 as list indexes. For example, field
                ' 30 = "3" selects the fourth item of PiCombo1. An index of -1 clears the
                ' selection, and an index at or above the item count throws.
                PiCombo1.SelectedIndex = CType(str(30), Integer)
                PiCombo2.SelectedIndex = CType(str(31), Integer)
                PiCombo3.SelectedIndex = CType(str(32), Integer)
                PiCombo4.SelectedIndex = CType(str(33), Integer)
                PiCombo5.SelectedIndex = CType(str(34), Integer)
                PiCombo6.SelectedIndex = CType(str(35), Integer)
                PiCombo7.SelectedIndex = CType(str(36), Integer)
                PiCombo8.SelectedIndex = CType(str(37), Integer)
                PiCombo9.SelectedIndex = CType(str(38), Integer)
                PiCombo10.SelectedIndex = CType(str(39), Integer)
                PiCombo11.SelectedIndex = CType(str(40), Integer)
                PiCombo12.SelectedIndex = CType(str(41), Integer)
                PiCombo13.SelectedIndex = CType(str(42), Integer)
                PiCombo14.SelectedIndex = CType(str(43), Integer)
                PiCombo15.SelectedIndex = CType(str(44), Integer)
                PiCombo16.SelectedIndex = CType(str(45), Integer)
                PiCombo17.SelectedIndex = CType(str(46), Integer)
                PiCombo18.SelectedIndex = CType(str(47), Integer)
                PiCombo19.SelectedIndex = CType(str(48), Integer)
                PiCombo20.SelectedIndex = CType(str(49), Integer)
                PiCombo21.SelectedIndex = CType(str(50), Integer)
                PiCombo22.SelectedIndex = CType(str(51), Integer)
                PiCombo23.SelectedIndex = CType(str(52), Integer)
                PiCombo24.SelectedIndex = CType(str(53), Integer)
                PiCombo25.SelectedIndex = CType(str(54), Integer)
                PiCombo26.SelectedIndex = CType(str(55), Integer)

                ' Fields 56–81 map in the same way onto PiIOSetCombo1–26, so field 56 + n − 1
                ' belongs to combo n.
                PiIOSetCombo1.SelectedIndex = CType(str(56), Integer)
                PiIOSetCombo2.SelectedIndex = CType(str(57), Integer)
                PiIOSetCombo3.SelectedIndex = CType(str(58), Integer)
                PiIOSetCombo4.SelectedIndex = CType(str(59), Integer)
                PiIOSetCombo5.SelectedIndex = CType(str(60), Integer)
                PiIOSetCombo6.SelectedIndex = CType(str(61), Integer)
                PiIOSetCombo7.SelectedIndex = CType(str(62), Integer)
                PiIOSetCombo8.SelectedIndex = CType(str(63), Integer)
                PiIOSetCombo9.SelectedIndex = CType(str(64), Integer)
                PiIOSetCombo10.SelectedIndex = CType(str(65), Integer)
                PiIOSetCombo11.SelectedIndex = CType(str(66), Integer)
                PiIOSetCombo12.SelectedIndex = CType(str(67), Integer)
                PiIOSetCombo13.SelectedIndex = CType(str(68), Integer)
                PiIOSetCombo14.SelectedIndex = CType(str(69), Integer)
                PiIOSetCombo15.SelectedIndex = CType(str(70), Integer)
                PiIOSetCombo16.SelectedIndex = CType(str(71), Integer)
                PiIOSetCombo17.SelectedIndex = CType(str(72), Integer)
                PiIOSetCombo18.SelectedIndex = CType(str(73), Integer)
                PiIOSetCombo19.SelectedIndex = CType(str(74), Integer)
                PiIOSetCombo20.SelectedIndex = CType(str(75), Integer)
                PiIOSetCombo21.SelectedIndex = CType(str(76), Integer)
                PiIOSetCombo22.SelectedIndex = CType(str(77), Integer)
                PiIOSetCombo23.SelectedIndex = CType(str(78), Integer)
                PiIOSetCombo24.SelectedIndex = CType(str(79), Integer)
                PiIOSetCombo25.SelectedIndex = CType(str(80), Integer)
                PiIOSetCombo26.SelectedIndex = CType(str(81), Integer)

                ' Fields 82–85 feed the four SysIOCombo lists, and field 86 is the last one read,
                ' so this module's string needs at least 87 fields.
                SysIOCombo1.SelectedIndex = CType(str(82), Integer)
                SysIOCombo2.SelectedIndex = CType(str(83), Integer)
                SysIOCombo3.SelectedIndex = CType(str(84), Integer)
                SysIOCombo4.SelectedIndex = CType(str(85), Integer)

                CheckBox1.Checked = CType(str(86), Boolean)

                ' Called last in this branch, after every PiIOSetCombo index has been restored, so
                ' it works from the loaded selections rather than from defaults.
                PiIOSetComboVisible()
            ' The one-channel load cell shares TabPage3 with the analog input modules. It hides
            ' every type and gain row and filter rows 2–8. FilterCombo1 and FilterLabel1 are not
            ' touched here, so they keep whatever visibility they already have.
            Case "1 Loadcell 20 Bits (SM-40100-60)"
                Dim tcombo1 As Integer
                Dim tcombo2 As Integer
                ' Me.Height and Me.Width are set before the page is added. For this module they
                ' stay at 360 by 425, because no rows are generated.
                Me.Height = 360
                Me.Width = 425

                ' The second address pair on this page, NumericUpDown8/7 and Label8/7, belongs to
                ' the output area of the mixed modules at 637. It is hidden because this module
                ' has only the input area from fields 3 and 5.
                NumericUpDown8.Visible = False
                NumericUpDown7.Visible = False
                Label8.Visible = False
                Label7.Visible = False

                TypeCombo1.Visible = False
                TypeCombo2.Visible = False
                TypeCombo3.Visible = False
                TypeCombo4.Visible = False
                TypeCombo5.Visible = False
                TypeCombo6.Visible = False
                TypeCombo7.Visible = False
                TypeCombo8.Visible = False

                GainCombo1.Visible = False
                GainCombo2.Visible = False
                GainCombo3.Visible = False
                GainCombo4.Visible = False
                GainCombo5.Visible = False
                GainCombo6.Visible = False
                GainCombo7.Visible = False
                GainCombo8.Visible = False

                FilterCombo2.Visible = False
                FilterCombo3.Visible = False
                FilterCombo4.Visible = False
                FilterCombo5.Visible = False
                FilterCombo6.Visible = False
                FilterCombo7.Visible = False
                FilterCombo8.Visible = False

                TypeLabel1.Visible = False
                TypeLabel2.Visible = False
                TypeLabel3.Visible = False
                TypeLabel4.Visible = False
                TypeLabel5.Visible = False
                TypeLabel6.Visible = False
                TypeLabel7.Visible = False
                TypeLabel8.Visible = False

                GainLabel1.Visible = False
                GainLabel2.Visible = False
                GainLabel3.Visible = False
                GainLabel4.Visible = False
                GainLabel5.Visible = False
                GainLabel6.Visible = False
                GainLabel7.Visible = False
                GainLabel8.Visible = False

                FilterLabel2.Visible = False
                FilterLabel3.Visible = False
                FilterLabel4.Visible = False
                FilterLabel5.Visible = False
                FilterLabel6.Visible = False
                FilterLabel7.Visible = False
                FilterLabel8.Visible = False

                ' TabPage3 is added back and renamed to field 0, so the tab shows the module name.
                TabControl1.TabPages.Add(TabPage3)

                TabPage3.Text = str(0)
                ' Field 3 is the size of the input area. The start control's maximum is 1024 minus
                ' that size, so the last address, start + size − 1, can never pass 1023. For
                ' example, a size of 8 gives a maximum start of 1016, and start 1016 ends at 1023.
                NumericUpDown1.Maximum = 1024.0 - CType(str(3), Double)
                NumericUpDown2.Maximum = 1023

                Label1.Text = AnaSayfa.mesaj(86)
                Label2.Text = AnaSayfa.mesaj(87)

                ' The start control's Tag keeps the area size as the original string from field 3.
                ' The end control is tagged "I", while the mixed and motion pages tag their second
                ' end control "Q".
                NumericUpDown1.Tag = str(3)
                NumericUpDown1.Value = CType(str(5), Decimal)
                ' The end address is derived, not stored: start from field 5 plus size from field
                ' 3, minus 1. For example, start 16 and size 4 show 19. This has to stay within
                ' the end control's range of up to 1023.
                NumericUpDown2.Value = CType(str(5), Double) + (CType(str(3), Double) - 1)
                NumericUpDown2.Tag = "I"

                ' Field 7 packs two 4-bit indexes: the high nibble in tcombo1 and the low nibble
                ' in tcombo2. For example, 35 (0x23) gives tcombo1 = 2 and tcombo2 = 3. Only the
                ' low nibble is used for this one-channel module.
                tcombo1 = CType(str(7), Long) >> 4
                tcombo2 = CType(str(7), Long) And 15
                FilterCombo1.SelectedIndex = tcombo2
            ' The same as the one-channel branch, except that filter row 2 is shown and filled
            ' from the high nibble of field 7.
            Case "2 Loadcell 20 Bits (SM-40200-60)"
                Dim tcombo1 As Integer
                Dim tcombo2 As Integer
                Me.Height = 360
                Me.Width = 425

                NumericUpDown8.Visible = False
                NumericUpDown7.Visible = False
                Label8.Visible = False
                Label7.Visible = False

                TypeCombo1.Visible = False
                TypeCombo2.Visible = False
                TypeCombo3.Visible = False
                TypeCombo4.Visible = False
                TypeCombo5.Visible = False
                TypeCombo6.Visible = False
                TypeCombo7.Visible = False
                TypeCombo8.Visible = False

                GainCombo1.Visible = False
                GainCombo2.Visible = False
                GainCombo3.Visible = False
                GainCombo4.Visible = False
                GainCombo5.Visible = False
                GainCombo6.Visible = False
                GainCombo7.Visible = False
                GainCombo8.Visible = False

                FilterCombo2.Visible = True
                FilterCombo3.Visible = False
                FilterCombo4.Visible = False
                FilterCombo5.Visible = False
                FilterCombo6.Visible = False
                FilterCombo7.Visible = False
                FilterCombo8.Visible = False

                TypeLabel1.Visible = False
                TypeLabel2.Visible = False
                TypeLabel3.Visible = False
                TypeLabel4.Visible = False
                TypeLabel5.Visible = False
                TypeLabel6.Visible = False
                TypeLabel7.Visible = False
                TypeLabel8.Visible = False

                GainLabel1.Visible = False
                GainLabel2.Visible = False
                GainLabel3.Visible = False
                GainLabel4.Visible = False
                GainLabel5.Visible = False
                GainLabel6.Visible = False
                GainLabel7.Visible = False
                GainLabel8.Visible = False

                FilterLabel2.Visible = True
                FilterLabel3.Visible = False
                FilterLabel4.Visible = False
                FilterLabel5.Visible = False
                FilterLabel6.Visible = False
                FilterLabel7.Visible = False
                FilterLabel8.Visible = False

                TabControl1.TabPages.Add(TabPage3)

                TabPage3.Text = str(0)
                NumericUpDown1.Maximum = 1024.0 - CType(str(3), Double)
                NumericUpDown2.Maximum = 1023

                Label1.Text = AnaSayfa.mesaj(86)
                Label2.Text = AnaSayfa.mesaj(87)

                NumericUpDown1.Tag = str(3)
                NumericUpDown1.Value = CType(str(5), Decimal)
                NumericUpDown2.Value = CType(str(5), Double) + (CType(str(3), Double) - 1)
                NumericUpDown2.Tag = "I"

                tcombo1 = CType(str(7), Long) >> 4
                tcombo2 = CType(str(7), Long) And 15
                ' Low nibble to channel 1 and high nibble to channel 2. For example, field 7 = 18
                ' (0x12) selects index 2 for FilterCombo1 and index 1 for FilterCombo2.
                FilterCombo1.SelectedIndex = tcombo2
                FilterCombo2.SelectedIndex = tcombo1
            ' Four-channel analog input. Rows 1–4 of the type, gain and filter controls are shown
            ' and rows 5–8 hidden. Channel settings come from fields 7–12, two channels per field.
            Case "4 AI 16 Bits (SM-40400-00)"
                Dim tcombo1 As Integer
                Dim tcombo2 As Integer

                Me.Height = 360
                Me.Width = 425

                NumericUpDown8.Visible = False
                NumericUpDown7.Visible = False
                Label8.Visible = False
                Label7.Visible = False

                TypeCombo1.Visible = True
                TypeCombo2.Visible = True
                TypeCombo3.Visible = True
                TypeCombo4.Visible = True
                TypeCombo5.Visible = False
                TypeCombo6.Visible = False
                TypeCombo7.Visible = False
                TypeCombo8.Visible = False

                GainCombo1.Visible = True
                GainCombo2.Visible = True
                GainCombo3.Visible = True
                GainCombo4.Visible = True
                GainCombo5.Visible = False
                GainCombo6.Visible = False
                GainCombo7.Visible = False
                GainCombo8.Visible = False

                FilterCombo1.Visible = True
                FilterCombo2.Visible = True
                FilterCombo3.Visible = True
                FilterCombo4.Visible = True
                FilterCombo5.Visible = False
                FilterCombo6.Visible = False
                FilterCombo7.Visible = False
                FilterCombo8.Visible = False

                TypeLabel1.Visible = True
                TypeLabel2.Visible = True
                TypeLabel3.Visible = True
                TypeLabel4.Visible = True
                TypeLabel5.Visible = False
                TypeLabel6.Visible = False
                TypeLabel7.Visible = False
                TypeLabel8.Visible = False

                GainLabel1.Visible = True
                GainLabel2.Visible = True
                GainLabel3.Visible = True
                GainLabel4.Visible = True
                GainLabel5.Visible = False
                GainLabel6.Visible = False
                GainLabel7.Visible = False
                GainLabel8.Visible = False

                FilterLabel1.Visible = True
                FilterLabel2.Visible = True
                FilterLabel3.Visible = True
                FilterLabel4.Visible = True
                FilterLabel5.Visible = False
                FilterLabel6.Visible = False
                FilterLabel7.Visible = False
                FilterLabel8.Visible = False

                TabControl1.TabPages.Add(TabPage3)

                TabPage3.Text = str(0)
                NumericUpDown1.Maximum = 1024.0 - CType(str(3), Double)
                NumericUpDown2.Maximum = 1023

                Label1.Text = AnaSayfa.mesaj(86)
                Label2.Text = AnaSayfa.mesaj(87)

                NumericUpDown1.Tag = str(3)
                NumericUpDown1.Value = CType(str(5), Decimal)
                NumericUpDown2.Value = CType(str(5), Double) + (CType(str(3), Double) - 1)
                NumericUpDown2.Tag = "I"

                ' Fields 7 and 8 each hold the input types of two channels: the low nibble for the
                ' odd channel and the high nibble for the even one. Field 7 covers channels 1–2
                ' and field 8 covers channels 3–4.
                tcombo1 = CType(str(7), Long) >> 4
                tcombo2 = CType(str(7), Long) And 15
                TypeCombo1.SelectedIndex = tcombo2
                TypeCombo2.SelectedIndex = tcombo1

                tcombo1 = CType(str(8), Long) >> 4
                tcombo2 = CType(str(8), Long) And 15
                TypeCombo3.SelectedIndex = tcombo2
                TypeCombo4.SelectedIndex = tcombo1

                ' Called after both type pairs are restored, so these calls see the loaded type
                ' selections. They come before the gain lists are built below.
                Call GetComboCombine1()
                Call GetComboCombine3()

                ' The gain lists are built from the type index now selected on each channel. The
                ' odd channel's call also receives the even channel's gain combo, while the even
                ' channel's call passes Nothing in that position. This must run before the gain
                ' indexes are set, because those indexes depend on the lists' lengths.
                Call GetGainComboItem(GainCombo1, GainCombo2, TypeCombo1.SelectedIndex, False)
                Call GetGainComboItem(GainCombo2, Nothing, TypeCombo2.SelectedIndex, False)

                Call GetGainComboItem(GainCombo3, GainCombo4, TypeCombo3.SelectedIndex, False)
                Call GetGainComboItem(GainCombo4, Nothing, TypeCombo4.SelectedIndex, False)

                ' Gain fields use a 5-bit shift but a 4-bit mask, so bit 4 is read by neither
                ' channel. For example, 37 (binary 100101) gives tcombo2 = 5 for the odd channel
                ' and tcombo1 = 1 for the even one.
                tcombo1 = CType(str(9), Long) >> 5
                tcombo2 = CType(str(9), Long) And 15

                ' The gain list's length depends on the channel type, so a stored index is applied
                ' only if the rebuilt list is long enough. Otherwise the combo keeps whatever
                ' selection the list build left it with.
                If GainCombo1.Items.Count > tcombo2 Then
                    GainCombo1.SelectedIndex = tcombo2
                End If
                If GainCombo2.Items.Count > tcombo1 Then
                    GainCombo2.SelectedIndex = tcombo1
                End If

                tcombo1 = CType(str(10), Long) >> 5
                tcombo2 = CType(str(10), Long) And 15
                If GainCombo3.Items.Count > tcombo2 Then
                    GainCombo3.SelectedIndex = tcombo2
                End If
                If GainCombo4.Items.Count > tcombo1 Then
                    GainCombo4.SelectedIndex = tcombo1
                End If

                ' Fields 11 and 12 hold the filter indexes with the same nibble layout as the type
                ' fields: low nibble to the odd channel, high nibble to the even one.
                tcombo1 = CType(str(11), Long) >> 4
                tcombo2 = CType(str(11), Long) And 15
                FilterCombo1.SelectedIndex = tcombo2
                FilterCombo2.SelectedIndex = tcombo1

                tcombo1 = CType(str(12), Long) >> 4
                tcombo2 = CType(str(12), Long) And 15
                FilterCombo3.SelectedIndex = tcombo2
                FilterCombo4.SelectedIndex = tcombo1
            ' Eight-channel analog input. It uses a taller dialog (520) to fit rows 5–8. The field
            ' layout is spread wider than on the four-channel module: types in 7–10, gains in
            ' 11–14 and filters in 15–18.
            Case "8 AI 16 Bits (SM-40800-00)"
                Dim tcombo1 As Integer
                Dim tcombo2 As Integer

                Me.Height = 520
                Me.Width = 425

                NumericUpDown8.Visible = False
                NumericUpDown7.Visible = False
                Label8.Visible = False
                Label7.Visible = False

                TypeCombo1.Visible = True
                TypeCombo2.Visible = True
                TypeCombo3.Visible = True
                TypeCombo4.Visible = True
                TypeCombo5.Visible = True
                TypeCombo6.Visible = True
                TypeCombo7.Visible = True
                TypeCombo8.Visible = True

                GainCombo1.Visible = True
                GainCombo2.Visible = True
                GainCombo3.Visible = True
                GainCombo4.Visible = True
                GainCombo5.Visible = True
                GainCombo6.Visible = True
                GainCombo7.Visible = True
                GainCombo8.Visible = True

                FilterCombo1.Visible = True
                FilterCombo2.Visible = True
                FilterCombo3.Visible = True
                FilterCombo4.Visible = True
                FilterCombo5.Visible = True
                FilterCombo6.Visible = True
                FilterCombo7.Visible = True
                FilterCombo8.Visible = True

                TypeLabel1.Visible = True
                TypeLabel2.Visible = True
                TypeLabel3.Visible = True
                TypeLabel4.Visible = True
                TypeLabel5.Visible = True
                TypeLabel6.Visible = True
                TypeLabel7.Visible = True
                TypeLabel8.Visible = True

                GainLabel1.Visible = True
                GainLabel2.Visible = True
                GainLabel3.Visible = True
                GainLabel4.Visible = True
                GainLabel5.Visible = True
                GainLabel6.Visible = True
                GainLabel7.Visible = True
                GainLabel8.Visible = True

                FilterLabel1.Visible = True
                FilterLabel2.Visible = True
                FilterLabel3.Visible = True
                FilterLabel4.Visible = True
                FilterLabel5.Visible = True
                FilterLabel6.Visible = True
                FilterLabel7.Visible = True
                FilterLabel8.Visible = True


                TabControl1.TabPages.Add(TabPage3)

                TabPage3.Text = str(0)
                NumericUpDown1.Maximum = 1024.0 - CType(str(3), Double)
                NumericUpDown2.Maximum = 1023

                Label1.Text = AnaSayfa.mesaj(86)
                Label2.Text = AnaSayfa.mesaj(87)

                NumericUpDown1.Tag = str(3)
                NumericUpDown1.Value = CType(str(5), Decimal)
                NumericUpDown2.Value = CType(str(5), Double) + (CType(str(3), Double) - 1)
                NumericUpDown2.Tag = "I"

                ' Fields 7–10 each carry the types of one channel pair: (1,2), (3,4), (5,6) and
                ' (7,8), with the low nibble for the first channel of each pair.
                tcombo1 = CType(str(7), Long) >> 4
                tcombo2 = CType(str(7), Long) And 15
                TypeCombo1.SelectedIndex = tcombo2
                TypeCombo2.SelectedIndex = tcombo1

                tcombo1 = CType(str(8), Long) >> 4
                tcombo2 = CType(str(8), Long) And 15
                TypeCombo3.SelectedIndex = tcombo2
                TypeCombo4.SelectedIndex = tcombo1

                tcombo1 = CType(str(9), Long) >> 4
                tcombo2 = CType(str(9), Long) And 15
                TypeCombo5.SelectedIndex = tcombo2
                TypeCombo6.SelectedIndex = tcombo1

                tcombo1 = CType(str(10), Long) >> 4
                tcombo2 = CType(str(10), Long) And 15
                TypeCombo7.SelectedIndex = tcombo2
                TypeCombo8.SelectedIndex = tcombo1


                ' Each call comes after the type indexes it reads are restored. There is one call
                ' per channel pair, matching the odd channel numbers 1, 3, 5 and 7.
                Call GetComboCombine1()
                Call GetComboCombine3()
                Call GetComboCombine5()
                Call GetComboCombine7()


                ' Built in the same pairwise pattern as the four-channel branch, now for all eight
                ' channels. This must precede the guarded gain assignments below.
                Call GetGainComboItem(GainCombo1, GainCombo2, TypeCombo1.SelectedIndex, False)
                Call GetGainComboItem(GainCombo2, Nothing, TypeCombo2.SelectedIndex, False)

                Call GetGainComboItem(GainCombo3, GainCombo4, TypeCombo3.SelectedIndex, False)
                Call GetGainComboItem(GainCombo4, Nothing, TypeCombo4.SelectedIndex, False)

                Call GetGainComboItem(GainCombo5, GainCombo6, TypeCombo5.SelectedIndex, False)
                Call GetGainComboItem(GainCombo6, Nothing, TypeCombo6.SelectedIndex, False)

                Call GetGainComboItem(GainCombo7, GainCombo8, TypeCombo7.SelectedIndex, False)
                Call GetGainComboItem(GainCombo8, Nothing, TypeCombo8.SelectedIndex, False)

                ' Fields 11–14 hold the gain indexes for channel pairs 1–2 to 7–8, decoded with
                ' the same >> 5 and And 15 rule and range-checked against each rebuilt list.
                tcombo1 = CType(str(11), Long) >> 5
                tcombo2 = CType(str(11), Long) And 15
                If GainCombo1.Items.Count > tcombo2 Then
                    GainCombo1.SelectedIndex = tcombo2
                End If
                If GainCombo2.Items.Count > tcombo1 Then
                    GainCombo2.SelectedIndex = tcombo1
                End If

                tcombo1 = CType(str(12), Long) >> 5
                tcombo2 = CType(str(12), Long) And 15
                If GainCombo3.Items.Count > tcombo2 Then
                    GainCombo3.SelectedIndex = tcombo2
                End If
                If GainCombo4.Items.Count > tcombo1 Then
                    GainCombo4.SelectedIndex = tcombo1
                End If

                tcombo1 = CType(str(13), Long) >> 5
                tcombo2 = CType(str(13), Long) And 15
                If GainCombo5.Items.Count > tcombo2 Then
                    GainCombo5.SelectedIndex = tcombo2
                End If
                If GainCombo6.Items.Count > tcombo1 Then
                    GainCombo6.SelectedIndex = tcombo1
                End If

                tcombo1 = CType(str(14), Long) >> 5
                tcombo2 = CType(str(14), Long) And 15
                If GainCombo7.Items.Count > tcombo2 Then
                    GainCombo7.SelectedIndex = tcombo2
                End If
                If GainCombo8.Items.Count > tcombo1 Then
                    GainCombo8.SelectedIndex = tcombo1
                End If


                ' Fields 15–18 hold the filter indexes for the four channel pairs, split by nibble
                ' in the same way as the types.
                tcombo1 = CType(str(15), Long) >> 4
                tcombo2 = CType(str(15), Long) And 15
                FilterCombo1.SelectedIndex = tcombo2
                FilterCombo2.SelectedIndex = tcombo1

                tcombo1 = CType(str(16), Long) >> 4
                tcombo2 = CType(str(16), Long) And 15
                FilterCombo3.SelectedIndex = tcombo2
                FilterCombo4.SelectedIndex = tcombo1

                tcombo1 = CType(str(17), Long) >> 4
                tcombo2 = CType(str(17), Long) And 15
                FilterCombo5.SelectedIndex = tcombo2
                FilterCombo6.SelectedIndex = tcombo1

                tcombo1 = CType(str(18), Long) >> 4
                tcombo2 = CType(str(18), Long) And 15
                FilterCombo7.SelectedIndex = tcombo2
                FilterCombo8.SelectedIndex = tcombo1
            ' These use the same channel fields 7–12 as the four-channel input module, plus an
            ' output area with the count in field 4 and the start in field 6. Rows 1–4 are
            ' shown and rows 5–8 hidden.
            Case "4 AI 16 Bits 2 AQ 12 Bits (SM-60402-00)", _
                "4 AI 16 Bits 2 AQ 16 Bits (SM-60402-20)"
                Dim tcombo1 As Integer
                Dim tcombo2 As Integer
                Me.Height = 360
                Me.Width = 425

                NumericUpDown8.Visible = True
                NumericUpDown7.Visible = True

                ' Rows 1–4 and their labels are made visible in one loop. The explicit assignments
                ' that follow then hide rows 5–8, so the result does not depend on what an earlier
                ' load left visible.
                For Each Satir As Control In {TypeCombo1, TypeCombo2, TypeCombo3, TypeCombo4, GainCombo1, GainCombo2, GainCombo3, GainCombo4, FilterCombo1, FilterCombo2, FilterCombo3, FilterCombo4,
                                              TypeLabel1, TypeLabel2, TypeLabel3, TypeLabel4, GainLabel1, GainLabel2, GainLabel3, GainLabel4, FilterLabel1, FilterLabel2, FilterLabel3, FilterLabel4}
                    Satir.Visible = True
                Next

                TypeCombo5.Visible = False
                TypeCombo6.Visible = False
                TypeCombo7.Visible = False
                TypeCombo8.Visible = False

                GainCombo5.Visible = False
                GainCombo6.Visible = False
                GainCombo7.Visible = False
                GainCombo8.Visible = False

                FilterCombo5.Visible = False
                FilterCombo6.Visible = False
                FilterCombo7.Visible = False
                FilterCombo8.Visible = False

                TypeLabel5.Visible = False
                TypeLabel6.Visible = False
                TypeLabel7.Visible = False
                TypeLabel8.Visible = False

                GainLabel5.Visible = False
                GainLabel6.Visible = False
                GainLabel7.Visible = False
                GainLabel8.Visible = False

                FilterLabel5.Visible = False
                FilterLabel6.Visible = False
                FilterLabel7.Visible = False
                FilterLabel8.Visible = False

                Label8.Visible = True
                Label7.Visible = True

                TabControl1.TabPages.Add(TabPage3)

                TabPage3.Text = str(0)

                ' Both areas use the same 1024-minus-size rule for the start maximum. The input
                ' size comes from field 3 and the output size from field 4. For example, an output
                ' size of 2 allows a start of up to 1022.
                NumericUpDown1.Maximum = 1024.0 - CType(str(3), Double)
                NumericUpDown2.Maximum = 1023

                NumericUpDown8.Maximum = 1024.0 - CType(str(4), Double)
                NumericUpDown7.Maximum = 1023

                Label1.Text = AnaSayfa.mesaj(86)
                Label2.Text = AnaSayfa.mesaj(87)

                ' The output pair's labels take their texts from AnaSayfa.mesaj entries of their
                ' own, separate from the input pair's.
                Label8.Text = AnaSayfa.mesaj(89)
                Label7.Text = AnaSayfa.mesaj(91)

                NumericUpDown1.Tag = str(3)
                NumericUpDown1.Value = CType(str(5), Decimal)
                NumericUpDown2.Value = CType(str(5), Double) + (CType(str(3), Double) - 1)
                NumericUpDown2.Tag = "I"

                ' Output area: start from field 6 and size from field 4, so the end is field 6 +
                ' field 4 − 1. For example, start 100 and size 2 show 101. The end control is
                ' tagged "Q".
                NumericUpDown8.Tag = str(4)
                NumericUpDown8.Value = CType(str(6), Decimal)
                NumericUpDown7.Value = CType(str(6), Double) + (CType(str(4), Double) - 1)
                NumericUpDown7.Tag = "Q"

                ' The channel fields are decoded exactly as in the four-channel input branch,
                ' followed by the same combine calls and gain-list builds.
                tcombo1 = CType(str(7), Long) >> 4
                tcombo2 = CType(str(7), Long) And 15
                TypeCombo1.SelectedIndex = tcombo2
                TypeCombo2.SelectedIndex = tcombo1

                tcombo1 = CType(str(8), Long) >> 4
                tcombo2 = CType(str(8), Long) And 15
                TypeCombo3.SelectedIndex = tcombo2
                TypeCombo4.SelectedIndex = tcombo1

                Call GetComboCombine1()
                Call GetComboCombine3()

                Call GetGainComboItem(GainCombo1, GainCombo2, TypeCombo1.SelectedIndex, False)
                Call GetGainComboItem(GainCombo2, Nothing, TypeCombo2.SelectedIndex, False)

                Call GetGainComboItem(GainCombo3, GainCombo4, TypeCombo3.SelectedIndex, False)
                Call GetGainComboItem(GainCombo4, Nothing, TypeCombo4.SelectedIndex, False)

                tcombo1 = CType(str(9), Long) >> 5
                tcombo2 = CType(str(9), Long) And 15
                If GainCombo1.Items.Count > tcombo2 Then
                    GainCombo1.SelectedIndex = tcombo2
                End If
                If GainCombo2.Items.Count > tcombo1 Then
                    GainCombo2.SelectedIndex = tcombo1
                End If

                tcombo1 = CType(str(10), Long) >> 5
                tcombo2 = CType(str(10), Long) And 15
                If GainCombo3.Items.Count > tcombo2 Then
                    GainCombo3.SelectedIndex = tcombo2
                End If
                If GainCombo4.Items.Count > tcombo1 Then
                    GainCombo4.SelectedIndex = tcombo1
                End If

                tcombo1 = CType(str(11), Long) >> 4
                tcombo2 = CType(str(11), Long) And 15
                FilterCombo1.SelectedIndex = tcombo2
                FilterCombo2.SelectedIndex = tcombo1

                tcombo1 = CType(str(12), Long) >> 4
                tcombo2 = CType(str(12), Long) And 15
                FilterCombo3.SelectedIndex = tcombo2
                FilterCombo4.SelectedIndex = tcombo1
            ' The motion module uses TabPage4 and its own Enc* controls. Input and output areas
            ' are read from fields 3–6 in the same way as on the analog pages.
            Case "Motion Control (SM-70808-00)"
                Dim tcombo1 As Integer
                Dim tcombo2 As Integer
                Me.Height = 525
                Me.Width = 425

                TabControl1.TabPages.Add(TabPage4)

                TabPage4.Text = str(0)

                ' Same limits as the other areas: start maximum = 1024 − size, end maximum = 1023,
                ' for both the input pair and the output pair.
                EncNumericUpDown1.Maximum = 1024.0 - CType(str(3), Double)
                EncNumericUpDown2.Maximum = 1023
                EncNumericUpDown3.Maximum = 1024.0 - CType(str(4), Double)
                EncNumericUpDown4.Maximum = 1023

                EncNumericUpDown1.Tag = str(3)
                EncNumericUpDown1.Value = CType(str(5), Decimal)
                EncNumericUpDown2.Value = CType(str(5), Double) + (CType(str(3), Double) - 1)
                EncNumericUpDown2.Tag = "I"

                EncNumericUpDown3.Tag = str(4)
                EncNumericUpDown3.Value = CType(str(6), Decimal)
                EncNumericUpDown4.Value = CType(str(6), Double) + (CType(str(4), Double) - 1)
                EncNumericUpDown4.Tag = "Q"

                ' Fields 7–10 each split into two 4-bit encoder input selections: the low nibble
                ' to the odd combo, the high nibble to the even one, covering combos 1–8.
                tcombo1 = CType(str(7), Long) >> 4
                tcombo2 = CType(str(7), Long) And 15
                EncInpCombo1.SelectedIndex = tcombo2
                EncInpCombo2.SelectedIndex = tcombo1

                tcombo1 = CType(str(8), Long) >> 4
                tcombo2 = CType(str(8), Long) And 15
                EncInpCombo3.SelectedIndex = tcombo2
                EncInpCombo4.SelectedIndex = tcombo1

                tcombo1 = CType(str(9), Long) >> 4
                tcombo2 = CType(str(9), Long) And 15
                EncInpCombo5.SelectedIndex = tcombo2
                EncInpCombo6.SelectedIndex = tcombo1

                tcombo1 = CType(str(10), Long) >> 4
                tcombo2 = CType(str(10), Long) And 15
                EncInpCombo7.SelectedIndex = tcombo2
                EncInpCombo8.SelectedIndex = tcombo1

                ' Fields 11 and 12 each pack four 2-bit output selections, lowest bits first. For
                ' example, 180 (binary 10110100) gives combo 1 = 0, combo 2 = 1, combo 3 = 3 and
                ' combo 4 = 2. Each combo therefore needs at least as many items as the largest
                ' 2-bit value stored, up to 4.
                EncOutCombo1.SelectedIndex = CType(str(11), Long) And 3
                EncOutCombo2.SelectedIndex = (CType(str(11), Long) And 12) >> 2
                EncOutCombo3.SelectedIndex = (CType(str(11), Long) And 48) >> 4
                EncOutCombo4.SelectedIndex = (CType(str(11), Long) And 192) >> 6

                EncOutCombo5.SelectedIndex = CType(str(12), Long) And 3
                EncOutCombo6.SelectedIndex = (CType(str(12), Long) And 12) >> 2
                EncOutCombo7.SelectedIndex = (CType(str(12), Long) And 48) >> 4
                EncOutCombo8.SelectedIndex = (CType(str(12), Long) And 192) >> 6

                ' Called after all sixteen encoder combos are set, so it sees the loaded state.
                Call EncGetComboCombine()

            ' Remote IO uses TabPage7 and a narrow layout (320 wide). Its texts come from
            ' AnaSayfa.mesaj and AnaSayfa.ObjectNameList, or are copied from labels on other
            ' pages.
            Case "Remote IO CPU (SM-90000-00)"
                Me.Height = 555
                Me.Width = 320
                ' The MAC checkbox is cleared on every load, and the six MAC fields are disabled
                ' further down.
                RemoteSetMac.Checked = False
                TabControl1.TabPages.Add(TabPage7)

                TabPage7.Text = str(0)
                Label161.Text = AnaSayfa.mesaj(86)
                Label162.Text = AnaSayfa.mesaj(87)
                ' These four labels copy their texts from labels of another page in this dialog
                ' rather than from the message tables.
                Label158.Text = Label27.Text
                Label149.Text = Label32.Text
                Label157.Text = Label28.Text
                Label150.Text = Label29.Text
                Label160.Text = AnaSayfa.ObjectNameList(526)
                Label159.Text = AnaSayfa.ObjectNameList(527)
                RemoteButton.Text = AnaSayfa.ObjectNameList(528)
                RemoteButtonText.Text = AnaSayfa.ObjectNameList(529)
                Label163.Text = AnaSayfa.ObjectNameList(530)
                RemoteSetMac.Text = AnaSayfa.ObjectNameList(534)
                Label166.Text = AnaSayfa.ObjectNameList(535)
                RemoteConnect.Text = AnaSayfa.ObjectNameList(536)
                Label167.Text = AnaSayfa.ObjectNameList(531)

                RemoteButtonText.Visible = False
                ' Both the start and end address controls are filled from field 5. Fields 7 and 8
                ' follow, then 9–34 fill the address, mask, gateway, DNS, MAC and multicast byte
                ' fields in order, four per group and six for the MAC.
                RemoteInpStartAdr.Value = CType(str(5), Decimal)
                RemoteInpEndAdr.Value = CType(str(5), Decimal)
                RemoteID.Value = CType(str(7), Decimal)
                RemoteTimeout.Value = CType(str(8), Decimal)
                RemoteIP_0.Value = CType(str(9), Decimal)
                RemoteIP_1.Value = CType(str(10), Decimal)
                RemoteIP_2.Value = CType(str(11), Decimal)
                RemoteIP_3.Value = CType(str(12), Decimal)
                RemoteIPMask_0.Value = CType(str(13), Decimal)
                RemoteIPMask_1.Value = CType(str(14), Decimal)
                RemoteIPMask_2.Value = CType(str(15), Decimal)
                RemoteIPMask_3.Value = CType(str(16), Decimal)
                RemoteIPGate_0.Value = CType(str(17), Decimal)
                RemoteIPGate_1.Value = CType(str(18), Decimal)
                RemoteIPGate_2.Value = CType(str(19), Decimal)
                RemoteIPGate_3.Value = CType(str(20), Decimal)
                RemoteDNS_0.Value = CType(str(21), Decimal)
                RemoteDNS_1.Value = CType(str(22), Decimal)
                RemoteDNS_2.Value = CType(str(23), Decimal)
                RemoteDNS_3.Value = CType(str(24), Decimal)
                RemoteIOMac0.Value = CType(str(25), Decimal)
                RemoteIOMac1.Value = CType(str(26), Decimal)
                RemoteIOMac2.Value = CType(str(27), Decimal)
                RemoteIOMac3.Value = CType(str(28), Decimal)
                RemoteIOMac4.Value = CType(str(29), Decimal)
                RemoteIOMac5.Value = CType(str(30), Decimal)
                ' The MAC fields are loaded with their stored values but left disabled.
                RemoteIOMac0.Enabled = False
                RemoteIOMac1.Enabled = False
                RemoteIOMac2.Enabled = False
                RemoteIOMac3.Enabled = False
                RemoteIOMac4.Enabled = False
                RemoteIOMac5.Enabled = False

                MulticastIp0.Value = CType(str(31), Decimal)
                MulticastIp1.Value = CType(str(32), Decimal)
                MulticastIp2.Value = CType(str(33), Decimal)
                MulticastIp3.Value = CType(str(34), Decimal)

                ' The UDP port is not in this module's string. It comes from field 97 of the first
                ' row's first cell in AnaSayfa.DataGridView10. The split overwrites str, so
                ' nothing after this point in the branch can read the module fields any more.
                If AnaSayfa.DataGridView10.Rows(0).Cells(0).Value <> "" Then
                    str = Split(AnaSayfa.DataGridView10.Rows(0).Cells(0).Value, ";")
                    RemoteUdpPort.Value = CType(str(97), Decimal)
                Else
                    ' With that cell empty, the port falls back to 8000.
                    RemoteUdpPort.Value = CType(8000, Decimal)
                End If
            ' Both communication modules share TabPage5. The name test below decides whether the
            ' port-1 controls are shown and how long the baud list is.
            Case "CP100 Communication (SM-80202-00)", _
                "CP101 Communication (SM-80202-20)"
                Me.Height = 440
                Me.Width = 425

                TabControl1.TabPages.Add(TabPage5)
                ' The first name gets the port-1 combos and labels and a 20-entry baud list up to
                ' 1000000. The other hides them and gets a 16-entry list ending at 250000. The
                ' list is cleared first, so reloading does not duplicate items.
                If ModulName = "CP100 Communication (SM-80202-00)" Then
                    Rs485ComboBox1.Visible = True
                    Rs485ComboBox6.Visible = True
                    Rs485Label1.Visible = True
                    Rs485Label6.Visible = True
                    Rs485ComboBox2.Items.Clear()
                    Rs485ComboBox2.Items.Add("300")
                    Rs485ComboBox2.Items.Add("600")
                    Rs485ComboBox2.Items.Add("1200")
                    Rs485ComboBox2.Items.Add("2400")
                    Rs485ComboBox2.Items.Add("4800")
                    Rs485ComboBox2.Items.Add("9600")
                    Rs485ComboBox2.Items.Add("14400")
                    Rs485ComboBox2.Items.Add("19200")
                    Rs485ComboBox2.Items.Add("28800")
                    Rs485ComboBox2.Items.Add("38400")
                    Rs485ComboBox2.Items.Add("57600")
                    Rs485ComboBox2.Items.Add("76800")
                    Rs485ComboBox2.Items.Add("115200")
                    Rs485ComboBox2.Items.Add("128000")
                    Rs485ComboBox2.Items.Add("230400")
                    Rs485ComboBox2.Items.Add("250000")
                    Rs485ComboBox2.Items.Add("460800")
                    Rs485ComboBox2.Items.Add("500000")
                    Rs485ComboBox2.Items.Add("921600")
                    Rs485ComboBox2.Items.Add("1000000")
                Else
                    Rs485ComboBox1.Visible = False
                    Rs485ComboBox6.Visible = False
                    Rs485Label1.Visible = False
                    Rs485Label6.Visible = False
                    Rs485ComboBox2.Items.Clear()
                    Rs485ComboBox2.Items.Add("300")
                    Rs485ComboBox2.Items.Add("600")
                    Rs485ComboBox2.Items.Add("1200")
                    Rs485ComboBox2.Items.Add("2400")
                    Rs485ComboBox2.Items.Add("4800")
                    Rs485ComboBox2.Items.Add("9600")
                    Rs485ComboBox2.Items.Add("14400")
                    Rs485ComboBox2.Items.Add("19200")
                    Rs485ComboBox2.Items.Add("28800")
                    Rs485ComboBox2.Items.Add("38400")
                    Rs485ComboBox2.Items.Add("57600")
                    Rs485ComboBox2.Items.Add("76800")
                    Rs485ComboBox2.Items.Add("115200")
                    Rs485ComboBox2.Items.Add("128000")
                    Rs485ComboBox2.Items.Add("230400")
                    Rs485ComboBox2.Items.Add("250000")
                End If

                ' The second port's baud combo gets a copy of whatever list the first one ended up
                ' with, so both ports offer the same rates. The array is sized to Items.Count − 1
                ' because VB array bounds are inclusive.
                Dim item2(Rs485ComboBox2.Items.Count - 1) As String
                Rs485ComboBox2.Items.CopyTo(item2, 0)
                Rs485ComboBox7.Items.AddRange(item2)

                TabPage5.Text = str(0)
                ' Same 1024-minus-size rule for the input area (field 3) and the output area
                ' (field 4), with the end derived as start + size − 1.
                Rs485NumericUpDown1.Maximum = 1024.0 - CType(str(3), Double)
                Rs485NumericUpDown2.Maximum = 1023
                Rs485NumericUpDown3.Maximum = 1024.0 - CType(str(4), Double)
                Rs485NumericUpDown4.Maximum = 1023

                Rs485NumericUpDown1.Tag = str(3)
                Rs485NumericUpDown1.Value = CType(str(5), Decimal)
                Rs485NumericUpDown2.Value = CType(str(5), Double) + (CType(str(3), Double) - 1)
                Rs485NumericUpDown2.Tag = "I"

                Rs485NumericUpDown3.Tag = str(4)
                Rs485NumericUpDown3.Value = CType(str(6), Decimal)
                Rs485NumericUpDown4.Value = CType(str(6), Double) + (CType(str(4), Double) - 1)
                Rs485NumericUpDown4.Tag = "Q"

                ' Field 7 is a bit field for port 1: bit 0 → Rs485ComboBox1, bit 1 →
                ' Rs485CheckBox3, bit 2 → Rs485ComboBox4, bits 3–4 → Rs485ComboBox3, bit 5 →
                ' Rs485ComboBox5 and bit 7 → Rs485CheckBox1. Bit 6 is not read. For example, 157
                ' (binary 10011101) gives 1, False, 1, 3, 0 and True.
                Rs485ComboBox1.SelectedIndex = CType(str(7), Long) And &H1
                Rs485CheckBox3.Checked = (CType(str(7), Long) >> 1) And &H1
                Rs485ComboBox4.SelectedIndex = (CType(str(7), Long) >> 2) And &H1
                Rs485ComboBox3.SelectedIndex = (CType(str(7), Long) >> 3) And &H3
                Rs485ComboBox5.SelectedIndex = (CType(str(7), Long) >> 5) And &H1
                Rs485CheckBox1.Checked = (CType(str(7), Long) >> 7) And &H1

                ' Field 8 is an index into the baud list just built. For the 16-entry list it must
                ' be at most 15, and for the 20-entry list at most 19, or the assignment throws.
                Rs485ComboBox2.SelectedIndex = CType(str(8), Integer)

                ' Field 9 uses the same bit layout as field 7, applied to the second port's
                ' controls, and field 10 selects that port's baud index.
                Rs485ComboBox6.SelectedIndex = CType(str(9), Long) And &H1
                Rs485CheckBox4.Checked = (CType(str(9), Long) >> 1) And &H1
                Rs485ComboBox9.SelectedIndex = (CType(str(9), Long) >> 2) And &H1
                Rs485ComboBox8.SelectedIndex = (CType(str(9), Long) >> 3) And &H3
                Rs485ComboBox10.SelectedIndex = (CType(str(9), Long) >> 5) And &H1
                Rs485CheckBox2.Checked = (CType(str(9), Long) >> 7) And &H1

                Rs485ComboBox7.SelectedIndex = CType(str(10), Integer)

                ' Fields 11–14 are kept as raw strings in the label Tags. Each label then shows an
                ' ObjectNameList text followed by " DB " and that number, alternating between
                ' entries 424 and 425.
                Rs485Label15.Tag = str(11)
                Rs485Label16.Tag = str(12)
                Rs485Label17.Tag = str(13)
                Rs485Label18.Tag = str(14)

                Rs485Label15.Text = AnaSayfa.ObjectNameList(424) & " DB " & Rs485Label15.Tag
                Rs485Label16.Text = AnaSayfa.ObjectNameList(425) & " DB " & Rs485Label16.Tag
                Rs485Label17.Text = AnaSayfa.ObjectNameList(424) & " DB " & Rs485Label17.Tag
                Rs485Label18.Text = AnaSayfa.ObjectNameList(425) & " DB " & Rs485Label18.Tag

                ' Runs last in this branch, after every port combo and checkbox is restored.
                Call Rs485ComboCombine()
            ' Fallback for every unlisted module name. It shows TabPage2 with one or two address
            ' areas and then adds module-specific NumericUpDown rows described in
            ' AnaSayfa.ExtensionModule.
            Case Else
                TabControl1.TabPages.Add(TabPage2)

                TabPage2.Text = str(0)

                Dim baslangic As Integer
                ' Fields 3 and 4 choose the layout: both positive means two areas, only field 3
                ' means an input area, only field 4 means an output area. If neither is positive,
                ' no branch runs, baslangic stays 0 and the dialog keeps its current size.
                If (CType(str(3), Double) > 0) And (CType(str(4), Double) > 0) Then
                    Me.Height = 199
                    Me.Width = 422

                    NumericUpDown4.Maximum = 1024.0 - CType(str(3), Double)
                    NumericUpDown5.Maximum = 1023
                    ' The second area's start maximum uses 1016 instead of 1024, so its limit is 8
                    ' lower than the first area's for the same size.
                    NumericUpDown3.Maximum = 1016.0 - CType(str(4), Double)
                    NumericUpDown6.Maximum = 1023

                    Label4.Text = AnaSayfa.mesaj(86)
                    Label5.Text = AnaSayfa.mesaj(87)
                    Label3.Text = AnaSayfa.mesaj(89)
                    Label6.Text = AnaSayfa.mesaj(91)

                    NumericUpDown4.Tag = str(3)
                    NumericUpDown4.Value = CType(str(5), Decimal)
                    NumericUpDown5.Value = CType(str(5), Double) + (CType(str(3), Double) - 1)
                    ' The end control of the first area gets the tag "IQ" in this layout. The
                    ' second end control, NumericUpDown6, gets no tag here.
                    NumericUpDown5.Tag = "IQ"

                    NumericUpDown3.Tag = str(4)
                    NumericUpDown3.Value = CType(str(6), Decimal)
                    NumericUpDown6.Value = CType(str(6), Double) + (CType(str(4), Double) - 1)

                    NumericUpDown3.Visible = True
                    NumericUpDown6.Visible = True

                    NumericUpDown3.Visible = True
                    NumericUpDown6.Visible = True
                    Label3.Visible = True
                    Label6.Visible = True

                    Label3.Visible = True
                    Label6.Visible = True

                    ' baslangic is the Y position of the first generated row. It is 81 below the
                    ' two fixed address rows and 45 below a single row.
                    baslangic = 81
                ElseIf CType(str(3), Double) > 0 Then
                    Me.Height = 165
                    Me.Width = 422

                    NumericUpDown4.Maximum = 1024.0 - CType(str(3), Double)
                    NumericUpDown5.Maximum = 1023

                    Label4.Text = AnaSayfa.mesaj(86)
                    Label5.Text = AnaSayfa.mesaj(87)

                    NumericUpDown4.Tag = str(3)
                    NumericUpDown4.Value = CType(str(5), Decimal)
                    NumericUpDown5.Value = CType(str(5), Double) + (CType(str(3), Double) - 1)
                    NumericUpDown5.Tag = "I"

                    NumericUpDown3.Visible = False
                    NumericUpDown6.Visible = False

                    Label3.Visible = False
                    Label6.Visible = False

                    baslangic = 45
                ElseIf CType(str(4), Double) > 0 Then
                    Me.Height = 165
                    Me.Width = 422

                    NumericUpDown4.Maximum = 1024.0 - CType(str(4), Double)
                    NumericUpDown5.Maximum = 1023

                    ' With only an output area, the first pair of controls is reused: it gets the
                    ' output texts, the size from field 4, the start from field 6 and the tag "Q".
                    Label4.Text = AnaSayfa.mesaj(89)
                    Label5.Text = AnaSayfa.mesaj(91)

                    NumericUpDown4.Tag = str(4)
                    NumericUpDown4.Value = CType(str(6), Decimal)
                    NumericUpDown5.Value = CType(str(6), Double) + (CType(str(4), Double) - 1)
                    NumericUpDown5.Tag = "Q"

                    NumericUpDown3.Visible = False
                    NumericUpDown6.Visible = False

                    Label3.Visible = False
                    Label6.Visible = False

                    baslangic = 45
                End If

                ' x toggles between the left (0) and right (1) column, z counts finished rows, and
                ' y counts generated NumericUpDowns so that each one reads the next field from 7
                ' on. All three start at 0.
                Dim x, y As Integer
                Dim z As Integer = 0
                Dim textboxArray As New ArrayList
                ' Every ExtensionModule entry whose field 1 equals this module's name contributes
                ' rows. If several entries match, their rows continue the same layout and field
                ' count.
                For inc = 0 To AnaSayfa.ExtensionModule.Count - 1
                    Dim strmodul() As String
                    strmodul = Split(AnaSayfa.ExtensionModule(inc), ";")
                    If strmodul(1) = str(0) Then
                        Dim lok As New Point
                        Dim signal As String
                        ' Entries from index 6 onward describe controls, and any starting with
                        ' "Information" is skipped. Each is split on "|" into name, control type,
                        ' minimum and maximum, and only the "NumericUpDown" type produces a
                        ' control.
                        For a = 6 To strmodul.Length - 1
                            If Not strmodul(a).StartsWith("Information") Then
                                Dim line() As String
                                line = Split(strmodul(a), "|")
                                signal = line(1)
                                Select Case signal
                                    Case "NumericUpDown"
                                        Dim lbl As New Label
                                        lbl.Text = line(0)
                                        lbl.AutoSize = True
                                        Dim numupdwn As New NumericUpDown
                                        ' The limits are set before Value, so the stored field 7 +
                                        ' y must lie between them or the assignment throws. For
                                        ' example, the third generated control reads field 9.
                                        numupdwn.Minimum = CType(line(2), Decimal)
                                        numupdwn.Maximum = CType(line(3), Decimal)
                                        numupdwn.Value = CType(str(7 + y), Decimal)
                                        numupdwn.Width = 55
                                        ' Controls alternate between two columns. Starting a new
                                        ' left-column row grows the dialog by 36. For example,
                                        ' with baslangic 45, the first label sits at (7,45), the
                                        ' second at (204,45) and the third at (7,81).
                                        If x = 0 Then
                                            lok.Y = z * 36 + baslangic
                                            lok.X = 7
                                            x = 1
                                            Me.Height = Me.Height + 36
                                        Else
                                            lok.Y = z * 36 + baslangic
                                            lok.X = 204
                                            x = 0
                                            z = z + 1
                                        End If
                                        lbl.Location = lok
                                        ' Each NumericUpDown is placed 119 to the right of its
                                        ' label and 2 higher. For example, the label at (7,45)
                                        ' gets its control at (126,43).
                                        lok.Y = lok.Y - 2
                                        lok.X = lok.X + 119
                                        numupdwn.Location = lok
                                        TabPage2.Controls.Add(lbl)
                                        TabPage2.Controls.Add(numupdwn)
                                        ' The list holds the controls in label, NumericUpDown
                                        ' order, so generated field n is at index 2n + 1.
                                        textboxArray.Add(lbl)
                                        textboxArray.Add(numupdwn)
                                        y = y + 1
                                End Select

                            End If
                        Next
                    End If
                Next
                ' The generated controls are stored in Me.Tag only when at least one was created.
                ' Otherwise Tag is not set by this method.
                If textboxArray.Count > 0 Then Me.Tag = textboxArray

        End Select

        ' Centering comes last so that it uses the final size, including any height added by
        ' generated rows.
        Me.CenterToScreen()

    End Sub

End Class
