' Stand-in for dbAutoTrack.PDFWriter.Graphics (the drawing side of a commercial PDF writer):
' PDFGraphics records what is drawn on a page, in points from the top left corner, and draws it
' with PDFsharp when the document is generated; PDFColor names the colours the program uses.
Imports System.Drawing
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace dbAutoTrack.PDFWriter.Graphics

    Public Class PDFGraphics

        Private ReadOnly cizimler As New List(Of Action(Of XGraphics))

        Friend Sub Ciz(gfx As XGraphics)
            For Each c In cizimler
                c(gfx)
            Next
        End Sub

        ' x, y is the top left corner of the text.
        Public Sub DrawString(x As Single, y As Single, text As String, color As PDFColor, font As PDFFont, size As Single)
            Dim xf As New XFont(font.Yazi.FontFamily.Name, size, CType(font.Yazi.Style, XFontStyleEx), New XPdfFontOptions(PdfFontEncoding.Unicode))
            Dim firca As New XSolidBrush(color.XRenk)
            cizimler.Add(Sub(g) g.DrawString(text, xf, firca, x, y, XStringFormats.TopLeft))
        End Sub

        ' The picture is taken (as PNG) when it is drawn, so the caller may dispose it afterwards.
        Public Sub DrawImage(image As Image, x As Single, y As Single, width As Single, height As Single, mode As SizeMode, border As Border)
            Dim png As New MemoryStream
            image.Save(png, Imaging.ImageFormat.Png)
            Dim w = image.Width, h = image.Height
            cizimler.Add(Sub(g)
                             Using resim = XImage.FromStream(New MemoryStream(png.ToArray()))
                                 If mode = SizeMode.Rectangle Then
                                     g.DrawImage(resim, x, y, width, height)
                                 Else
                                     Dim durum = g.Save()
                                     g.IntersectClip(New XRect(x, y, width, height))
                                     g.DrawImage(resim, x, y, w, h)
                                     g.Restore(durum)
                                 End If
                             End Using
                             If border IsNot Nothing Then g.DrawRectangle(New XPen(border.Renk.XRenk, border.Kalinlik), x, y, width, height)
                         End Sub)
        End Sub

    End Class

    Public Class PDFColor

        Friend ReadOnly XRenk As XColor

        Private Sub New(renk As Color)
            XRenk = XColor.FromArgb(renk.A, renk.R, renk.G, renk.B)
        End Sub

        Public Shared ReadOnly Property Black As New PDFColor(Color.Black)
        Public Shared ReadOnly Property Green As New PDFColor(Color.Green)
        Public Shared ReadOnly Property White As New PDFColor(Color.White)

    End Class

End Namespace
