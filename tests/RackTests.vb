''' <summary>The rack of the Hardware tab: modules cut, copied, pasted and deleted from its menu, and rack rows added and deleted.</summary>
Public Class RackTests

    ''' <summary>A mouse button pressed and let go in the middle of a rack slot (brought into view first); the right button opens Hard_Item_Properties.</summary>
    Private Shared Sub Press(main As ZenneLio.AnaSayfa, row As Integer, col As Integer, Optional button As MouseButtons = MouseButtons.Right)
        Dim cell = Ui(Function()
                          If main.HardwareDtGrid.GetCellDisplayRectangle(col, row, False).Height = 0 Then main.HardwareDtGrid.CurrentCell = main.HardwareDtGrid(col, row)
                          Return main.HardwareDtGrid.GetCellDisplayRectangle(col, row, False)
                      End Function)
        Dim at As New MouseEventArgs(button, 1, cell.X + cell.Width \ 2, cell.Y + 40, 0)
        Raise(main.HardwareDtGrid, "OnMouseDown", at)
        Raise(main.HardwareDtGrid, "OnMouseUp", at)
    End Sub

    ''' <summary>An item of the open menu taken: the menu closes, then the item's step starts (it may ask a question).</summary>
    Private Shared Function Take(main As ZenneLio.AnaSayfa, item As ToolStripMenuItem) As IAsyncResult
        Ui(Sub() main.Hard_Item_Properties.Close())
        Return Begin(Sub() item.PerformClick())
    End Function

    Private Shared Function Drawn(main As ZenneLio.AnaSayfa, row As Integer, col As Integer) As String
        Using png As New MemoryStream()
            HardwareCatalogueTests.Picture(main, row, col).Save(png, Imaging.ImageFormat.Png)
            Return Convert.ToBase64String(png.ToArray())
        End Using
    End Function

    <Fact>
    Public Sub ModulesAreCopiedCutPastedAndDeletedWithFreeAddresses()
        Dim main = HardwareCatalogueTests.HardwareTab()
        Finish(HardwareCatalogueTests.Add(main, 0, 1, "16 DI (SM-11600-00)"))
        Finish(HardwareCatalogueTests.Add(main, 0, 2, "8 DI 8 DQ (SM-30808-00)"))
        Dim empty = Drawn(main, 0, 3)
        ' Two slots selected (a click, then a second slot taken in), Copy from the menu of the second one.
        Press(main, 0, 1, MouseButtons.Left)
        Ui(Sub() main.HardwareDtGrid(2, 0).Selected = True)
        Press(main, 0, 2)
        Finish(Take(main, main.CopyToolStripMenuItem2))
        ' Pasted side by side from the slot chosen, each with the next free addresses and its own picture.
        Press(main, 0, 3)
        Finish(Take(main, main.PasteToolStripMenuItem2))
        Assert.Equal({"16 DI (SM-11600-00);6;17;2;0;4;0", "8 DI 8 DQ (SM-30808-00);8;49;1;1;6;2"}, {HardwareCatalogueTests.Slot(main, 0, 3), HardwareCatalogueTests.Slot(main, 0, 4)})
        Assert.NotEqual(empty, Drawn(main, 0, 3))
        ' Cut empties the slot; the CPU's slot and a slot after an empty one refuse the module.
        Press(main, 0, 4)
        Finish(Take(main, main.CutToolStripMenuItem1))
        Press(main, 0, 0)
        Dim r = Take(main, main.PasteToolStripMenuItem2)
        Assert.Equal("The first slot of the first rack is reserved for the CPU.", Answer())
        Finish(r)
        Press(main, 0, 5)
        r = Take(main, main.PasteToolStripMenuItem2)
        Assert.Equal("Hardware configuration error", Answer())
        Finish(r)
        Assert.StartsWith("CPU 201 (SC-21410-00);", HardwareCatalogueTests.Slot(main, 0, 0))
        Assert.Equal({"", ""}, {HardwareCatalogueTests.Slot(main, 0, 4), HardwareCatalogueTests.Slot(main, 0, 5)})
        ' Delete empties the slot and draws the empty slot the cut one shows.
        Press(main, 0, 3)
        Finish(Take(main, main.DeleteToolStripMenuItem5))
        Assert.Equal("", HardwareCatalogueTests.Slot(main, 0, 3))
        Assert.Equal(Drawn(main, 0, 4), Drawn(main, 0, 3))
    End Sub

    <Fact>
    Public Sub RackRowsAreAddedAndDeletedWithTheirModules()
        Dim main = HardwareCatalogueTests.HardwareTab()
        Dim remote = Function(id As Integer) "Remote IO CPU (SM-90000-00);0;0;0;0;600;0;" & id & ";100;127;0;0;1;255;0;0;0;127;0;0;1;127;0;0;1;30;108;0;0;0;1;239;0;0;1"
        Dim racks = Function() Ui(Function() {main.HardwareDtGrid.RowCount, main.DataGridView10.RowCount})
        ' The CPU's rack cannot be deleted; Add puts an empty rack under it.
        Press(main, 0, 1)
        Assert.False(Ui(Function() main.DeleteToolStripMenuItem6.Enabled))
        Finish(Take(main, main.AddToolStripMenuItem3))
        Assert.Equal({2, 2}, racks())
        ' A Remote IO CPU (copied in another project) heads the new rack; pasted beside a module it opens a rack of its own.
        Ui(Sub() Clipboard.SetData("Ladder_Modul", remote(5) & "§"))
        Press(main, 1, 0)
        Finish(Take(main, main.PasteToolStripMenuItem2))
        Press(main, 0, 1)
        Finish(Take(main, main.PasteToolStripMenuItem2))
        Assert.Equal({3, 3}, racks())
        Assert.Equal({remote(0), remote(1)}, {HardwareCatalogueTests.Slot(main, 1, 0), HardwareCatalogueTests.Slot(main, 2, 0)})
        Finish(HardwareCatalogueTests.Add(main, 1, 1, "16 DI (SM-11600-00)"))
        ' Deleting a rack takes its modules and their addresses; the remote CPUs after it are numbered down.
        Press(main, 1, 1)
        Finish(Take(main, main.DeleteToolStripMenuItem6))
        Assert.Equal({2, 2}, racks())
        Assert.Equal(remote(0), HardwareCatalogueTests.Slot(main, 1, 0))
        Finish(HardwareCatalogueTests.Add(main, 0, 1, "16 DI (SM-11600-00)"))
        Assert.Equal("16 DI (SM-11600-00);6;17;2;0;1;0", HardwareCatalogueTests.Slot(main, 0, 1))
    End Sub

End Class
