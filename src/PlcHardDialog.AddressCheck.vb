' Validates the I/O address ranges chosen in this hardware dialog against the project's address
' map, cleans up when the dialog closes, and greys out unused analog-input channel pairs.
' Adres_Check branches on ModulName. CPU and HMI models have separate digital and analog ranges:
' each is passed to AnaSayfa's input or output checker, then the ranges are tested for overlap.
' Other modules pass a start value and a span taken from a control's Tag. The closing handler
' stops busy background workers and relies on Me.Tag holding an ArrayList of controls placed on
' TabPage2, which it removes before clearing Tag.
Imports System.Management
Imports System.Array
Imports DundasWinChart
Imports DundasWinGauge
Imports Renci.SshNet
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports dbAutoTrack.PDFWriter
Imports System.ComponentModel


Partial Public Class PlcHardDialog

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every check for the selected module passes. The first failing check
    ''' returns False at once, so later ranges go unchecked. Model names not listed fall through to
    ''' Case Else, which decides by NumericUpDown5.Tag.
    ''' </summary>
    Public Function Adres_Check()
        Dim Ind As Integer = -1
        Dim NumAdr As Integer
        Dim Idp As Integer = -1
        Dim NumIdr As Integer
        Dim Nl As String

        Select Case ModulName
            Case "STM 407 (SC-03210-80)", "CPU ZERO (SC-03210-00)", "CPU ONE (SC-00604-00)" _
            , "CPU 100 (SC-10808-00)", "CPU 100F (SC-10808-20)", "CPU 100R (SC-10808-40)", "CPU 101 (SC-11410-00)", "CPU 101F (SC-11410-20)", "CPU 101R (SC-11410-40)" _
            , "CPU 102 (SC-11210-00)", "CPU 102F (SC-11210-20)", "CPU 102R (SC-11210-40)", "CPU 200 (SC-20808-00)", "CPU 200F (SC-20808-20)", "CPU 200R (SC-20808-40)" _
            , "CPU 201 (SC-21410-00)", "CPU 201F (SC-21410-20)", "CPU 201R (SC-21410-40)", "CPU 202 (SC-21210-00)", "CPU 202F (SC-21210-20)", "CPU 202R (SC-21210-40)" _
            , "CPU 301 (SC-31410-00)" _
            , "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                ' RefreshInpAdr and RefreshOutAdr run before any numeric is read, so whatever they
                ' set is what gets checked.
                Call RefreshInpAdr()
                Call RefreshOutAdr()
                Ind = InpStartNumeric.Value
                ' The span is end minus start, not a count: start 0 and end 7 give 7 for eight
                ' addresses.
                NumAdr = InpEndNumeric.Value - InpStartNumeric.Value
                If AnaSayfa.Inp_Adr_Kontrol(Ind, NumAdr, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False 'False es¡t De©ilse  Alt Sat²rdaki Return  Deðerini Geri D÷nd³r
                Idp = OutStartNumeric.Value
                NumIdr = OutEndNumeric.Value - OutStartNumeric.Value
                If AnaSayfa.Out_Adr_Kontrol(Idp, NumIdr, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False

                Ind = AnInpStartNumeric.Value
                NumAdr = AnInpEndNumeric.Value - AnInpStartNumeric.Value
                ' An analog range whose end is below its start gives a negative span and is
                ' skipped, so an empty analog range is not checked. For example, start 5 and end 4
                ' give -1.
                If NumAdr > -1 Then
                    If AnaSayfa.Inp_Adr_Kontrol(Ind, NumAdr, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False 'False es¡t De©ilse  Alt Sat²rdaki Return  Deðerini Geri D÷nd³r
                End If
                Idp = AnOutStartNumeric.Value
                NumIdr = AnOutEndNumeric.Value - AnOutStartNumeric.Value
                If NumIdr > -1 Then
                    If AnaSayfa.Out_Adr_Kontrol(Idp, NumIdr, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
                End If

                ' The overlap test fires when the analog range is non-empty and the two closed
                ' ranges intersect. With inputs 0..7 and analog inputs 4..9, 7 >= 4 and 0 <= 9
                ' both hold, so the user is warned and False is returned. With analog inputs 8..9
                ' the middle test fails and checking continues.
                If AnInpEndNumeric.Value >= AnInpStartNumeric.Value And InpEndNumeric.Value >= AnInpStartNumeric.Value And InpStartNumeric.Value <= AnInpEndNumeric.Value Then
                    Nl = AnaSayfa.mesaj(125) & 1 & AnaSayfa.mesaj(126) & 1 & AnaSayfa.mesaj(127) & 1 & AnaSayfa.mesaj(126) & 1
                    ' The message text comes from AnaSayfa.mesaj by index, with mesaj(121) as the
                    ' caption.
                    MessageBox.Show(Nl, AnaSayfa.mesaj(121))
                    Return False
                End If

                ' The same overlap rule is applied to the digital and analog output ranges.
                If AnOutEndNumeric.Value >= AnOutStartNumeric.Value And OutEndNumeric.Value >= AnOutStartNumeric.Value And OutStartNumeric.Value <= AnOutEndNumeric.Value Then
                    Nl = AnaSayfa.mesaj(125) & 1 & AnaSayfa.mesaj(126) & 1 & AnaSayfa.mesaj(127) & 1 & AnaSayfa.mesaj(126) & 1
                    MessageBox.Show(Nl, AnaSayfa.mesaj(121))
                    Return False
                End If

            Case "Raspberry Pi (SC-00808-00)"
                Ind = NumericUpDown33.Value
                ' This is a fixed span of 3 in the same end-minus-start form, so the range runs
                ' from the chosen start to start plus 3.
                NumAdr = 3
                If AnaSayfa.Inp_Adr_Kontrol(Ind, NumAdr, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False 'False es¡t De©ilse  Alt Sat²rdaki Return  Deðerini Geri D÷nd³r
                Idp = NumericUpDown34.Value
                NumIdr = 3
                If AnaSayfa.Out_Adr_Kontrol(Idp, NumIdr, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False

            Case "1 Loadcell 20 Bits (SM-40100-60)"
                ' Tag minus 1 turns the control's Tag into the end-minus-start span the checker
                ' takes: a Tag of 4 gives span 3, from the start to start plus 3.
                If AnaSayfa.Inp_Adr_Kontrol(NumericUpDown1.Value, NumericUpDown1.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False

            Case "2 Loadcell 20 Bits (SM-40200-60)"
                If AnaSayfa.Inp_Adr_Kontrol(NumericUpDown1.Value, NumericUpDown1.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False

            Case "4 AI 16 Bits (SM-40400-00)"
                If AnaSayfa.Inp_Adr_Kontrol(NumericUpDown1.Value, NumericUpDown1.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False

            Case "8 AI 16 Bits (SM-40800-00)"
                If AnaSayfa.Inp_Adr_Kontrol(NumericUpDown1.Value, NumericUpDown1.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
            Case "4 AI 16 Bits 2 AQ 12 Bits (SM-60402-00)", "4 AI 16 Bits 2 AQ 16 Bits (SM-60402-20)"
                If AnaSayfa.Inp_Adr_Kontrol(NumericUpDown1.Value, NumericUpDown1.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
                ' Output addresses for these modules come from a second numeric, with its own
                ' Tag-based span.
                If AnaSayfa.Out_Adr_Kontrol(NumericUpDown8.Value, NumericUpDown8.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
            Case "Motion Control (SM-70808-00)"
                If AnaSayfa.Inp_Adr_Kontrol(EncNumericUpDown1.Value, EncNumericUpDown1.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
                If AnaSayfa.Out_Adr_Kontrol(EncNumericUpDown3.Value, EncNumericUpDown3.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
            Case "Remote IO CPU (SM-90000-00)"
                ' A span of 0 means only the single start address is checked.
                If AnaSayfa.Inp_Adr_Kontrol(RemoteInpStartAdr.Value, 0, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
            Case "CP100 Communication (SM-80202-00)", "CP101 Communication (SM-80202-20)"
                If AnaSayfa.Inp_Adr_Kontrol(Rs485NumericUpDown1.Value, Rs485NumericUpDown1.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
                If AnaSayfa.Out_Adr_Kontrol(Rs485NumericUpDown3.Value, Rs485NumericUpDown3.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
            Case Else
                ' Tag is matched as text: "IQ" checks both directions, "I" only inputs and "Q"
                ' only outputs. Any other value skips checking, and the function returns True.
                Select Case NumericUpDown5.Tag
                    Case "IQ"
                        If AnaSayfa.Inp_Adr_Kontrol(NumericUpDown4.Value, NumericUpDown4.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False  'nes ...Inp_Adr_Kontrol tan dön ne deðer gelirse
                        If AnaSayfa.Out_Adr_Kontrol(NumericUpDown3.Value, NumericUpDown3.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
                    Case "I"
                        If AnaSayfa.Inp_Adr_Kontrol(NumericUpDown4.Value, NumericUpDown4.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
                    Case "Q"
                        ' For output-only modules the start value still comes from NumericUpDown4
                        ' but is checked against the output map.
                        If AnaSayfa.Out_Adr_Kontrol(NumericUpDown4.Value, NumericUpDown4.Tag - 1, AnaSayfa.hrd_r, AnaSayfa.hrd_c) = False Then Return False
                End Select
        End Select
        Return True
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub PlcHardDialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' On Error Resume Next keeps an error in any step below from stopping the close or the
        ' steps after it.
        On Error Resume Next
        ' CancelAsync only sets CancellationPending; each worker's DoWork must poll it, and the
        ' form can finish closing before a worker stops. A worker without
        ' WorkerSupportsCancellation throws here, and that error is passed over.
        If BackgroundWorker1.IsBusy = True Then
            BackgroundWorker1.CancelAsync() ' kullaniciya kapat isteði gönder.
        End If
        If BackgroundWorker2.IsBusy = True Then
            BackgroundWorker2.CancelAsync() ' kullaniciya kapat isteði gönder.
        End If
        If BackgroundWorker3.IsBusy = True Then
            BackgroundWorker3.CancelAsync() ' kullaniciya kapat isteði gönder.
        End If
        If BackgroundWorker4.IsBusy = True Then
            BackgroundWorker4.CancelAsync() ' kullaniciya kapat isteði gönder.
        End If
        If BackgroundWorker5.IsBusy = True Then
            BackgroundWorker5.CancelAsync() ' kullaniciya kapat isteði gönder.
        End If
        ' When Tag is Nothing there is no list to clean up. Setting Tag to Nothing at the end
        ' makes a later close skip this part.
        If Me.Tag Is Nothing Then
            Exit Sub
        End If
        ' Tag is expected to hold an ArrayList of the controls that were added to TabPage2.
        Dim altis As System.Collections.ArrayList = Me.Tag
        Dim index As Integer
        For index = 0 To altis.Count - 1

            ' Remove only detaches each control from TabPage2; it does not dispose it.
            Me.TabPage2.Controls.Remove(altis(index))

        Next

        ' Clearing and trimming empties the list and releases its capacity before the reference in
        ' Tag is dropped.
        altis.Clear()
        altis.TrimToSize()
        Me.Tag = Nothing


    End Sub
    ''' <summary>
    ''' Greys out the labels and combo boxes for analog channels 2 and 3 and resets both type
    ''' selections to the first entry. The filter boxes are disabled but keep their current
    ''' selection. SelectedIndex 0 needs at least one item and raises SelectedIndexChanged when the
    ''' index changes.
    ''' </summary>
    Public Sub DisableAI2_3()
        Label43.Enabled = False
        Label44.Enabled = False
        Label45.Enabled = False
        Label46.Enabled = False
        A2TipComboBox.Enabled = False
        A3TipComboBox.Enabled = False
        A2TipComboBox.SelectedIndex = 0
        A3TipComboBox.SelectedIndex = 0
        A2FilterComboBox.Enabled = False
        A3FilterComboBox.Enabled = False
    End Sub
    ''' <summary>
    ''' Applies the same pattern to channels 4 and 5.
    ''' </summary>
    Public Sub DisableAI4_5()
        Label47.Enabled = False
        Label48.Enabled = False
        Label49.Enabled = False
        Label50.Enabled = False
        A4TipComboBox.Enabled = False
        A5TipComboBox.Enabled = False
        A4TipComboBox.SelectedIndex = 0
        A5TipComboBox.SelectedIndex = 0
        A4FilterComboBox.Enabled = False
        A5FilterComboBox.Enabled = False
    End Sub
    ''' <summary>
    ''' Applies the same pattern to channels 6 and 7. Here each type index is set before its box is
    ''' disabled, which gives the same end state.
    ''' </summary>
    Public Sub DisableAI6_7()
        Label51.Enabled = False
        Label52.Enabled = False
        Label53.Enabled = False
        Label54.Enabled = False
        A6TipComboBox.SelectedIndex = 0
        A6TipComboBox.Enabled = False
        A7TipComboBox.SelectedIndex = 0
        A7TipComboBox.Enabled = False
        A6FilterComboBox.Enabled = False
        A7FilterComboBox.Enabled = False
    End Sub
End Class
