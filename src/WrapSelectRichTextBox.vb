''' <summary>
''' RTxtWord, whose caption padding and measuring (PrePrint, the PrintPage handlers) select text
''' after the padding has wrapped it onto a second line. Mono's RichTextBox loses a selection that
''' is shortened back across such a wrap: it comes out empty, and so does the padded text. Without
''' wrapping the selection holds, so a selection that fails is made again unwrapped; setting Rtf
''' wraps the text again.
''' </summary>
Public Class WrapSelectRichTextBox
    Inherits RoundTripRichTextBox

    Public Shadows Property Rtf() As String
        Get
            Return MyBase.Rtf
        End Get
        Set(ByVal value As String)
            WordWrap = True
            MyBase.Rtf = value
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
