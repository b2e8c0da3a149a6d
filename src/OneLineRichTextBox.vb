''' <summary>
''' RTxtWord, which pads and measures titles and caption rows (PrePrint, the PrintPage handlers),
''' each one line. Under Mono the ones typed on the page can end in a line break (the Enter that
''' closes a title, the break after a caption's last row); such a text is never padded, is
''' stretched across its column when printed, and selecting on the empty line after the break
''' throws. So a line break at the end of the text read is dropped.
''' </summary>
Public Class OneLineRichTextBox
    Inherits RoundTripRichTextBox

    Public Shadows Property Rtf() As String
        Get
            Return MyBase.Rtf
        End Get
        Set(ByVal value As String)
            MyBase.Rtf = value
            If Text.EndsWith(vbLf) Then
                ' Mono empties a selection at the end of a wrapped text; unwrapped it holds.
                WordWrap = False
                Me.Select(TextLength - 1, 1)
                SelectedText = ""
                WordWrap = True
            End If
        End Set
    End Property

End Class
