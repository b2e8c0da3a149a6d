''' <summary>
''' A RichTextBox whose Rtf and SelectedRtf read back as Windows reads them, for the captions and
''' titles that the program keeps as RTF. Mono's RichTextBox writes a character above U+007F as \'
''' and its code in hex, which RTF readers, Mono's own among them, take as one byte and text; here
''' such a character is written as \uN?. Windows reads the paragraph mark that ends every RTF as the
''' end of the text, Mono as one more line, and Rtf = Nothing empties the box where Mono throws; a
''' one-line box with AutoSize takes its font's height; these are done here as Windows does them.
''' </summary>
Public Class RoundTripRichTextBox
    Inherits System.Windows.Forms.RichTextBox

    Public Shadows Property Rtf() As String
        Get
            Return Mend(MyBase.Rtf, MyBase.Text)
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then MyBase.Clear() Else MyBase.Rtf = LastParagraphOff(value)
        End Set
    End Property

    ''' <summary>Setting it leaves the caret after the inserted text, as Windows does; Mono leaves it
    ''' one short when it inserts at the end.</summary>
    Public Shadows Property SelectedRtf() As String
        Get
            ' A selection that ends with a line end ends with that paragraph mark alone on Windows;
            ' Mono adds one more where the selection reaches the end of the text.
            If MyBase.SelectedText.EndsWith(vbLf) Then Return LastParagraphOff(Mend(MyBase.SelectedRtf, MyBase.SelectedText))
            Return Mend(MyBase.SelectedRtf, MyBase.SelectedText)
        End Get
        Set(ByVal value As String)
            Dim rest As Integer = TextLength - SelectionStart - SelectionLength
            MyBase.SelectedRtf = LastParagraphOff(value)
            [Select](TextLength - rest, 0)
        End Set
    End Property

    Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
        MyBase.OnFontChanged(e)
        If AutoSize AndAlso Not Multiline Then Height = PreferredHeight
    End Sub

    Private Shared Function LastParagraphOff(ByVal rtf As String) As String
        Dim last As Integer = rtf.LastIndexOf("\par")
        If last >= 0 AndAlso rtf.Substring(last + 4).Trim() = "}" Then Return rtf.Remove(last, 4)
        Return rtf
    End Function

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
        Return sb.ToString()
    End Function
End Class
