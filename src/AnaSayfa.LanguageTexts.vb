Imports System.IO
Imports ZenneLio.UtilityHelper
Imports ZenneLio.Security
Imports ZenneLio.Languages
Imports ZenneLio.XmlOperations
Imports ZenneLio.GlobalFlags
Imports ZenneLio.IOUserControl
Imports ZenneLio.UserControlJump
Imports ZenneLio.UserControlReference
Imports ZenneLio.PrologicPanel
Imports ZenneLio.GlobalFonksiyonlar
Imports DBOperations
Imports ZenneLio.DataBaseFunctions
Imports ZenneLio.CustomizeDialog

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region " Form Functions "
#Region "Language Functions"
    ''' <summary>
    ''' Applies the language file chosen in LanguagesCombo by position. Line N of the file (counting
    ''' from 0) is the string for every control that reads ObjectNameList(N), so translators must
    ''' keep line order and line count exactly. The highest index read here is 559, so a file needs
    ''' at least 560 lines. Some positions are never read here, such as 74, 100, 243 to 250 and 383,
    ''' but their lines must still exist so that later lines keep their positions.
    ''' </summary>
    Public Sub Languages()

        ' Stays empty until the path is built, and after that only the message box in the Catch
        ' reads it. The method returns nothing and reports a failure only through that message
        ' box.
        Dim LanguageFile As String = ""

        Try

            ' The list is shared state for the whole form. It is emptied first so the new file's
            ' lines start at index 0 instead of being appended after the previous language.
            ObjectNameList.Clear()
            ' TrimToSize changes only the list's spare capacity, not its count. After the Clear
            ' the list holds zero entries, so the first string read lands at index 0.
            ObjectNameList.TrimToSize()

            ' The file name is the combo's selected text plus ".txt" in the Languages folder under
            ' the startup path. With no selection, the & operator contributes an empty string, the
            ' file is not found, and the Catch reports it.
            LanguageFile = Application.StartupPath & "\Languages\" & LanguagesCombo.SelectedItem & ".txt"
            ' My.Computer.FileSystem.OpenTextFileReader reads as UTF-8 by default, so language
            ' files need that encoding for non-ASCII characters to show correctly.
            Dim objReader5 As StreamReader = My.Computer.FileSystem.OpenTextFileReader(LanguageFile)

            ' Every line is kept, including blank ones. An empty line still takes an index, so
            ' removing blank lines from a language file shifts every later string.
            While objReader5.Peek >= 0
                ' Peek returns -1 once the reader has nothing left, and the loop ends there. A
                ' newline at the very end of the file is consumed by the last ReadLine and adds no
                ' extra empty entry. An empty file leaves the list empty, so the first read below,
                ' index 0, throws into the Catch.
                ObjectNameList.Add(objReader5.ReadLine.ToString)
            End While
            ' The reader is closed before the strings are applied. An index failure further down
            ' therefore does not leave the file open.
            objReader5.Close()


            'Toolstrip tool tip
            ToolStripButton1.ToolTipText = ObjectNameList(0)
            ' Indexes 0 to 24 map one to one onto toolbar items, in the order written here.
            ' Nothing is looked up by name, so swapping two strings in a language file swaps the
            ' two tooltips.
            ToolStripButton2.ToolTipText = ObjectNameList(1)
            ToolStripButton3.ToolTipText = ObjectNameList(2)
            ToolStripButton4.ToolTipText = ObjectNameList(3)
            ' The drop-down button takes the next index in the run like the plain buttons.
            ' Inserting another toolbar item anywhere in 0 to 24 would shift every later string by
            ' one unless the file gets a matching new entry at that spot.
            ToolStripDropDownButton1.ToolTipText = ObjectNameList(4)
            ' Control numbering and file order differ. ToolStripButton9 takes 5 and
            ' ToolStripButton7 takes 12, so the file follows the order of these assignments, not
            ' the numbers in the control names.
            ToolStripButton9.ToolTipText = ObjectNameList(5)
            ToolStripButton10.ToolTipText = ObjectNameList(6)
            ToolStripButton12.ToolTipText = ObjectNameList(7)
            ToolStripButton13.ToolTipText = ObjectNameList(8)
            ToolStripButton14.ToolTipText = ObjectNameList(9)
            ToolStripButton15.ToolTipText = ObjectNameList(10)
            ToolStripButton16.ToolTipText = ObjectNameList(11)
            ToolStripButton7.ToolTipText = ObjectNameList(12)
            ToolStripButtonUndo.ToolTipText = ObjectNameList(13)
            ToolStripButtonRedo.ToolTipText = ObjectNameList(14)
            ' ConStatus_Green and ConStatus_Yellow read separate strings, 15 and 16, so each can
            ' carry its own tooltip in every language.
            ConStatus_Green.ToolTipText = ObjectNameList(15)
            ConStatus_Yellow.ToolTipText = ObjectNameList(16)
            'Simulation start stop
            Status_Of.ToolTipText = ObjectNameList(17)
            ' Status_Of and Status_On take 17 and 18, right after the two ConStatus items, which
            ' keeps the toolbar run without gaps.
            Status_On.ToolTipText = ObjectNameList(18)
            ToolStripButton5.ToolTipText = ObjectNameList(19)
            Compare.ToolTipText = ObjectNameList(20)
            ToolStripButton6.ToolTipText = ObjectNameList(21)
            ToolStripButton11.ToolTipText = ObjectNameList(22)
            ' PlcRun and PlcStop close the toolbar run at 23 and 24, and index 25 starts the data
            ' block grid headers. One more toolbar tooltip, for ToolStripButton8, is read much
            ' later from 494.
            PlcRun.ToolTipText = ObjectNameList(23)
            PlcStop.ToolTipText = ObjectNameList(24)

            'DATA BLOK
            data_bloklar.Columns(0).HeaderText = ObjectNameList(25)
            ' Columns are addressed by position, so data_bloklar needs at least six columns. A
            ' missing column throws here, and every text from this point on keeps its previous
            ' value.
            data_bloklar.Columns(1).HeaderText = ObjectNameList(26)
            data_bloklar.Columns(2).HeaderText = ObjectNameList(27)
            data_bloklar.Columns(3).HeaderText = ObjectNameList(28)
            data_bloklar.Columns(4).HeaderText = ObjectNameList(29)
            data_bloklar.Columns(5).HeaderText = ObjectNameList(30)

            ' This grid reuses 25 to 27 from data_bloklar. Editing those lines changes both grids'
            ' headers.
            DataBlokView.Columns(0).HeaderText = ObjectNameList(25)
            ' Only three columns of DataBlokView are set. Any columns after position 2 keep
            ' whatever header text they already had.
            DataBlokView.Columns(1).HeaderText = ObjectNameList(26)
            DataBlokView.Columns(2).HeaderText = ObjectNameList(27)


            'TABCONTROL
            TabControl1.TabPages(0).Text = ObjectNameList(31)
            ' TabPages(n) is positional too, so TabControl1 needs six pages for 31 to 36 to apply.
            ' Reordering its pages changes which caption each page shows.
            TabControl1.TabPages(1).Text = ObjectNameList(32)
            TabControl1.TabPages(2).Text = ObjectNameList(33)
            TabControl1.TabPages(3).Text = ObjectNameList(34)
            TabControl1.TabPages(4).Text = ObjectNameList(35)
            TabControl1.TabPages(5).Text = ObjectNameList(36)
            ' TabControl3 gets a caption from the file for its first page only.
            TabControl3.TabPages(0).Text = ObjectNameList(37)

            'DATAGRID 
            DataGridView1.Columns(0).HeaderText = ObjectNameList(38)
            ' DataGridView1 takes five headers, 38 to 42, and Button1 then takes 43, so this block
            ' uses six consecutive strings.
            DataGridView1.Columns(1).HeaderText = ObjectNameList(39)
            DataGridView1.Columns(2).HeaderText = ObjectNameList(40)
            DataGridView1.Columns(3).HeaderText = ObjectNameList(41)
            DataGridView1.Columns(4).HeaderText = ObjectNameList(42)
            Button1.Text = ObjectNameList(43)

            'REFERANS
            DataGridView2.Columns(0).HeaderText = ObjectNameList(44)
            ' DataGridView2 takes 44 to 47 in order. ReferansDTGrid below draws three of its five
            ' headers from this same block.
            DataGridView2.Columns(1).HeaderText = ObjectNameList(45)
            DataGridView2.Columns(2).HeaderText = ObjectNameList(46)
            DataGridView2.Columns(3).HeaderText = ObjectNameList(47)

            ' ReferansDTGrid's five headers come from 44, 26, 45, 549 and 47, in column order. Its
            ' column 2 therefore shows what DataGridView2 shows in column 1, and its column 4
            ' matches DataGridView2's column 3.
            ReferansDTGrid.Columns(0).HeaderText = ObjectNameList(44)
            ReferansDTGrid.Columns(1).HeaderText = ObjectNameList(26)
            ReferansDTGrid.Columns(2).HeaderText = ObjectNameList(45)
            ' Column 3 reads 549, far outside the 44 to 47 block. Columns 1 and 2 reuse 26 and 45
            ' from the data block and reference grids.
            ReferansDTGrid.Columns(3).HeaderText = ObjectNameList(549)
            ReferansDTGrid.Columns(4).HeaderText = ObjectNameList(47)
            ' Button7 and Button8 take 48 and 49, the two strings right after the reference grid
            ' headers.
            Button7.Text = ObjectNameList(48)
            Button8.Text = ObjectNameList(49)
            ' This uses the same string as ExportExcelToolStripMenuItem, so one file line changes
            ' both.
            Button2.Text = ObjectNameList(558)

            'BREAK POİNT
            DataGridView3.Columns(0).HeaderText = ObjectNameList(50)
            ' DataGridView3 takes three headers, 50 to 52. Button3, Button4 and Button5 then take
            ' 53 to 55.
            DataGridView3.Columns(1).HeaderText = ObjectNameList(51)
            DataGridView3.Columns(2).HeaderText = ObjectNameList(52)
            Button3.Text = ObjectNameList(53)
            ' The button and the toolbar item share string 53, and the next pair shares 54.
            GotoRun.ToolTipText = ObjectNameList(53)
            Button4.Text = ObjectNameList(54)
            GotoStop.ToolTipText = ObjectNameList(54)
            ' Button5 has no toolbar item sharing its string, unlike the two buttons above it.
            Button5.Text = ObjectNameList(55)

            'BİLDİRİMLER,ARAMA TABLOSU
            Label2.Text = ObjectNameList(56)
            ' The list is cleared before refilling so that repeated calls do not stack items. The
            ' item order is the file order 57 to 63.
            ListBox1.Items.Clear()
            ' After the Clear, positions 0 to 6 hold strings 57 to 63. Any selection ListBox1 had
            ' is dropped by the Clear and is not put back here, unlike ToolStripComboBox1 further
            ' down.
            ListBox1.Items.Add(ObjectNameList(57))
            ListBox1.Items.Add(ObjectNameList(58))
            ListBox1.Items.Add(ObjectNameList(59))
            ListBox1.Items.Add(ObjectNameList(60))
            ListBox1.Items.Add(ObjectNameList(61))
            ListBox1.Items.Add(ObjectNameList(62))
            ListBox1.Items.Add(ObjectNameList(63))
            ' Button6 takes 64, straight after the seven list items. An eighth list item would
            ' therefore need a string from elsewhere in the file, since 64 is already taken.
            Button6.Text = ObjectNameList(64)

            'ACIKLAMALAR
            Label1.Text = ObjectNameList(65)

            'DATA GRID
            DataGridView6.Columns(0).HeaderText = ObjectNameList(66)
            ' DataGridView6 needs five columns for 66 to 70, and the menu item below then takes
            ' 71.
            DataGridView6.Columns(1).HeaderText = ObjectNameList(67)
            DataGridView6.Columns(2).HeaderText = ObjectNameList(68)
            DataGridView6.Columns(3).HeaderText = ObjectNameList(69)
            DataGridView6.Columns(4).HeaderText = ObjectNameList(70)
            WewqeToolStripMenuItem.Text = ObjectNameList(71)

            'BLOCK COPY PAST
            Block_Paste.Text = ObjectNameList(72)
            'HELP 
            HelpToolStripMenuItem.Text = ObjectNameList(73)
            ' Index 74 is skipped. The rename item reads 75.
            RenameToolStripMenuItem1.Text = ObjectNameList(75)
            ' From 75 to 80 the menu items take consecutive strings in the order written. The PDF
            ' export item below breaks that run with 559.
            CutToolStripMenuItem3.Text = ObjectNameList(76)
            CopyToolStripMenuItem.Text = ObjectNameList(77)
            PasteToolStripMenuItem_.Text = ObjectNameList(78)
            DeleteToolStripMenuItem1.Text = ObjectNameList(79)
            HelpToolStripMenuItem1.Text = ObjectNameList(80)
            ' This is the highest index read. A file of 559 entries (indexes 0 to 558) passes
            ' every earlier read, including 549 and 558, and fails first here. Everything above
            ' then stays translated, and nothing below is touched.
            ExportPDFToolStripMenuItem1.Text = ObjectNameList(559)

            'DataGrid Kontex menu
            InsertToolStripMenuItem.Text = ObjectNameList(81)
            ' Indexes 81 to 99 run without a gap through this context menu, and the rename item
            ' further down resumes at 101.
            RowToolStripMenuItem.Text = ObjectNameList(82)
            ColumnToolStripMenuItem.Text = ObjectNameList(83)
            ToolStripMenuItem1.Text = ObjectNameList(84)
            DEnemeToolStripMenuItem.Text = ObjectNameList(85)
            PasteToolStripMenuItem.Text = ObjectNameList(86)
            DeleteToolStripMenuItem2.Text = ObjectNameList(87)
            LineToolStripMenuItem.Text = ObjectNameList(88)
            'loop ini
            CellToolStripMenuItem.Text = ObjectNameList(89)
            ' Indexes 89 to 99 continue the same run, and 100 is passed over below.
            RowToolStripMenuItem1.Text = ObjectNameList(90)
            ColumnToolStripMenuItem1.Text = ObjectNameList(91)
            NetworkToolStripMenuItem.Text = ObjectNameList(92)
            AddToolStripMenuItem.Text = ObjectNameList(93)
            InsertToolStripMenuItem1.Text = ObjectNameList(94)
            CutToolStripMenuItem.Text = ObjectNameList(95)
            CopyToolStripMenuItem1.Text = ObjectNameList(96)
            PasteToolStripMenuItem1.Text = ObjectNameList(97)
            DeleteToolStripMenuItem3.Text = ObjectNameList(98)
            HelpToolStripMenuItem4.Text = ObjectNameList(99)
            ' Index 100 is skipped. Its file line is still needed to keep 101 onward in place.
            RenameToolStripMenuItem.Text = ObjectNameList(101)

            ' Indexes 102 to 106 follow the rename item. The Excel export item after them reuses
            ' 558 instead of taking 107, so 107 goes to the next block.
            CutToolStripMenuItem2.Text = ObjectNameList(102)
            ToolStripMenuItem3.Text = ObjectNameList(103)
            PasteToolStripMenuItem3.Text = ObjectNameList(104)
            ToolStripMenuItem5.Text = ObjectNameList(105)
            HelpToolStripMenuItem2.Text = ObjectNameList(106)
            ExportExcelToolStripMenuItem.Text = ObjectNameList(558)
            'bobin ini
            Db_Line_Insert.Text = ObjectNameList(107)
            ' The Db_Line_ items take 107 to 112, in the order insert, cut, copy, paste, delete,
            ' help.
            Db_Line_Cut.Text = ObjectNameList(108)
            Db_Line_Copy.Text = ObjectNameList(109)
            Db_Line_Paste.Text = ObjectNameList(110)
            Db_Line_Delete.Text = ObjectNameList(111)
            Db_Line_Help.Text = ObjectNameList(112)
            'rung ini
            RackToolStripMenuItem.Text = ObjectNameList(113)
            ' Indexes 113 to 124 run in order here. DeleteToolStripMenuItem5 and
            ' DeleteToolStripMenuItem4 read different strings, 119 and 123, so the two can be
            ' worded differently.
            AddToolStripMenuItem3.Text = ObjectNameList(114)
            DeleteToolStripMenuItem6.Text = ObjectNameList(115)
            CutToolStripMenuItem1.Text = ObjectNameList(116)
            CopyToolStripMenuItem2.Text = ObjectNameList(117)
            PasteToolStripMenuItem2.Text = ObjectNameList(118)
            DeleteToolStripMenuItem5.Text = ObjectNameList(119)
            PropertiesToolStripMenuItem.Text = ObjectNameList(120)
            HelpToolStripMenuItem5.Text = ObjectNameList(121)
            AddToolStripMenuItem1.Text = ObjectNameList(122)
            DeleteToolStripMenuItem4.Text = ObjectNameList(123)
            HelpToolStripMenuItem7.Text = ObjectNameList(124)

            'circuit ini
            AddToolStripMenuItem2.Text = ObjectNameList(125)
            ' The two items in this group take 125 and 126.
            HelpToolStripMenuItem6.Text = ObjectNameList(126)

            'Status data line
            Status_Line_Insert.Text = ObjectNameList(127)
            ' The Status_Line_ items take 127 to 131, and the two chart items sit at 132 and 133,
            ' between delete and help.
            Status_Line_Cut.Text = ObjectNameList(128)
            Status_Line_Copy.Text = ObjectNameList(129)
            Status_Line_Paste.Text = ObjectNameList(130)
            Status_Line_Delete.Text = ObjectNameList(131)
            AddChart1.Text = ObjectNameList(132)
            AddChart2.Text = ObjectNameList(133)
            Status_Line_Help.Text = ObjectNameList(134)
            ' This item reads 135, whereas ExportPDFToolStripMenuItem1 reads 559, so the two PDF
            ' export items take their text from separate strings.
            ExportPdfToolStripMenuItem.Text = ObjectNameList(135)

            'Chart 
            PageSetup.Text = ObjectNameList(136)
            ' Indexes 136 to 142 run in order. The next two, 143 and 144, go into
            ' ToolStripComboBox1 as items rather than onto a single control.
            PrintPreview.Text = ObjectNameList(137)
            PrintSeç.Text = ObjectNameList(138)
            ClearChartToolStripMenuItem.Text = ObjectNameList(139)
            ClearChartValueToolStripMenuItem.Text = ObjectNameList(140)
            PlcBağlantıAyarlarıToolStripMenuItem.Text = ObjectNameList(141)
            RaspberryPiFirmwareYüklemeToolStripMenuItem.Text = ObjectNameList(142)
            ' Clearing the items resets the selection, so the index is saved first and put back
            ' after the two items are re-added. The saved value must be -1, 0 or 1. Any other
            ' value makes the assignment throw, the Catch shows the error, and the rest of the
            ' strings are not applied.
            Dim selectedb As Integer = ToolStripComboBox1.SelectedIndex
            ToolStripComboBox1.Items.Clear()
            ' Position 0 gets string 143 and position 1 gets 144. If position 1 was selected
            ' before the call, the restored index now shows the new language's 144.
            ToolStripComboBox1.Items.Add(ObjectNameList(143))
            ToolStripComboBox1.Items.Add(ObjectNameList(144))
            ToolStripComboBox1.SelectedIndex = selectedb

            'FirmWare update 
            FirmwareUpdate.Text = ObjectNameList(145)
            ' Labels 8, 7, 1 and 2 take 146 to 149 in that order, so the label numbers do not
            ' follow the file order.
            FirmwareUpdate.Label8.Text = ObjectNameList(146)
            FirmwareUpdate.Label7.Text = ObjectNameList(147)
            FirmwareUpdate.Label1.Text = ObjectNameList(148)
            FirmwareUpdate.Label2.Text = ObjectNameList(149)
            ' The two check boxes take 150 and 151, the end of the first FirmwareUpdate block.
            ' More of that form's texts come from 359 to 362 and 377 to 380.
            FirmwareUpdate.CheckBox1.Text = ObjectNameList(150)
            FirmwareUpdate.CheckBox2.Text = ObjectNameList(151)

            ' PiComboText needs at least 9 slots (0 to 8). A shorter array throws here, and the
            ' Catch leaves the remaining strings unapplied.
            PiComboText(0) = ObjectNameList(152)
            ' Nine strings, 152 to 160, go into PiComboText slots 0 to 8. This method only fills
            ' the array and puts none of these strings into a control itself.
            PiComboText(1) = ObjectNameList(153)
            PiComboText(2) = ObjectNameList(154)
            PiComboText(3) = ObjectNameList(155)
            PiComboText(4) = ObjectNameList(156)
            PiComboText(5) = ObjectNameList(157)
            PiComboText(6) = ObjectNameList(158)
            PiComboText(7) = ObjectNameList(159)
            PiComboText(8) = ObjectNameList(160)

            'HARDWARE
            PlcHardDialog.SysIOLabel1.Text = ObjectNameList(161)
            ' SysIOLabel1 to 4 get 161 to 164 here, but the same four labels are set again from
            ' 311 to 314 further down. After a full run they show 311 to 314.
            PlcHardDialog.SysIOLabel2.Text = ObjectNameList(162)
            PlcHardDialog.SysIOLabel3.Text = ObjectNameList(163)
            PlcHardDialog.SysIOLabel4.Text = ObjectNameList(164)

            ' One array is reused for every combo copy below. It is resized with ReDim before each
            ' copy, except the TypeCombo2 one, where its length already matches.
            Dim str() As String
            ' All eight type combos are emptied before any filling. Without this, each call would
            ' append the new language's items after the old ones.
            PlcHardDialog.TypeCombo1.Items.Clear()
            PlcHardDialog.TypeCombo2.Items.Clear()
            PlcHardDialog.TypeCombo3.Items.Clear()
            PlcHardDialog.TypeCombo4.Items.Clear()
            PlcHardDialog.TypeCombo5.Items.Clear()
            PlcHardDialog.TypeCombo6.Items.Clear()
            PlcHardDialog.TypeCombo7.Items.Clear()
            PlcHardDialog.TypeCombo8.Items.Clear()
            ' TypeCombo1 gets 16 items, 165 to 180, and is the source list for the other
            ' odd-numbered type combos.
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(165))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(166))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(167))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(168))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(169))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(170))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(171))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(172))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(173))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(174))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(175))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(176))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(177))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(178))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(179))
            PlcHardDialog.TypeCombo1.Items.Add(ObjectNameList(180))

            ' str gets exactly as many slots as TypeCombo1 has items, which is 16. TypeCombo3, 5
            ' and 7 get the same list, and TypeCombo2 later reuses this array.
            ReDim str(PlcHardDialog.TypeCombo1.Items.Count - 1)
            ' CopyTo fills str by position, so slot 0 holds string 165 and slot 15 holds string
            ' 180.
            PlcHardDialog.TypeCombo1.Items.CopyTo(str, 0)
            ' TypeCombo3, 5 and 7 were emptied above, so each ends with exactly these 16 items, in
            ' TypeCombo1's order.
            PlcHardDialog.TypeCombo3.Items.AddRange(str)
            PlcHardDialog.TypeCombo5.Items.AddRange(str)
            PlcHardDialog.TypeCombo7.Items.AddRange(str)

            ' TypeCombo2 gets its own list of 16, from 181 to 196, and the even-numbered type
            ' combos copy it.
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(181))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(182))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(183))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(184))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(185))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(186))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(187))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(188))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(189))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(190))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(191))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(192))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(193))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(194))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(195))
            PlcHardDialog.TypeCombo2.Items.Add(ObjectNameList(196))

            ' str is not resized here. It still has the 16 slots from TypeCombo1, and TypeCombo2
            ' also gets 16 items (181 to 196), so CopyTo fills it exactly. If TypeCombo2 had more
            ' than 16 items, CopyTo would throw. If it had fewer, str would keep TypeCombo1
            ' strings in its tail slots, and AddRange would copy them into the even combos.
            PlcHardDialog.TypeCombo2.Items.CopyTo(str, 0)
            PlcHardDialog.TypeCombo4.Items.AddRange(str)
            PlcHardDialog.TypeCombo6.Items.AddRange(str)
            PlcHardDialog.TypeCombo8.Items.AddRange(str)

            ' TypeLabel1 to 8 take 197 to 204 here and are set again from 331 to 338 further down.
            ' The later values are what stays after a full run.
            PlcHardDialog.TypeLabel1.Text = ObjectNameList(197)
            PlcHardDialog.TypeLabel2.Text = ObjectNameList(198)
            PlcHardDialog.TypeLabel3.Text = ObjectNameList(199)
            PlcHardDialog.TypeLabel4.Text = ObjectNameList(200)
            PlcHardDialog.TypeLabel5.Text = ObjectNameList(201)
            PlcHardDialog.TypeLabel6.Text = ObjectNameList(202)
            PlcHardDialog.TypeLabel7.Text = ObjectNameList(203)
            PlcHardDialog.TypeLabel8.Text = ObjectNameList(204)

            ' GainLabel1 to 8 take 205 to 212 here and are assigned again later from 339 to 346.
            PlcHardDialog.GainLabel1.Text = ObjectNameList(205)
            PlcHardDialog.GainLabel2.Text = ObjectNameList(206)
            PlcHardDialog.GainLabel3.Text = ObjectNameList(207)
            PlcHardDialog.GainLabel4.Text = ObjectNameList(208)
            PlcHardDialog.GainLabel5.Text = ObjectNameList(209)
            PlcHardDialog.GainLabel6.Text = ObjectNameList(210)
            PlcHardDialog.GainLabel7.Text = ObjectNameList(211)
            PlcHardDialog.GainLabel8.Text = ObjectNameList(212)

            ' FilterLabel1 to 8 take 213 to 220 here and are assigned again later from 347 to 354.
            PlcHardDialog.FilterLabel1.Text = ObjectNameList(213)
            PlcHardDialog.FilterLabel2.Text = ObjectNameList(214)
            PlcHardDialog.FilterLabel3.Text = ObjectNameList(215)
            PlcHardDialog.FilterLabel4.Text = ObjectNameList(216)
            PlcHardDialog.FilterLabel5.Text = ObjectNameList(217)
            PlcHardDialog.FilterLabel6.Text = ObjectNameList(218)
            PlcHardDialog.FilterLabel7.Text = ObjectNameList(219)
            PlcHardDialog.FilterLabel8.Text = ObjectNameList(220)

            ' Download_Manager's first grid needs two columns and its second grid one. The
            ' dialog's caption is 227, and its menu item takes 228.
            Download_Manager.DataGridView1.Columns(0).HeaderText = ObjectNameList(221)
            Download_Manager.DataGridView1.Columns(1).HeaderText = ObjectNameList(222)
            Download_Manager.DataGridView2.Columns(0).HeaderText = ObjectNameList(223)
            Download_Manager.CheckBox1.Text = ObjectNameList(224)
            Download_Manager.CheckBox2.Text = ObjectNameList(225)
            Download_Manager.Button1.Text = ObjectNameList(226)
            Download_Manager.Text = ObjectNameList(227)
            Download_Manager.EkleToolStripMenuItem.Text = ObjectNameList(228)

            ' BlockName takes 229 to 232, with its caption last.
            BlockName.Label1.Text = ObjectNameList(229)
            BlockName.OK_Button.Text = ObjectNameList(230)
            BlockName.Cancel_Button.Text = ObjectNameList(231)
            BlockName.Text = ObjectNameList(232)


            ' CompareManager gets two headers each for DataGridView1 and DataGridView3 and one for
            ' DataGridView2. Indexes 238 to 242 then cover its other controls and caption.
            CompareManager.DataGridView1.Columns(0).HeaderText = ObjectNameList(233)
            CompareManager.DataGridView1.Columns(1).HeaderText = ObjectNameList(234)
            CompareManager.DataGridView2.Columns(0).HeaderText = ObjectNameList(235)
            CompareManager.DataGridView3.Columns(0).HeaderText = ObjectNameList(236)
            CompareManager.DataGridView3.Columns(1).HeaderText = ObjectNameList(237)
            CompareManager.CheckBox1.Text = ObjectNameList(238)
            CompareManager.CheckBox2.Text = ObjectNameList(239)
            CompareManager.Button1.Text = ObjectNameList(240)
            CompareManager.Text = ObjectNameList(241)
            CompareManager.EkleToolStripMenuItem.Text = ObjectNameList(242)


            'PLC CONNECTİON
            'PLC Connection setting
            PlcConDialog.GroupBox3.Text = ObjectNameList(253)
            ' After 242 the next string read is 253. PlcConDialog's texts come in two stretches,
            ' 253 to 268 here and 364 to 367 further down.
            PlcConDialog.ModbusRtu.Text = ObjectNameList(254)
            PlcConDialog.ModbusTcp.Text = ObjectNameList(255)
            PlcConDialog.Label1.Text = ObjectNameList(256)
            PlcConDialog.Label3.Text = ObjectNameList(257)
            PlcConDialog.Label6.Text = ObjectNameList(258)
            PlcConDialog.RadioButton1.Text = ObjectNameList(259)
            PlcConDialog.RadioButton2.Text = ObjectNameList(260)
            PlcConDialog.Label5.Text = ObjectNameList(261)
            PlcConDialog.Label2.Text = ObjectNameList(262)
            PlcConDialog.Button1.Text = ObjectNameList(263)
            PlcConDialog.Button2.Text = ObjectNameList(264)
            PlcConDialog.Label4.Text = ObjectNameList(265)
            PlcConDialog.OK_Button.Text = ObjectNameList(266)
            PlcConDialog.Cancel_Button.Text = ObjectNameList(267)
            PlcConDialog.Text = ObjectNameList(268)
            ' PlcDownload takes 269 to 271, with its caption last.
            PlcDownload.OK_Button.Text = ObjectNameList(269)
            PlcDownload.Cancel_Button.Text = ObjectNameList(270)
            PlcDownload.Text = ObjectNameList(271)

            ' PlcSearch's grid needs two columns for 272 and 273. Its check box, buttons and
            ' caption take 274 to 280.
            PlcSearch.DataGridView1.Columns(0).HeaderText = ObjectNameList(272)
            PlcSearch.DataGridView1.Columns(1).HeaderText = ObjectNameList(273)
            PlcSearch.CheckBox1.Text = ObjectNameList(274)

            PlcSearch.OK_Button.Text = ObjectNameList(275)
            PlcSearch.Cancel_Button.Text = ObjectNameList(276)
            PlcSearch.Button1.Text = ObjectNameList(277)
            PlcSearch.Button2.Text = ObjectNameList(278)
            PlcSearch.Button3.Text = ObjectNameList(279)

            PlcSearch.Text = ObjectNameList(280)
            ' StatusDialog takes 281 to 284.
            StatusDialog.Label1.Text = ObjectNameList(281)
            StatusDialog.OK_Button.Text = ObjectNameList(282)
            StatusDialog.Cancel_Button.Text = ObjectNameList(283)
            StatusDialog.Text = ObjectNameList(284)

            ' Upload_Manager has the same kind of controls as Download_Manager but reads its own
            ' strings, 285 to 293, so the two dialogs can be worded differently. It also sets a
            ' Button3, which Download_Manager does not get here.
            Upload_Manager.DataGridView1.Columns(0).HeaderText = ObjectNameList(285)
            Upload_Manager.DataGridView1.Columns(1).HeaderText = ObjectNameList(286)
            Upload_Manager.DataGridView2.Columns(0).HeaderText = ObjectNameList(287)
            Upload_Manager.CheckBox1.Text = ObjectNameList(288)
            Upload_Manager.CheckBox2.Text = ObjectNameList(289)
            Upload_Manager.Button1.Text = ObjectNameList(290)

            Upload_Manager.Button3.Text = ObjectNameList(291)
            Upload_Manager.Text = ObjectNameList(292)
            Upload_Manager.EkleToolStripMenuItem.Text = ObjectNameList(293)
            ' PlcHardDialog's group box captions run from 294 to 300. Several are reused below for
            ' GroupBox3, GroupBox5, GroupBox6, GroupBox7 and GroupBox9.
            PlcHardDialog.GroupBox1.Text = ObjectNameList(294)
            PlcHardDialog.GroupBox2.Text = ObjectNameList(295)
            PlcHardDialog.GroupBox18.Text = ObjectNameList(296)
            PlcHardDialog.GroupBox19.Text = ObjectNameList(297)
            PlcHardDialog.GroupBox16.Text = ObjectNameList(298)
            PlcHardDialog.GroupBox15.Text = ObjectNameList(299)
            PlcHardDialog.GroupBox17.Text = ObjectNameList(300)
            ' GroupBox17 and GroupBox8 share string 300.
            PlcHardDialog.GroupBox8.Text = ObjectNameList(300)

            ' Indexes 301 to 330 label the rest of PlcHardDialog. Many of these strings are read
            ' again below for the Rs485 controls and the second set of labels.
            PlcHardDialog.Label71.Text = ObjectNameList(301)
            PlcHardDialog.Label72.Text = ObjectNameList(302)
            PlcHardDialog.Label67.Text = ObjectNameList(303)
            PlcHardDialog.CheckBox11.Text = ObjectNameList(304)
            PlcHardDialog.CheckBox10.Text = ObjectNameList(305)
            PlcHardDialog.Label68.Text = ObjectNameList(306)
            PlcHardDialog.GroupBox14.Text = ObjectNameList(307)
            PlcHardDialog.RadioButton10.Text = ObjectNameList(308)
            PlcHardDialog.RadioButton9.Text = ObjectNameList(309)
            PlcHardDialog.RadioButton8.Text = ObjectNameList(310)
            ' This second assignment replaces the 161 to 164 texts set earlier in the method.
            PlcHardDialog.SysIOLabel1.Text = ObjectNameList(311)
            PlcHardDialog.SysIOLabel2.Text = ObjectNameList(312)
            PlcHardDialog.SysIOLabel3.Text = ObjectNameList(313)
            PlcHardDialog.SysIOLabel4.Text = ObjectNameList(314)
            PlcHardDialog.CheckBox14.Text = ObjectNameList(315)
            PlcHardDialog.Label83.Text = ObjectNameList(316)
            PlcHardDialog.Label84.Text = ObjectNameList(317)
            PlcHardDialog.Label85.Text = ObjectNameList(318)
            PlcHardDialog.CheckBox13.Text = ObjectNameList(319)
            PlcHardDialog.Label75.Text = ObjectNameList(320)
            PlcHardDialog.CheckBox12.Text = ObjectNameList(321)
            PlcHardDialog.Label82.Text = ObjectNameList(322)
            PlcHardDialog.Label79.Text = ObjectNameList(323)
            PlcHardDialog.Label73.Text = ObjectNameList(324)
            PlcHardDialog.Label74.Text = ObjectNameList(325)
            PlcHardDialog.Label80.Text = ObjectNameList(326)
            PlcHardDialog.Label81.Text = ObjectNameList(327)
            PlcHardDialog.Label78.Text = ObjectNameList(328)
            PlcHardDialog.Label76.Text = ObjectNameList(329)
            PlcHardDialog.Label77.Text = ObjectNameList(330)
            ' This replaces the 197 to 204 texts set earlier. The gain and filter labels that
            ' follow likewise replace 205 to 220.
            PlcHardDialog.TypeLabel1.Text = ObjectNameList(331)
            PlcHardDialog.TypeLabel2.Text = ObjectNameList(332)
            PlcHardDialog.TypeLabel3.Text = ObjectNameList(333)
            PlcHardDialog.TypeLabel4.Text = ObjectNameList(334)
            PlcHardDialog.TypeLabel5.Text = ObjectNameList(335)
            PlcHardDialog.TypeLabel6.Text = ObjectNameList(336)
            PlcHardDialog.TypeLabel7.Text = ObjectNameList(337)
            PlcHardDialog.TypeLabel8.Text = ObjectNameList(338)
            PlcHardDialog.GainLabel1.Text = ObjectNameList(339)
            PlcHardDialog.GainLabel2.Text = ObjectNameList(340)
            PlcHardDialog.GainLabel3.Text = ObjectNameList(341)
            PlcHardDialog.GainLabel4.Text = ObjectNameList(342)
            PlcHardDialog.GainLabel5.Text = ObjectNameList(343)
            PlcHardDialog.GainLabel6.Text = ObjectNameList(344)
            PlcHardDialog.GainLabel7.Text = ObjectNameList(345)
            PlcHardDialog.GainLabel8.Text = ObjectNameList(346)
            PlcHardDialog.FilterLabel1.Text = ObjectNameList(347)
            PlcHardDialog.FilterLabel2.Text = ObjectNameList(348)
            PlcHardDialog.FilterLabel3.Text = ObjectNameList(349)
            PlcHardDialog.FilterLabel4.Text = ObjectNameList(350)
            PlcHardDialog.FilterLabel5.Text = ObjectNameList(351)
            PlcHardDialog.FilterLabel6.Text = ObjectNameList(352)
            PlcHardDialog.FilterLabel7.Text = ObjectNameList(353)
            PlcHardDialog.FilterLabel8.Text = ObjectNameList(354)

            ' Indexes 355 to 358 give one menu item, PrintAç and two tab pages their text.
            HelpToolStripMenuItem3.Text = ObjectNameList(355)
            PrintAç.Text = ObjectNameList(356)
            TabPage3.Text = ObjectNameList(357)
            TabPage5.Text = ObjectNameList(358)
            ' FirmwareUpdate.Text was set from 145 earlier in this method. This later assignment
            ' from 359 is the caption left after a full run.
            FirmwareUpdate.Text = ObjectNameList(359)
            ' FirmwareUpdate's OK button and two more of its buttons take 360 to 362.
            FirmwareUpdate.OK_Button.Text = ObjectNameList(360)
            FirmwareUpdate.Button3.Text = ObjectNameList(361)
            FirmwareUpdate.Button2.Text = ObjectNameList(362)
            'Plc Connection Setting

            PlcConDialog.GroupBox1.Text = ObjectNameList(364)
            PlcConDialog.GroupBox2.Text = ObjectNameList(365)
            PlcConDialog.Label8.Text = ObjectNameList(366)
            PlcConDialog.Label7.Text = ObjectNameList(367)

            'RESET PLC

            PlcHardDialog.Text = ObjectNameList(368)
            ' LicenceDialog takes 369 to 374, with its caption first, and LicenceToolStripMenuItem
            ' then takes 375.
            LicenceDialog.Text = ObjectNameList(369)
            LicenceDialog.Label1.Text = ObjectNameList(370)
            LicenceDialog.Label2.Text = ObjectNameList(371)
            LicenceDialog.Label3.Text = ObjectNameList(372)
            LicenceDialog.Button1.Text = ObjectNameList(373)
            LicenceDialog.Button2.Text = ObjectNameList(374)
            LicenceToolStripMenuItem.Text = ObjectNameList(375)
            ' TopLeftHeaderCell is the grid's corner cell above the row headers. It gets string
            ' 376 through its Value, since it has no Text property.
            data_bloklar.TopLeftHeaderCell.Value = ObjectNameList(376)

            'TEXT CHANGE BUTTON FİRMWAREUPDATE 
            FirmwareUpdate.Button1.Text = ObjectNameList(377)
            ' These four FirmwareUpdate buttons take 377 to 380.
            FirmwareUpdate.Button4.Text = ObjectNameList(378)
            FirmwareUpdate.Button6.Text = ObjectNameList(379)
            FirmwareUpdate.Button7.Text = ObjectNameList(380)

            'HDEC17
            PlcHardDialog.CheckBox1.Text = ObjectNameList(381)
            ' SimulatorOn takes 382, and 381 went to PlcHardDialog.CheckBox1 just above.
            SimulatorOn.Text = ObjectNameList(382)
            ' Index 383 is skipped. Its line is still required so that 384 onward keep their
            ' positions.
            PlcHardDialog.SetDefaultSettings.Text = ObjectNameList(384)
            ' Indexes 385 and 386 go to the next two buttons, read in order after
            ' SetDefaultSettings.
            PlcHardDialog.SetBralarioCpuSettings.Text = ObjectNameList(385)
            PlcHardDialog.SetBralarioCpuSettingsSpi.Text = ObjectNameList(386)
            ' EncLabel1 to EncLabel20 take 387 to 406, one to one. Indexes 387 to 390 are read
            ' again for Rs485Label11 to 14.
            PlcHardDialog.EncLabel1.Text = ObjectNameList(387)
            PlcHardDialog.EncLabel2.Text = ObjectNameList(388)
            PlcHardDialog.EncLabel3.Text = ObjectNameList(389)
            PlcHardDialog.EncLabel4.Text = ObjectNameList(390)
            PlcHardDialog.EncLabel5.Text = ObjectNameList(391)
            PlcHardDialog.EncLabel6.Text = ObjectNameList(392)
            PlcHardDialog.EncLabel7.Text = ObjectNameList(393)
            PlcHardDialog.EncLabel8.Text = ObjectNameList(394)
            PlcHardDialog.EncLabel9.Text = ObjectNameList(395)
            PlcHardDialog.EncLabel10.Text = ObjectNameList(396)
            PlcHardDialog.EncLabel11.Text = ObjectNameList(397)
            PlcHardDialog.EncLabel12.Text = ObjectNameList(398)
            PlcHardDialog.EncLabel13.Text = ObjectNameList(399)
            PlcHardDialog.EncLabel14.Text = ObjectNameList(400)
            PlcHardDialog.EncLabel15.Text = ObjectNameList(401)
            PlcHardDialog.EncLabel16.Text = ObjectNameList(402)
            PlcHardDialog.EncLabel17.Text = ObjectNameList(403)
            PlcHardDialog.EncLabel18.Text = ObjectNameList(404)
            PlcHardDialog.EncLabel19.Text = ObjectNameList(405)
            PlcHardDialog.EncLabel20.Text = ObjectNameList(406)

            ' All eight input and all eight output encoder combos are emptied before any of them
            ' is filled. Repeated calls therefore end with the same item counts each time.
            PlcHardDialog.EncInpCombo1.Items.Clear()
            PlcHardDialog.EncInpCombo2.Items.Clear()
            PlcHardDialog.EncInpCombo3.Items.Clear()
            PlcHardDialog.EncInpCombo4.Items.Clear()
            PlcHardDialog.EncInpCombo5.Items.Clear()
            PlcHardDialog.EncInpCombo6.Items.Clear()
            PlcHardDialog.EncInpCombo7.Items.Clear()
            PlcHardDialog.EncInpCombo8.Items.Clear()

            PlcHardDialog.EncOutCombo1.Items.Clear()
            PlcHardDialog.EncOutCombo2.Items.Clear()
            PlcHardDialog.EncOutCombo3.Items.Clear()
            PlcHardDialog.EncOutCombo4.Items.Clear()
            PlcHardDialog.EncOutCombo5.Items.Clear()
            PlcHardDialog.EncOutCombo6.Items.Clear()
            PlcHardDialog.EncOutCombo7.Items.Clear()
            PlcHardDialog.EncOutCombo8.Items.Clear()

            ' The item order here is not the index order. Positions 3 and 4 come from 428 and 429,
            ' then 410 to 419 follow, for 15 items. Any code that reads these combos by position
            ' sees this order.
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(407))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(408))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(409))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(428))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(429))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(410))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(411))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(412))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(413))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(414))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(415))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(416))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(417))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(418))
            PlcHardDialog.EncInpCombo1.Items.Add(ObjectNameList(419))

            ' The array is resized to the 15 encoder input items, so CopyTo fits without leftovers
            ' from the 16-slot array used before.
            ReDim str(PlcHardDialog.EncInpCombo1.Items.Count - 1)

            ' Slot 0 holds string 407 and slot 3 holds 428, following the Add order above.
            ' EncInpCombo2 to 8 therefore get the same 15 items in the same order.
            PlcHardDialog.EncInpCombo1.Items.CopyTo(str, 0)
            PlcHardDialog.EncInpCombo2.Items.AddRange(str)
            PlcHardDialog.EncInpCombo3.Items.AddRange(str)
            PlcHardDialog.EncInpCombo4.Items.AddRange(str)
            PlcHardDialog.EncInpCombo5.Items.AddRange(str)
            PlcHardDialog.EncInpCombo6.Items.AddRange(str)
            PlcHardDialog.EncInpCombo7.Items.AddRange(str)
            PlcHardDialog.EncInpCombo8.Items.AddRange(str)

            PlcHardDialog.EncOutCombo1.Items.Clear()
            PlcHardDialog.EncOutCombo2.Items.Clear()
            PlcHardDialog.EncOutCombo3.Items.Clear()
            PlcHardDialog.EncOutCombo4.Items.Clear()
            PlcHardDialog.EncOutCombo5.Items.Clear()
            PlcHardDialog.EncOutCombo6.Items.Clear()
            PlcHardDialog.EncOutCombo7.Items.Clear()
            PlcHardDialog.EncOutCombo8.Items.Clear()

            ' EncOutCombo1 gets three items, 420 to 422, and the other seven output combos copy
            ' them.
            PlcHardDialog.EncOutCombo1.Items.Add(ObjectNameList(420))
            PlcHardDialog.EncOutCombo1.Items.Add(ObjectNameList(421))
            PlcHardDialog.EncOutCombo1.Items.Add(ObjectNameList(422))

            ' The array shrinks to 3 for the output types 420 to 422. Without the ReDim, CopyTo
            ' would leave 12 stale encoder strings in str.
            ReDim str(PlcHardDialog.EncOutCombo1.Items.Count - 1)

            PlcHardDialog.EncOutCombo1.Items.CopyTo(str, 0)
            PlcHardDialog.EncOutCombo2.Items.AddRange(str)
            PlcHardDialog.EncOutCombo3.Items.AddRange(str)
            PlcHardDialog.EncOutCombo4.Items.AddRange(str)
            PlcHardDialog.EncOutCombo5.Items.AddRange(str)
            PlcHardDialog.EncOutCombo6.Items.AddRange(str)
            PlcHardDialog.EncOutCombo7.Items.AddRange(str)
            PlcHardDialog.EncOutCombo8.Items.AddRange(str)

            'RS485
            PlcHardDialog.Rs485Label11.Text = ObjectNameList(387)
            PlcHardDialog.Rs485Label12.Text = ObjectNameList(388)
            PlcHardDialog.Rs485Label13.Text = ObjectNameList(389)
            PlcHardDialog.Rs485Label14.Text = ObjectNameList(390)

            ' String 321 is read five times in this method: for CheckBox12, for these two check
            ' boxes, and for Com1CheckBox and Com2CheckBox further down.
            PlcHardDialog.Rs485CheckBox1.Text = ObjectNameList(321)
            PlcHardDialog.Rs485CheckBox2.Text = ObjectNameList(321)

            ' Rs485Label2 to 5 and Rs485Label7 to 10 both take 324 to 327 in the same order. These
            ' are the same four strings as Label73, Label74, Label80 and Label81.
            PlcHardDialog.Rs485Label2.Text = ObjectNameList(324)
            PlcHardDialog.Rs485Label3.Text = ObjectNameList(325)
            PlcHardDialog.Rs485Label4.Text = ObjectNameList(326)
            PlcHardDialog.Rs485Label5.Text = ObjectNameList(327)
            PlcHardDialog.Rs485Label7.Text = ObjectNameList(324)
            PlcHardDialog.Rs485Label8.Text = ObjectNameList(325)
            PlcHardDialog.Rs485Label9.Text = ObjectNameList(326)
            PlcHardDialog.Rs485Label10.Text = ObjectNameList(327)

            ' Each Rs485 pair shares one string: Label1 and Label6 read 423, Label15 and Label17
            ' read 424, and Label16 and Label18 read 425.
            PlcHardDialog.Rs485Label1.Text = ObjectNameList(423)
            PlcHardDialog.Rs485Label6.Text = ObjectNameList(423)
            PlcHardDialog.Rs485Label15.Text = ObjectNameList(424)
            PlcHardDialog.Rs485Label16.Text = ObjectNameList(425)
            PlcHardDialog.Rs485Label17.Text = ObjectNameList(424)
            PlcHardDialog.Rs485Label18.Text = ObjectNameList(425)

            ' Both Rs485 group boxes read 426, and both Rs485 check boxes below read 427.
            PlcHardDialog.Rs485GroupBox1.Text = ObjectNameList(426)
            PlcHardDialog.Rs485GroupBox2.Text = ObjectNameList(426)

            PlcHardDialog.Rs485CheckBox3.Text = ObjectNameList(427)
            PlcHardDialog.Rs485CheckBox4.Text = ObjectNameList(427)

            ' CpuSelectDialog's caption is 430, the string just after 428 and 429, which the
            ' encoder lists use.
            CpuSelectDialog.Text = ObjectNameList(430)
            ' The OK and cancel texts come from 251 and 252. FBAddParameter uses the same two
            ' lines.
            CpuSelectDialog.OK_Button.Text = ObjectNameList(251)
            CpuSelectDialog.Button1.Text = ObjectNameList(252)

            ' The eight DI combos are cleared before the DI list is built, so each ends with
            ' exactly 16 items after the copy.
            PlcHardDialog.DI0TipComboBox.Items.Clear()
            PlcHardDialog.DI1TipComboBox.Items.Clear()
            PlcHardDialog.DI2TipComboBox.Items.Clear()
            PlcHardDialog.DI3TipComboBox.Items.Clear()
            PlcHardDialog.DI4TipComboBox.Items.Clear()
            PlcHardDialog.DI5TipComboBox.Items.Clear()
            PlcHardDialog.DI6TipComboBox.Items.Clear()
            PlcHardDialog.DI7TipComboBox.Items.Clear()

            ' This follows the encoder input list but leaves out 414 and 415 and appends 431 to
            ' 433. That gives 16 items, so positions from 9 onward differ from EncInpCombo1.
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(407))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(408))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(409))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(428))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(429))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(410))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(411))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(412))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(413))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(416))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(417))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(418))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(419))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(431))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(432))
            PlcHardDialog.DI0TipComboBox.Items.Add(ObjectNameList(433))
            ' The array is resized to 16 for the DI list. DI1 to DI7 get copies of DI0's items in
            ' the same order.
            ReDim str(PlcHardDialog.DI0TipComboBox.Items.Count - 1)
            ' CopyTo puts 407 in slot 0 and 433 in slot 15, so DI1 to DI7 start as exact copies of
            ' DI0.
            PlcHardDialog.DI0TipComboBox.Items.CopyTo(str, 0)
            PlcHardDialog.DI1TipComboBox.Items.AddRange(str)
            PlcHardDialog.DI2TipComboBox.Items.AddRange(str)
            PlcHardDialog.DI3TipComboBox.Items.AddRange(str)
            PlcHardDialog.DI4TipComboBox.Items.AddRange(str)
            PlcHardDialog.DI5TipComboBox.Items.AddRange(str)
            PlcHardDialog.DI6TipComboBox.Items.AddRange(str)
            PlcHardDialog.DI7TipComboBox.Items.AddRange(str)
            ' This must run after the AddRange calls. It replaces positions 13, 14 and 15 of DI7
            ' only, so DI7 shows string 434 where DI0 to DI6 show 431, 432 and 433. Item(i)
            ' assignment keeps the count at 16, and these positions exist only because str held 16
            ' entries.
            PlcHardDialog.DI7TipComboBox.Items.Item(13) = ObjectNameList(434)
            PlcHardDialog.DI7TipComboBox.Items.Item(14) = ObjectNameList(434)
            PlcHardDialog.DI7TipComboBox.Items.Item(15) = ObjectNameList(434)

            ' The eight DQ combos are emptied first, so each ends with only the three output type
            ' strings.
            PlcHardDialog.DQ0TipCombo.Items.Clear()
            PlcHardDialog.DQ1TipCombo.Items.Clear()
            PlcHardDialog.DQ2TipCombo.Items.Clear()
            PlcHardDialog.DQ3TipCombo.Items.Clear()
            PlcHardDialog.DQ4TipCombo.Items.Clear()
            PlcHardDialog.DQ5TipCombo.Items.Clear()
            PlcHardDialog.DQ6TipCombo.Items.Clear()
            PlcHardDialog.DQ7TipCombo.Items.Clear()
            ' DQ0TipCombo gets 420 to 422 in order, matching EncOutCombo1 position for position.
            PlcHardDialog.DQ0TipCombo.Items.Add(ObjectNameList(420))
            PlcHardDialog.DQ0TipCombo.Items.Add(ObjectNameList(421))
            PlcHardDialog.DQ0TipCombo.Items.Add(ObjectNameList(422))
            ' This holds the three output type strings 420 to 422. They are the same strings the
            ' encoder output combos use.
            ReDim str(PlcHardDialog.DQ0TipCombo.Items.Count - 1)
            PlcHardDialog.DQ0TipCombo.Items.CopyTo(str, 0)
            PlcHardDialog.DQ1TipCombo.Items.AddRange(str)
            PlcHardDialog.DQ2TipCombo.Items.AddRange(str)
            PlcHardDialog.DQ3TipCombo.Items.AddRange(str)
            PlcHardDialog.DQ4TipCombo.Items.AddRange(str)
            PlcHardDialog.DQ5TipCombo.Items.AddRange(str)
            PlcHardDialog.DQ6TipCombo.Items.AddRange(str)
            PlcHardDialog.DQ7TipCombo.Items.AddRange(str)

            ' The eight analog combos are emptied first, so each ends with only the three items
            ' 434 to 436.
            PlcHardDialog.A0TipComboBox.Items.Clear()
            PlcHardDialog.A1TipComboBox.Items.Clear()
            PlcHardDialog.A2TipComboBox.Items.Clear()
            PlcHardDialog.A3TipComboBox.Items.Clear()
            PlcHardDialog.A4TipComboBox.Items.Clear()
            PlcHardDialog.A5TipComboBox.Items.Clear()
            PlcHardDialog.A6TipComboBox.Items.Clear()
            PlcHardDialog.A7TipComboBox.Items.Clear()
            ' A0TipComboBox gets 434 to 436 in order, and A1 to A7 copy it through str.
            PlcHardDialog.A0TipComboBox.Items.Add(ObjectNameList(434))
            PlcHardDialog.A0TipComboBox.Items.Add(ObjectNameList(435))
            PlcHardDialog.A0TipComboBox.Items.Add(ObjectNameList(436))
            ' The analog type list starts with 434, the same string that replaces DI7 positions 13
            ' to 15.
            ReDim str(PlcHardDialog.A0TipComboBox.Items.Count - 1)
            PlcHardDialog.A0TipComboBox.Items.CopyTo(str, 0)
            PlcHardDialog.A1TipComboBox.Items.AddRange(str)
            PlcHardDialog.A2TipComboBox.Items.AddRange(str)
            PlcHardDialog.A3TipComboBox.Items.AddRange(str)
            PlcHardDialog.A4TipComboBox.Items.AddRange(str)
            PlcHardDialog.A5TipComboBox.Items.AddRange(str)
            PlcHardDialog.A6TipComboBox.Items.AddRange(str)
            PlcHardDialog.A7TipComboBox.Items.AddRange(str)


            ' GroupBox3 reuses 294 from GroupBox1, and GroupBox5 reuses 307 from GroupBox14.
            PlcHardDialog.GroupBox3.Text = ObjectNameList(294)
            PlcHardDialog.GroupBox5.Text = ObjectNameList(307)
            ' Two captions are built from one string plus a suffix. If string 299 reads T,
            ' GroupBox7 shows 'T 0' and GroupBox9 shows 'T 1'. The space and digit are added in
            ' code, so the language file holds only T.
            PlcHardDialog.GroupBox7.Text = ObjectNameList(299) & " 0"
            PlcHardDialog.GroupBox9.Text = ObjectNameList(299) & " 1"
            ' GroupBox6 reuses 298 from GroupBox16, and GroupBox4 then takes a new string, 437.
            PlcHardDialog.GroupBox6.Text = ObjectNameList(298)
            PlcHardDialog.GroupBox4.Text = ObjectNameList(437)
            ' 523 and, two lines down, 446 break the otherwise rising order. Both must stay at
            ' those positions in the file.
            PlcHardDialog.GroupBox23.Text = ObjectNameList(523)
            PlcHardDialog.GroupBox13.Text = ObjectNameList(438)
            PlcHardDialog.GroupBox24.Text = ObjectNameList(446)
            PlcHardDialog.GroupBox20.Text = ObjectNameList(439)
            PlcHardDialog.GroupBox22.Text = ObjectNameList(440)
            PlcHardDialog.GroupBox21.Text = ObjectNameList(441)
            PlcHardDialog.GroupBox10.Text = ObjectNameList(442)
            PlcHardDialog.GroupBox11.Text = ObjectNameList(443)
            PlcHardDialog.GroupBox12.Text = ObjectNameList(444)
            ' Label15, Label16 and Label14 reuse 301, 302 and 306, the texts of Label71, Label72
            ' and Label68.
            PlcHardDialog.Label15.Text = ObjectNameList(301)
            PlcHardDialog.Label16.Text = ObjectNameList(302)
            PlcHardDialog.Label14.Text = ObjectNameList(306)
            ' Strings 324 to 327 are used twice in a row here, for Label19, 20, 21, 18 and then
            ' for Label17, 25, 26, 12. Counting Label73, Label74, Label80, Label81 and the Rs485
            ' labels, each of these four strings is read five times in this method.
            PlcHardDialog.Label19.Text = ObjectNameList(324)
            PlcHardDialog.Label20.Text = ObjectNameList(325)
            PlcHardDialog.Label21.Text = ObjectNameList(326)
            PlcHardDialog.Label18.Text = ObjectNameList(327)
            PlcHardDialog.Label17.Text = ObjectNameList(324)
            PlcHardDialog.Label25.Text = ObjectNameList(325)
            PlcHardDialog.Label26.Text = ObjectNameList(326)
            PlcHardDialog.Label12.Text = ObjectNameList(327)
            ' Label23 and Label22 reuse 328 and 329, the texts of Label78 and Label76.
            PlcHardDialog.Label23.Text = ObjectNameList(328)
            PlcHardDialog.Label22.Text = ObjectNameList(329)
            ' Label132 takes 445. Index 446 went to GroupBox24 above, so Label36 continues at 447.
            PlcHardDialog.Label132.Text = ObjectNameList(445)
            PlcHardDialog.Label36.Text = ObjectNameList(447)
            PlcHardDialog.Label27.Text = ObjectNameList(448)
            PlcHardDialog.Label32.Text = ObjectNameList(449)
            PlcHardDialog.Label28.Text = ObjectNameList(450)
            PlcHardDialog.Label29.Text = ObjectNameList(451)
            PlcHardDialog.Label30.Text = ObjectNameList(452)
            ' Strings 453 and 454 each label two controls: Label11 with Label35, and Label31 with
            ' Label34.
            PlcHardDialog.Label11.Text = ObjectNameList(453)
            PlcHardDialog.Label31.Text = ObjectNameList(454)
            PlcHardDialog.Label35.Text = ObjectNameList(453)
            PlcHardDialog.Label34.Text = ObjectNameList(454)
            PlcHardDialog.Label38.Text = ObjectNameList(455)
            PlcHardDialog.Label37.Text = ObjectNameList(456)
            ' Strings 457 and 458 are shared the same way, by Label10 with Label138 and by Label9
            ' with Label137.
            PlcHardDialog.Label10.Text = ObjectNameList(457)
            PlcHardDialog.Label138.Text = ObjectNameList(457)
            PlcHardDialog.Label9.Text = ObjectNameList(458)
            PlcHardDialog.Label137.Text = ObjectNameList(458)
            ' Indexes 459 to 466 give eight labels one string each, and the eight labels after
            ' them all share 467.
            PlcHardDialog.Label39.Text = ObjectNameList(459)
            PlcHardDialog.Label42.Text = ObjectNameList(460)
            PlcHardDialog.Label44.Text = ObjectNameList(461)
            PlcHardDialog.Label46.Text = ObjectNameList(462)
            PlcHardDialog.Label48.Text = ObjectNameList(463)
            PlcHardDialog.Label50.Text = ObjectNameList(464)
            PlcHardDialog.Label52.Text = ObjectNameList(465)
            PlcHardDialog.Label54.Text = ObjectNameList(466)
            ' Because these eight labels read one string, changing entry 467 in a language file
            ' changes all eight at once.
            PlcHardDialog.Label40.Text = ObjectNameList(467)
            PlcHardDialog.Label41.Text = ObjectNameList(467)
            PlcHardDialog.Label43.Text = ObjectNameList(467)
            PlcHardDialog.Label45.Text = ObjectNameList(467)
            PlcHardDialog.Label47.Text = ObjectNameList(467)
            PlcHardDialog.Label49.Text = ObjectNameList(467)
            PlcHardDialog.Label51.Text = ObjectNameList(467)
            PlcHardDialog.Label53.Text = ObjectNameList(467)
            ' Indexes 468 to 475 give eight labels one string each.
            PlcHardDialog.Label88.Text = ObjectNameList(468)
            PlcHardDialog.Label93.Text = ObjectNameList(469)
            PlcHardDialog.Label59.Text = ObjectNameList(470)
            PlcHardDialog.Label62.Text = ObjectNameList(471)
            PlcHardDialog.Label95.Text = ObjectNameList(472)
            PlcHardDialog.Label89.Text = ObjectNameList(473)
            PlcHardDialog.Label70.Text = ObjectNameList(474)
            PlcHardDialog.Label65.Text = ObjectNameList(475)
            ' String 476 is read for 16 labels in all: these eight and Label118 down to Label97
            ' below. String 477 is likewise read for 16 labels.
            PlcHardDialog.Label55.Text = ObjectNameList(476)
            PlcHardDialog.Label92.Text = ObjectNameList(476)
            PlcHardDialog.Label58.Text = ObjectNameList(476)
            PlcHardDialog.Label61.Text = ObjectNameList(476)
            PlcHardDialog.Label94.Text = ObjectNameList(476)
            PlcHardDialog.Label87.Text = ObjectNameList(476)
            PlcHardDialog.Label69.Text = ObjectNameList(476)
            PlcHardDialog.Label64.Text = ObjectNameList(476)
            PlcHardDialog.Label56.Text = ObjectNameList(477)
            PlcHardDialog.Label91.Text = ObjectNameList(477)
            PlcHardDialog.Label57.Text = ObjectNameList(477)
            PlcHardDialog.Label60.Text = ObjectNameList(477)
            PlcHardDialog.Label90.Text = ObjectNameList(477)
            PlcHardDialog.Label86.Text = ObjectNameList(477)
            PlcHardDialog.Label66.Text = ObjectNameList(477)
            PlcHardDialog.Label63.Text = ObjectNameList(477)
            ' Indexes 478 to 487 give ten labels one string each, and the label numbers fall as
            ' the index rises.
            PlcHardDialog.Label151.Text = ObjectNameList(478)
            PlcHardDialog.Label128.Text = ObjectNameList(479)
            PlcHardDialog.Label119.Text = ObjectNameList(480)
            PlcHardDialog.Label116.Text = ObjectNameList(481)
            PlcHardDialog.Label113.Text = ObjectNameList(482)
            PlcHardDialog.Label110.Text = ObjectNameList(483)
            PlcHardDialog.Label107.Text = ObjectNameList(484)
            PlcHardDialog.Label104.Text = ObjectNameList(485)
            PlcHardDialog.Label101.Text = ObjectNameList(486)
            PlcHardDialog.Label98.Text = ObjectNameList(487)
            ' Eight labels share 488, and the sixteen after them return to 476 and 477.
            PlcHardDialog.Label127.Text = ObjectNameList(488)
            PlcHardDialog.Label126.Text = ObjectNameList(488)
            PlcHardDialog.Label125.Text = ObjectNameList(488)
            PlcHardDialog.Label124.Text = ObjectNameList(488)
            PlcHardDialog.Label123.Text = ObjectNameList(488)
            PlcHardDialog.Label122.Text = ObjectNameList(488)
            PlcHardDialog.Label121.Text = ObjectNameList(488)
            PlcHardDialog.Label120.Text = ObjectNameList(488)
            PlcHardDialog.Label118.Text = ObjectNameList(476)
            PlcHardDialog.Label115.Text = ObjectNameList(476)
            PlcHardDialog.Label112.Text = ObjectNameList(476)
            PlcHardDialog.Label109.Text = ObjectNameList(476)
            PlcHardDialog.Label106.Text = ObjectNameList(476)
            PlcHardDialog.Label103.Text = ObjectNameList(476)
            PlcHardDialog.Label100.Text = ObjectNameList(476)
            PlcHardDialog.Label97.Text = ObjectNameList(476)
            PlcHardDialog.Label117.Text = ObjectNameList(477)
            PlcHardDialog.Label114.Text = ObjectNameList(477)
            PlcHardDialog.Label111.Text = ObjectNameList(477)
            PlcHardDialog.Label108.Text = ObjectNameList(477)
            PlcHardDialog.Label105.Text = ObjectNameList(477)
            PlcHardDialog.Label102.Text = ObjectNameList(477)
            PlcHardDialog.Label99.Text = ObjectNameList(477)
            PlcHardDialog.Label96.Text = ObjectNameList(477)
            ' These check boxes and radio buttons reuse 304, 305 and 308 to 310. Those are the
            ' same strings as CheckBox11, CheckBox10 and RadioButton10, 9 and 8.
            PlcHardDialog.WPCheckBox.Text = ObjectNameList(304)
            PlcHardDialog.RWCheckBox.Text = ObjectNameList(305)
            PlcHardDialog.RunModLastRadio.Text = ObjectNameList(308)
            PlcHardDialog.RunModStopRadio.Text = ObjectNameList(309)
            PlcHardDialog.RunModRunRadio.Text = ObjectNameList(310)
            PlcHardDialog.Com1CheckBox.Text = ObjectNameList(321)
            PlcHardDialog.Com2CheckBox.Text = ObjectNameList(321)
            ' EthEnbCheckBox reuses 319 from CheckBox13, and the next five controls take new
            ' strings, 489 to 493.
            PlcHardDialog.EthEnbCheckBox.Text = ObjectNameList(319)
            PlcHardDialog.DhcpCheckBox.Text = ObjectNameList(489)
            PlcHardDialog.TcpEnbCheckBox.Text = ObjectNameList(490)
            PlcHardDialog.WebEnbCheckBox.Text = ObjectNameList(491)
            PlcHardDialog.ClearWebPageButton.Text = ObjectNameList(492)
            PlcHardDialog.AddWebPageButton.Text = ObjectNameList(493)
            ' WebTypeCombo is emptied and refilled with twelve items, 509 to 520, so position n
            ' holds string 509 plus n, for example position 3 holds 512. Strings 507 and 508 are
            ' not read in this method, but their entries must still exist.
            PlcHardDialog.WebTypeCombo.Items.Clear()
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(509))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(510))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(511))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(512))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(513))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(514))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(515))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(516))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(517))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(518))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(519))
            PlcHardDialog.WebTypeCombo.Items.Add(ObjectNameList(520))
            ' Indexes 521 and 522 follow the web type list, and 523 was already used for
            ' GroupBox23 above.
            PlcHardDialog.DownloadWebPageButton.Text = ObjectNameList(521)
            PlcHardDialog.Label136.Text = ObjectNameList(522)
            ' Strings 526 to 530 are not read in this method. Strings 524 and 525 are read near
            ' the end, for GroupBox1 and ArmFirmwareDownload.
            PlcHardDialog.Label164.Text = ObjectNameList(531)
            PlcHardDialog.Label165.Text = ObjectNameList(532)
            'Add input out put
            PlcHardDialog.WaitRemoteIO.Text = ObjectNameList(533)
            ' Index 533 is followed by 548 here. Strings 534 to 536 and 544 to 547 are not read in
            ' this method, while 537, 538 and 541 to 543 are read near the end.
            PlcHardDialog.IOModuleGotoStopMode.Text = ObjectNameList(548)
            'PLC CON DİALOG
            ToolStripButton8.ToolTipText = ObjectNameList(494)
            ' ReplaceDialog takes its caption from 495 and needs five grid columns for 496 to 500.
            ReplaceDialog.Text = ObjectNameList(495)
            ReplaceDialog.DataGridView1.Columns(0).HeaderText = ObjectNameList(496)
            ReplaceDialog.DataGridView1.Columns(1).HeaderText = ObjectNameList(497)
            ReplaceDialog.DataGridView1.Columns(2).HeaderText = ObjectNameList(498)
            ReplaceDialog.DataGridView1.Columns(3).HeaderText = ObjectNameList(499)
            ReplaceDialog.DataGridView1.Columns(4).HeaderText = ObjectNameList(500)
            AddInputOutputToolStripMenuItem.Text = ObjectNameList(501)
            ' This reuses 79, the text of DeleteToolStripMenuItem1.
            DeleteToolStripMenuItem.Text = ObjectNameList(79)
            ' InsertToolStripMenuItem2 takes 502, since DeleteToolStripMenuItem just above took no
            ' new string.
            InsertToolStripMenuItem2.Text = ObjectNameList(502)
            FBAddParameter.OK_Button.Text = ObjectNameList(251)
            FBAddParameter.Cancel_Button.Text = ObjectNameList(252)
            ' The four radio buttons take 503 to 506. Strings 507 and 508 come next in the file
            ' but are not read here.
            FBAddParameter.RadioButton1.Text = ObjectNameList(503)
            FBAddParameter.RadioButton2.Text = ObjectNameList(504)
            FBAddParameter.RadioButton3.Text = ObjectNameList(505)
            FBAddParameter.RadioButton4.Text = ObjectNameList(506)
            ' This menu item reuses 26, the same string as data block column 1.
            SymbolToolStripMenuItem.Text = ObjectNameList(26)
            ' ArmFirmwareDownload takes 525 and this form's GroupBox1 takes 524, the reverse of
            ' the file order.
            ArmFirmwareDownload.Text = ObjectNameList(525)
            GroupBox1.Text = ObjectNameList(524)
            ' Tab 0 reuses 33, the text of TabControl1's third tab.
            TabControl4.TabPages(0).Text = ObjectNameList(33)
            ' Page 1 of TabControl4 reads two strings: 537 for its caption and 538 for its
            ' tooltip.
            TabControl4.TabPages(1).Text = ObjectNameList(537)
            TabControl4.TabPages(1).ToolTipText = ObjectNameList(538)
            ' TeachingButton's tooltip and the Teaching form's caption share 541. Strings 539 and
            ' 540 are not read in this method.
            TeachingButton.ToolTipText = ObjectNameList(541)
            Teaching.Text = ObjectNameList(541)

            ' Teaching's two buttons take 542 and 543.
            Teaching.Button2.Text = ObjectNameList(542)
            Teaching.Button3.Text = ObjectNameList(543)

            'TEXT CHANGE
            DataBlockString.Text = ObjectNameList(550)
            ' DataBlockString takes 550 to 556: its caption first, then four labels, then its OK
            ' and cancel buttons.
            DataBlockString.Label1.Text = ObjectNameList(551)
            DataBlockString.Label2.Text = ObjectNameList(552)
            DataBlockString.Label3.Text = ObjectNameList(553)
            DataBlockString.Label4.Text = ObjectNameList(554)
            DataBlockString.OK_Button.Text = ObjectNameList(555)
            DataBlockString.Cancel_Button.Text = ObjectNameList(556)

            ' String 557 is the last one read in this method, but not the highest. Strings 558 and
            ' 559 were read earlier for the export items.
            DbStringDialog.Text = ObjectNameList(557)


        Catch ex As Exception
            ' Every failure lands here: a missing file, a file shorter than an index used above,
            ' or a grid column, tab page or combo position that does not exist. The method does
            ' not stop at the first problem to undo earlier steps. Every assignment made before
            ' the failing line stays applied, so the UI can be left in mixed languages.
            ' LanguageFile is declared outside the Try so that this message can name the path. It
            ' is still empty if the failure happens before the path is built.
            System.Windows.Forms.MessageBox.Show(ex.Message, "Languages file invalid! Filename: " & LanguageFile)

        End Try
    End Sub
#End Region

#End Region

End Class
