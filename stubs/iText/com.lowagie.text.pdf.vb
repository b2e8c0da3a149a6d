' Stand-in for iText for J# (com.lowagie.text.pdf): the writer, its direct content and fonts,
' handed on to the NuGet package iTextSharp.LGPLv2.Core.
Namespace com.lowagie.text.pdf

    Public Class PdfWriter
        Private ReadOnly inner As iTextSharp.text.pdf.PdfWriter

        Private Sub New(ByVal inner As iTextSharp.text.pdf.PdfWriter)
            Me.inner = inner
        End Sub

        Public Shared Function getInstance(ByVal document As com.lowagie.text.Document, ByVal os As java.io.FileOutputStream) As PdfWriter
            document.Writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document.Inner, os)
            Return New PdfWriter(document.Writer)
        End Function

        ''' <summary>The text layer, above the images and shapes.</summary>
        Public ReadOnly Property getDirectContent() As PdfContentByte
            Get
                ' Each call gives a new wrapper, unlike iText, which returns the same
                ' PdfContentByte every time; all wrappers write to the writer's one direct
                ' content, so only their identity differs.
                Return New PdfContentByte(inner.DirectContent)
            End Get
        End Property
    End Class

    Public Class PdfContentByte
        Private ReadOnly inner As iTextSharp.text.pdf.PdfContentByte

        Friend Sub New(ByVal inner As iTextSharp.text.pdf.PdfContentByte)
            Me.inner = inner
        End Sub

        Public Sub beginText()
            inner.BeginText()
        End Sub

        Public Sub endText()
            inner.EndText()
        End Sub

        Public Sub setColorFill(ByVal c As System.Drawing.Color)
            inner.SetColorFill(New iTextSharp.text.BaseColor(c.R, c.G, c.B))
        End Sub

        Public Sub setFontAndSize(ByVal bf As BaseFont, ByVal size As Single)
            inner.SetFontAndSize(bf.Inner, size)
        End Sub

        Public Sub setTextMatrix(ByVal x As Single, ByVal y As Single)
            inner.SetTextMatrix(x, y)
        End Sub

        Public Sub showText(ByVal text As String)
            inner.ShowText(text)
        End Sub
    End Class

    Public Class BaseFont
        Friend ReadOnly Inner As iTextSharp.text.pdf.BaseFont

        Private Sub New(ByVal inner As iTextSharp.text.pdf.BaseFont)
            Me.Inner = inner
        End Sub

        ''' <summary>name is a font file, a TrueType collection's as "file.ttc,index".</summary>
        Public Shared Function createFont(ByVal name As String, ByVal encoding As String, ByVal embedded As Boolean) As BaseFont
            Return New BaseFont(iTextSharp.text.pdf.BaseFont.CreateFont(name, encoding, embedded))
        End Function
    End Class

End Namespace
