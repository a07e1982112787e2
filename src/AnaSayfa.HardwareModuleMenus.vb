' Handles the hardware-configuration and address-table parts of the main form. Each hardware
' module is kept in DataGridView10 as a semicolon-separated string whose first field is the model
' name. HardwareDtGrid shows the matching slot images at the same row and column, and the shared
' hrd_r and hrd_c pick the current cell in both grids. AdresYap fills in the address fields of
' such a string; the menu handlers add, edit or remove modules and redraw with make_picture. The
' remaining handlers search DataGridView3, export it to Excel and reset the trend charts.
Imports System.IO.Ports
Imports System.Runtime.InteropServices.Marshal
Imports System.Threading
Imports System.Math
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports dbAutoTrack.PDFWriter
Imports Renci.SshNet
Imports System.Management
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports Microsoft.Office.Core
Imports vb = Microsoft.VisualBasic


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the module string rebuilt with its input and output address fields filled in, or ""
    ''' for an empty string. Which fields are used depends on the model in field 0: 11 to 14 for
    ''' Raspberry Pi, 9 to 12 and 92 to 95 for the listed CPU and HMI models, and 3 to 6 for every
    ''' other model.
    ''' </summary>
    Public Function AdresYap(ByVal Modul As String) As Object

        'Analog girisi adres ve diger sabitleri atmak icin kullanilir


        If Modul = "" Then Return ""

        Dim S, i As Integer

        Dim dizi() As String

        ' The string must have enough fields for the case chosen below, or the index raises an
        ' error; the listed CPU and HMI models need at least 96 fields.
        dizi = Split(Modul, ";")

        Select Case dizi(0)

            Case Is = "Raspberry Pi (SC-00808-00)"

                ' Count fields are strings that VB converts implicitly for the subtraction; if
                ' dizi(12) is "16", the call gets 1008, 16 and 0.
                dizi(11) = Inp_Adres_Bul(1024 - dizi(12), dizi(12), 0)
                dizi(13) = Out_Adres_Bul(1024 - dizi(14), dizi(14), 0)


                ' The fields are joined back with ";" so the caller gets the same layout with only
                ' the address fields replaced.
                Modul = dizi(0)

                For i = 1 To dizi.Length - 1
                    Modul = Modul & ";" & dizi(i)

                Next


                Return Modul

            Case Is = "STM 407 (SC-03210-80)", "CPU ZERO (SC-03210-00)", "CPU ONE (SC-00604-00)", "CPU 100 (SC-10808-00)", "CPU 100F (SC-10808-20)", "CPU 100R (SC-10808-40)", "CPU 101 (SC-11410-00)", "CPU 101F (SC-11410-20)", "CPU 101R (SC-11410-40)", "CPU 102 (SC-11210-00)", _
            "CPU 102F (SC-11210-20)", "CPU 102R (SC-11210-40)", "CPU 200 (SC-20808-00)", "CPU 200F (SC-20808-20)", "CPU 200R (SC-20808-40)", "CPU 201 (SC-21410-00)", "CPU 201F (SC-21410-20)", "CPU 201R (SC-21410-40)", "CPU 202 (SC-21210-00)", "CPU 202F (SC-21210-20)", "CPU 202R (SC-21210-40)", "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Basic L1 (xB-xxxxxx-1x)", _
                 "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"

                dizi(9) = Inp_Adres_Bul(1024 - dizi(10), dizi(10), 0)
                dizi(11) = Out_Adres_Bul(1024 - dizi(12), dizi(12), 0)

                ' The second input/output pair uses the same calls but passes 100 as the third
                ' argument instead of 0.
                dizi(92) = Inp_Adres_Bul(1024 - dizi(93), dizi(93), 100)
                dizi(94) = Out_Adres_Bul(1024 - dizi(95), dizi(95), 100)

                Modul = dizi(0)

                For i = 1 To dizi.Length - 1
                    Modul = Modul & ";" & dizi(i)

                Next

                Return Modul

            Case Else

                ' For a Remote IO CPU, field 7 becomes the number of rows from 1 to hrd_r - 1
                ' whose first cell holds another Remote IO CPU. Example: with such modules in rows
                ' 2 and 4 and hrd_r = 5, S is 2.
                If dizi(0) = "Remote IO CPU (SM-90000-00)" Then
                    S = 0
                    For i = 1 To hrd_r - 1
                        If DataGridView10.Rows(i).Cells(0).Value <> "" Then

                            If DataGridView10.Rows(i).Cells(0).Value.ToString.StartsWith("Remote IO CPU (SM-90000-00)") = True Then

                                S = S + 1
                            End If
                        End If

                    Next
                    dizi(7) = S
                End If

                ' Field 3 is the input count and field 4 the output count; an address is stored in
                ' field 5 or 6 only when its count is above zero.
                If dizi(3) > 0 Then dizi(5) = Inp_Adres_Bul(1024 - dizi(3), dizi(3), 0)
                If dizi(4) > 0 Then dizi(6) = Out_Adres_Bul(1024 - dizi(4), dizi(4), 0)

                Modul = dizi(0)

                For i = 1 To dizi.Length - 1
                    Modul = Modul & ";" & dizi(i)

                Next

                Return Modul

        End Select


    End Function

    ''' <summary>
    ''' Clears, in DataGridView10, each cell of the current row that is selected in HardwareDtGrid
    ''' and redraws after each one; hrd_c is left at the last selected column.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem5.Click


        Dim i As Integer

        For i = 0 To HardwareDtGrid.ColumnCount - 1

            If HardwareDtGrid.Rows(hrd_r).Cells(i).Selected = True Then

                hrd_c = i

                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = ""

                make_picture()
            End If

        Next

    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem.Click

        Dim DizimEski(), DizimYeni() As String

        Dim i, j As Integer

        ' The dialog receives the whole module string and returns the edited one through the same
        ' property.
        PlcHardDialog.ModulProperty = DataGridView10.Rows(hrd_r).Cells(hrd_c).Value

        If PlcHardDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            If PlcHardDialog.ModulName.StartsWith("Raspberry Pi") = True Then

                ' The gauge scale is set from the dialog, and its first range covers the top 40
                ' percent; a maximum of 100 gives a range from 60 to 100.
                GaugeContainer1.CircularGauges(0).Scales(0).Maximum = PlcHardDialog.NumericUpDown25.Value
                GaugeContainer1.CircularGauges(0).Ranges(0).StartValue = GaugeContainer1.CircularGauges(0).Scales(0).Maximum * 0.6
                GaugeContainer1.CircularGauges(0).Ranges(0).EndValue = GaugeContainer1.CircularGauges(0).Scales(0).Maximum
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = PlcHardDialog.ModulProperty
            Else

                ' Merges the strings: the dialog's fields come first, then any old fields past the
                ' end of the new list are kept. Example: 10 old fields and 4 new ones give new 0
                ' to 3 followed by old 4 to 9.
                DizimEski = Split(DataGridView10.Rows(hrd_r).Cells(hrd_c).Value, ";")

                DizimYeni = Split(PlcHardDialog.ModulProperty, ";")

                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = DizimYeni(0)

                For i = 1 To DizimYeni.Length - 1

                    DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & DizimYeni(i)
                Next

                For j = DizimYeni.Length To DizimEski.Length - 1

                    DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & DizimEski(j)
                Next


                ' Only the module at row 0, column 0 sets the gauge, taking its maximum from field
                ' 2 of the new string.
                If hrd_r = 0 And hrd_c = 0 Then

                    GaugeContainer1.CircularGauges(0).Scales(0).Maximum = CDbl(DizimYeni(2))
                    GaugeContainer1.CircularGauges(0).Ranges(0).StartValue = GaugeContainer1.CircularGauges(0).Scales(0).Maximum * 0.6
                    GaugeContainer1.CircularGauges(0).Ranges(0).EndValue = GaugeContainer1.CircularGauges(0).Scales(0).Maximum

                End If

            End If

            make_picture()

        End If

    End Sub

    Private Sub HelpToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem5.Click

        help_komut = "Hardware"

        GetHelpPage()

    End Sub

    Private Sub HelpToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem6.Click

        help_komut = "Hardware"

        GetHelpPage()

    End Sub

    ''' <summary>
    ''' Adds an empty row to both grids together so their row indexes stay aligned, but only after
    ''' the first cell of DataGridView10 has been filled; otherwise message 116 is shown.
    ''' </summary>
    Private Sub AddToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem3.Click

        Dim i As Integer
        Dim FilePath, Slot As String

        If DataGridView10.Rows(0).Cells(0).Value = "" Then

            MsgBox(mesaj(116))

            Exit Sub
        End If

        HardwareDtGrid.Rows.Add()
        DataGridView10.Rows.Add()

        Dim dizi() As String
        FilePath = Application.ExecutablePath
        dizi = Split(FilePath, "\")

        FilePath = ""

        ' Rebuilds the executable's folder by joining every path part except the last, so the
        ' image is read from the Images folder next to the program.
        For i = 0 To dizi.Length - 2
            FilePath = FilePath & dizi(i) & "\"
        Next
        FilePath = FilePath & "Images\"

        Slot = "Slot.png"

        Dim Pic As Bitmap

        Pic = System.Drawing.Image.FromFile(FilePath & Slot)

        ' The same bitmap fills columns 0 to 15, so HardwareDtGrid must have at least 16 columns.
        For i = 0 To 15
            HardwareDtGrid.Rows(HardwareDtGrid.RowCount - 1).Cells(i).Value = Pic
        Next


    End Sub

    Private Sub DeleteToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem6.Click

        Dim dizi() As String
        Dim dizim As String
        Dim i, j As Integer

        ' Deleting a Remote IO CPU lowers field 7 of each later Remote IO CPU by one, which keeps
        ' them matching the count AdresYap makes. Example: values 0, 1 and 2 become 0 and 1 after
        ' the first is removed.
        If DataGridView10.Rows(hrd_r).Cells(0).Value <> "" Then

            If DataGridView10.Rows(hrd_r).Cells(0).Value.ToString.StartsWith("Remote IO CPU (SM-90000-00)") = True Then

                For i = hrd_r + 1 To DataGridView10.RowCount - 1

                    If DataGridView10.Rows(i).Cells(0).Value <> "" AndAlso DataGridView10.Rows(i).Cells(0).Value.ToString.StartsWith("Remote IO CPU (SM-90000-00)") Then

                        dizi = Split(DataGridView10.Rows(i).Cells(0).Value, ";")

                        dizi(7) = dizi(7) - 1
                        dizim = ""

                        For j = 0 To dizi.Length - 2
                            dizim = dizim & dizi(j) & ";"
                        Next

                        dizim = dizim & dizi(dizi.Length - 1)

                        DataGridView10.Rows(i).Cells(0).Value = dizim

                    End If

                Next


            End If

        End If


        ' The same index is removed from both grids so they stay aligned.
        DataGridView10.Rows.Remove(DataGridView10.Rows(hrd_r))
        HardwareDtGrid.Rows.Remove(HardwareDtGrid.Rows(hrd_r))

    End Sub

    Private Sub TextBox6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox6.KeyDown
        If e.KeyData = Keys.Enter Then Button7.PerformClick()
    End Sub

    ''' <summary>
    ''' Normalises the typed address with AdressDuzelt, writes it back, then selects the first row
    ''' whose column 0 equals it exactly; the last grid row is not searched.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Dim i As Integer

        TextBox6.Text = AdressDuzelt(TextBox6.Text)

        For i = 0 To DataGridView3.RowCount - 2

            If TextBox6.Text = DataGridView3.Rows(i).Cells(0).Value Then

                DataGridView3.CurrentCell = DataGridView3.Rows(i).Cells(0)

                Exit Sub
            End If

        Next

    End Sub

    Private Sub TextBox7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox7.KeyDown
        If e.KeyData = Keys.Enter Then Button8.PerformClick()
    End Sub

    ''' <summary>
    ''' Looks for the text as a case-insensitive substring in columns 1 and 2, starting at the row
    ''' after the current one. If nothing is found and the current row is not row 0, it searches
    ''' again from row 0. With an empty search text InStr returns 1, so the next row's column 1 is
    ''' selected.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        Dim i As Integer
        Dim deger As String
        Dim kontrol As Boolean

        For i = DataGridView3.CurrentCell.RowIndex + 1 To DataGridView3.RowCount - 2

            deger = Convert.ToString(DataGridView3.Rows(i).Cells(1).Value).ToUpper

            If InStr(1, deger, TextBox7.Text.ToUpper) > 0 Then

                DataGridView3.CurrentCell = DataGridView3.Rows(i).Cells(1)

                Exit Sub
            End If

            deger = Convert.ToString(DataGridView3.Rows(i).Cells(2).Value).ToUpper

            If InStr(1, deger, TextBox7.Text.ToUpper) > 0 Then

                DataGridView3.CurrentCell = DataGridView3.Rows(i).Cells(2)

                Exit Sub
            End If

        Next

        ' kontrol is False here on every click, so the second pass depends only on the current row
        ' index.
        If kontrol = False And DataGridView3.CurrentCell.RowIndex > 0 Then

            kontrol = True

            For i = 0 To DataGridView3.RowCount - 2

                deger = Convert.ToString(DataGridView3.Rows(i).Cells(1).Value).ToUpper

                If InStr(1, deger, TextBox7.Text.ToUpper) > 0 Then

                    DataGridView3.CurrentCell = DataGridView3.Rows(i).Cells(1)

                    Exit Sub
                End If

                deger = Convert.ToString(DataGridView3.Rows(i).Cells(2).Value).ToUpper

                If InStr(1, deger, TextBox7.Text.ToUpper) > 0 Then

                    DataGridView3.CurrentCell = DataGridView3.Rows(i).Cells(2)

                    Exit Sub
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Needs at least one row besides the last one. A missing Excel.Application key under
    ''' HKEY_CLASSES_ROOT is taken to mean Excel is not installed.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click

        If DataGridView3.RowCount <= 1 Then Exit Sub

        Dim excel As Microsoft.Office.Interop.Excel.Application
        Dim Row() As String
        Dim i, j As Integer
        Dim oldCI As System.Globalization.CultureInfo
        Dim newCI As System.Globalization.CultureInfo

        Dim key As RegistryKey
        key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Excel.Application")

        If key Is Nothing Then

            MsgBox("Excel not installed on this computer!")

        Else

            key.Close()

            oldCI = System.Threading.Thread.CurrentThread.CurrentCulture

            Try
                Dim blah As New Excel.Application
                ' A throwaway Excel instance is started only to read its UI language; the thread
                ' culture is then switched to that language before the real instance is created.
                newCI = New System.Globalization.CultureInfo(blah.Application.LanguageSettings.LanguageID(Microsoft.Office.Core.MsoAppLanguageID.msoLanguageIDUI))
                blah.Quit()
                System.Threading.Thread.CurrentThread.CurrentCulture = newCI
                excel = New Microsoft.Office.Interop.Excel.Application

                excel.Workbooks.Add()

                ' Headers of the first three columns go in row 1 and data starts at row 2.
                For i = 0 To 2

                    excel.Worksheets(1).cells(1, i + 1).value = DataGridView3.Columns(i).HeaderText
                Next

                ' Row is sized to the column count but only its first three entries are filled,
                ' and Resize writes ColumnCount cells per sheet row.
                ReDim Row(DataGridView3.ColumnCount - 1)

                For i = 0 To DataGridView3.RowCount - 1
                    For j = 0 To 2
                        Row(j) = DataGridView3.Rows(i).Cells(j).Value
                    Next

                    excel.Worksheets(1).Cells(i + 2, 1).Resize(1, DataGridView3.ColumnCount).Value = Row

                Next


                ' Excel is left open and visible for the user; the reference is dropped without
                ' closing it.
                excel.Visible = True

                excel = Nothing

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' The old culture is restored whether the export succeeded or failed.
            System.Threading.Thread.CurrentThread.CurrentCulture = oldCI

        End If


    End Sub


    ''' <summary>
    ''' Resets the trend charts: with ChartCycle True only Series1 of Chart1 is cleared, otherwise
    ''' every series of Chart2 and Chart3. Each X axis is set to run from now minus dk3 to now.
    ''' </summary>
    Public Sub ChartClear(ByVal ChartCycle As Boolean)

        ' Any error in the resets below, such as a missing series, is skipped and the next line
        ' still runs.
        On Error Resume Next

        Dim [iS], jS As Integer

        If ChartCycle = True Then

            Chart1.Series("Series1").Points.Clear()

            ' ToOADate gives days, so dk3 is a span in days; dk3 = 1/1440 gives a one-minute
            ' window.
            Chart1.ChartAreas(0).AxisX.Maximum = Now.ToOADate
            Chart1.ChartAreas(0).AxisX.Minimum = Now.ToOADate - dk3

        Else

            For [iS] = 0 To Chart2.Series.Count - 1

                Chart2.Series([iS]).Points.Clear()
            Next

            ' For date or time X values the cursor is set to move in milliseconds.
            If Chart2.Series(0).XValueType = Dundas.Charting.WinControl.ChartValueTypes.DateTime Or Chart2.Series(0).XValueType = Dundas.Charting.WinControl.ChartValueTypes.Date Or Chart2.Series(0).XValueType = Dundas.Charting.WinControl.ChartValueTypes.Time Then
                Chart2.ChartAreas(0).CursorX.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Milliseconds
            End If

            ' Minimum is set before and after Maximum so the final window is always now minus dk3
            ' to now.
            Chart2.ChartAreas(0).AxisX.Minimum = Now.ToOADate
            Chart2.ChartAreas(0).AxisX.Maximum = Now.ToOADate
            Chart2.ChartAreas(0).AxisX.Minimum = Now.ToOADate - dk3
            Chart2.Refresh()

            For jS = 0 To Chart3.Series.Count - 1

                Chart3.Series(jS).Points.Clear()
            Next

            If Chart3.Series(0).XValueType = Dundas.Charting.WinControl.ChartValueTypes.DateTime Or Chart3.Series(0).XValueType = Dundas.Charting.WinControl.ChartValueTypes.Date Or Chart3.Series(0).XValueType = Dundas.Charting.WinControl.ChartValueTypes.Time Then
                Chart3.ChartAreas(0).CursorX.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Milliseconds
            End If

            Chart3.ChartAreas(0).AxisX.Minimum = Now.ToOADate
            Chart3.ChartAreas(0).AxisX.Maximum = Now.ToOADate
            Chart3.ChartAreas(0).AxisX.Minimum = Now.ToOADate - dk3
            Chart3.Refresh()

        End If

    End Sub


End Class
