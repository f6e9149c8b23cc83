Imports System.Runtime.InteropServices
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.ApplicationServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Tool_放大镜 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool_屏幕键盘 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool_语音识别 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool_截图工具 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This timer also ticks on the UI thread, so an auto-save cannot run at the same time as an
    ''' edit handler on this form.
    ''' </summary>
    Friend WithEvents AutoSave_Timer As System.Windows.Forms.Timer
    Friend WithEvents 系统设置_Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Com_DB As System.Windows.Forms.ComboBox
    Friend WithEvents 格式刷_ToolStrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents 已阅_Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 处理多个文本MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 粘贴文本_Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 图片简介IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 保存简介SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 查看简介VToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 导出EToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "属性"
    Public Remember As String = ""
    Public MarkRemember As String = ""
    Public NoteChanged As System.Boolean
    ''' <summary>
    ''' True while the editor shows a picture's description (GetIntro, 保存简介) and not the
    ''' note's text, so nothing typed is saved as the note's text. ReadNode clears it.
    ''' </summary>
    Dim IntroShown As Boolean
    Public AccessDB As String = "Note"
    ''' <summary>
    ''' This begins with a semicolon so that, appended to a connection string, it forms one more
    ''' key=value pair. The password text goes after the "=".
    ''' </summary>
    Public AccessPassStr As String = ";jet oledb:database Password ="
    ''' <summary>
    ''' Field initializers run in declaration order before the constructor body, so this uses
    ''' AccessDB as it stands then ("Note") and yields "...\Note.mdb" beside the executable.
    ''' Changing AccessDB later does not rebuild this string. The Jet 4.0 OLE DB provider exists
    ''' only as a 32-bit component, so the process must run as 32-bit for this string to open.
    ''' </summary>
    Public AccessConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb" & ";Persist Security Info=False"

    Private PicCStr As String = ""
    Dim SearchStr As String

    Dim PicFileRoot As String
    Dim ADLink As String
    Dim ADText As String
    Dim ADIndex As Int32

    '临时字体记录
    Dim TempFont As Font
    Dim PicIndex As Integer
    Dim PicID As Integer

    Dim PX As Integer
    Dim PY As Integer
#End Region

#Region "定义结构模块"
    '定义 SetProcessWorkingSetSize API 原型。
    Private Declare Auto Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal procHandle As IntPtr, ByVal min As Int32, ByVal max As Int32) As Boolean
    '------ Win32 API Function RegisterHotKey() Name : RegisterHotKey ------

    '------ Win32 API constant        MOD_SHIFT   = 4      ------
    '------ Win32 API constant        MOD_CONTROL = 2      ------
    '------ Win32 API constant        MOD_ALT = 1      ------
    '------ Win32 API constant        WM_HOTKEY = 0x312      ------
    '------ Win32 API constant        GWL_WNDPROC = -4      ------
    '只有 MOD_ALT、MOD_CONTROL、MOD_SHIFT、MOD_WIN 可以用于辅助建定义，组合键，就象常用的 ALT+？、SHIFT+？、CTRL+？、WIN+？。你可以一个或多个组合使用。
    ''' <summary>
    ''' Each modifier is a single bit, so modifiers are combined with Or before being passed as
    ''' fsModifiers. For example, MOD_CONTROL Or MOD_SHIFT = 2 Or 4 = 6 means Ctrl+Shift.
    ''' </summary>
    Public Const MOD_ALT = &H1
    Public Const MOD_CONTROL = &H2
    Public Const MOD_SHIFT = &H4
    ''' <summary>
    ''' This is the window-procedure index for the Get/SetWindowLong family. Negative indexes select
    ''' system fields, while zero and above address the window's extra memory, so the sign matters.
    ''' </summary>
    Public Const GWL_WNDPROC = (-4)
    ' 注：MOD_WIN = 0x8

    Public Declare Auto Function RegisterHotKey Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal id As Int32, ByVal fsModifiers As Int32, ByVal vk As Int32) As Boolean
    ''' <summary>
    ''' The Alias is required because the user32 export is spelled "UnregisterHotKey" with a
    ''' lower-case r, and entry-point lookup is case-sensitive. Without it, the first call would
    ''' throw EntryPointNotFoundException. The VB-side name can stay as it is.
    ''' </summary>
    Public Declare Auto Function UnRegisterHotKey Lib "user32.dll" Alias "UnregisterHotKey" (ByVal hwnd As IntPtr, ByVal id As Int32) As Boolean

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any code touches the controls above, because every
    ''' WithEvents field stays Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base class release the window handle and controls even if
        ' disposing the component container throws.
        Try
            ' The container exists only when the designer has added non-control components such as
            ' the timers and dialogs. The Nothing check avoids a NullReferenceException otherwise.
            ' Managed components are released only on the explicit Dispose path, not from the
            ' finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose is called with the same flag so the form follows the standard
            ' dispose pattern for both explicit and finalizer paths.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
