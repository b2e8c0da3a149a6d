''' <summary>
''' The scratch box RTxtWord, which pads and measures the titles and captions for printing and
''' the PDF, as a RichTextBox that keeps Windows' behaviour under Mono. Mono's RichTextBox writes a
''' character above U+007F into RTF as \' and its whole hex code, which no reader takes back; it
''' reads the closing \par of an RTF text as one more, empty line; and a selection that ends where
''' a line wraps comes out empty.
''' </summary>
Public Class MonoRichTextBox
    Inherits System.Windows.Forms.RichTextBox

    Public Shadows Property Rtf() As String
        Get
            Return Unicode(MyBase.Rtf, MyBase.Text)
        End Get
        Set(ByVal value As String)
            MyBase.Rtf = value
            If MyBase.Text.EndsWith(vbLf) Then
                MyBase.Select(MyBase.TextLength - 1, 1)
                MyBase.SelectedText = ""
            End If
        End Set
    End Property

    Public Shadows Property SelectedRtf() As String
        Get
            Return Unicode(MyBase.SelectedRtf, MyBase.SelectedText)
        End Get
        Set(ByVal value As String)
            MyBase.SelectedRtf = value
        End Set
    End Property

    ''' <summary>Selects with wrapping off, where Mono counts the characters as Windows does.</summary>
    Public Shadows Property SelectionLength() As Integer
        Get
            Return MyBase.SelectionLength
        End Get
        Set(ByVal value As Integer)
            Dim wrap As Boolean = WordWrap
            WordWrap = False
            MyBase.SelectionLength = value
            WordWrap = wrap
        End Set
    End Property

    ''' <summary>Rewrites Mono's escape of each character above U+007F of text, in order, as \uN?.</summary>
    Private Shared Function Unicode(ByVal rtf As String, ByVal text As String) As String
        Dim at As Integer = 0
        For Each c As Char In text
            If AscW(c) > &H7F Then
                Dim escape As String = "\'" & Hex(AscW(c))
                at = rtf.IndexOf(escape, at, StringComparison.Ordinal)
                rtf = rtf.Substring(0, at) & "\u" & CShort(AscW(c) - If(AscW(c) > &H7FFF, &H10000, 0)) & "?" & rtf.Substring(at + escape.Length)
            End If
        Next
        Return rtf
    End Function
End Class
