' Stand-in for dbAutoTrack.PDFWriter (a commercial PDF writer): Document, its pages and the page
' settings the program uses, handed on to PDFsharp. Pages are drawn on first and added to the
' document afterwards, so each page records its drawing and Generate replays it into PDFsharp.
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace dbAutoTrack.PDFWriter

    Public Class Document

        Public Property Title As String
        Public Property Creator As String
        Public ReadOnly Property Pages As New PageCollection

        Shared Sub New()
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New FontFiles
        End Sub

        ' Writes the PDF to output and leaves the stream open.
        Public Sub Generate(output As Stream)
            Using pdf As New PdfDocument
                pdf.Info.Title = Title
                pdf.Info.Creator = Creator
                For Each sayfa In Pages
                    Dim p = pdf.AddPage()
                    p.Width = XUnit.FromPoint(sayfa.Genislik)
                    p.Height = XUnit.FromPoint(sayfa.Yukseklik)
                    Using gfx = XGraphics.FromPdfPage(p)
                        sayfa.Graphics.Ciz(gfx)
                    End Using
                Next
                pdf.Save(output, False)
            End Using
        End Sub

        ' Finds the TrueType file of a font family in the system's font folders (file name =
        ' family name without spaces, e.g. DejaVuSans.ttf, arial.ttf); a family that has none is
        ' drawn in DejaVu Sans, or else in the first font found. Bold and italic are simulated.
        Private Class FontFiles
            Implements IFontResolver

            Private Shared ReadOnly dosyalar As New Lazy(Of List(Of String))(
                Function() (From d In {Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts", "/usr/local/share/fonts",
                                       Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts")}
                            Where d <> "" AndAlso Directory.Exists(d)
                            From f In Directory.EnumerateFiles(d, "*.ttf", SearchOption.AllDirectories)
                            Order By Path.GetFileName(f).Length Select f).ToList())

            Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
                Dim ad = familyName.Replace(" ", "").ToLowerInvariant()
                Dim dosya = If(Bul(Function(n) n = ad OrElse n = ad & "-regular"), If(Bul(Function(n) n.StartsWith(ad)),
                               If(Bul(Function(n) n = "dejavusans"), dosyalar.Value.FirstOrDefault())))
                Return New FontResolverInfo(dosya, bold, italic)
            End Function

            Private Shared Function Bul(uyan As Func(Of String, Boolean)) As String
                Return dosyalar.Value.FirstOrDefault(Function(f) uyan(Path.GetFileNameWithoutExtension(f).ToLowerInvariant()))
            End Function

            Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
                Return File.ReadAllBytes(faceName)
            End Function

        End Class

    End Class

    Public Class PageCollection
        Inherits Collections.ObjectModel.Collection(Of Page)
    End Class

    Public Enum PageSize
        A4
    End Enum

    ' Sizes are in points (1/72 inch); the origin is the top left corner of the page.
    Public Class Page

        Friend ReadOnly Genislik, Yukseklik As Single
        Public ReadOnly Property Graphics As New Global.dbAutoTrack.PDFWriter.Graphics.PDFGraphics

        ' A4 (the one size the program asks for) is 595 x 842 points.
        Public Sub New(size As PageSize)
            MyClass.New(595, 842)
        End Sub

        Public Sub New(width As Single, height As Single)
            Genislik = width
            Yukseklik = height
        End Sub

    End Class

    ' The font's family and style; PDFsharp always embeds the glyphs a page uses, whatever embed says.
    Public Class PDFFont

        Friend ReadOnly Yazi As System.Drawing.Font

        Public Sub New(font As System.Drawing.Font, embed As Boolean)
            Yazi = font
        End Sub

    End Class

    ' Normal draws the image at its own size (one pixel to a point), cut to the rectangle;
    ' Rectangle stretches it to fill the rectangle.
    Public Enum SizeMode
        Normal
        Rectangle
    End Enum

    Public Enum LineStyle
        Solid
    End Enum

    ' The frame drawn around an image.
    Public Class Border

        Friend ReadOnly Kalinlik As Single
        Friend ReadOnly Renk As Global.dbAutoTrack.PDFWriter.Graphics.PDFColor

        Public Sub New(width As Single, color As Global.dbAutoTrack.PDFWriter.Graphics.PDFColor, Optional style As LineStyle = LineStyle.Solid)
            Kalinlik = width
            Renk = color
        End Sub

    End Class

End Namespace
