' Dialog that accepts a new PB, FB or DB block number and refuses one already in use. OK compares
' the chosen number with the numbers parsed from the matching tree branch, then either shows a
' message and stays open or closes with OK. Chr and Asc convert between a byte value and a
' one-character string using the system default code page.
Imports System.Text

Public Class BlockName

    Public Function Chr(ByVal i As Integer) As Object
        Dim b As Byte() = New Byte(0) {}
        ' CType to Byte throws for values outside 0 to 255.
        b(0) = CType(i, Byte)

        Return System.Text.Encoding.Default.GetString(b, 0, 1)
    End Function

    Public Function Asc(ByVal c As Char) As Object
        ' For a character that encodes to several bytes, only the first byte is returned.
        Dim eb As Byte() = Encoding.Default.GetBytes(c)
        Return eb(0)
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim ik As String
        Dim ib, k As Integer
        Dim s1B As String

        ' TextBox1 picks the tree branch: PB uses root child 4, FB child 5 and DB child 6. Any
        ' other text skips the check.
        If TextBox1.Text = "PB" Then

            s1B = NumericUpDown1.Value

            For k = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                ik = AnaSayfa.TreeView1.Nodes(0).Nodes(4).Nodes(k).Text

                For ib = 1 To ik.Length
                    If Mid(ik, ib, 1) = "'" Then
                        ' The length works out to ib - 5, the text from position 4 up to two
                        ' characters before the first quote. "PB 12 'main'" has its quote at 7,
                        ' giving Mid(ik, 4, 2) = "12". A label with no quote is compared whole.
                        ik = Mid(ik, 4, ik.Length - (3 + (ik.Length - ib) + 2))
                        Exit For
                    End If
                Next

                ' The comparison is between strings, so the NumericUpDown value was turned into
                ' text first. A match shows the branch's message and leaves the dialog open.
                If ik = s1B Then
                    MsgBox(AnaSayfa.mesaj(0))
                    Exit Sub
                End If
            Next

        ElseIf TextBox1.Text = "FB" Then


            s1B = NumericUpDown1.Value

            For k = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                ik = AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(k).Text

                For ib = 1 To ik.Length
                    If Mid(ik, ib, 1) = "'" Then
                        ik = Mid(ik, 4, ik.Length - (3 + (ik.Length - ib) + 2))
                        Exit For
                    End If
                Next


                If ik = s1B Then
                    MsgBox(AnaSayfa.mesaj(1))
                    Exit Sub
                End If
            Next
        ElseIf TextBox1.Text = "DB" Then


            s1B = NumericUpDown1.Value

            ' Starts at 0, so every DB child is compared.
            For k = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                ik = AnaSayfa.TreeView1.Nodes(0).Nodes(6).Nodes(k).Text

                For ib = 1 To ik.Length
                    If Mid(ik, ib, 1) = "'" Then
                        ik = Mid(ik, 4, ik.Length - (3 + (ik.Length - ib) + 2))
                        Exit For
                    End If
                Next


                If ik = s1B Then

                    MsgBox(AnaSayfa.mesaj(2))
                    Exit Sub
                End If
            Next
        Else

        End If


        ' Reached only when no child of the chosen branch has the same number.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
