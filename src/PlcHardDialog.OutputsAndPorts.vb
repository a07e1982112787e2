' Builds the address layout and control states for the output, port, network, web and interrupt
' sections of the hardware dialog, and uploads a packed web-page image. RefreshOutAdr is the core:
' it walks a byte cursor from the analog output start through the analog outputs, each digital
' output's word or double-word slot and the shared frequency words, then writes the end of the
' range back to the form. The paired DQ type combo handlers keep each even/odd pair of channels on
' the same type before recomputing the layout. The checkbox handlers only enable or disable groups
' of controls. The web upload packs the chosen files into a 256-entry table followed by their data
' and hands it to BackgroundWorker1.
Imports System.IO
Imports System.Threading
Imports System.Text

Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call rebuilds every output address text box from the current start values and combo
    ''' selections, so it can run after any single change. Slots go in a fixed order: analog words,
    ''' then each DQ channel's word or double word in channel order, then one frequency word per
    ''' channel pair.
    ''' </summary>
    Public Sub RefreshOutAdr()
        'zaten ayarlardaki modul adına göre hesaplandığından tekrar seçilmesine gerek yok
        Dim start_adr As Integer = AnOutStartNumeric.Value
        ' When the analog output group is enabled, its two outputs take one word (2 bytes) each;
        ' when it is disabled they take no space and their boxes are cleared.
        If GroupBox22.Enabled = True Then
            AQ0WordAdrTextBox.Text = "QW " & start_adr
            start_adr += 2
            AQ1WordAdrTextBox.Text = "QW " & start_adr
            start_adr += 2
        Else
            AQ0WordAdrTextBox.Text = ""
            AQ1WordAdrTextBox.Text = ""
        End If

        ' The bit address comes only from OutStartNumeric, so DQ channel k is always bit k of that
        ' byte, whatever type is chosen.
        DQ0TBitAdrTextBox.Text = "Q " & OutStartNumeric.Value & ".0"
        ' Index 0 gives no word slot and clears both word and frequency boxes, index 1 takes a
        ' 2-byte QW and index 2 a 4-byte QD. Any other index, such as -1 with no selection,
        ' matches no case, so that channel's boxes keep their previous text.
        Select Case (DQ0TipCombo.SelectedIndex)
            Case 0
                DQ0TWordAdrTextBox.Text = ""
                DQ0TFrqAdrTextBox.Text = ""
            Case 1
                DQ0TWordAdrTextBox.Text = "QW " & start_adr
                start_adr += 2
            Case 2
                DQ0TWordAdrTextBox.Text = "QD " & start_adr
                start_adr += 4
        End Select
        DQ1TBitAdrTextBox.Text = "Q " & OutStartNumeric.Value & ".1"
        Select Case (DQ1TipCombo.SelectedIndex)
            Case 0
                DQ1TWordAdrTextBox.Text = ""
                DQ1TFrqAdrTextBox.Text = ""
            Case 1
                DQ1TWordAdrTextBox.Text = "QW " & start_adr
                start_adr += 2
            Case 2
                DQ1TWordAdrTextBox.Text = "QD " & start_adr
                start_adr += 4
        End Select

        DQ2TBitAdrTextBox.Text = "Q " & OutStartNumeric.Value & ".2"
        Select Case (DQ2TipCombo.SelectedIndex)
            Case 0
                DQ2TWordAdrTextBox.Text = ""
                DQ2TFrqAdrTextBox.Text = ""
            Case 1
                DQ2TWordAdrTextBox.Text = "QW " & start_adr
                start_adr += 2
            Case 2
                DQ2TWordAdrTextBox.Text = "QD " & start_adr
                start_adr += 4
        End Select
        DQ3TBitAdrTextBox.Text = "Q " & OutStartNumeric.Value & ".3"
        Select Case (DQ3TipCombo.SelectedIndex)
            Case 0
                DQ3TWordAdrTextBox.Text = ""
                DQ3TFrqAdrTextBox.Text = ""
            Case 1
                DQ3TWordAdrTextBox.Text = "QW " & start_adr
                start_adr += 2
            Case 2
                DQ3TWordAdrTextBox.Text = "QD " & start_adr
                start_adr += 4
        End Select
        DQ4TBitAdrTextBox.Text = "Q " & OutStartNumeric.Value & ".4"
        Select Case (DQ4TipCombo.SelectedIndex)
            Case 0
                DQ4TWordAdrTextBox.Text = ""
                DQ4TFrqAdrTextBox.Text = ""
            Case 1
                DQ4TWordAdrTextBox.Text = "QW " & start_adr
                start_adr += 2
            Case 2
                DQ4TWordAdrTextBox.Text = "QD " & start_adr
                start_adr += 4
        End Select
        DQ5TBitAdrTextBox.Text = "Q " & OutStartNumeric.Value & ".5"
        Select Case (DQ5TipCombo.SelectedIndex)
            Case 0
                DQ5TWordAdrTextBox.Text = ""
                DQ5TFrqAdrTextBox.Text = ""
            Case 1
                DQ5TWordAdrTextBox.Text = "QW " & start_adr
                start_adr += 2
            Case 2
                DQ5TWordAdrTextBox.Text = "QD " & start_adr
                start_adr += 4
        End Select
        DQ6TBitAdrTextBox.Text = "Q " & OutStartNumeric.Value & ".6"
        Select Case (DQ6TipCombo.SelectedIndex)
            Case 0
                DQ6TWordAdrTextBox.Text = ""
                DQ6TFrqAdrTextBox.Text = ""
            Case 1
                DQ6TWordAdrTextBox.Text = "QW " & start_adr
                start_adr += 2
            Case 2
                DQ6TWordAdrTextBox.Text = "QD " & start_adr
                start_adr += 4
        End Select
        DQ7TBitAdrTextBox.Text = "Q " & OutStartNumeric.Value & ".7"
        Select Case (DQ7TipCombo.SelectedIndex)
            Case 0
                DQ7TWordAdrTextBox.Text = ""
                DQ7TFrqAdrTextBox.Text = ""
            Case 1
                DQ7TWordAdrTextBox.Text = "QW " & start_adr
                start_adr += 2
            Case 2
                DQ7TWordAdrTextBox.Text = "QD " & start_adr
                start_adr += 4
        End Select

        ' frekans modülleri daha sonra belirlenecek en sona yazılır
        If DQ0TipCombo.SelectedIndex > 0 Or DQ1TipCombo.SelectedIndex > 0 Then
            ' Both channels of a pair get the same frequency word, so a pair uses 2 bytes whether
            ' one or both of its channels are active.
            If DQ0TipCombo.SelectedIndex > 0 Then
                DQ0TFrqAdrTextBox.Text = "QW " & start_adr
            End If
            If DQ1TipCombo.SelectedIndex > 0 Then
                DQ1TFrqAdrTextBox.Text = "QW " & start_adr
            End If
            ' The cursor advances once per pair, not once per channel, so pairs with no active
            ' channel take no space.
            start_adr += 2
        End If
        If DQ2TipCombo.SelectedIndex > 0 Or DQ3TipCombo.SelectedIndex > 0 Then
            If DQ2TipCombo.SelectedIndex > 0 Then
                DQ2TFrqAdrTextBox.Text = "QW " & start_adr
            End If
            If DQ3TipCombo.SelectedIndex > 0 Then
                DQ3TFrqAdrTextBox.Text = "QW " & start_adr
            End If
            start_adr += 2
        End If
        If DQ4TipCombo.SelectedIndex > 0 Or DQ5TipCombo.SelectedIndex > 0 Then
            If DQ4TipCombo.SelectedIndex > 0 Then
                DQ4TFrqAdrTextBox.Text = "QW " & start_adr
            End If
            If DQ5TipCombo.SelectedIndex > 0 Then
                DQ5TFrqAdrTextBox.Text = "QW " & start_adr
            End If
            start_adr += 2
        End If
        If DQ6TipCombo.SelectedIndex > 0 Or DQ7TipCombo.SelectedIndex > 0 Then
            If DQ6TipCombo.SelectedIndex > 0 Then
                DQ6TFrqAdrTextBox.Text = "QW " & start_adr
            End If
            If DQ7TipCombo.SelectedIndex > 0 Then
                DQ7TFrqAdrTextBox.Text = "QW " & start_adr
            End If
            start_adr += 2
        End If

        ' The cursor now points one past the last byte used, so the end is start_adr - 1. Example:
        ' start 100, analog group on (QW 100, QW 102), DQ0 and DQ1 at index 1 (QW 104, QW 106),
        ' shared frequency word QW 108, so the cursor is 110 and the end is 109. The Else case
        ' keeps the end at 0 instead of -1 when the cursor is still 0.
        If start_adr > 0 Then
            AnOutEndNumeric.Value = start_adr - 1
        Else
            AnOutEndNumeric.Value = 0
        End If
        ' For the three module names listed, digital outputs span two bytes (start and start + 1).
        ' Every other module uses one byte.
        Select Case (ModulName)
            Case "HMI Plus L0 (xP-xxxxxx-0x)", _
            "HMI Plus L1 (xP-xxxxxx-1x)", _
            "HMI Plus L2 (xP-xxxxxx-2x)"
                OutEndNumeric.Value = OutStartNumeric.Value + 1
            Case Else
                OutEndNumeric.Value = OutStartNumeric.Value
        End Select


        ' Only the two module names tested here trigger SelectTableIO after the layout is rebuilt.
        If ModulName = "STM 407 (SC-03210-80)" Or _
        ModulName = "CPU ZERO (SC-03210-00)" Then SelectTableIO()
    End Sub
    ''' <summary>
    ''' KeyUp and ValueChanged both route here, so the layout is recomputed on key presses as well
    ''' as on value changes.
    ''' </summary>
    Private Sub OutStartNumeric_KeyUp(ByVal sender As Object, ByVal e As  _
            System.Windows.Forms.KeyEventArgs) Handles OutStartNumeric.KeyUp
        RefreshOutAdr()
    End Sub

    Private Sub OutStartNumeric_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutStartNumeric.ValueChanged
        RefreshOutAdr()
    End Sub
    ''' <summary>
    ''' The analog input start has the same KeyUp and ValueChanged pair of handlers, but routes to
    ''' RefreshInpAdr instead.
    ''' </summary>
    Private Sub AnInpStartNumeric_KeyUp(ByVal sender As Object, ByVal e As  _
            System.Windows.Forms.KeyEventArgs) Handles AnInpStartNumeric.KeyUp
        RefreshInpAdr()
    End Sub

    Private Sub AnInpStartNumeric_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnInpStartNumeric.ValueChanged
        RefreshInpAdr()
    End Sub

    Private Sub AnOutStartNumeric_KeyUp(ByVal sender As Object, ByVal e As  _
            System.Windows.Forms.KeyEventArgs) Handles AnOutStartNumeric.KeyUp
        RefreshOutAdr()
    End Sub

    Private Sub AnOutStartNumeric_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnOutStartNumeric.ValueChanged
        RefreshOutAdr()
    End Sub
    ''' <summary>
    ''' Keeps the pair DQ0/DQ1 on one type. Setting DQ0 to 0 also clears an active DQ1, and any
    ''' other DQ0 choice is copied to DQ1 only if DQ1 is already active. So DQ0 can be active alone,
    ''' but DQ1 never differs from DQ0. Setting SelectedIndex in code does not raise
    ''' SelectionChangeCommitted, so these handlers do not call each other.
    ''' </summary>
    Private Sub DQ0TipCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DQ0TipCombo.SelectionChangeCommitted
        If DQ0TipCombo.SelectedIndex = 0 And DQ1TipCombo.SelectedIndex > 0 Then
            DQ1TipCombo.SelectedIndex = 0
        ElseIf DQ1TipCombo.SelectedIndex > 0 Then
            DQ1TipCombo.SelectedIndex = DQ0TipCombo.SelectedIndex
        End If
        RefreshOutAdr()
    End Sub

    ''' <summary>
    ''' Activating the odd channel forces the even channel to the same type. Setting DQ1 to 0 leaves
    ''' DQ0 as it is.
    ''' </summary>
    Private Sub DQ1TipCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DQ1TipCombo.SelectionChangeCommitted
        If DQ1TipCombo.SelectedIndex > 0 Then
            DQ0TipCombo.SelectedIndex = DQ1TipCombo.SelectedIndex
        End If
        RefreshOutAdr()
    End Sub

    ''' <summary>
    ''' Same pairing rule as DQ0/DQ1, applied to DQ2 and DQ3.
    ''' </summary>
    Private Sub DQ2TipCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DQ2TipCombo.SelectionChangeCommitted
        If DQ2TipCombo.SelectedIndex = 0 And DQ3TipCombo.SelectedIndex > 0 Then
            DQ3TipCombo.SelectedIndex = 0
        ElseIf DQ3TipCombo.SelectedIndex > 0 Then
            DQ3TipCombo.SelectedIndex = DQ2TipCombo.SelectedIndex
        End If
        RefreshOutAdr()
    End Sub

    Private Sub DQ3TipCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DQ3TipCombo.SelectionChangeCommitted
        If DQ3TipCombo.SelectedIndex > 0 Then
            DQ2TipCombo.SelectedIndex = DQ3TipCombo.SelectedIndex
        End If
        RefreshOutAdr()
    End Sub

    ''' <summary>
    ''' Same pairing rule, applied to DQ4 and DQ5.
    ''' </summary>
    Private Sub DQ4TipCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DQ4TipCombo.SelectionChangeCommitted
        If DQ4TipCombo.SelectedIndex = 0 And DQ5TipCombo.SelectedIndex > 0 Then
            DQ5TipCombo.SelectedIndex = 0
        ElseIf DQ5TipCombo.SelectedIndex > 0 Then
            DQ5TipCombo.SelectedIndex = DQ4TipCombo.SelectedIndex
        End If
        RefreshOutAdr()
    End Sub

    Private Sub DQ5TipCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DQ5TipCombo.SelectionChangeCommitted
        If DQ5TipCombo.SelectedIndex > 0 Then
            DQ4TipCombo.SelectedIndex = DQ5TipCombo.SelectedIndex
        End If
        RefreshOutAdr()
    End Sub

    ''' <summary>
    ''' Same pairing rule, applied to DQ6 and DQ7.
    ''' </summary>
    Private Sub DQ6TipCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DQ6TipCombo.SelectionChangeCommitted
        If DQ6TipCombo.SelectedIndex = 0 And DQ7TipCombo.SelectedIndex > 0 Then
            DQ7TipCombo.SelectedIndex = 0
        ElseIf DQ7TipCombo.SelectedIndex > 0 Then
            DQ7TipCombo.SelectedIndex = DQ6TipCombo.SelectedIndex
        End If
        RefreshOutAdr()
    End Sub

    Private Sub DQ7TipCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DQ7TipCombo.SelectionChangeCommitted
        If DQ7TipCombo.SelectedIndex > 0 Then
            DQ6TipCombo.SelectedIndex = DQ7TipCombo.SelectedIndex
        End If
        RefreshOutAdr()
    End Sub
    ''' <summary>
    ''' One handler serves both checkboxes, so the password box stays enabled while either of them
    ''' is checked.
    ''' </summary>
    Private Sub WPCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As  _
                   System.EventArgs) Handles WPCheckBox.CheckedChanged, RWCheckBox.CheckedChanged
        If WPCheckBox.Checked = True Or RWCheckBox.Checked = True Then
            PassTextBox.Enabled = True
        Else
            PassTextBox.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The four serial settings combos are editable only while the port is enabled.
    ''' </summary>
    Private Sub Com1CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As  _
            System.EventArgs) Handles Com1CheckBox.CheckedChanged
        If Com1CheckBox.Checked = True Then
            Com1BaudCombo.Enabled = True
            Com1ParityCombo.Enabled = True
            Com1DataCombo.Enabled = True
            Com1StpBitCombo.Enabled = True
        Else
            Com1BaudCombo.Enabled = False
            Com1ParityCombo.Enabled = False
            Com1DataCombo.Enabled = False
            Com1StpBitCombo.Enabled = False
        End If
    End Sub
    Private Sub Com2CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As  _
            System.EventArgs) Handles Com2CheckBox.CheckedChanged
        If Com2CheckBox.Checked = True Then
            Com2BaudCombo.Enabled = True
            Com2ParityCombo.Enabled = True
            Com2DataCombo.Enabled = True
            Com2StpBitCombo.Enabled = True
        Else
            Com2BaudCombo.Enabled = False
            Com2ParityCombo.Enabled = False
            Com2DataCombo.Enabled = False
            Com2StpBitCombo.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Ethernet host, the three address group boxes and the remote I/O settings are all enabled and
    ''' disabled together.
    ''' </summary>
    Private Sub EthEnbCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As  _
            System.EventArgs) Handles EthEnbCheckBox.CheckedChanged

        If EthEnbCheckBox.Checked = True Then
            EthHostTextBox.Enabled = True
            GroupBox10.Enabled = True
            GroupBox11.Enabled = True
            GroupBox12.Enabled = True

            RemoteIOPort.Enabled = True
            UdpMinCycle.Enabled = True
            WaitRemoteIO.Enabled = True

        Else
            EthHostTextBox.Enabled = False
            GroupBox10.Enabled = False
            GroupBox11.Enabled = False
            GroupBox12.Enabled = False

            RemoteIOPort.Enabled = False
            UdpMinCycle.Enabled = False
            WaitRemoteIO.Enabled = False


        End If
    End Sub
    ''' <summary>
    ''' The IP, mask, gateway and both DNS fields can be edited only when DHCP is off. Turning DHCP
    ''' on disables all twenty fields but leaves their values unchanged.
    ''' </summary>
    Private Sub DhcpCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DhcpCheckBox.CheckedChanged
        If DhcpCheckBox.Checked = False Then
            Ip0Numeric.Enabled = True
            Ip1Numeric.Enabled = True
            Ip2Numeric.Enabled = True
            Ip3Numeric.Enabled = True
            IpMask0Numeric.Enabled = True
            IpMask1Numeric.Enabled = True
            IpMask2Numeric.Enabled = True
            IpMask3Numeric.Enabled = True
            Gate0Numeric.Enabled = True
            Gate1Numeric.Enabled = True
            Gate2Numeric.Enabled = True
            Gate3Numeric.Enabled = True
            PDns0Numeric.Enabled = True
            PDns1Numeric.Enabled = True
            PDns2Numeric.Enabled = True
            PDns3Numeric.Enabled = True
            SDns0Numeric.Enabled = True
            SDns1Numeric.Enabled = True
            SDns2Numeric.Enabled = True
            SDns3Numeric.Enabled = True

        Else
            Ip0Numeric.Enabled = False
            Ip1Numeric.Enabled = False
            Ip2Numeric.Enabled = False
            Ip3Numeric.Enabled = False
            IpMask0Numeric.Enabled = False
            IpMask1Numeric.Enabled = False
            IpMask2Numeric.Enabled = False
            IpMask3Numeric.Enabled = False
            Gate0Numeric.Enabled = False
            Gate1Numeric.Enabled = False
            Gate2Numeric.Enabled = False
            Gate3Numeric.Enabled = False
            PDns0Numeric.Enabled = False
            PDns1Numeric.Enabled = False
            PDns2Numeric.Enabled = False
            PDns3Numeric.Enabled = False
            SDns0Numeric.Enabled = False
            SDns1Numeric.Enabled = False
            SDns2Numeric.Enabled = False
            SDns3Numeric.Enabled = False
        End If
    End Sub
   
    ''' <summary>
    ''' The port and timeout fields follow the TCP enable checkbox.
    ''' </summary>
    Private Sub TcpEnbCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As  _
            System.EventArgs) Handles TcpEnbCheckBox.CheckedChanged
        If TcpEnbCheckBox.Checked = True Then
            TcpPortNumeric.Enabled = True
            TcpTimeOutNumeric.Enabled = True
        Else
            TcpPortNumeric.Enabled = False
            TcpTimeOutNumeric.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Every web server control, including the page upload and clear buttons, follows the web
    ''' enable checkbox.
    ''' </summary>
    Private Sub WebEnbCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As _
                System.EventArgs) Handles WebEnbCheckBox.CheckedChanged
        If WebEnbCheckBox.Checked = True Then
            WebPortNumeric.Enabled = True
            WebTimeOutNumeric.Enabled = True
            WebUserNameTextBox.Enabled = True
            WebPasswordTextBox.Enabled = True
            DownloadWebPageButton.Enabled = True
            AddWebPageButton.Enabled = True
            ClearWebPageButton.Enabled = True
            WebTypeCombo.Enabled = True
        Else
            WebPortNumeric.Enabled = False
            WebTimeOutNumeric.Enabled = False
            WebUserNameTextBox.Enabled = False
            WebPasswordTextBox.Enabled = False
            DownloadWebPageButton.Enabled = False
            AddWebPageButton.Enabled = False
            ClearWebPageButton.Enabled = False
            WebTypeCombo.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Enforces a combined rule on parity, stop-bit and data-bit indexes by overwriting the data
    ''' combo. Example: with parity index 0 and stop-bit index 1, choosing data index 1 is reset to
    ''' 0.
    ''' </summary>
    Public Sub Com1Rs485ComboCombine()
        ' Parity indexes 0 and 1 take the first branch. Every higher index takes the second
        ' branch, where stop-bit index 0 forces data index 1.
        If Com1ParityCombo.SelectedIndex < 2 Then
            ' Parity seçilmişse 
            If Com1StpBitCombo.SelectedIndex = 1 Then Com1DataCombo.SelectedIndex = 0 '7bit un üstüne gelemez
        Else
            'parity seçilmemişse
            If Com1StpBitCombo.SelectedIndex = 0 Then Com1DataCombo.SelectedIndex = 1 '8 bit ten küçük değer seçilemez
        End If
    End Sub
    ''' <summary>
    ''' Same rule as Com1Rs485ComboCombine, applied to the Com2 combos.
    ''' </summary>
    Public Sub Com2Rs485ComboCombine()
        If Com2ParityCombo.SelectedIndex < 2 Then
            ' Parity seçilmişse 
            If Com2StpBitCombo.SelectedIndex = 1 Then Com2DataCombo.SelectedIndex = 0 '7bit un üstüne gelemez
        Else
            'parity seçilmemişse
            If Com2StpBitCombo.SelectedIndex = 0 Then Com2DataCombo.SelectedIndex = 1 '8 bit ten küçük değer seçilemez
        End If
    End Sub
    ''' <summary>
    ''' All three Com1 combos call the same check, so a change to the data combo alone can be
    ''' overridden straight away.
    ''' </summary>
    Private Sub Com1ParityCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Com1ParityCombo.SelectionChangeCommitted
        Com1Rs485ComboCombine()
    End Sub

    Private Sub Com1StpBitCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Com1StpBitCombo.SelectionChangeCommitted
        Com1Rs485ComboCombine()
    End Sub

    Private Sub Com1DataCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Com1DataCombo.SelectionChangeCommitted
        Com1Rs485ComboCombine()
    End Sub

    Private Sub Com2ParityCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Com2ParityCombo.SelectionChangeCommitted
        Com2Rs485ComboCombine()
    End Sub

    Private Sub Com2StpBitCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Com2StpBitCombo.SelectionChangeCommitted
        Com2Rs485ComboCombine()
    End Sub

    Private Sub Com2DataCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Com2DataCombo.SelectionChangeCommitted
        Com2Rs485ComboCombine()
    End Sub
    ''' <summary>
    ''' Each of the eight interrupt bits gets the address F n.k, where n is the flag byte and k is
    ''' the bit. Example: a byte of 12 gives F 12.0 to F 12.7.
    ''' </summary>
    Public Sub IntFlagCalculate()
        IntAdr0TextBox.Text = "F " & TimeIntFlagNumeric.Value & ".0"
        IntAdr1TextBox.Text = "F " & TimeIntFlagNumeric.Value & ".1"
        IntAdr2TextBox.Text = "F " & TimeIntFlagNumeric.Value & ".2"
        IntAdr3TextBox.Text = "F " & TimeIntFlagNumeric.Value & ".3"
        IntAdr4TextBox.Text = "F " & TimeIntFlagNumeric.Value & ".4"
        IntAdr5TextBox.Text = "F " & TimeIntFlagNumeric.Value & ".5"
        IntAdr6TextBox.Text = "F " & TimeIntFlagNumeric.Value & ".6"
        IntAdr7TextBox.Text = "F " & TimeIntFlagNumeric.Value & ".7"
    End Sub

    Private Sub TimeIntFlagNumeric_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TimeIntFlagNumeric.KeyUp
        IntFlagCalculate()
    End Sub

    Private Sub TimeIntFlagNumeric_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeIntFlagNumeric.ValueChanged
        IntFlagCalculate()
    End Sub

    ''' <summary>
    ''' Feeds one byte into a running CRC, most significant bit first. The byte is placed in the top
    ''' 8 bits and eight shift-and-XOR steps run. The caller chains calls byte by byte from its own
    ''' seed.
    ''' </summary>
    Public Function crc32_8bit(ByVal crc32 As UInt32, ByVal val As UInt32)
        crc32 = crc32 Xor (val << 24)
        For i As Integer = 0 To 7 Step 1
            ' Tests the top bit before the shift drops it. When it is set, the shifted value is
            ' XORed with the fixed constant.
            If (crc32 And (2147483648)) <> 0 Then
                ' Shifting a UInt32 discards the top bit rather than raising an overflow.
                crc32 = crc32 << 1
                crc32 = crc32 Xor 79764919
            Else
                crc32 = crc32 << 1
            End If
        Next
        Return crc32
    End Function
    ''' <summary>
    ''' The string is trimmed and then searched with an unanchored pattern, so a match anywhere in
    ''' the string returns True.
    ''' </summary>
    Public Function MatchString(ByVal str As String, ByVal regexstr As String) As Boolean
        str = str.Trim()
        Dim r = New System.Text.RegularExpressions.Regex(regexstr)
        Return r.IsMatch(str)
    End Function
    ''' <summary>
    ''' The pattern is a single character class, so any input holding at least one listed character
    ''' matches. The caller passes one character at a time, which turns it into a per-character
    ''' whitelist. A lone space is trimmed to an empty string and is therefore rejected.
    ''' </summary>
    Public Function IsValidURL(ByVal strURL As String) As Boolean
        Dim regex As String = "[0-9a-zA-Z_/~*?.,;:%=_$s&'@!)(+]"
        Return MatchString(strURL, regex)
    End Function
    ''' <summary>
    ''' Lets the user pick up to 256 files and checks each name and the total size. It then builds
    ''' an image of an 8192-byte table (256 entries of 32 bytes) followed by all file contents in
    ''' order, and sends it on BackgroundWorker1 while WebPageLoad is shown as a modal dialog. Any
    ''' failure stops with a message, and nothing is sent.
    ''' </summary>
    Private Sub AddWebPageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddWebPageButton.Click

        Dim totalfilesize As Integer
        Try
            Dim ofile As New System.Windows.Forms.OpenFileDialog()
            ofile.Title = AnaSayfa.mesaj(222)
            ofile.Multiselect = True
            If (ofile.ShowDialog) = System.Windows.Forms.DialogResult.OK Then
                Dim dosyalar As String() = ofile.FileNames
                ' The table has exactly 256 fixed entries, so more files cannot be described.
                If dosyalar.Length > 256 Then
                    MsgBox(AnaSayfa.mesaj(223))
                    Exit Sub
                End If
                For i As Integer = 0 To dosyalar.Length - 1
                    Dim gsplit As String() = Split(dosyalar(i), IO.Path.DirectorySeparatorChar)
                    ' The last path segment is the stored name. Its limit of 20 characters matches
                    ' the 20 bytes left after the 12 header bytes of a 32-byte entry.
                    If gsplit(gsplit.Length - 1).Length > 20 Then
                        MsgBox(gsplit(gsplit.Length - 1) & AnaSayfa.mesaj(224))
                        Exit Sub
                    End If
                    ' Mid is 1-based, so j runs over every character of the name. A single
                    ' rejected character aborts the whole upload.
                    For j As Integer = 1 To gsplit(gsplit.Length - 1).Length
                        If IsValidURL(Mid(gsplit(gsplit.Length - 1), j, 1)) = False Then
                            MsgBox(gsplit(gsplit.Length - 1) & AnaSayfa.mesaj(225) & "'A-Z a-z 0-9 /~*?.,;:-%=_$s&'@!)(+'")
                            Exit Sub
                        End If
                    Next
                    Dim dinfo As New System.IO.FileInfo(dosyalar(i))
                    totalfilesize += dinfo.Length
                Next
                ' The limit applies to the summed data size only, not to the 8192-byte table.
                If totalfilesize > 516096 Then
                    MsgBox(AnaSayfa.mesaj(226) & totalfilesize & AnaSayfa.mesaj(227))
                    Exit Sub
                End If
                ' The initial 8192 bytes are the entry table. File data is appended after it as
                ' the buffer grows.
                Dim databuffer(8191) As Byte
                ' p is the address recorded for each file. It starts at a fixed base and advances
                ' by each file's length, so p minus the base is the file's offset in the data
                ' area.
                Dim p As Integer = &H8048000
                Dim infoloc As Integer = 0
                For i As Integer = 0 To dosyalar.Length - 1
                    'Atf olustur
                    Dim gsplit As String() = Split(dosyalar(i), IO.Path.DirectorySeparatorChar)
                    ' Each entry's CRC covers only the UTF-8 bytes of the file name, seeded with
                    ' all ones, and is stored without a final inversion.
                    Dim crc As UInt32 = &HFFFFFFFFUI
                    Dim filnamebytes() As Byte = System.Text.Encoding.UTF8.GetBytes(gsplit(gsplit.Length - 1))
                    For j As Integer = 0 To filnamebytes.Length - 1
                        crc = crc32_8bit(crc, filnamebytes(j))
                    Next
                    ' Entry bytes 0-3 hold the name CRC and bytes 4-7 hold p, both in
                    ' BitConverter's byte order (little-endian on common platforms).
                    Dim crcbytes = BitConverter.GetBytes(crc)
                    databuffer(infoloc) = crcbytes(0)
                    databuffer(infoloc + 1) = crcbytes(1)
                    databuffer(infoloc + 2) = crcbytes(2)
                    databuffer(infoloc + 3) = crcbytes(3)
                    crcbytes = BitConverter.GetBytes(p)
                    databuffer(infoloc + 4) = crcbytes(0)
                    databuffer(infoloc + 5) = crcbytes(1)
                    databuffer(infoloc + 6) = crcbytes(2)
                    databuffer(infoloc + 7) = crcbytes(3)
                    Dim fs As System.IO.FileStream = New System.IO.FileStream(dosyalar(i), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                    Dim r As System.IO.BinaryReader = New System.IO.BinaryReader(fs)
                    Dim page(r.BaseStream.Length - 1) As Byte
                    r.Read(page, 0, r.BaseStream.Length)
                    ' Example: files of 1000 and 500 bytes give offsets 0 and 1000. Their data
                    ' lands at buffer indexes 8192-9191 and 9192-9691, and the final buffer length
                    ' is 9692.
                    Dim atfofset As UInteger = p - &H8048000
                    ' The buffer grows by exactly this file's length. New bytes start as zero, and
                    ' the existing table and earlier files are kept.
                    ReDim Preserve databuffer(databuffer.Length + page.Length - 1)
                    For j As Integer = 0 To page.Length - 1
                        databuffer(8192 + atfofset + j) = page(j)
                    Next
                    r.Close()
                    fs.Close()

                    ' Entry bytes 8-11 hold the file length.
                    crcbytes = BitConverter.GetBytes(page.Length)
                    databuffer(infoloc + 8) = crcbytes(0)
                    databuffer(infoloc + 9) = crcbytes(1)
                    databuffer(infoloc + 10) = crcbytes(2)
                    databuffer(infoloc + 11) = crcbytes(3)

                    ' The name fills bytes 12 onward. The whitelist only allows single-byte
                    ' characters, so 20 characters fit in the 20 bytes available.
                    For j As Integer = 0 To filnamebytes.Length - 1
                        databuffer(infoloc + 12 + j) = filnamebytes(j)
                    Next
                    ' Zero-pads the rest of the 32-byte entry after the name. The loop runs no
                    ' times when the name fills it exactly.
                    For j As Integer = filnamebytes.Length + 12 To 31
                        databuffer(infoloc + j) = 0
                    Next
                    p = p + page.Length
                    infoloc = infoloc + 32
                Next
                ' Unused entries get FF in all four CRC bytes. Their other bytes stay zero from
                ' allocation.
                For i As Integer = dosyalar.Length To 255
                    databuffer(i * 32) = &HFF
                    databuffer(i * 32 + 1) = &HFF
                    databuffer(i * 32 + 2) = &HFF
                    databuffer(i * 32 + 3) = &HFF
                Next
                ' The image is built first, but it is only sent when this flag is True. Otherwise
                ' a message is shown and the upload stops.
                If AnaSayfa.rtu_or_tcp = False Then
                    MsgBox(AnaSayfa.mesaj(228))
                    Exit Sub
                End If

                ' The worker receives its connection settings and the image as one ArrayList, in
                ' this order: IP, port, buffer, timeout, password, address.
                Dim addlist = New ArrayList()
                addlist.Add(AnaSayfa.IpAdr)
                addlist.Add(AnaSayfa.TcpPort)
                addlist.Add(databuffer)
                addlist.Add(AnaSayfa.TimeOut)
                addlist.Add(AnaSayfa.PlcPassword)
                addlist.Add(AnaSayfa.PlcAdres)
                ' The worker is started before ShowDialog, because ShowDialog blocks this handler
                ' until the dialog closes.
                BackgroundWorker1.RunWorkerAsync(addlist)
                WebPageLoad.ShowDialog()
            End If

        Catch ex As Exception
            ' Any exception from file access, the dialog or the buffer building is shown with its
            ' full text, with its message as the caption.
            MessageBox.Show(ex.ToString, ex.Message)
        End Try
    End Sub
End Class
