' Declares the fields of the Windows Forms form AnaSayfa, with no methods or logic of its own. The
' fields are designer-held control references (tab page, labels, text boxes, grids, several
' hundred grid columns, a timer, tool strip items), two user32 imports, and plain fields holding
' connection settings, counters, indexes, flags and strings. The Shared fields exist once for the
' whole process and can be read as AnaSayfa.Name without a form instance, while the Friend,
' Private and Dim fields exist separately in each form instance. The imports only bring namespaces
' into scope, such as Dundas charting, SSH.NET, sockets and Office interop.
Imports System.Runtime.InteropServices
Imports System.IO.StringReader
Imports System.ComponentModel.Design
Imports Dundas.Charting.WinControl
Imports System.IO
Imports RtuServer
Imports RtuSlave
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System
Imports System.Windows.Forms
Imports System.Threading
Imports System.Resources
Imports Renci.SshNet
Imports System.Net.Sockets
Imports Microsoft.Office.Interop
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is declared WithEvents, so event handlers can be bound with Handles
    ''' clauses; assigning a different control to such a field detaches those handlers from the old
    ''' control and attaches them to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents Program As System.Windows.Forms.TabPage
    Friend WithEvents Label_en As System.Windows.Forms.Label
    ''' <summary>
    ''' InfoTextBox, TextBox2 and TextBox1 are plain TextBox references; each is Nothing until
    ''' something assigns a control to it.
    ''' </summary>
    Friend WithEvents InfoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' DataGridView4 and Bloklar are the two DataGridView fields declared here; which of the column
    ''' fields below each grid holds is not set in these declarations.
    ''' </summary>
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents Bloklar As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' DataGridViewTextBoxColumn1 to DataGridViewTextBoxColumn3 are three text-box columns declared
    ''' apart from the numbered ColumnN run that follows.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Column33 through Column258 form an unbroken run of 226 DataGridViewTextBoxColumn fields (258
    ''' − 33 + 1 = 226), one field per column object, so renaming or removing one means changing the
    ''' single field that refers to it.
    ''' </summary>
    Friend WithEvents Column33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column38 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column41 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column43 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column45 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column46 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column47 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column48 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column49 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column50 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column51 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column52 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column53 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column54 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column55 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column56 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column57 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column58 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column59 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column60 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column61 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column62 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column63 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column64 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column65 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column66 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column67 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column68 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column69 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column70 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column71 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column72 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column73 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column74 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column75 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column76 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column77 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column78 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column79 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column80 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column81 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column82 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column83 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column84 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column85 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column86 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column87 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column88 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column89 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column90 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column91 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column92 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column93 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column94 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column95 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column96 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column97 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column98 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column99 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column100 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column101 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column102 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column103 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column104 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column105 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column106 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column107 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column108 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column109 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column110 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column111 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column112 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column113 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column114 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column115 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column116 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column117 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column118 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column119 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column120 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column121 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column122 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column123 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column124 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column125 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column126 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column127 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column128 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column129 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column130 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column131 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column132 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column133 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column134 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column135 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column136 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column137 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column138 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column139 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column140 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column141 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column142 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column143 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column144 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column145 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column146 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column147 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column148 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column149 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column150 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column151 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column152 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column153 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column154 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column155 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column156 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column157 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column158 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column159 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column160 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column161 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column162 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column163 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column164 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column165 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column166 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column167 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column168 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column169 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column170 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column171 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column172 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column173 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column174 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column175 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column176 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column177 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column178 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column179 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column180 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column181 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column182 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column183 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column184 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column185 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column186 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column187 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column188 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column189 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column190 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column191 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column192 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column193 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column194 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column195 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column196 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column197 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column198 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column199 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column200 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column201 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column202 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column203 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column204 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column205 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column206 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column207 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column208 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column209 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column210 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column211 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column212 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column213 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column214 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column215 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column216 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column217 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column218 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column219 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column220 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column221 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column222 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column223 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column224 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column225 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column226 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column227 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column228 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column229 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column230 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column231 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column232 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column233 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column234 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column235 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column236 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column237 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column238 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column239 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column240 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column241 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column242 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column243 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column244 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column245 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column246 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column247 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column248 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column249 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column250 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column251 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column252 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column253 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column254 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column255 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column256 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column257 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column258 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Menu item field on a tool strip menu; like the other WithEvents controls, its Click handling
    ''' would be tied to this field by a Handles clause.
    ''' </summary>
    Friend WithEvents ExportPDFToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Button2 is a standard Button reference with no settings given in its declaration.
    ''' </summary>
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' MemoryTimer is a System.Windows.Forms.Timer, whose Tick event is raised on the UI thread
    ''' through the message loop, so a Tick handler can touch controls directly without Invoke; it
    ''' ticks only while Enabled is True and the message loop is running.
    ''' </summary>
    Friend WithEvents MemoryTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' data_adres, Symbol_col, type_col, initial_col and actual_col are five more grid columns;
    ''' only type_col is a combo box column, the rest are text box columns.
    ''' </summary>
    Friend WithEvents data_adres As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Symbol_col As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A DataGridViewComboBoxColumn cell only displays values found in the column's Items or
    ''' DataSource; a cell value outside that set makes the owning grid raise its DataError event.
    ''' </summary>
    Friend WithEvents type_col As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents initial_col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents actual_col As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Column319 and Column318 sit outside the Column33–Column258 run and are declared in
    ''' descending order; their order here does not fix their display order in a grid.
    ''' </summary>
    Friend WithEvents Column319 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column318 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' ToolStripButton field on a tool strip, declared like the menu item above.
    ''' </summary>
    Friend WithEvents SaveAsFulmaticSoft As System.Windows.Forms.ToolStripButton

    '' version 3.3.2 01.06.2020
    Public Declare Function GetDesktopWindow Lib "user32" () As IntPtr
    ''' <summary>
    ''' GetDesktopWindow returns the handle of the desktop window, and LockWindowUpdate with a
    ''' window handle stops drawing in that window, while calling it with IntPtr.Zero lets drawing
    ''' resume; only one window can be locked at a time, so a second lock on a different window
    ''' fails and returns zero, and a nonzero return means success.
    ''' </summary>
    Public Declare Function LockWindowUpdate Lib "user32" (ByVal hwndLock As IntPtr) As Integer

    ''' <summary>
    ''' SoftLicKey and SoftLicInfo are instance strings that stay Nothing until assigned.
    ''' </summary>
    Friend SoftLicKey As String
    Friend SoftLicInfo As String


    ''' <summary>
    ''' The Shared fields from here to TimeOut keep one value for the whole process; creating a new
    ''' AnaSayfa does not reset them, and until assigned they hold False, Nothing or 0.
    ''' </summary>
    Public Shared rtu_or_tcp As Boolean
    Public Shared IpAdr As String
    ''' <summary>
    ''' TcpPort is a UShort, so it holds 0 to 65535 and cannot be negative.
    ''' </summary>
    Public Shared TcpPort As UShort
    Public Shared PlcPassword As String
    Public Shared plc_mem_size As Integer
    ''' <summary>
    ''' plc_tip and PlcAdres (declared below) are Bytes holding 0 to 255; converting a larger
    ''' Integer such as 256 into either throws OverflowException under Visual Basic's default
    ''' overflow checking.
    ''' </summary>
    Public Shared plc_tip As Byte
    Public Shared PLC_FUNC_SIZE As Integer
    Public Shared PlcAdres As Byte
    ''' <summary>
    ''' TimeOut is a plain Integer; its declaration fixes no unit.
    ''' </summary>
    Public Shared TimeOut As Integer

    ''' <summary>
    ''' SerPort, Baudrate, Parity and StpBit are instance fields, unlike the Shared ones above;
    ''' StpBit is a Boolean and can therefore express only two states.
    ''' </summary>
    Friend SerPort As String
    Friend Baudrate As Integer
    Friend Parity As String
    Friend StpBit As Boolean
    ''' <summary>
    ''' In a declaration list the single As clause applies to every name, so AyracTime and AyracSayı
    ''' are both Char, each starting as ChrW(0) until assigned.
    ''' </summary>
    Friend AyracTime, AyracSayı As Char
    ''' <summary>
    ''' By the same shared-As rule, tag_1 through tag_16 are all Strings and start as Nothing.
    ''' </summary>
    Friend tag_1, tag_2, tag_3, tag_4, tag_5, tag_6, tag_7, tag_8, tag_9, tag_10, tag_11, tag_12, tag_13, tag_14, tag_15, tag_16 As String
    ''' <summary>
    ''' tag_17 to tag_20, tag_updown, komut and help_komut are likewise all Strings starting as
    ''' Nothing.
    ''' </summary>
    Friend tag_17, tag_18, tag_19, tag_20, tag_updown, komut, help_komut As String
    ''' <summary>
    ''' row and col are Friend Integers starting at 0, visible to other code in the same assembly.
    ''' </summary>
    Friend row, col As Integer
    Private GridStil As Integer
    ''' <summary>
    ''' Dim at class level declares Private fields, so updown and updown_duble are private Integers
    ''' starting at 0.
    ''' </summary>
    Dim updown, updown_duble As Integer
    Dim net_no As Integer
    ''' <summary>
    ''' Net_close, net_götür_close and kaydedilmedi are private Booleans (Dim at class level), all
    ''' False when the form is constructed.
    ''' </summary>
    Dim Net_close, net_götür_close, kaydedilmedi As Boolean
    ''' <summary>
    ''' lastNode holds a TreeNode reference and is Nothing until assigned.
    ''' </summary>
    Private lastNode As TreeNode

    Private seri_2_plc_code As Boolean
    Private dk3 As Double

    Friend MyVariable As Integer
    ''' <summary>
    ''' LoadComplate is also private through Dim and starts False.
    ''' </summary>
    Dim LoadComplate As Boolean

    ''' <summary>
    ''' TcpSendTime and TcpRcvTime both start at DateTime.MinValue, so a TimeSpan taken from them
    ''' before either is set is measured from that value rather than from a real moment.
    ''' </summary>
    Friend TcpSendTime, TcpRcvTime As DateTime
    Private BlokGetSelectedIns As Boolean
    Private StartUpComplate As Boolean

    Private undoredo_dan As Boolean
    Private controlkey_Net As Boolean
    Friend SymbolChanged As Boolean
    Private controlkey, shiftkey As Boolean
    Private StatusValue As String
    ''' <summary>
    ''' VarIndex, VarSetIndex and VarSetMaxIndex are private Integers starting at 0.
    ''' </summary>
    Private VarIndex, VarSetIndex, VarSetMaxIndex As Integer
    Private KeyUpBlok, BlockValidated As Boolean
    Private controlkey_blok, treeviewdoubleclikBlock, TreeviewAfterSelectBlock As Boolean
    ''' <summary>
    ''' NetworkSelectedIndex, LastIndex, OldScrollValue and VisibleRowCnt all start at 0.
    ''' </summary>
    Private NetworkSelectedIndex, LastIndex, OldScrollValue, VisibleRowCnt As Integer
    Private controlkey_db_line As Boolean
    ''' <summary>
    ''' PrmType and PrmSymbol are declared without bounds, so each is Nothing until ReDim or an
    ''' array assignment; indexing either before that throws NullReferenceException.
    ''' </summary>
    Private PrmType() As String
    Private PrmSymbol() As String
    Private epr_adr, block_cnt As Integer
    ''' <summary>
    ''' bitno, col_ and row_ (below) are Bytes limited to 0–255, unlike the Integer row and col
    ''' fields declared earlier.
    ''' </summary>
    Private bitno As Byte
    Private col_, row_ As Byte
    Private status_row, status_col As Integer
    Private controlkey_status As Integer
    Private last_node As Integer
    ''' <summary>
    ''' hrd_r and hrd_c are Friend, so other code in the assembly can read and set them.
    ''' </summary>
    Friend hrd_r, hrd_c As Integer
    Private controlkey_Hrd_modul As Boolean


    ''' <summary>
    ''' The Friend fields from here down to reset_time are reachable from any code in the same
    ''' assembly through a form instance.
    ''' </summary>
    Friend OkunanByteCnt As Integer
    Friend send_hrd_last_index As Integer

    Friend send_bl_last_index As Integer
    Friend send_status_last_index As Integer
    Friend send_db_last_index As Integer

    Friend rcv_data_len As Integer
    ''' <summary>
    ''' send_str, rcv_str, last_send_type and last_send_value all start as Nothing; Visual Basic's =
    ''' operator treats Nothing and "" as equal, while String.Equals does not.
    ''' </summary>
    Friend send_str, rcv_str, last_send_type, last_send_value As String
    Friend timeout_say As Integer
    Friend Yaz_cnt, LastYaz As Integer
    Friend send_diag_last_index As Integer
    ''' <summary>
    ''' Through the shared As clause, plc_komut_str and Status_Enable are both Bytes despite the
    ''' first name's suffix, so each holds only 0–255.
    ''' </summary>
    Friend plc_komut_str, Status_Enable As Byte
    ''' <summary>
    ''' reset_time starts at DateTime.MinValue like the other DateTime fields.
    ''' </summary>
    Friend reset_time As DateTime

    ''' <summary>
    ''' hrd_blok_r, hrd_blok_c, bl_blok_r and bl_blok_c are four Friend Integers starting at 0.
    ''' </summary>
    Friend hrd_blok_r, hrd_blok_c, bl_blok_r, bl_blok_c As Integer
    ''' <summary>
    ''' Yaz_Okey is a Byte, not a Boolean, so it can hold any value from 0 to 255.
    ''' </summary>
    Friend Yaz_Okey As Byte
    Friend Tcpilk As Boolean
    Friend HataSayac As Integer

    ''' <summary>
    ''' saniye_oldu is a private DateTime starting at DateTime.MinValue.
    ''' </summary>
    Private saniye_oldu As DateTime
    Private StatusOnClick As Boolean
    Friend last_epr_adr As Integer
    Private TcpRcv2 As TcpRcv
    ''' <summary>
    ''' stream is a System.Net.Sockets.NetworkStream; its Read blocks until data arrives and returns
    ''' 0 once the remote side has closed the connection.
    ''' </summary>
    Private stream As System.Net.Sockets.NetworkStream
    ''' <summary>
    ''' TransactionIdentifier is a Byte holding 0–255; adding past 255 throws OverflowException
    ''' under default overflow checking rather than wrapping to 0.
    ''' </summary>
    Private TransactionIdentifier As Byte
    Friend YazOk_Komut As Boolean
    Private CpuMsgJumb As Integer
    ''' <summary>
    ''' last_obje is typed Object, so member calls on it are resolved at run time and fail only then
    ''' if the member is absent.
    ''' </summary>
    Private last_obje As Object
    Private last_pasif_blok As String
    Private JumpAktif_R, JumpAktif_C As Integer

    ''' <summary>
    ''' Connect_Step_Alt is a UShort (0–65535), the only Friend UShort here.
    ''' </summary>
    Friend Connect_Step_Alt As UShort

    ''' <summary>
    ''' PlcSimulator holds a System.Diagnostics.Process reference; disposing a Process object
    ''' releases its handle but does not end the process it refers to.
    ''' </summary>
    Private PlcSimulator As Process

    ''' <summary>
    ''' Old_rtu_or_tcp, Old_IpAdr, Old_TcpPort, Old_PlcAdres and Old_PlcPassword have the same types
    ''' as the Shared fields without the Old_ prefix, and OldPlcType is a Byte like plc_tip, but
    ''' these are per-form instance fields while the unprefixed ones are process-wide.
    ''' </summary>
    Private OldPlcType As Byte
    Private Old_rtu_or_tcp As Boolean
    Private Old_IpAdr As String
    Private Old_TcpPort As UShort
    Private Old_PlcAdres As Byte
    Private Old_PlcPassword As String

    ''' <summary>
    ''' DownloadSimulator is Shared, so its value is one per process and outlives any single form
    ''' instance.
    ''' </summary>
    Public Shared DownloadSimulator As Boolean
    Private SimulatorName As String
    ''' <summary>
    ''' JavaTestStart and TabControl4OldIndex are private Integers starting at 0, alongside the
    ''' SimulatorName string, which starts as Nothing.
    ''' </summary>
    Private JavaTestStart As Integer
    Private TabControl4OldIndex As Integer


End Class
