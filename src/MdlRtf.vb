''' <summary>
''' The program keeps its titles and captions as RTF (TextData, PhotoTitle, TextTmp), and Mono's
''' RichTextBox handles RTF unlike Windows' in three ways that lose that text: it writes each
''' character past ASCII as \' and its code in hex, which readers take as one byte, so Japanese
''' text does not come back; it reads the \par that ends every RTF as one more line break, so each
''' round trip adds an empty line; and it refuses Nothing as RTF, which Windows takes as empty.
''' MonoRtf mends the three in Mono's RichTextBox through Harmony, once; on Windows it does
''' nothing.
''' </summary>
Public Module MdlRtf
    Private Patched As Boolean

    Public Sub MonoRtf()
        If Type.GetType("Mono.Runtime") Is Nothing OrElse Patched Then Exit Sub
        Patched = True
        Dim h As New HarmonyLib.Harmony("galdatia.rtf")
        h.Patch(HarmonyLib.AccessTools.Method(GetType(RichTextBox), "EmitRTFText"), New HarmonyLib.HarmonyMethod(GetType(MdlRtf), "EmitRTFText"))
        h.Patch(HarmonyLib.AccessTools.PropertySetter(GetType(RichTextBox), "Rtf"), New HarmonyLib.HarmonyMethod(GetType(MdlRtf), "RtfIn"))
    End Sub

    ''' <summary>
    ''' Takes the place of Mono's own EmitRTFText: "\", "{" and "}" escaped, and each character
    ''' past ASCII as \uN? with N the signed 16-bit code that RTF asks for.
    ''' </summary>
    Private Function EmitRTFText(ByVal rtf As System.Text.StringBuilder, ByVal text As String) As Boolean
        For Each c As Char In text
            If c = "\"c Or c = "{"c Or c = "}"c Then
                rtf.Append("\"c).Append(c)
            ElseIf AscW(c) > 127 Then
                rtf.Append("\u").Append(If(AscW(c) > 32767, AscW(c) - 65536, AscW(c))).Append("?"c)
            Else
                rtf.Append(c)
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Before RTF is read, Nothing becomes "" and the \par that ends the text is dropped, as the
    ''' Windows control ends its text at the last paragraph.
    ''' </summary>
    Private Sub RtfIn(ByRef value As String)
        If value Is Nothing Then value = ""
        Dim i As Integer = value.LastIndexOf("\par", StringComparison.Ordinal)
        If i >= 0 AndAlso value.Substring(i + 4).Trim(" "c, "}"c, vbCr, vbLf) = "" Then value = value.Remove(i, 4)
    End Sub
End Module
