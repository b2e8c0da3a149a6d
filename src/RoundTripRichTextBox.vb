''' <summary>
''' A RichTextBox whose Rtf and SelectedRtf read back as they were written, for the captions and
''' titles that the program keeps as RTF. Mono's RichTextBox writes a character above U+007F as \'
''' and its code in hex, which RTF readers, Mono's own among them, take as one byte and text, and
''' it ends every piece with a paragraph mark, which reading adds as an empty line. Here such a
''' character is written as \uN? and the last paragraph mark is dropped, as Windows writes them.
''' Rtf = Nothing empties the box, and a one-line box with AutoSize takes its font's height, as on
''' Windows, where Mono throws and keeps the height. A text whose RTF ends with a paragraph mark,
''' as a selected row with its line end does, reads without the empty line that Mono adds.
''' </summary>
Public Class RoundTripRichTextBox
    Inherits System.Windows.Forms.RichTextBox

    Public Shadows Property Rtf() As String
        Get
            Return Mend(MyBase.Rtf, MyBase.Text)
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then MyBase.Clear() Else MyBase.Rtf = value
            If MyBase.Text.EndsWith(vbLf) Then
                MyBase.Select(MyBase.TextLength - 1, 1)
                MyBase.SelectedText = ""
            End If
        End Set
    End Property

    ''' <summary>Setting it leaves the caret after the inserted text, as Windows does; Mono leaves it
    ''' one short when it inserts at the end.</summary>
    Public Shadows Property SelectedRtf() As String
        Get
            Return Mend(MyBase.SelectedRtf, MyBase.SelectedText)
        End Get
        Set(ByVal value As String)
            Dim rest As Integer = TextLength - SelectionStart - SelectionLength
            MyBase.SelectedRtf = value
            [Select](TextLength - rest, 0)
        End Set
    End Property

    Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
        MyBase.OnFontChanged(e)
        If AutoSize AndAlso Not Multiline Then Height = PreferredHeight
    End Sub

    ''' <summary>text holds the characters that rtf writes, in order, so each \' met in rtf is the
    ''' next character of text above U+007F, in as many hex digits as its code has.</summary>
    Private Shared Function Mend(ByVal rtf As String, ByVal text As String) As String
        Dim sb As New System.Text.StringBuilder
        Dim t As Integer = 0
        Dim i As Integer = 0
        Do While i < rtf.Length
            If rtf(i) = "\"c AndAlso i + 1 < rtf.Length AndAlso rtf(i + 1) = "'"c Then
                Do While t < text.Length AndAlso AscW(text(t)) < 128
                    t += 1
                Loop
                If t < text.Length Then
                    Dim code As Integer = AscW(text(t)) And &HFFFF
                    Dim digits As String = Hex(code)
                    If String.CompareOrdinal(rtf, i + 2, digits, 0, digits.Length) = 0 Then
                        sb.Append("\u" & If(code > 32767, code - 65536, code) & "?")
                        i += 2 + digits.Length
                        t += 1
                        Continue Do
                    End If
                End If
            End If
            sb.Append(rtf(i))
            i += 1
        Loop
        Dim s As String = sb.ToString()
        Dim last As Integer = s.LastIndexOf("\par")
        If last >= 0 AndAlso s.Substring(last + 4).Trim() = "}" Then s = s.Remove(last, 4)
        Return s
    End Function
End Class
