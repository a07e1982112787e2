Imports System
Imports System.IO.Ports
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Renci.SshNet
Imports System.Net.Sockets
Imports System.Collections
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Management
Imports System.Math
Imports System.Printing
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbParameter
Imports System.Drawing
Imports System.Media
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports DundasWinGauge
Imports DundasWinChart.ChartAxisList
Imports DundasWinChart.ChartSeries
Imports DundasWinChart.Charts
Imports DundasWinChart.PieChart
Imports DundasWinChart.Misc
Imports DundasWinChart.DateTimeIntervalType
Imports Dundas.Charting.WinControl.ChartAxisList
Imports Dundas.Charting.WinControl.ChartSeries
Imports Dundas.Charting.WinControl.Charts
Imports Dundas.Charting.WinControl.PieChart
Imports dbAutoTrack.PDFWriter

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form
#Region "Programcı Değişkenleri"

    Friend SoftCompDate As String = "1/2024"
    Dim SoftVersion As String = "3.3.2"

    ''' <summary>
    ''' The tag limit is a String, so numeric use needs a conversion first.
    ''' </summary>
    Friend MyTagCount As String = "36"
    '3.3.0 - mk2 plc gsm eklendi, 36 tag açıldı

    Private Renk_yazı = Pens.Crimson
    Private renk_duvar = Color.FromArgb(200, 255, 255)
    Dim aktif_olumsuz1 As New Pen(Color.White, 2)
    Dim aktif_olumsuz2 As New Pen(Color.Blue, 2)
    Dim aktif_olumlu As New Pen(Color.Lime, 2)
    Dim aktif_pasif As New Pen(Color.lightGray, 2)
    Dim aktif_black As New Pen(Color.Black, 2)
    Dim reload_pen As New Pen(Color.Black, 1)
    Dim reload_color = Color.Black
    ''' <summary>
    ''' VB bounds are inclusive, so this has 516 entries, indexes 0 to 515.
    ''' </summary>
    Dim blok_last_net(515) As Integer       'blok alanında çizilmiş son networkun numarası, bu dizi aslında blokların o an bulunduğu networkları gösterir
    '********************************************** pi combo buton text durumları
    Dim tab_1_last_index As Integer = -1    'quick tab menüsünün bir altındaki tabların bir öncekini saklama alanı
    Dim Modül_Listesi(255) As String
    ''' <summary>
    ''' Nine entries, indexes 0 to 8.
    ''' </summary>
    Friend PiComboText(8) As String    'pi comboların durumu name ile beraber butunun textine yazılır yani bu dizi yedegini alır
    Friend ExtensionModule As New ArrayList         'sydelin yaz sırasında oluşan plc komutlarını saklamak için kullanıyorum. her pi combo 8 array

    Private PlcClockToolTip As New ToolTip()    'plc saatinin tooltipi
    Friend SymbolArr As New ArrayList

    Dim BlockAppSettings As Boolean = False     'programı tekrar açtığımda formum gidilen son parametreye dönsün diye loadta kıllanıyorum o an yüklenene kadar FLAG'e bloklamak için kullanıyorum

    Friend ObjectNameList As New ArrayList

    Friend LadderPanel As New PanelEx

    '*************************************** ladder undo redo alanı
    Dim undoredo_(31, 15, 15, 100, 3) As String       'undo verileri bir degisiklik sonucu oncekini yazıyor. bir defa daha undo yapılırsa deger artık kaybedildiği icin sonraki degisiklikler renk degiştirdiyse eski kaydedilenlerdeki renk bilgisiyle yenilenmeli, ekran resmi almadım, boyutu büyük ve ram şişmesi için
    ''' <summary>
    ''' undoredo_ above holds 32 x 16 x 16 x 101 x 4 = 3,309,568 string slots, all allocated when
    ''' the form is built. Byte entries here cap each stored index at 255.
    ''' </summary>
    Dim undoredo_index_(31, 100, 1, 3) As Byte        'alttaki sıraların hangi yüksekligini gosteriyor. 101,2 yapısında oldugu için mantığını ters algılamamak lazım
    Dim undoredo_cnt_(31, 3) As Short      'seçili networkta master dahil kaç tane line var? dize 16 tane old. 2 bytelık yer harcanırsa 32 line olsada işlemez
    Dim undoredo_max_(31, 3) As Short      'undo yapısında max kaç undo yapıldı bu networkta tespit için grid yüksekligine göre yazıyor

    Dim UsageArr As New ArrayList
    '********************************************

    '************ DB'lerin referansları
    Dim Db_Referans(0) As String

    Private StatusTooltip As New ToolTip()

    Dim ListOfInstruction As New ArrayList

    ''' <summary>
    ''' Holds 8 bits, all False at start.
    ''' </summary>
    Dim bit As New BitArray(8)
    ''' <summary>
    ''' A bound of -1 gives an empty array, not Nothing, so Length is 0 until it is resized. The
    ''' same holds for the arrays below; compare_blok_query starts with no rows of 101 columns.
    ''' </summary>
    Friend val_arr_name(-1) As String    'network kaydedilirken kullanılan değişken isimlerini ilk kayıtta ayarlayıp tekrarlardan sonra hepsini aynı isimle yazmasını sağlar. flashta yazılabilecek string kısıtı vardır çünkü networklar 10000 bayt olarak bellekte ayrılır ve kısaltma bunun için yapılıyo
    Friend val_arr_val(-1) As String
    Friend compare_blok_name_netno(-1) As String
    Friend compare_blok_query(-1, 100) As String
    Friend hrd_Query_Str(-1) As String

    ''' <summary>
    ''' Both tables start with one element at index 0.
    ''' </summary>
    Friend Yaz_val(0) As String           'plc ye genel yazı yazma
    Friend YazErr(0) As Integer          'yazma hatası için tablo
    Friend Diagnostic_Str(2) As String

    ''' <summary>
    ''' Created unconnected; the constructor never opens a connection.
    ''' </summary>
    Dim client As New TcpClient
    ''' <summary>
    ''' Both grids are 16 x 16, indexes 0 to 15, the same shape as the grid dimensions of undoredo_.
    ''' </summary>
    Dim aktif_kayıt(15, 15) As Byte           'rung grid deki silinen aktif kayıtı bir sonraki kayıtta topladmayı/düşülmeyi temizler
    Dim StatusCellBlocked(15, 15) As Boolean        'rung arasındayken sürekli orantısız olaylar yaratmasın diye status hücresi bloklandı
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
