' Stand-in for the members of Mono's System.Windows.Forms.RichTextBox that are seen to fail here
' (Mono 6.8): Rtf, SaveFile(path), LoadFile(path), EnableAutoDragDrop and setting Text. Mono's RTF writer puts a character above U+007F
' out as \' and its code in hex, so 格 (U+683C) becomes \'683C, which every reader, Mono's own
' too, takes as the byte 68 and the text "3C". In a run of text that also holds \, { or }, it
' escapes those only within as many characters of its output as the run is long, so the
' backslash of a \' escape gets doubled and a later \, { or } is left bare (and lost on reading,
' even in ASCII text: "f{x}" comes back as "f{x"). Every Chinese note that went through Rtf or
' SaveFile came back garbled. Here each run of text in Mono's RTF is found again with the box's
' own text and written anew, a character above U+007F as \uN? (N its signed 16-bit code, which
' Mono's reader takes back); the rest of Mono's RTF is kept. The reader is Mono's: it gets the
' text right, but it takes each \u as a piece of its own and, as with any piece of one character,
' may give it the formatting of the character before it.
Imports System.Text

Public Class UnicodeRichTextBox
    Inherits System.Windows.Forms.RichTextBox

    ''' <summary>Mono's RTF has this group right before the body.</summary>
    Private Const Generator As String = "{\*\generator Mono RichTextBox;}"
    Private Shared ReadOnly Reserved As Char() = {"\"c, "{"c, "}"c}

    ''' <summary>The quotes that RTF writes as control words, and their codes.</summary>
    Private Shared ReadOnly Quotes As New Dictionary(Of String, Integer) From {{"lquote", 8216}, {"rquote", 8217}, {"ldblquote", 8220}, {"rdblquote", 8221}}

    ''' <summary>
    ''' Curly quotes are written as \lquote, \rquote, \ldblquote and \rdblquote, as RTF on Windows
    ''' has them; Mono's reader drops these words, so the setter gives it \uN? instead.
    ''' </summary>
    Public Shadows Property Rtf As String
        Get
            Return RegularExpressions.Regex.Replace(Repair(MyBase.Rtf, MyBase.Text), "\\u(8216|8217|8220|8221)\?( |[0-9A-Za-z])?",
                Function(m) "\" & Quotes.First(Function(q) q.Value = CInt(m.Groups(1).Value)).Key & If(m.Groups(2).Success, " " & m.Groups(2).Value, ""))
        End Get
        Set(ByVal value As String)
            value = RegularExpressions.Regex.Replace(value, "\\(lquote|rquote|ldblquote|rdblquote) ?", Function(m) "\u" & Quotes(m.Groups(1).Value) & "?")
            ' The last \par of a document (Mono's and .NET's writers both end with one) closes its
            ' last paragraph; Mono's reader would make a line of it.
            MyBase.Rtf = RegularExpressions.Regex.Replace(value, "(?<=(^|[^\\])(\\\\)*)\\par(?=[\s}\x00]*$)", "")
            ' As on .NET; Mono's setter raises no TextChanged.
            OnTextChanged(EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Reads an RTF file through Rtf, as .NET's LoadFile raises TextChanged (Mono's does not). Mono's
    ''' reader takes each \'hh as a Latin-1 character, so the \'hh bytes of the document's code page
    ''' (\ansicpg, 936 for Chinese; a double-byte character's second byte may be written plain) are
    ''' given to it as the characters they encode.
    ''' </summary>
    Public Shadows Sub LoadFile(ByVal path As String)
        Dim value As String = IO.File.ReadAllText(path, Encoding.GetEncoding(28591))
        Dim codePage As RegularExpressions.Match = RegularExpressions.Regex.Match(value, "\\ansicpg(\d+)")
        If codePage.Success Then
            Dim document As Encoding = Encoding.GetEncoding(CInt(codePage.Groups(1).Value))
            value = RegularExpressions.Regex.Replace(value, "(\\'([0-9a-fA-F]{2})([!-~](?<![\\{}]))?)+",
                Function(m)
                    Dim bytes As New List(Of Byte)
                    For Each pair As RegularExpressions.Capture In m.Groups(1).Captures
                        bytes.Add(Convert.ToByte(pair.Value.Substring(2, 2), 16))
                        If pair.Length > 4 Then bytes.Add(Convert.ToByte(pair.Value(4)))
                    Next
                    Dim run As New StringBuilder
                    AppendRun(run, document.GetString(bytes.ToArray()))
                    Return run.ToString()
                End Function)
        End If
        Rtf = value
    End Sub

    ''' <summary>
    ''' As on .NET, where the box then takes drops itself; Mono's does nothing. Here it takes a
    ''' dropped file, which goes to the DragDrop handlers.
    ''' </summary>
    Public Shadows Property EnableAutoDragDrop As Boolean
        Get
            Return MyBase.EnableAutoDragDrop
        End Get
        Set(ByVal value As Boolean)
            MyBase.EnableAutoDragDrop = value
            AllowDrop = value
        End Set
    End Property

    Protected Overrides Sub OnDragEnter(ByVal drgevent As DragEventArgs)
        If EnableAutoDragDrop AndAlso drgevent.Data.GetDataPresent(DataFormats.FileDrop) Then drgevent.Effect = DragDropEffects.Copy
        MyBase.OnDragEnter(drgevent)
    End Sub

    ''' <summary>
    ''' As on Windows, a line break in the box is LF alone: Mono's keeps the CR of a CR LF given to
    ''' Text (a text file read in), which then doubles on saving.
    ''' </summary>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = If(value, "").Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
        End Set
    End Property

    ''' <summary>
    ''' Writes Rtf to the file, in ASCII as Mono does. Like .NET's, and unlike Mono's (which writes
    ''' plain text unless the name ends in ".rtf"), it always writes RTF.
    ''' </summary>
    Public Shadows Sub SaveFile(ByVal path As String)
        IO.File.WriteAllText(path, Rtf, Encoding.ASCII)
    End Sub

    ''' <summary>
    ''' Mono's RTF with the runs of text of its body written anew. The body has control words (each
    ''' maybe followed by a space) and line breaks between the runs, which follow the text in order;
    ''' a run lies within a line of the text, its line break included. As Mono's RTF alone is
    ''' ambiguous (a bare \ may be followed by a control word), the runs are searched depth first:
    ''' each step is a piece of the text's line that Mono writes as what comes next (MonoForm), the
    ''' shortest first; a step that leads nowhere is remembered and a longer one tried. Any way
    ''' through gives the text back. RTF that is not Mono's, or with no way through, is given back
    ''' as it is.
    ''' </summary>
    Private Shared Function Repair(ByVal rtf As String, ByVal text As String) As String
        Dim start As Integer = rtf.IndexOf(Generator, StringComparison.Ordinal)
        If start < 0 Then Return rtf
        start += Generator.Length
        ' Each step: where its piece starts in rtf (after the separators) and in text, the length
        ' of the piece tried last and the length of its form.
        Dim steps As New List(Of Integer()) From {New Integer() {Separators(rtf, start, text, 0), 0, 0, 0}}
        Dim dead As New HashSet(Of Long)
        Do While steps.Count > 0
            Dim s As Integer() = steps(steps.Count - 1)
            If s(1) = text.Length AndAlso rtf.Substring(s(0)).Trim() = "}" Then Exit Do
            Dim length As Integer = If(s(1) = text.Length, 0, NextPiece(rtf, s(0), text, s(1), s(2)))
            If length = 0 Then
                dead.Add(CLng(s(0)) << 32 Or s(1))
                steps.RemoveAt(steps.Count - 1)
            Else
                s(2) = length
                s(3) = MonoForm(text.Substring(s(1), length)).Length
                Dim i As Integer = Separators(rtf, s(0) + s(3), text, s(1) + length)
                If Not dead.Contains(CLng(i) << 32 Or (s(1) + length)) Then steps.Add(New Integer() {i, s(1) + length, 0, 0})
            End If
        Loop
        If steps.Count = 0 Then Return rtf

        Dim result As New StringBuilder(rtf, 0, start, rtf.Length + 16)
        Dim j As Integer = start
        For Each s As Integer() In steps
            result.Append(rtf, j, s(0) - j)
            If s(1) < text.Length Then AppendRun(result, text.Substring(s(1), s(2)))
            j = s(0) + s(3)
        Next
        Return result.Append(rtf, j, rtf.Length - j).ToString()
    End Function

    ''' <summary>Where the control words and line breaks (those that are not the text's) end.</summary>
    Private Shared Function Separators(ByVal rtf As String, ByVal i As Integer, ByVal text As String, ByVal p As Integer) As Integer
        Do While i < rtf.Length
            If rtf(i) = "\"c AndAlso i + 1 < rtf.Length AndAlso IsLetter(rtf(i + 1)) Then
                i += 1
                Do While i < rtf.Length AndAlso IsLetter(rtf(i))
                    i += 1
                Loop
                If i < rtf.Length AndAlso rtf(i) = "-"c Then i += 1
                Do While i < rtf.Length AndAlso Char.IsDigit(rtf(i))
                    i += 1
                Loop
                If i < rtf.Length AndAlso rtf(i) = " "c Then i += 1
            ElseIf (rtf(i) = vbCr OrElse rtf(i) = vbLf) AndAlso (p = text.Length OrElse text(p) <> rtf(i)) Then
                i += 1
            Else
                Exit Do
            End If
        Loop
        Return i
    End Function

    ''' <summary>
    ''' The length of the shortest piece of text from p, within its line and longer than after,
    ''' that Mono writes as what follows in rtf at i; 0 if there is none.
    ''' </summary>
    Private Shared Function NextPiece(ByVal rtf As String, ByVal i As Integer, ByVal text As String, ByVal p As Integer, ByVal after As Integer) As Integer
        Dim lineEnd As Integer = text.IndexOf(vbLf, p, StringComparison.Ordinal)
        Dim last As Integer = If(lineEnd < 0, text.Length, lineEnd + 1)
        Dim plain As Integer = text.IndexOfAny(Reserved, p, last - p)
        If plain < 0 Then plain = last
        Dim length As Integer = after + 1
        ' Mono writes a piece without \, { or } character by character.
        If p + length <= plain Then
            Dim j As Integer = i
            For k As Integer = 0 To length - 1
                Dim form As String = MonoForm(text(p + k))
                If Not Follows(rtf, j, form) Then Exit For
                j += form.Length
                If k = length - 1 Then Return length
            Next
            length = plain - p + 1
        End If
        ' A piece with them begins with those of its characters whose form in full (all escaped)
        ' ends within as many characters as the piece is long: once one of these differs, no longer
        ' piece fits.
        Dim limit As Integer = Integer.MaxValue
        Dim full As Integer = 0
        For k As Integer = p To last - 1
            Dim form As String = MonoForm(text(k))
            If Convert.ToInt32(text(k)) > 127 Then form = "\" & form
            full += form.Length
            If Not Follows(rtf, i + full - form.Length, form) Then
                limit = full
                Exit For
            End If
        Next
        Do While p + length <= last AndAlso length < limit
            If Follows(rtf, i, MonoForm(text.Substring(p, length))) Then Return length
            length += 1
        Loop
        Return 0
    End Function

    ''' <summary>What Mono's writer puts out for a run of text (RichTextBox.EmitRTFText).</summary>
    Private Shared Function MonoForm(ByVal run As String) As String
        Dim form As New StringBuilder(run.Length + 8)
        For Each c As Char In run
            If Convert.ToInt32(c) > 127 Then form.Append("\'").Append(Convert.ToInt32(c).ToString("X")) Else form.Append(c)
        Next
        If run.IndexOfAny(Reserved) > -1 Then
            form.Replace("\", "\\", 0, run.Length)
            form.Replace("{", "\{", 0, run.Length)
            form.Replace("}", "\}", 0, run.Length)
        End If
        Return form.ToString()
    End Function

    ''' <summary>A run of text as RTF: \, { and } escaped, a character above U+007F as \uN?.</summary>
    Private Shared Sub AppendRun(ByVal rtf As StringBuilder, ByVal run As String)
        For Each c As Char In run
            Dim code As Integer = Convert.ToInt32(c)
            If code > 127 Then
                rtf.Append("\u").Append(If(code > 32767, code - 65536, code)).Append("?"c)
            ElseIf Array.IndexOf(Reserved, c) > -1 Then
                rtf.Append("\"c).Append(c)
            Else
                rtf.Append(c)
            End If
        Next
    End Sub

    Private Shared Function Follows(ByVal rtf As String, ByVal i As Integer, ByVal form As String) As Boolean
        Return i + form.Length <= rtf.Length AndAlso String.CompareOrdinal(rtf, i, form, 0, form.Length) = 0
    End Function

    Private Shared Function IsLetter(ByVal c As Char) As Boolean
        Return (c >= "a"c AndAlso c <= "z"c) OrElse (c >= "A"c AndAlso c <= "Z"c)
    End Function
End Class
