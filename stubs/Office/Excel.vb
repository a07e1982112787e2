' Stand-in for Microsoft Excel driven through Microsoft.Office.Interop.Excel (Excel is a host program
' that can't run here). It keeps the cells it is given; made visible, it writes each workbook's
' sheet as a CSV file in the temp folder and prints where, so the export can be checked.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application")>
    Public Class Application

        Private gorunur As Boolean

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property LanguageSettings As New Global.Microsoft.Office.Core.LanguageSettings

        Public ReadOnly Property Workbooks As New Workbooks

        ' The sheets of the active (last added) workbook, counted from 1.
        Public ReadOnly Property Worksheets(index As Object) As Object
            Get
                ' A sheet name, which Excel also accepts as the index, fails in CInt here; only a
                ' sheet number is taken.
                Return Workbooks.Kitaplar(Workbooks.Kitaplar.Count - 1).Sayfalar(CInt(index) - 1)
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return gorunur
            End Get
            Set(value As Boolean)
                gorunur = value
                If Not value Then Exit Property
                ' Only the first sheet of each workbook is written, whatever other sheets it
                ' holds, whereas Excel just shows its window.
                For k = 0 To Workbooks.Kitaplar.Count - 1
                    Dim dosya = Path.Combine(Path.GetTempPath(), "Book" & (k + 1) & "_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".csv")
                    Workbooks.Kitaplar(k).Sayfalar(0).CsvYaz(dosya)
                    Console.WriteLine("Excel stand-in: sheet written to " & dosya)
                Next
            End Set
        End Property

        ' Excel closes; the stand-in drops its workbooks.
        Public Sub Quit()
            Workbooks.Kitaplar.Clear()
        End Sub

    End Class

    Public Class Workbooks

        Friend ReadOnly Kitaplar As New List(Of Workbook)

        ' A new workbook, which becomes the active one.
        Public Function Add() As Object
            Kitaplar.Add(New Workbook)
            Return Kitaplar(Kitaplar.Count - 1)
        End Function

    End Class

    ' A workbook starts with one empty sheet.
    Public Class Workbook

        Friend ReadOnly Sayfalar As New List(Of Worksheet) From {New Worksheet}

    End Class

    Public Class Worksheet

        Private ReadOnly Hucreler As New Dictionary(Of Integer, Dictionary(Of Integer, Object))
        Private sonSatir, sonSutun As Integer

        Public ReadOnly Property Cells(row As Integer, column As Integer) As Range
            Get
                Return New Range(Me, row, column, 1, 1)
            End Get
        End Property

        Friend Sub Yaz(row As Integer, column As Integer, value As Object)
            If Not Hucreler.ContainsKey(row) Then Hucreler(row) = New Dictionary(Of Integer, Object)
            Hucreler(row)(column) = value
            sonSatir = Math.Max(sonSatir, row)
            sonSutun = Math.Max(sonSutun, column)
        End Sub

        Friend Function Oku(row As Integer, column As Integer) As Object
            If Hucreler.ContainsKey(row) AndAlso Hucreler(row).ContainsKey(column) Then Return Hucreler(row)(column)
            Return Nothing
        End Function

        Friend Sub CsvYaz(dosya As String)
            Using w As New StreamWriter(dosya, False, New Text.UTF8Encoding(True))
                For r = 1 To sonSatir
                    Dim alanlar(sonSutun - 1) As String
                    For c = 1 To sonSutun
                        Dim s = Convert.ToString(Oku(r, c))
                        If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then s = """" & s.Replace("""", """""") & """"
                        alanlar(c - 1) = s
                    Next
                    w.WriteLine(String.Join(",", alanlar))
                Next
            End Using
        End Sub

    End Class

    Public Class Range

        Private ReadOnly sayfa As Worksheet
        Private ReadOnly satir, sutun, satirSay, sutunSay As Integer

        Friend Sub New(sayfa As Worksheet, satir As Integer, sutun As Integer, satirSay As Integer, sutunSay As Integer)
            Me.sayfa = sayfa
            Me.satir = satir
            Me.sutun = sutun
            Me.satirSay = satirSay
            Me.sutunSay = sutunSay
        End Sub

        Public ReadOnly Property Resize(RowSize As Integer, ColumnSize As Integer) As Range
            Get
                Return New Range(sayfa, satir, sutun, RowSize, ColumnSize)
            End Get
        End Property

        ' A one-dimensional array fills each row of the range from its start; any other value
        ' fills every cell.
        Public Property Value As Object
            Get
                Return sayfa.Oku(satir, sutun)
            End Get
            Set(value As Object)
                Dim dizi = TryCast(value, Array)
                For r = 0 To satirSay - 1
                    For c = 0 To sutunSay - 1
                        If dizi Is Nothing Then
                            sayfa.Yaz(satir + r, sutun + c, value)
                        ElseIf c < dizi.Length Then
                            sayfa.Yaz(satir + r, sutun + c, dizi.GetValue(c))
                        End If
                    Next
                Next
            End Set
        End Property

    End Class

End Namespace
