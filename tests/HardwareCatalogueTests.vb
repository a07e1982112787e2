''' <summary>The module catalogue of the Hardware tab: descriptions, and modules put into the rack from its menu.</summary>
Public Class HardwareCatalogueTests

    ''' <summary>A new project on the Hardware tab.</summary>
    Friend Shared Function HardwareTab() As ZenneLio.AnaSayfa
        NewProject("CPU 201 (SC-21410-00)", 4)
        Return Program()
    End Function

    ''' <summary>Slot (row, col) chosen in the rack, the item chosen in the catalogue and Add taken from its menu.</summary>
    Friend Shared Function Add(main As ZenneLio.AnaSayfa, row As Integer, col As Integer, item As String) As IAsyncResult
        Ui(Sub()
               main.HardwareDtGrid.CurrentCell = main.HardwareDtGrid(col, row)
               main.Hard_TreeView.SelectedNode = FindNode(main.Hard_TreeView.Nodes, item)
           End Sub)
        Dim at = Ui(Function() main.Hard_TreeView.SelectedNode.Bounds.Location)
        Raise(main.Hard_TreeView, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, at.X + 2, at.Y + 2, 0))
        Ui(Sub() main.Hard_Item.Close())
        Return Begin(Sub() main.AddToolStripMenuItem2.PerformClick())
    End Function

    Friend Shared Function Slot(main As ZenneLio.AnaSayfa, row As Integer, col As Integer) As String
        Return Ui(Function() Convert.ToString(main.DataGridView10(col, row).Value))
    End Function

    Friend Shared Function Picture(main As ZenneLio.AnaSayfa, row As Integer, col As Integer) As Bitmap
        Return Ui(Function() New Bitmap(CType(main.HardwareDtGrid(col, row).Value, Image)))
    End Function

    <Fact>
    Public Sub ModulesGoIntoTheRackWithFreeAddressesAndTheirPicture()
        Dim main = HardwareTab()
        Dim empty = Picture(main, 0, 1)
        ' The CPU holds I 0 and Q 0: the 16 inputs take bytes 1-2, then 8 in and 8 out bytes 3 and 1.
        Finish(Add(main, 0, 1, "16 DI (SM-11600-00)"))
        Assert.Equal("16 digital inputs, 24 V DC.", Ui(Function() main.Hard_TextBox.Text))
        Finish(Add(main, 0, 2, "8 DI 8 DQ (SM-30808-00)"))
        Assert.Equal("16 DI (SM-11600-00);6;17;2;0;1;0", Slot(main, 0, 1))
        Assert.Equal("8 DI 8 DQ (SM-30808-00);8;49;1;1;3;1", Slot(main, 0, 2))
        Dim drawn = Picture(main, 0, 1)
        Dim differs = False
        For x = 0 To empty.Width - 1
            For y = 0 To empty.Height - 1
                If empty.GetPixel(x, y) <> drawn.GetPixel(x, y) Then differs = True : Exit For
            Next
        Next
        Assert.True(differs, "The slot still shows the empty-slot picture.")
        ' A Remote IO CPU starts a rack row of its own, numbered (field 7) after those above it.
        Finish(Add(main, 0, 3, "Remote IO CPU (SM-90000-00)"))
        Finish(Add(main, 1, 1, "Remote IO CPU (SM-90000-00)"))
        Assert.Equal({"0", "1"}, {Split(Slot(main, 1, 0), ";")(7), Split(Slot(main, 2, 0), ";")(7)})
        ' A CPU shows the text the new-project dialog shows for it.
        Ui(Sub() main.Hard_TreeView.SelectedNode = FindNode(main.Hard_TreeView.Nodes, "CPU 202 (SC-21210-00)"))
        Assert.Equal(ZenneLio.AnaSayfa.mesaj(211), Ui(Function() main.Hard_TextBox.Text))
    End Sub

    <Fact>
    Public Sub SlotsAreCheckedBeforeAModuleGoesIn()
        Dim main = HardwareTab()
        ' A group of the catalogue cannot be added.
        Finish(Add(main, 0, 1, "Digital Input"))
        Assert.False(Ui(Function() main.AddToolStripMenuItem2.Enabled))
        ' The CPU's slot, a slot after an empty one, and a filled slot only when the user agrees.
        Dim r = Add(main, 0, 0, "16 DI (SM-11600-00)")
        Assert.Equal("The first slot of the first rack is reserved for the CPU.", Answer())
        Finish(r)
        r = Add(main, 0, 2, "16 DI (SM-11600-00)")
        Assert.Equal("Hardware configuration error", Answer())
        Finish(r)
        Finish(Add(main, 0, 1, "16 DI (SM-11600-00)"))
        r = Add(main, 0, 1, "4 AQ 12 Bits (SM-50004-00)")
        Assert.Equal("This slot is not empty. Replace the module?", Answer(DialogResult.No))
        Finish(r)
        Assert.StartsWith("CPU 201 (SC-21410-00);", Slot(main, 0, 0))
        Assert.Equal({"16 DI (SM-11600-00);6;17;2;0;1;0", ""}, {Slot(main, 0, 1), Slot(main, 0, 2)})
    End Sub

End Class
