''' <summary>
''' A RichTextBox whose Rtf and SelectedRtf read back as Windows reads them, for the captions and
''' titles that the program keeps as RTF. Mono's RichTextBox writes a character above U+007F as \'
''' and its code in hex, which RTF readers, Mono's own among them, take as one byte and text; here
''' such a character is written as \uN?. Windows reads the paragraph mark that ends every RTF as the
''' end of the text, Mono as one more line, and Rtf = Nothing empties the box where Mono throws; a
''' one-line box with AutoSize takes its font's height; like text is written as one run, and a run
''' of one character keeps its own format when read; these are done here as Windows does them.
''' </summary>
Public Class RoundTripRichTextBox
    Inherits System.Windows.Forms.RichTextBox

    Public Shadows Property Rtf() As String
        Get
            Return Mend(MyBase.Rtf, MyBase.Text)
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                MyBase.Clear()
            Else
                MyBase.Rtf = LastParagraphOff(value)
                ReadOneCharacterRunsAgain(value)
            End If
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

    ''' <summary>With nothing selected, the font at the caret, as Windows gives it. Mono reads it by
    ''' the length last given to SelectionLength, which a new text keeps, so after a print or in a
    ''' cleared box it looks one character past the caret, and at the end of the text finds none.</summary>
    Public Shadows Property SelectionFont() As Font
        Get
            ' Setting the length, even to what it is, makes Mono forget the one it kept.
            If SelectionLength = 0 Then SelectionLength = 0
            Return MyBase.SelectionFont
        End Get
        Set(ByVal value As Font)
            MyBase.SelectionFont = value
        End Set
    End Property

    ''' <summary>With nothing selected, the colour at the caret, read as SelectionFont reads the font.</summary>
    Public Shadows Property SelectionColor() As Color
        Get
            If SelectionLength = 0 Then SelectionLength = 0
            Return MyBase.SelectionColor
        End Get
        Set(ByVal value As Color)
            MyBase.SelectionColor = value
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

    ' The words of a run's character format, and the pieces of RTF text: a \uN? character, a
    ' control word with its number and the space after it, an escaped character, or one character.
    Private Shared ReadOnly FormatWords() As String = {"f", "fs", "b", "i", "strike", "ul", "cf"}
    Private Const Tokens As String = "\\u-?\d+\?|\\([a-z]+)(-?\d*) ?|\\.|[\s\S]"

    ''' <summary>Whether a token is text or \par, which take the format before them; the line ends
    ''' and the last brace are not.</summary>
    Private Shared Function Shows(ByVal token As System.Text.RegularExpressions.Match) As Boolean
        Dim word As String = token.Groups(1).Value
        Return (word = "" OrElse word = "par") AndAlso token.Value <> "}" AndAlso token.Value <> vbCr AndAlso token.Value <> vbLf
    End Function

    ''' <summary>Mono writes a run for each piece of its text, empty ones too: a word formatted one
    ''' character at a time comes out as \f1 T\f0 \f1 i..., one-character runs. Like Windows, this
    ''' writes a format word only before the text or paragraph mark whose format it changes, so
    ''' like text is one run.</summary>
    Private Shared Function OneRunEach(ByVal rtf As String) As String
        Dim body As Integer = rtf.IndexOf("\pard")
        If body < 0 Then Return rtf
        Dim sb As New System.Text.StringBuilder(rtf.Substring(0, body))
        Dim shown As New Dictionary(Of String, String), wanted As New Dictionary(Of String, String)
        Dim token As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(rtf.Substring(body), Tokens)
        Do While token.Success
            Dim word As String = token.Groups(1).Value
            If Array.IndexOf(FormatWords, word) >= 0 Then
                wanted(word) = "\" & word & token.Groups(2).Value
            Else
                If Shows(token) Then
                    Dim changed As Boolean = False
                    For Each w As KeyValuePair(Of String, String) In wanted
                        If Not shown.ContainsKey(w.Key) OrElse shown(w.Key) <> w.Value Then
                            sb.Append(w.Value)
                            changed = True
                        End If
                    Next
                    shown = New Dictionary(Of String, String)(wanted)
                    If changed Then sb.Append(" ")
                End If
                sb.Append(token.Value)
            End If
            token = token.NextMatch()
        Loop
        Return sb.ToString()
    End Function

    ''' <summary>Mono's reader adds the text that follows a one-character run on its line to the run
    ''' before it, so that character takes the format before it, as a space between two words of
    ''' their own formats does. Each such character is read again on its own, inside its line,
    ''' where Mono reads a run as Windows does.</summary>
    Private Sub ReadOneCharacterRunsAgain(ByVal rtf As String)
        Dim body As Integer = rtf.IndexOf("\pard")
        If body < 0 Then Return
        Dim wanted As New Dictionary(Of String, String)
        Dim again As New Dictionary(Of Integer, String)
        Dim k As Integer = 0, runLength As Integer = 0, runFormat As String = "", runText As String = ""
        Dim token As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(rtf.Substring(body), Tokens)
        Do While token.Success
            Dim word As String = token.Groups(1).Value
            If Array.IndexOf(FormatWords, word) >= 0 Then
                wanted(word) = "\" & word & token.Groups(2).Value
            ElseIf Shows(token) Then
                Dim format As String = String.Concat(wanted.Values)
                If word = "par" Then
                    runLength = 0
                ElseIf runLength > 0 AndAlso format = runFormat Then
                    runLength += 1
                Else
                    If runLength = 1 Then again(k - 1) = rtf.Substring(0, body) & "\pard" & runFormat & " " & runText & "}"
                    runLength = 1
                    runFormat = format
                    runText = token.Value
                End If
                k += 1
            End If
            token = token.NextMatch()
        Loop
        If again.Count = 0 Then Return
        Dim start As Integer = SelectionStart, length As Integer = SelectionLength
        For Each a As KeyValuePair(Of Integer, String) In again
            [Select](a.Key, 1)
            MyBase.SelectedRtf = a.Value
        Next
        [Select](start, length)
    End Sub

    ''' <summary>text holds the characters that rtf writes, in order, so each \' met in rtf is the
    ''' next character of text above U+007F, in as many hex digits as its code has.</summary>
    Private Shared Function Mend(ByVal rtf As String, ByVal text As String) As String
        rtf = OneRunEach(rtf)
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
