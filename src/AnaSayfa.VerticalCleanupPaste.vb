Imports System.Net.Sockets
Imports System.Math
Imports System.io
Imports RtuSlave
Imports dbAutoTrack.PdfWriter
Imports MySql.Data.MySqlClient


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Private Sub bos_vert_temizle() 'ladder te kullanılmayan verticallar silinir
        Dim kutu_count As Integer

        Dim daha_fazla_düz_say As Boolean 'vert_temizle
        Dim satir_dolu As Boolean
        Dim this_st As String
        Dim this_row As Integer
        Dim this_col As Integer
        Dim kaydir_row As Integer
        Dim updown_down As Integer 'ladder kaç kutu aşşağı çıkacağını anlamak için

        ' row and col are shared form fields that the scans overwrite. They are saved here and
        ' restored at the end so the caller's current cell survives.
        Dim row_save As Integer = row
        Dim col_save As Integer = col

        Do
            For this_row = 0 To 15
                For this_col = 0 To 14
                    daha_fazla_düz_say = False 'vert_temizle
                    updown_down = 0  'ladder kaç kutu aşşağı çıkacağını anlamak için
                    col = this_col
                    row = this_row
                    updown = 0
                    ' string_çöz is called with row and col set to this cell and updown reset to
                    ' 0, and its result is read back from the shared updown field. This is why the
                    ' scan overwrites row and col for every cell.
                    string_çöz(True, DataGridView5.Rows(row).Cells(col).Value) 'ladder kaç kutu aşşağı çıkacağını anlamak için altta farklı çağrılıyor
                    updown_down = updown 'ladder kaç kutu aşşağı çıkacağını anlamak için
                    'updown = 1 ise aşşağı iniliyordur
                    'updown = 2 ise yukarı çıkılıyordur
                    'updown = 3 ise yukarıdan aşşağı inliyordur
                    If this_row < 15 And (updown = 2 Or updown = 3) Then 'updown = 3 ise yukarıdan aşşağı inliyordur önceleri 1 idi çalışmıyordu
                        '*****************
                        'aşşağıya doğru veya kavis yapıp gidebeilir
                        'vert_temizle
                        row = this_row + 1
                        ' Walks down from the row below. A blank cell, or the bottom row reached
                        ' through verticals, makes the start cell removable. A non-vertical
                        ' element makes it removable only if that element's code is 0 or 2. A
                        ' vertical with a real element to its right keeps it.
                        Do
                            If DataGridView5.Rows(row).Cells(col).Value = "" Then 'aşşağıya doğru
                                daha_fazla_düz_say = True
                                Exit Do
                            ElseIf Mid(DataGridView5.Rows(row).Cells(col).Value, 1, 3) <> "Ver" Then
                                updown = 0
                                string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
                                If updown = 0 Or updown = 2 Then 'updown = 2 ise yukarı çıkılıyordur
                                    'Vert_temizle
                                    daha_fazla_düz_say = True
                                End If
                                Exit Do
                            ElseIf DataGridView5.Rows(row).Cells(col + 1).Value = "" Or Mid(DataGridView5.Rows(row).Cells(col + 1).Value, 1, 3) = "Ver" Then 'verticalın yanına baktı
                                If row >= 15 Then 'sondaki kutuya gelinmişse
                                    daha_fazla_düz_say = True
                                    Exit Do
                                Else
                                    row = row + 1
                                End If
                            Else
                                Exit Do
                            End If
                        Loop
                    ElseIf updown = 1 Then 'yukarıya çıkarken kontrol edilir en tepeye gelinmişse
                        ' Looks only one cell up. Row 0 or an empty cell above makes the start
                        ' cell removable, and so does an element above whose code is 0 or 1.
                        row = this_row - 1 'switch ten bir yukarıya tekrar bak yukarıya çıkarken
                        If row = -1 Then  'sondaki kutuya gelinmişse
                            daha_fazla_düz_say = True 'ilerlemesin
                        ElseIf DataGridView5.Rows(row).Cells(this_col).Value <> "" Then
                            updown = 0
                            string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
                            If updown = 0 Or updown = 1 Then
                                daha_fazla_düz_say = True
                            End If
                        Else
                            daha_fazla_düz_say = True 'ilerlesin
                        End If
                    End If

                    '********************************

                    If daha_fazla_düz_say Then 'ilerlesin
                        kutu_count = kutu_count + 1 'kutu_count ilk da hiç yok 0 ile sonra 1 olarak
                        this_st = DataGridView5.Rows(this_row).Cells(this_col).Value  'yukarı doğru çıkan noktaların verticallarını at her iki yönlü
                        If updown_down = 1 Or updown_down = 2 Then ' updown_down 1 olanlar yukarı doğru gider ve değiştirelecek
                            ' Drops the last two characters (the digit and the ";") and appends a
                            ' new digit, so "...2;" becomes "...0;". In this pass codes 1 and 2
                            ' become 0, and code 3 becomes 1.
                            DataGridView5.Rows(this_row).Cells(this_col).Value = Mid(this_st, 1, this_st.Length - 2) & "0;" 'yukarı çıkan kutular aşşağı inen kutulara dönüyor
                        End If
                        If updown_down = 3 Then  ' updown 3 olanlar aşşağı doğru gider ve değiştirelecek

                            'updown 3 olanlar aşşağı doğru gider ve değiştirelecek
                            DataGridView5.Rows(this_row).Cells(this_col).Value = Mid(this_st, 1, this_st.Length - 2) & "1;" 'aşşağı inen ve sonra yukarı da devam eden kutular yukarı çıkan kutulara dönüyor
                        End If
                    End If
                    this_st = DataGridView5.Rows(this_row).Cells(this_col).Value
                    ' Blanks every vertical whose digit before the closing ";" is 0, including one
                    ' rewritten just above. For example, a vertical ending "2;" judged removable
                    ' in the first pass becomes "0;" and is cleared in the same visit.
                    If Mid(this_st, 1, 3) = "Ver" Then 'textboxtaki string alınır ilk 3 harfine bakılır ve kontrol edilir
                        If Mid(this_st, this_st.Length - 1, 1) = "0" Then 'sonradan eklendii
                            DataGridView5.Rows(this_row).Cells(this_col).Value = "" 'textboxtan direkt ilk 3 harfinden sonraki kısmı alınır sayı yi yanına yazıp
                        End If
                    End If
                Next
            Next
            ''''''''''aşşağıya doğru
            For this_row = 0 To 15
                For this_col = 0 To 14
                    daha_fazla_düz_say = False 'vert_temizle
                    updown_down = 0  'ladder kaç kutu aşşağı çıkacağını anlamak için
                    col = this_col
                    ' Second pass visits rows from 15 up to 0. For codes 1 and 3 it walks upward
                    ' with the same rules as the downward walk, stopping at row 0.
                    row = 15 - this_row
                    updown = 0
                    string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
                    updown_down = updown 'ladder kaç kutu aşşağı çıkacağını anlamak için
                    'updown = 1 ise aşşağı iniliyordur
                    'updown = 2 ise yukarı çıkılıyordur
                    'updown = 3 ise yukarıdan aşşağı inliyordur
                    '*****************
                    'aşşağıya doğru
                    If updown = 1 Or updown = 3 Then 'updown = 3 ise yukarıdan aşşağı inliyordur önceleri 1 idi çalışmıyordu
                        row = row - 1
                        If row = -1 Then  'sondaki kutuya gelinmişse
                            daha_fazla_düz_say = True
                        Else
                            Do
                                If DataGridView5.Rows(row).Cells(this_col).Value = "" Then
                                    daha_fazla_düz_say = True
                                    Exit Do
                                ElseIf Mid(DataGridView5.Rows(row).Cells(col).Value, 1, 3) <> "Ver" Then
                                    updown = 0
                                    string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
                                    If updown = 0 Or updown = 1 Then 'updown = 2 ise yukarı çıkılıyordur
                                        daha_fazla_düz_say = True
                                    End If
                                    Exit Do
                                ElseIf DataGridView5.Rows(row).Cells(col + 1).Value = "" Or Mid(DataGridView5.Rows(row).Cells(col + 1).Value, 1, 3) = "Ver" Then 'verticalın yanına baktı
                                    If row <= 0 Then 'sondaki kutuya gelinmişse
                                        daha_fazla_düz_say = True
                                        Exit Do
                                    Else
                                        row = row - 1
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                    End If
                    '********************************

                    If daha_fazla_düz_say Then 'ilerlesin
                        kutu_count = kutu_count + 1 'kutu_count ilk da hiç yok 0 ile sonra 1 olarak
                        this_st = DataGridView5.Rows(15 - this_row).Cells(col).Value 'ustaki kutuya giden vert ise minus atılacak
                        If updown_down = 1 Then 'updown_down 1 olanlar yukarı doğru gider ve değiştirelecek
                            ' Mirrors the first pass: code 1 becomes 0 and code 3 becomes 2 (the
                            ' first pass turned 3 into 1).
                            DataGridView5.Rows(15 - this_row).Cells(col).Value = Mid(this_st, 1, this_st.Length - 2) & "0;" 'yukarı çıkan kutular aşşağı inen kutulara dönüyor
                        End If
                        If updown_down = 3 Then  'updown 3 olanlar aşşağı doğru gider ve değiştirelecek
                            DataGridView5.Rows(15 - this_row).Cells(col).Value = Mid(this_st, 1, this_st.Length - 2) & "2;" 'aşşağı inen ve sonra yukarı da devam eden kutular yukarı çıkan kutulara dönüyor
                        End If
                    End If
                    this_st = DataGridView5.Rows(15 - this_row).Cells(col).Value
                    If Mid(this_st, 1, 3) = "Ver" Then 'textboxtaki string alınır ilk 3 harfine bakılır ve kontrol edilir
                        If Mid(this_st, this_st.Length - 1, 1) = "0" Then 'sonradan eklendii
                            DataGridView5.Rows(15 - this_row).Cells(col).Value = "" 'textboxtan direkt ilk 3 harfinden sonraki kısmı alınır sayı yi yanına yazıp
                        End If
                    End If
                Next
            Next
            ''''''''''aşşağıya doğru
            'yataylardaki verticallar silinir
            '---------------------------------
            For this_row = 0 To 15 'horizontaller üzerinden giden verticallarda hoizontaller olmiyacği için kaldırılır
                For this_col = 0 To 14
                    this_st = DataGridView5.Rows(this_row).Cells(this_col).Value 'textboxtaki string alınır
                    If Mid(this_st, 1, 3) = "Hor" Then 'textboxtaki string alınır ilk 3 harfine bakılır ve kontrol edilir

                        ' A horizontal followed by a real element passes this test. Otherwise it
                        ' survives only if a cell above (digit 1), below (digit 2) or either
                        ' (digit 3) is occupied.
                        If Mid(DataGridView5.Rows(this_row).Cells(this_col + 1).Value, 1, 3) <> "Ver" And DataGridView5.Rows(this_row).Cells(this_col + 1).Value <> "" Then
                            'kendisinden sonra vert gelebilir
                        ElseIf Mid(this_st, this_st.Length - 1, 1) = "1" And this_row > 0 Then 'şşağı iniyor sonundaki değer 1 ise
                            If DataGridView5.Rows(this_row - 1).Cells(this_col).Value <> "" Then
                                ''bodynin hiç üst satırında değilse yani this_row>0 ise yukarı bakılır vert varmı diye
                                'kendisinden sonra vert gelebilir
                            Else
                                'alt satıra bak alttaki kutuya vert gelmi, alttaki kutu boş değilse devam
                                'geriye burada true_st devem eder
                                kutu_count = kutu_count + +1
                                DataGridView5.Rows(this_row).Cells(this_col).Value = ""
                            End If
                        ElseIf Mid(this_st, this_st.Length - 1, 1) = 2 And this_row < 15 Then 'yukarı çıkıyor sonundaki değer 2 ise
                            'bodynin hiç son satırında değilse yani this_row<15 ise aşşağıya bakılır vert varmı diye
                            If DataGridView5.Rows(this_row + 1).Cells(this_col).Value <> "" Then
                                'kendisinden sonra vert gelebilir
                            Else
                                kutu_count = kutu_count + 1
                                DataGridView5.Rows(this_row).Cells(this_col).Value = ""
                            End If
                        ElseIf Mid(this_st, this_st.Length - 1, 1) = "3" Then 'sağdan geliyor soldaki kutuya ilerliyor sonundaki değer 3 ise
                            'bodynin hiç son satırında değilse aşşağıya bakılır vert varmı diye
                            If (this_row > 0 AndAlso DataGridView5.Rows(this_row - 1).Cells(this_col).Value <> "") OrElse (this_row < 15 AndAlso DataGridView5.Rows(this_row + 1).Cells(this_col).Value <> "") Then
                                'kendisinden sonra vert gelebilir
                            Else
                                kutu_count = kutu_count + +1
                                DataGridView5.Rows(this_row).Cells(this_col).Value = ""
                            End If
                        Else
                            kutu_count = kutu_count + 1
                            DataGridView5.Rows(this_row).Cells(this_col).Value = ""
                        End If
                        ' Runs independently of the test above: any horizontal with an empty cell
                        ' to its left is cleared, even if it was just kept. Column 0 is exempt.
                        If this_col > 0 Then
                            If DataGridView5.Rows(this_row).Cells(this_col - 1).Value <> "" Then
                            Else
                                'soldaki kutuya vert gelmi, soldaki kutu sondaki kutu ise zaten boşaltılmışdır karişmaz geriye devam eder
                                kutu_count = kutu_count + 1
                                DataGridView5.Rows(this_row).Cells(this_col).Value = ""
                            End If
                        End If
                    End If
                Next
            Next
            ' Another full round of all three passes runs whenever any cell was counted. Cleanup
            ' ends only after a round in which kutu_count never increases.
            If kutu_count > 0 Then
                kutu_count = 0
            Else
                Exit Do
            End If
        Loop

        ' Removes rows made only of verticals by shifting later rows up. Empty rows and rows with
        ' any non-vertical element stay. Row 15 is never tested itself.
        For this_row = 0 To 14
            daha_fazla_düz_say = False 'ilk kolonda eleman varmı
            satir_dolu = False
            For this_col = 0 To 14
                this_st = DataGridView5.Rows(this_row).Cells(this_col).Value 'textboxtaki string alınır

                If this_st <> "" Then
                    If this_st.StartsWith("Ver") = False Then 'bir ladder satırında ver var ise ladder silinemez model olarak kullanılacaktır çünkü
                        daha_fazla_düz_say = True
                        Exit For
                    End If
                End If
                If this_st <> "" Then
                    satir_dolu = True 'bir ladderde eleman olduğunu gösterir
                End If
            Next
            If daha_fazla_düz_say = False And satir_dolu Then 'birden fazla ladder dolu ise ve boş da varsa
                ' Copies all 16 columns, although the scans above only visit columns 0 to 14.
                ' Column 15 is read there only as the right neighbour of column 14.
                For kaydir_row = this_row To 14
                    For this_col = 0 To 15
                        DataGridView5.Rows(kaydir_row).Cells(this_col).Value = DataGridView5.Rows(kaydir_row + 1).Cells(this_col).Value

                    Next
                Next
                For this_col = 0 To 15
                    DataGridView5.Rows(15).Cells(this_col).Value = "" 'en alttaki boşaltılır üstekinden kaydırıldi
                Next
                ' Stepping back one lets Next land on this same index, so the row just shifted up
                ' is tested too.
                this_row = this_row - 1  'kayma yaptığı için sıkıntı çıkmasın
            End If
        Next

        row = row_save
        col = col_save
    End Sub


    Friend Sub blok_getir() 'Form den blok aldıktan sonra combo dan seçildiğinde program çalışır
        Dim toplam_kutu As Integer
        Dim tb As New TabPage
        ' Cuts TextBox2 at the first apostrophe, also dropping the character before it, so a tree
        ' text "PB 3 ''" becomes "PB 3".
        For blok_count = 1 To TextBox2.Text.Length
            If Mid(TextBox2.Text, blok_count, 1) = "'" Then
                TextBox2.Text = Mid(TextBox2.Text, 1, blok_count - 2)
                Exit For
            End If
        Next

        ' Each Bloklar row carrying the block's name is one network, so the count is the number of
        ' tabs to open.
        For i = 0 To Bloklar.RowCount - 1

            If TextBox2.Text = Bloklar.Rows(i).Cells(0).Value Then
                toplam_kutu += 1
            End If
        Next
        If Status_On.Visible = False And rtu_or_tcp Then
            Close_Tcp()
            Threading.Thread.Sleep(100)
        End If
        ' Held True while the tabs are cleared, rebuilt and selected, and set False only after
        ' net_getir has loaded the network.
        Net_close = True
        LockWindowUpdate(GetDesktopWindow())  'ekran renderdierman kapalı(blinklamayı önlemek için)
        TabControl2.TabPages.Clear()
        ' Mono raises SelectedIndexChanged while the pages are cleared (which resets the flag) and again on the first page added.
        Net_close = True

        Do While TabControl2.TabCount < toplam_kutu   'TabCount kadar networkl açılır
            ' Tabs are titled 1, 2, 3 and so on, while their indexes start at 0.
            TabControl2.TabPages.Add(TabControl2.TabCount + 1)
        Loop
        Net_close = True
        ' Reopens the network last viewed in this block, indexed by the block number from
        ' Blok_No_getir.
        TabControl2.SelectedIndex = blok_last_net(Blok_No_getir(TextBox2.Text))
        net_no = TabControl2.SelectedIndex

        net_getir()
        Net_close = False
    End Sub



    Private Sub Block_Paste_Click(sender As System.Object, e As System.EventArgs) Handles Block_Paste.Click
        Me.Cursor = Cursors.WaitCursor
        ' Set before any early exit, so it stays True even when nothing is pasted.
        kaydedilmedi = True

        Dim veri_2d() As String
        Dim veri_3d() As String
        Dim partname As String

        Dim counter As Integer
        Dim counter_2 As Integer

        Dim horizon() As String 'General Data block ve network burada durur

        ' A copied data block takes precedence; the ladder clipboard format is looked at only if
        ' this one is empty.
        If Clipboard.GetData("Ladder_Db_Block") <> "" Then  'ladder da varsa data block noktasındaki kutuya paste yapılır
            partname = BosBlokName("DB")
            If partname = "" Then
                Me.Cursor = Cursors.Default
                MsgBox(mesaj(67), MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ' Nodes(4), (5) and (6) are the PB, FB and DB lists that BosBlokName scans. The " ''"
            ' suffix is what it strips off again.
            TreeView1.Nodes(0).Nodes(6).Nodes.Add(partname & " ''")
            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(6).Nodes(TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1) 'treview de son kutuyu geçerli kılarak tıklanmış gibi olur

            veri_2d = Split(Clipboard.GetData("Ladder_Db_Block"), "¶")

            ' Records end with "¶" and fields with "§", so the empty piece after the last
            ' separator is skipped. For example, "a§b§¶c§d§¶" gives two rows with fields a,b and
            ' c,d. Field k goes to column k+1, and column 0 holds the new block name.
            For counter = 0 To veri_2d.Length - 2
                Bloklar.Rows.Add()
                Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value = partname
                veri_3d = Split(veri_2d(counter), "§")

                For counter_2 = 0 To veri_3d.Length - 2
                    Bloklar.Rows(Bloklar.RowCount - 1).Cells(counter_2 + 1).Value = veri_3d(counter_2)
                Next
            Next
            TextBox2.Text = partname  'db getire göndermek için kutuya ismini yazmak zorunda kaldım
            DataOrLadder(True)
            blok_diz()
            blok_comment()
            db_getir()
            data_adres_yap()

            TreeView1.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If Clipboard.GetData("Ladder_Lad_Block") = "" Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        'program blocka fonksiyon ve prosedür ekleniyor
        'treeview bir sonraki kutuya tıklamış gibi bir sonraki ismini ekliyor

        If TreeView1.SelectedNode.Text = "Program Block" Then 'program blokta seçili olan noktanın bir sonraki boşluğuna eklendi
            partname = BosBlokName("PB")
            If partname = "" Then
                Me.Cursor = Cursors.Default
                MsgBox(mesaj(67), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            TreeView1.Nodes(0).Nodes(4).Nodes.Add(partname & " ''")
            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(4).Nodes(TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1) 'treview de son kutuyu geçerli kılarak tıklanmış gibi olur
        Else
            ' Any selection other than the "Program Block" node, including an existing PB entry,
            ' pastes as an FB.
            partname = BosBlokName("FB")
            If partname = "" Then
                Me.Cursor = Cursors.Default
                MsgBox(mesaj(67), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            TreeView1.Nodes(0).Nodes(5).Nodes.Add(partname & " ''")
            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(5).Nodes(TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1) 'treview de son kutuyu geçerli kılarak tıklanmış gibi olur
        End If

        veri_2d = Split(Clipboard.GetData("Ladder_Lad_Block"), "¶")

        For counter = 0 To veri_2d.Length - 2
            Bloklar.Rows.Add()
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value = partname
            veri_3d = Split(veri_2d(counter), "§")
            'bloklarda ladder re db veri_3d(0) da blok stringinde boyut yoktur- bu yüzden başlangıç makes geen
            'genel data ise veritabanında makes dışındaki hersey bu yüzden başlangıç 1 verilió
            For counter_2 = 0 To veri_3d.Length - 2
                Bloklar.Rows(Bloklar.RowCount - 1).Cells(counter_2 + 1).Value = veri_3d(counter_2)  'horizontaller paste ediliyor
            Next

            ' Cell 0 was just set to partname, so this holds only when the paste went into the FB
            ' list.
            If Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value.ToString.StartsWith("FB") Then 'bloktaki fonksiyon blocklarının networklerinin kopyalanması yapılıyor
                ' Field 258 of each record holds the FB's network names, each ended by ";". A
                ' record needs at least 259 fields here.
                Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Tag = veri_3d(258)   'fb blok networklerini eklemek için tag kullanılıyor
                If Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Tag <> "" Then
                    horizon = Split(Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Tag, ";")
                    For counter_2 = 0 To horizon.Length - 2 'FB block networklerini ekliyor
                        ' Network names go under the FB node added last in Nodes(5), which is the
                        ' one created for this paste.
                        TreeView1.Nodes(0).Nodes(5).Nodes(TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1).Nodes.Add(horizon(counter_2))
                    Next
                End If
            End If
        Next

        ' blok_getir reads the block name from TextBox2. partname has no apostrophe, so its
        ' trimming leaves the name unchanged.
        TextBox2.Text = partname
        blok_diz() 'textbox2 deki string çöz lenir programlar ise diziye eşitlenir
        blok_comment()

        If partname.StartsWith("FB") Or partname.StartsWith("PB") Then undoredo_array_ekle(partname) 'geri alma alanına kayıt için
        blok_getir()

        TreeView1.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns the smallest unused number for the type, starting at 0. Each GoTo restarts the scan
    ''' with the next number after a match. PB and FB allow 0 to 255, DB 0 to 254; "" means the
    ''' range is full or the type is unknown.
    ''' </summary>
    Public Function BosBlokName(ByVal Tip As String)
        Dim counter As Integer = -1
        Dim possible_blok_no As String
        Dim treview_data As String
        Dim prev_horizontal() As String

        Select Case Tip
            Case "PB" 'program block
1:          counter = counter + 1
            possible_blok_no = "PB " & counter
            For j = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                prev_horizontal = Split(TreeView1.Nodes(0).Nodes(4).Nodes(j).Text, "'")
                ' Node texts are expected as name, space and quotes, as added in
                ' Block_Paste_Click. "PB 3 ''" splits to "PB 3 ", and dropping the last character
                ' gives "PB 3".
                treview_data = Mid(prev_horizontal(0), 1, prev_horizontal(0).Length - 1)
                If possible_blok_no = treview_data Then GoTo 1
            Next

            If counter > 255 Then Return "" Else Return possible_blok_no
        Case "FB" 'function block
2:          counter = counter + 1
            possible_blok_no = "FB " & counter
            For j = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                prev_horizontal = Split(TreeView1.Nodes(0).Nodes(5).Nodes(j).Text, "'")
                treview_data = Mid(prev_horizontal(0), 1, prev_horizontal(0).Length - 1)
                If possible_blok_no = treview_data Then GoTo 2
            Next

            If counter > 255 Then Return "" Else Return possible_blok_no
        Case "DB" 'data block
3:          counter = counter + 1
            possible_blok_no = "DB " & counter
            For j = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                prev_horizontal = Split(TreeView1.Nodes(0).Nodes(6).Nodes(j).Text, "'")
                treview_data = Mid(prev_horizontal(0), 1, prev_horizontal(0).Length - 1)
                If possible_blok_no = treview_data Then GoTo 3
            Next

            If counter > 254 Then Return "" Else Return possible_blok_no
        Case Else : Return ""
        End Select
    End Function

End Class
