''' <summary>
''' How to use the program. The 关闭 button closes it through its DialogResult.
''' </summary>
Public Class Help_Form
End Class
