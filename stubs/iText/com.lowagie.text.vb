' Stand-in for iText for J# (com.lowagie.text), which can't be had here. It offers only the
' members that PDF_Save calls and hands the work on to the NuGet package iTextSharp.LGPLv2.Core.
Namespace com.lowagie.text

    ''' <summary>A page size in points.</summary>
    Public Class Rectangle
        Friend ReadOnly Inner As iTextSharp.text.Rectangle

        Friend Sub New(ByVal inner As iTextSharp.text.Rectangle)
            Me.Inner = inner
        End Sub
    End Class

    Public NotInheritable Class PageSize
        Public Shared ReadOnly A4 As New Rectangle(iTextSharp.text.PageSize.A4)
    End Class

    ''' <summary>The PDF document; its images and Graphic shapes paint in the order they are
    ''' added, below the text of the writer's direct content.</summary>
    Public Class Document
        Friend ReadOnly Inner As iTextSharp.text.Document
        Friend Writer As iTextSharp.text.pdf.PdfWriter

        Public Sub New(ByVal pageSize As Rectangle)
            Inner = New iTextSharp.text.Document(pageSize.Inner)
        End Sub

        Public Sub open()
            Inner.Open()
        End Sub

        Public Sub close()
            Inner.Close()
        End Sub

        Public Sub newPage()
            Inner.NewPage()
        End Sub

        Public Sub add(ByVal img As Image)
            Inner.Add(img.Inner)
        End Sub

        ''' <summary>The recorded shapes become a page-sized template, added as an image at the
        ''' page's origin so that they keep their place among the images.</summary>
        Public Sub add(ByVal shapes As Graphic)
            Dim size As iTextSharp.text.Rectangle = Inner.PageSize
            Dim template As iTextSharp.text.pdf.PdfTemplate = Writer.DirectContent.CreateTemplate(size.Width, size.Height)
            shapes.PlayTo(template)
            Dim img As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(template)
            img.SetAbsolutePosition(0, 0)
            Inner.Add(img)
        End Sub
    End Class

    ''' <summary>A picture placed at an absolute position.</summary>
    Public Class Image
        Friend ReadOnly Inner As iTextSharp.text.Image

        Private Sub New(ByVal inner As iTextSharp.text.Image)
            Me.Inner = inner
        End Sub

        Public Shared Function getInstance(ByVal filename As String) As Image
            Return New Image(iTextSharp.text.Image.GetInstance(filename))
        End Function

        Public Sub scaleAbsolute(ByVal newWidth As Single, ByVal newHeight As Single)
            Inner.ScaleAbsolute(newWidth, newHeight)
        End Sub

        Public Sub setAbsolutePosition(ByVal absoluteX As Single, ByVal absoluteY As Single)
            Inner.SetAbsolutePosition(absoluteX, absoluteY)
        End Sub
    End Class

    ''' <summary>Lines, rectangles and fills, recorded until the Graphic is added to a Document.</summary>
    Public Class Graphic
        Private ReadOnly steps As New System.Collections.Generic.List(Of System.Action(Of iTextSharp.text.pdf.PdfContentByte))

        Friend Sub PlayTo(ByVal cb As iTextSharp.text.pdf.PdfContentByte)
            For Each s As System.Action(Of iTextSharp.text.pdf.PdfContentByte) In steps
                s(cb)
            Next
        End Sub

        Public Sub setLineWidth(ByVal w As Single)
            steps.Add(Sub(cb) cb.SetLineWidth(w))
        End Sub

        Public Sub setLineDash(ByVal phase As Single)
            steps.Add(Sub(cb) cb.SetLineDash(phase))
        End Sub

        Public Sub setLineDash(ByVal unitsOn As Single, ByVal unitsOff As Single, ByVal phase As Single)
            steps.Add(Sub(cb) cb.SetLineDash(unitsOn, unitsOff, phase))
        End Sub

        Public Sub rectangle(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single)
            steps.Add(Sub(cb) cb.Rectangle(x, y, w, h))
        End Sub

        Public Sub moveTo(ByVal x As Single, ByVal y As Single)
            steps.Add(Sub(cb) cb.MoveTo(x, y))
        End Sub

        Public Sub lineTo(ByVal x As Single, ByVal y As Single)
            steps.Add(Sub(cb) cb.LineTo(x, y))
        End Sub

        Public Sub stroke()
            steps.Add(Sub(cb) cb.Stroke())
        End Sub

        Public Sub closePathFillStroke()
            steps.Add(Sub(cb) cb.ClosePathFillStroke())
        End Sub

        Public Sub setColorStroke(ByVal c As System.Drawing.Color)
            steps.Add(Sub(cb) cb.SetColorStroke(New iTextSharp.text.BaseColor(c.R, c.G, c.B)))
        End Sub

        Public Sub setColorFill(ByVal c As System.Drawing.Color)
            steps.Add(Sub(cb) cb.SetColorFill(New iTextSharp.text.BaseColor(c.R, c.G, c.B)))
        End Sub
    End Class

End Namespace
