' Runs a hidden tray form that owns the program's global hotkeys and tray menu and drives the main
' note window. On load it looks for another copy of the same executable. If one is found, it
' starts a script that presses F4, which the running copy's F4 hotkey turns into showing its
' window, and then exits. When shown, it restores the main window's saved state and size, shows
' that window and hides itself. Ctrl+1 to Ctrl+4 type or paste text from Text_Form and Main_Form
' into whatever window has focus, and the exit item saves settings and ends the process.
Imports System.Runtime.InteropServices
Public Class Notify_Form
#Region "电脑控制函数"
    ''' <summary>
    ''' Binds a key combination system-wide to this form's handle. Each press then arrives as a
    ''' WM_HOTKEY message carrying the id in WParam, which WndProc dispatches on.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="RegisterHotKey", CharSet:=CharSet.Auto, SetLastError:=True)> _
Public Shared Function RegisterHotKey(ByVal hwnd As IntPtr, ByVal id As Int32, ByVal fsModifiers As Int32, ByVal vk As Int32) As Boolean
        '热键参数: 2 表示CTRL，1 表示ALT，4表示SHIFT, 67表示C键，8表示WIN键，3表示CTRL+ALT组合键
    End Function


    <DllImport("user32.dll", EntryPoint:="UnregisterHotKey", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function UnRegisterHotKey(ByVal hwnd As IntPtr, ByVal id As Int32) As Boolean
    End Function


    '热键参数: 2 表示CTRL，1 表示ALT，4表示SHIFT, 8表示WIN键，3表示CTRL+ALT组合键
    Public Const WM_HOTKEY As Integer = 786
    Public Const MOD_ALT As Integer = &H1
    Public Const MOD_CONTROL As Integer = &H2
    Public Const MOD_SHIFT As Integer = &H4
    Public Const GWL_WNDPROC As Integer = (-4)
#End Region
    ''' <summary>
    ''' A process counts as another instance only if it has the same process name, a different Id
    ''' and the same executable path. The assembly location has forward slashes turned into
    ''' backslashes so it compares with MainModule.FileName.
    ''' </summary>
    Public Shared Function RunningInstance() As Boolean
        ' 获取当前进程
        Dim current As Process = Process.GetCurrentProcess()
        Dim process1 As Process
        ' 获取同名称的所有其他进程
        Dim Processes() As Process = Process.GetProcessesByName(current.ProcessName)
        ' 确定是否有其他相同的应用程序在运行
        For Each process1 In Processes
            ' 忽略当前进程
            If (process1.Id <> current.Id) Then
                ' 确定是否已前运行的实例
                ' 就是这个程序的 
                If (System.Reflection.Assembly.GetExecutingAssembly().Location.Replace("/", "\") = process1.MainModule.FileName) Then
                    ' 返回匹配的运行实例
                    Return True
                End If
            End If
        Next
        ' 当前没有运行实例
        Return False
    End Function
    Private Sub Notify_Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The stored state defaults to 0 (Normal) when nothing was saved. The saved size is
        ' applied only in the Normal state, so a saved state of Maximized skips the stored
        ' 600/800-style size.
        Main_Form.WindowState = GetSetting("MyNote", "FormSize", "State", 0)
        If Main_Form.WindowState = FormWindowState.Normal Then
            ' GetSetting returns a string, and Val turns it into a number. A value with no leading
            ' digits becomes 0.
            Main_Form.Height = Val(GetSetting("MyNote", "FormSize", "Height", "600"))
            Main_Form.Width = Val(GetSetting("MyNote", "FormSize", "Width", "800"))
        End If

        ' This form is only a host for the tray icon and hotkeys, so it hides itself once the main
        ' window is up.
        Main_Form.Show()
        Me.Visible = False
    End Sub
    Private Sub Notify_联系作者_Click(sender As Object, e As EventArgs) Handles Notify_联系作者.Click
        Help_Form.ShowDialog()
    End Sub

    Private Sub Notify_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        '窗体运行
        If RunningInstance() Then
            ' The script presses F4 so the already running instance's hotkey 1 brings its window
            ' forward. The script then deletes its own file.
            Dim VBS_Code As String = "Dim WshShell" & vbNewLine _
  & "Set WshShell = WScript.CreateObject(""wscript.shell"") " & vbNewLine _
  & "  WshShell.SendKeys( ""{F4}"")" & vbNewLine _
  & "Set ObjFSO = CreateObject(""Scripting.FileSystemObject"")" & vbNewLine _
  & "ObjFSO.DeleteFile Wscript.ScriptFullName"
            ' The script file is overwritten each time, not appended to, before this second
            ' instance ends.
            Dim VBS_location As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\Temp.vbs"
            My.Computer.FileSystem.WriteAllText(VBS_location, VBS_Code, False, System.Text.Encoding.Default)
            System.Diagnostics.Process.Start(VBS_location)
            End
        End If

    End Sub
    Private Sub NotifyIcon_Key_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon_Key.MouseClick
        ' Only left clicks act, so right clicks are left to the tray menu.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        If Main_Form.WindowState = FormWindowState.Minimized Then
            Main_Form.WindowState = FormWindowState.Normal
        Else
            ' The hide menu item's check is kept equal to "main window hidden", so the menu and
            ' the click toggle stay in step.
            If Main_Form.Visible = True Then
                Notify_隐藏窗口.Checked = True
                Main_Form.Visible = False
            Else
                Notify_隐藏窗口.Checked = False
                Main_Form.Visible = True
            End If
        End If
    End Sub

    Private Sub HotKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Ids 1–5 must match the WndProc branches and the UnRegisterHotKey calls. Modifier 0 means
        ' no modifier.
        RegisterHotKey(Me.Handle, 1, 0, Keys.F4) ' 按下 F4
        RegisterHotKey(Me.Handle, 2, MOD_CONTROL, Keys.D1) ' 按下 “CTRL+1”
        RegisterHotKey(Me.Handle, 3, MOD_CONTROL, Keys.D2) ' 按下 “CTRL+2”
        RegisterHotKey(Me.Handle, 4, MOD_CONTROL, Keys.D3) ' 按下 “CTRL+3”
        RegisterHotKey(Me.Handle, 5, MOD_CONTROL, Keys.D4) ' 按下 “CTRL+4”
    End Sub

    Private Sub HotKey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        UnRegisterHotKey(Me.Handle, 1)
        UnRegisterHotKey(Me.Handle, 2)
        UnRegisterHotKey(Me.Handle, 3)
        UnRegisterHotKey(Me.Handle, 4)
        UnRegisterHotKey(Me.Handle, 5)
    End Sub

    ''' <summary>
    ''' Hotkey ids 1 to 5 are handled here. All other messages, and hotkey messages after handling,
    ''' fall through to the base procedure.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_HOTKEY Then
            Dim HotKeyID As IntPtr = m.WParam
            If HotKeyID = New IntPtr(1) Then
                If Main_Form.Visible = False Then
                    Main_Form.Visible = True
                End If
                If Main_Form.WindowState = FormWindowState.Minimized Then
                    Main_Form.WindowState = FormWindowState.Normal
                End If
                If Main_Form.WindowState = FormWindowState.Normal Then
                    ' Setting TopMost on and then off raises the window above others without
                    ' pinning it there.
                    Main_Form.TopMost = True
                    Main_Form.TopMost = False
                End If
                If Notify_隐藏窗口.Checked = True Then
                    Notify_隐藏窗口.Checked = False
                End If
            ElseIf HotKeyID = New IntPtr(2) Then
                '获取 Rich_O控件中内容
                If Text_Form.Radio_VK.Checked = True Then
                    ' When Radio_VK is checked, the text is typed key by key, so SendKeys codes
                    ' such as ^, %, + and ~ in it act as keys. Otherwise it is pasted through the
                    ' clipboard.
                    Try
                        SendKeys.SendWait(Text_Form.Rich_O1.Text)
                    Catch ex As ArgumentException
                        ' A brace or bracket without its pair is no key to send.
                        MsgBox(ex.Message)
                    End Try
                Else
                    CopyPaste(Text_Form.Rich_O1)
                End If
            ElseIf HotKeyID = New IntPtr(3) Then
                '获取 Rich_O控件中内容
                If Text_Form.Radio_VK.Checked = True Then
                    Try
                        SendKeys.SendWait(Text_Form.Rich_O2.Text)
                    Catch ex As ArgumentException
                        MsgBox(ex.Message)
                    End Try
                Else
                    CopyPaste(Text_Form.Rich_O2)
                End If
            ElseIf HotKeyID = New IntPtr(4) Then
                '获取 Rich_O控件中内容
                If Text_Form.Radio_VK.Checked = True Then
                    Try
                        SendKeys.SendWait(Text_Form.Rich_O3.Text)
                    Catch ex As ArgumentException
                        MsgBox(ex.Message)
                    End Try
                Else
                    CopyPaste(Text_Form.Rich_O3)
                End If
            ElseIf HotKeyID = New IntPtr(5) Then
                '获取
                If Text_Form.Radio_VK.Checked = True Then
                    Try
                        ' Hotkey 5 takes its text from the main editor, but the typing-or-paste
                        ' choice still comes from Text_Form's radio button.
                        SendKeys.SendWait(Main_Form.ConText.Text)
                    Catch ex As ArgumentException
                        MsgBox(ex.Message)
                    End Try
                Else
                    CopyPaste(Main_Form.ConText)
                End If
            End If
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub Notify_退出程序_Click(sender As Object, e As EventArgs) Handles Notify_退出程序.Click
        ' Settings are written only here, before End. The keys must match the ones read in
        ' Notify_Form_Shown.
        SaveSetting("MyNote", "TextMark", "LastText", Main_Form.ConText.SelectionStart)
        SaveSetting("MyNote", "FormTop", "TopMost", Main_Form.TopMost)
        SaveSetting("MyNote", "FormSize", "Width", Main_Form.Width)
        SaveSetting("MyNote", "FormSize", "Height", Main_Form.Height)
        SaveSetting("MyNote", "FormSize", "State", Main_Form.WindowState)
        SaveSetting("MyNote", "TreeNode", "Selected", Main_Form.Remember)
        SaveSetting("MyNote", "TreeNode", "MarkSelected", Main_Form.MarkRemember)
        ' The tray icon is hidden first, because End skips normal form disposal and the icon could
        ' otherwise linger in the tray.
        NotifyIcon_Key.Visible = False
        ' The note being edited is stored, as 文件 > 退出 does.
        Main_Form.保存SToolStripButton.PerformClick()
        End
    End Sub

    Private Sub Notify_隐藏窗口_Click(sender As Object, e As EventArgs) Handles Notify_隐藏窗口.Click
        ' The item's current Checked value decides the action: checked hides the main window and
        ' unchecked shows it.
        If Notify_隐藏窗口.Checked Then
            Main_Form.Visible = False
            Notify_隐藏窗口.Checked = True
        Else
            Main_Form.Visible = True
            Notify_隐藏窗口.Checked = False
        End If
    End Sub

    Private Sub Notify_保持置顶_CheckedChanged(sender As Object, e As EventArgs) Handles Notify_保持置顶.CheckedChanged
        Try
            ' Pinning also makes the window visible. Unpinning leaves the window's visibility
            ' unchanged.
            If Notify_保持置顶.Checked Then
                Main_Form.Visible = True
                Main_Form.TopMost = True
            Else
                Main_Form.TopMost = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , ex.Source)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the clipboard contents with the whole text of Source. The selection is cleared
    ''' after copying, so the control does not stay highlighted.
    ''' </summary>
    Public Sub CopyPaste(ByVal Source As System.Windows.Forms.RichTextBox)
        Source.SelectAll()                 '选中文本
        Source.Copy()
        Source.SelectionLength = 0            '取消选中
        ' Ctrl+V goes to the window that has focus, not to Source, which pastes the text where the
        ' user was typing.
        SendKeys.SendWait("^v")
    End Sub

End Class
