' Stand-in for Mono's System.Windows.Forms.RichTextBox, whose RTF writer is seen to garble every
' character above U+00FF here (see stubs/RichTextBox/UnicodeRichTextBox.vb). The program declares
' and creates its boxes as System.Windows.Forms.RichTextBox and New RichTextBox; a type of the
' project's own source under that full name takes precedence over System.Windows.Forms's, so they
' get this one, which is UnicodeRichTextBox with its Rtf and SaveFile that write such characters
' as RTF that reads back. The same type in a referenced library would be ambiguous (BC30560).
Namespace Global.System.Windows.Forms

    Public Class RichTextBox
        Inherits Global.UnicodeRtf.UnicodeRichTextBox
    End Class
End Namespace
