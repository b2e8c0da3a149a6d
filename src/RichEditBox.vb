Imports System.Text.RegularExpressions

''' <summary>
''' RTxtWord's RichTextBox, which reads and writes RTF and selects text as the Windows one does.
''' Mono's RichTextBox differs in three ways that break the caption padding and measuring of
''' PrePrint and the PrintPage handlers: it writes a character above U+00FF as \' and four hex
''' digits (\'3000 for a full-width space), which RTF readers, its own too, take as \'30 followed
''' by "00"; it ends the last line it writes with \par and reads that back as one more, empty line,
''' on which selecting throws; and a selection that reaches past a wrapped line comes out empty.
''' </summary>
Public Class RichEditBox
    Inherits RichTextBox

    ''' <summary>Windows writes two hex digits in small letters, so only Mono's four capitals are
    ''' taken as one character.</summary>
    Private Const Mono4Hex As String = "\\'([0-9A-F]{4})"

    Public Shadows Property Rtf() As String
        Get
            Return Regex.Replace(MyBase.Rtf, Mono4Hex, AddressOf Unicode)
        End Get
        Set(ByVal value As String)
            WordWrap = False
            ' Windows reads Nothing as no text.
            MyBase.Rtf = Regex.Replace(If(value, ""), Mono4Hex, AddressOf Unicode)
            If Text.EndsWith(vbLf) Then
                Me.Select(TextLength - 1, 1)
                SelectedText = ""
            End If
            WordWrap = True
        End Set
    End Property

    Public Shadows ReadOnly Property SelectedRtf() As String
        Get
            Return Regex.Replace(MyBase.SelectedRtf, Mono4Hex, AddressOf Unicode)
        End Get
    End Property

    ''' <summary>RTF's \u takes the code as a signed 16-bit number, then a character for readers that
    ''' skip it.</summary>
    Private Shared Function Unicode(ByVal m As Match) As String
        Dim code As Integer = Convert.ToInt32(m.Groups(1).Value, 16)
        Return "\u" & If(code > 32767, code - 65536, code) & "?"
    End Function

    Public Shadows Property SelectionLength() As Integer
        Get
            Return MyBase.SelectionLength
        End Get
        Set(ByVal value As Integer)
            MyBase.SelectionLength = value
            ' Without wrapping the selection holds; setting Rtf wraps the text again.
            If SelectedText.Length <> value AndAlso WordWrap Then
                WordWrap = False
                MyBase.SelectionLength = value
            End If
        End Set
    End Property

End Class
