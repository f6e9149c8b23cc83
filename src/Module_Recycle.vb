' Sends a path to the Recycle Bin through the shell's SHFileOperation and returns its integer
' result unchanged. Flags request undo-able deletion without a confirmation prompt.
Imports System
Imports System.IO
Imports System.Runtime.InteropServices

Module Module_Recycle
    '删除到回收站
    '引入API函数
    Public Declare Unicode Function SHFileOperation Lib "shell32.dll" _
    (<[In], Out> ByVal sfo As SHFILEOPSTRUCT) As Integer
    ' SHFileOperation参数常量定义
    Public Const FO_DELETE As Integer = &H3     ' 删除
    Public Const FOF_NOCONFIRMATION As Short = &H10    '不出现确认对话框
    Public Const FOF_ALLOWUNDO As Short = &H40          '删除到回收站
    '定义API所需结构
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    Public Class SHFILEOPSTRUCT
        Public hwnd As IntPtr
        Public wFunc As UInt32
        Public pFrom As String
        Public pTo As String
        Public fFlags As UInt16
        Public fAnyOperationsAborted As Integer
        Public hNameMappings As IntPtr
        Public lpszProgressTitle As String
    End Class
    '执行删除到回收站的函数

    Public Function DeleteToRecycleBin(ByVal path As String) As Integer
        Dim Shf As New SHFILEOPSTRUCT
        With Shf
            .wFunc = Convert.ToUInt32(Module_Recycle.FO_DELETE)
            ' pFrom is a list that must end with two nulls; this adds one, and string marshaling
            ' adds the terminator.
            .pFrom = path & vbNullChar
            .pTo = Nothing
            ' 0x40 Or 0x10 gives 0x50: recycle instead of permanently deleting, and do not ask.
            .fFlags = Convert.ToUInt16(FOF_ALLOWUNDO Or FOF_NOCONFIRMATION)
        End With
        Return SHFileOperation(Shf)
    End Function
End Module
