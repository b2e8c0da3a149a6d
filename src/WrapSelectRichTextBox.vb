''' <summary>
''' RTxtWord, whose caption padding and measuring (PrePrint, the PrintPage handlers) select text
''' after the padding has wrapped it onto a second line. Mono's RichTextBox loses a selection that
''' is shortened back across such a wrap: it comes out empty, and so does the padded text. Without
''' wrapping the selection holds, so a selection that fails is made again unwrapped; setting Rtf
''' wraps the text again. A title or caption row that ends in a line break is never padded, and
''' under Mono the ones typed on the page do (Enter in a title, the break after a caption's last
''' row), so the break is dropped as the text is read.
''' </summary>
Public Class WrapSelectRichTextBox
    Inherits RoundTripRichTextBox

    Public Shadows Property Rtf() As String
        Get
            Return MyBase.Rtf
        End Get
        Set(ByVal value As String)
            WordWrap = False
            MyBase.Rtf = value
            If Text.EndsWith(vbLf) Then
                Me.Select(TextLength - 1, 1)
                SelectedText = ""
            End If
            WordWrap = True
        End Set
    End Property

    Public Shadows Property SelectionLength() As Integer
        Get
            Return MyBase.SelectionLength
        End Get
        Set(ByVal value As Integer)
            MyBase.SelectionLength = value
            If SelectedText.Length <> value AndAlso WordWrap Then
                WordWrap = False
                MyBase.SelectionLength = value
            End If
        End Set
    End Property

End Class
