' Builds the default configuration record for a newly added controller or HMI model and then
' rescales two dashboard gauges. The record is one semicolon-separated string kept in a single
' DataGridView10 cell. AddArmCpu writes the model name into that cell and appends segments in a
' fixed order: shared defaults as literals, model-dependent values chosen by Select Case blocks
' that match the exact model string. Input and output start indexes come from Inp_Adres_Bul and
' Out_Adres_Bul, and each is written together with the count that was requested. The cell is
' addressed by the form fields hrd_r and hrd_c, which must already point at the target cell, and
' the memory gauge reads plc_mem_size only after GetPlcTipVerInfo(name) has run.
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports Dundas.Charting.WinControl
Imports Dundas.Gauges.WinControl
Imports Renci.SshNet


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Assigning the name to the cell replaces whatever the cell held, so calling this twice on the
    ''' same cell starts a fresh record rather than extending the old one. Every later step uses
    ''' &amp;= and appends one ";value" group after another. Fields are therefore purely positional:
    ''' inserting, removing or reordering a segment here shifts the position of every field after
    ''' it. The model string must match a Case label character for character, including the part
    ''' code in brackets, or the model-specific segments below are skipped.
    ''' </summary>
    Sub AddArmCpu(ByVal name As String)
        ' Reused for each address lookup: it holds the start index returned by Inp_Adres_Bul or
        ' Out_Adres_Bul just long enough to be appended next to its count.
        Dim idx1 As Integer
        ''NAme
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = name
        ''Visible;Select;Port
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "100" & ";" & "False" & ";" & "False" & ";" & "" & ";" & "True" & ";" & "False" & ";" & "False"
        ' The count passed to the lookup is the same number written after the returned index, so
        ' the stored count always matches the size of the block that was requested. STM 407 and
        ' CPU ZERO request 3 inputs and 1 output, and the HMI Plus models request 2 and 2. Every
        ' other name falls to Case Else, including all HMI Basic models and any unrecognised
        ' string, and gets 1 and 1.
        Select Case name
            ' Both of these models share one branch because their input and output counts are the
            ' same here. They are split into separate cases in the later blocks.
            Case "STM 407 (SC-03210-80)", "CPU ZERO (SC-03210-00)"
                ''i inputs
                idx1 = Inp_Adres_Bul(1023, 3, 0)
                ' For example, if Inp_Adres_Bul returns 40, this appends ";40;3", meaning start
                ' index 40 followed by count 3.
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & idx1 & ";" & 3
                ''o,c,output
                idx1 = Out_Adres_Bul(1023, 1, 0)
                ' All of these first lookups pass 1023 as the first argument and 0 as the third.
                ' The second group of lookups further down passes 1024 minus the count and 100
                ' instead.
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & idx1 & ";" & 1
            ' Only the HMI Plus models are listed here. The HMI Basic models with the same level
            ' numbers are not, so they take the 1 and 1 counts from Case Else.
            Case "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                idx1 = Inp_Adres_Bul(1023, 2, 0)
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & idx1 & ";" & 2
                ''o,c,output
                idx1 = Out_Adres_Bul(1023, 2, 0)
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & idx1 & ";" & 2
            ' Because Case Else exists, this is the only model Select in the method that appends
            ' for every name. The record always has this address segment even when the name is
            ' unknown.
            Case Else
                ''i inputs
                idx1 = Inp_Adres_Bul(1023, 1, 0)
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & idx1 & ";" & 1
                ''o,c,output
                idx1 = Out_Adres_Bul(1023, 1, 0)
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & idx1 & ";" & 1
        End Select
        ''PN.Baudrate,Parity,Stopbit,Echo
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
        ' Each branch appends six values: one True/False flag followed by the same
        ' "115200;None;1;8". Only the flag varies by model. It is True for STM 407, CPU ZERO, the
        ' 102 and 202 families and all six HMI models. It is False for CPU ONE, the 100, 101, 200
        ' and 201 families and CPU 301. There is no Case Else, so an unrecognised name appends
        ' nothing and all later fields move six positions earlier.
        Select Case name
            ' The serial values match the segment appended just above. This block adds a second
            ' set of the same shape, led by its own per-model flag.
            Case "STM 407 (SC-03210-80)"
                'hasdivce,analog
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU ZERO (SC-03210-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            ' CPU ONE is the first model in the list with a False flag. Its serial values are
            ' still written so the field count stays the same for every listed model.
            Case "CPU ONE (SC-00604-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 100 (SC-10808-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 100F (SC-10808-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 100R (SC-10808-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 101 (SC-11410-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 101F (SC-11410-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 101R (SC-11410-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 102 (SC-11210-00)"
                ' In the 102 family the flag is True for all three variants (plain, F and R). The
                ' 101 family just above has False for all three, so the flag follows the model
                ' number, not the variant letter.
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 102F (SC-11210-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 102R (SC-11210-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 200 (SC-20808-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 200F (SC-20808-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 200R (SC-20808-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 201 (SC-21410-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 201F (SC-21410-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 201R (SC-21410-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 202 (SC-21210-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 202F (SC-21210-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 202R (SC-21210-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "CPU 301 (SC-31410-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"

            ' The HMI Basic models get a True flag here even though the input/output block above
            ' treated them as Case Else.
            Case "HMI Basic L0 (xB-xxxxxx-0x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "HMI Basic L1 (xB-xxxxxx-1x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "HMI Basic L2 (xB-xxxxxx-2x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "HMI Plus L0 (xP-xxxxxx-0x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "HMI Plus L1 (xP-xxxxxx-1x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
            Case "HMI Plus L2 (xP-xxxxxx-2x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "115200" & ";" & "None" & ";" & "1" & ";" & "8"
        End Select

        ''Gsm,Gsm time
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0"
        ''Eth_em&dhcp,ip1,ip2,ip3,ip4,mac,mask1,mask2,mask3,mask4
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True" & ";" & "True" & ";" & "True" & ";" & "80" & ";" & "30" & ";" & "502" & ";" & "10"
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "False" & ";" & "192" & ";" & "168" & ";" & "0" & ";" & "10" & ";" & "000000000000" & ";" & "255" & ";" & "255" & ";" & "255" & ";" & "0"
        ''ip5,ip6,ip7,ip8,gate1,gate2,gate3,gate4,dns1,dns2,dns3,dns4,subnet1,subnet2,subnet3,subnet4
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "192" & ";" & "168" & ";" & "0" & ";" & "1" & ";" & "192" & ";" & "168" & ";" & "0" & ";" & "1" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
        ''Pn_Name,Pn_Pass,Pn_User,Level
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "ZENNELIO" & ";" & "123" & ";" & "ZENNELIO" & ";" & "2"
        ''write authority:;a,HMI;a,DHT;a,digital;a,analog;a,counter;a,slave_HMI;a,slave_DHT
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
        ''write authority:;w,HMI;w,DHT;w,digital;w,analog;w,counter;w,slave_HMI;w,slave_DHT
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
        ''ai0-ai7,clock:1,uart_array
        Select Case name
            ' Each model appends two rows of eight values. The first row is a per-position setting
            ' and the second a per-position companion value. Controllers always use 10 across the
            ' whole second row. Only the HMI models put 6 or 3 in positions three to six. Like the
            ' other model Selects after the address block, this one has no Case Else, so an
            ' unknown name drops these sixteen fields.
            Case "STM 407 (SC-03210-80)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU ZERO (SC-03210-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            ' CPU ONE sets only the first two of the eight positions to 1 and leaves the other six
            ' at 0.
            Case "CPU ONE (SC-00604-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            ' The 100 and 200 families set all eight positions to 0. These are also the models
            ' that get zero digital counts further down.
            Case "CPU 100 (SC-10808-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 100F (SC-10808-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 100R (SC-10808-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 101 (SC-11410-00)"
                ' The 101, 201 and 301 models set the first six positions to 1 and the last two to
                ' 0. The 102 and 202 families set only the first four.
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 101F (SC-11410-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 101R (SC-11410-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 102 (SC-11210-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 102F (SC-11210-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 102R (SC-11210-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 200 (SC-20808-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 200F (SC-20808-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 200R (SC-20808-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 201 (SC-21410-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 201F (SC-21410-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 201R (SC-21410-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 202 (SC-21210-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 202F (SC-21210-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 202R (SC-21210-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "CPU 301 (SC-31410-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10" & ";" & "10"
            Case "HMI Basic L0 (xB-xxxxxx-0x)"
                ' HMI L0 models, both Basic and Plus, use 2 in positions three to six with 6 in
                ' the matching positions of the second row. The pairing 2→6 and 1→3 holds for
                ' every HMI row in this block.
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "2" & ";" & "2" & ";" & "2" & ";" & "2" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "6" & ";" & "6" & ";" & "6" & ";" & "6" & ";" & "10" & ";" & "10"
            Case "HMI Basic L1 (xB-xxxxxx-1x)"
                ' L1 keeps 2 and 6 in positions three and four but drops to 1 and 3 in positions
                ' five and six. L2 uses 1 and 3 in all four middle positions.
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "2" & ";" & "2" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "6" & ";" & "6" & ";" & "3" & ";" & "3" & ";" & "10" & ";" & "10"
            Case "HMI Basic L2 (xB-xxxxxx-2x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "3" & ";" & "3" & ";" & "3" & ";" & "3" & ";" & "10" & ";" & "10"
            Case "HMI Plus L0 (xP-xxxxxx-0x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "2" & ";" & "2" & ";" & "2" & ";" & "2" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "6" & ";" & "6" & ";" & "6" & ";" & "6" & ";" & "10" & ";" & "10"
            Case "HMI Plus L1 (xP-xxxxxx-1x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "2" & ";" & "2" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "6" & ";" & "6" & ";" & "3" & ";" & "3" & ";" & "10" & ";" & "10"
            Case "HMI Plus L2 (xP-xxxxxx-2x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "1" & ";" & "0" & ";" & "0"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "10" & ";" & "10" & ";" & "3" & ";" & "3" & ";" & "3" & ";" & "3" & ";" & "10" & ";" & "10"
        End Select
        '' can,can time
        Select Case name
            ' Each branch appends two values that are always equal to each other: 1;1 or 0;0. The
            ' 0;0 models are CPU ONE and the 100 and 200 families. Every other listed model gets
            ' 1;1, and an unknown name appends nothing.
            Case "STM 407 (SC-03210-80)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU ZERO (SC-03210-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            ' These are the same models that have no second-block True flag above. So for the
            ' listed models, a 0;0 pair here matches a False flag there, but a 1;1 pair does not
            ' imply True.
            Case "CPU ONE (SC-00604-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0"
            Case "CPU 100 (SC-10808-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0"
            Case "CPU 100F (SC-10808-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0"
            Case "CPU 100R (SC-10808-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0"
            Case "CPU 101 (SC-11410-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 101F (SC-11410-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 101R (SC-11410-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 102 (SC-11210-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 102F (SC-11210-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 102R (SC-11210-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 200 (SC-20808-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0"
            Case "CPU 200F (SC-20808-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0"
            Case "CPU 200R (SC-20808-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0" & ";" & "0"
            Case "CPU 201 (SC-21410-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 201F (SC-21410-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 201R (SC-21410-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 202 (SC-21210-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 202F (SC-21210-20)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 202R (SC-21210-40)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "CPU 301 (SC-31410-00)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"

            Case "HMI Basic L0 (xB-xxxxxx-0x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "HMI Basic L1 (xB-xxxxxx-1x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "HMI Basic L2 (xB-xxxxxx-2x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "HMI Plus L0 (xP-xxxxxx-0x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "HMI Plus L1 (xP-xxxxxx-1x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
            Case "HMI Plus L2 (xP-xxxxxx-2x)"
                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "1" & ";" & "1"
        End Select
        ''Din,dout counter,analog first step
        Dim Din, Dout As Integer
        ' Din and Dout are the digital input and output counts used for the second address lookup.
        ' An unrecognised name matches no case and leaves both at 0, the Integer default, so the
        ' lookups below still run and request empty blocks.
        Select Case name
            ' STM 407 and CPU ZERO have the largest input count in the table, 16. Most other
            ' models with I/O have 12 or 8 inputs and 4 outputs.
            Case "STM 407 (SC-03210-80)", "CPU ZERO (SC-03210-00)"
                Din = 16
                Dout = 4
            ' CPU ONE has 4 inputs and no outputs, so its output lookup asks for a zero-length
            ' block.
            Case "CPU ONE (SC-00604-00)"
                Din = 4
                Dout = 0
            ' The 100 and 200 families get 0 and 0, matching the all-zero eight-value row and the
            ' 0;0 pair written above.
            Case "CPU 100 (SC-10808-00)", "CPU 100F (SC-10808-20)", "CPU 100R (SC-10808-40)"
                Din = 0
                Dout = 0
            Case "CPU 101 (SC-11410-00)", "CPU 101F (SC-11410-20)", "CPU 101R (SC-11410-40)"
                Din = 12
                Dout = 4
            Case "CPU 102 (SC-11210-00)", "CPU 102F (SC-11210-20)", "CPU 102R (SC-11210-40)"
                Din = 8
                Dout = 4
            Case "CPU 200 (SC-20808-00)", "CPU 200F (SC-20808-20)", "CPU 200R (SC-20808-40)"
                Din = 0
                Dout = 0
            Case "CPU 201 (SC-21410-00)", "CPU 201F (SC-21410-20)", "CPU 201R (SC-21410-40)"
                Din = 12
                Dout = 4
            Case "CPU 202 (SC-21210-00)", "CPU 202F (SC-21210-20)", "CPU 202R (SC-21210-40)"
                Din = 8
                Dout = 4
            Case "CPU 301 (SC-31410-00)"
                Din = 12
                Dout = 4
            Case "HMI Basic L0 (xB-xxxxxx-0x)"
                Din = 12
                Dout = 4
            Case "HMI Basic L1 (xB-xxxxxx-1x)"
                Din = 12
                Dout = 4
            Case "HMI Basic L2 (xB-xxxxxx-2x)"
                Din = 12
                Dout = 4
            Case "HMI Plus L0 (xP-xxxxxx-0x)"
                Din = 12
                Dout = 4
            Case "HMI Plus L1 (xP-xxxxxx-1x)"
                Din = 12
                Dout = 4
            Case "HMI Plus L2 (xP-xxxxxx-2x)"
                Din = 12
                Dout = 4
        End Select
        ' The first argument is 1024 minus the count, so the requested block ends exactly at 1024.
        ' For example, Din = 16 gives Inp_Adres_Bul(1008, 16, 100) and Din = 12 gives (1012, 12,
        ' 100). With a count of 0 the call becomes (1024, 0, 100). The result is written as
        ' ";index;count", the same layout as the first address segment.
        idx1 = Inp_Adres_Bul(1024 - Din, Din, 100)
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & idx1 & ";" & Din
        ' The output side mirrors the input side. Dout = 4 gives Out_Adres_Bul(1020, 4, 100), and
        ' the returned index is written next to 4.
        idx1 = Out_Adres_Bul(1024 - Dout, Dout, 100)
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & idx1 & ";" & Dout
        ''cp,ee value address counter first step
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "0"
        ''Conv line:8000,conv state:3,checksum:True Modbus mode
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "8000" & ";" & "3" & ";" & "True"
        ''conv crc:True
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value &= ";" & "True"
        ' This runs only after the record string is complete, so the record itself is not affected
        ' by anything this call sets. The gauge updates below do depend on its timing, because
        ' they read plc_mem_size afterwards.
        Call GetPlcTipVerInfo(name)
        ''uart buff size
        GaugeContainer1.CircularGauges(1).Scales(0).Maximum = (plc_mem_size / 1024)
        ' The scale maximum is plc_mem_size divided by 1024 using VB's / operator, which gives a
        ' Double and does not truncate: 1536 gives 1.5. The highlighted range always covers the
        ' top 40 percent of the scale. For example, plc_mem_size = 65536 gives a maximum of 64 and
        ' a range from 38.4 to 64.
        GaugeContainer1.CircularGauges(1).Ranges(0).StartValue = GaugeContainer1.CircularGauges(1).Scales(0).Maximum * (0.6)
        ' The range end is tied to the scale maximum, so the highlight reaches the top of the
        ' scale whatever maximum was just computed.
        GaugeContainer1.CircularGauges(1).Ranges(0).EndValue = GaugeContainer1.CircularGauges(1).Scales(0).Maximum
        ''conv line gauge
        GaugeContainer1.CircularGauges(0).Scales(0).Maximum = 100
        ' Unlike the memory gauge, the second gauge uses fixed values for every model. Its scale
        ' maximum is 100 and its range runs from 6 to 100.
        GaugeContainer1.CircularGauges(0).Ranges(0).StartValue = 6
        GaugeContainer1.CircularGauges(0).Ranges(0).EndValue = 100
    End Sub

End Class
