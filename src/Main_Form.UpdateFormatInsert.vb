' Adds menu handlers to the main form: an online update check, paragraph and character formatting
' for the ConText editor, an F4 hot key, inserting symbols, times and images, launching Windows
' accessory programs, and reading and saving a picture's description. The description handlers
' share PicID, IntroShown and NoteChanged with the rest of the form. When a description is loaded
' or saved, the editor holds that text instead of a note, so NoteChanged is cleared. Switching the
' view toggle off reloads the selected node through ReadNode.
Imports System.IO
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Text

Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Message id Windows posts to this window when a registered hot key is pressed; WndProc
    ''' compares incoming messages against it.
    ''' </summary>
    Public Const WM_HOTKEY As Integer = &H312

    '检察更新
    Public Sub CheckNew()
        ' Downloads a '#'-delimited text, fills UpDate_Form with the current and published
        ' version, change notes and link, and shows it modally. Any network or parsing exception
        ' lands in the Catch, which restores the cursor, shows the message and opens Help_Form
        ' instead.
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim CurVer As String = My.Application.Info.Version.ToString
            Dim UpDateUrl As String = "http://updates.example/item/latest"
            Dim u As New Uri(UpDateUrl)
            Dim myRequest As Net.HttpWebRequest = DirectCast(Net.WebRequest.Create(u), Net.HttpWebRequest)
            myRequest.Method = "GET"
            Dim myResponse As Net.HttpWebResponse = DirectCast(myRequest.GetResponse, Net.HttpWebResponse)
            myRequest.KeepAlive = False
            Dim sr As New StreamReader(myResponse.GetResponseStream, System.Text.Encoding.UTF8)
            Dim retString As String = sr.ReadToEnd
            sr.Close()
            myResponse.Close()
            Dim NewUp As String
            Dim UpInfo As String
            Dim NewLink As String
            If retString <> "" Then
                ' "#vbLf#" is replaced before splitting, so those '#' characters become line
                ' breaks instead of field separators and cannot shift the field indexes used
                ' below.
                retString = retString.Replace("#vbLf#", vbCrLf)
                retString = retString.Replace("&nbsp;", " ")
                ' Fields 2, 4 and 6 carry the values, with their label prefix stripped. For
                ' example, "a#b#最新版本：2.0#c#更新内容：notes#d#更新地址：x" gives "2.0", "notes" and "x". With
                ' fewer than seven fields, indexing throws and the Catch handles it.
                NewUp = retString.Split("#"c)(2).Replace("最新版本：", "")
                UpInfo = retString.Split("#"c)(4).Replace("更新内容：", "")
                NewLink = retString.Split("#"c)(6).Replace("更新地址：", "").Replace("&amp;", "&")
                UpDate_Form.TextBox_Cur.Text = CurVer
                UpDate_Form.TextBox_New.Text = NewUp
                UpDate_Form.TextBox_Up.Text = UpInfo
                UpDate_Form.Label_Link.Text = NewLink
            Else
                ' On an empty response TextBox_Cur is left unset, and the dialog still opens with
                ' failure text.
                UpDate_Form.TextBox_New.Text = "获取版本失败……"
                UpDate_Form.TextBox_Up.Text = "获取更新信息失败……"
            End If
            UpDate_Form.ShowDialog()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("获取更新失败，请联系作者" & vbCrLf & ex.Message, , "错误")
            Help_Form.ShowDialog()
        End Try
    End Sub

    '系统设置
    Private Sub 系统设置_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 系统设置_Tool.Click
        Set_Form.ShowDialog()
    End Sub

    '段落设置
    Private Sub 居中Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 居中Tool.Click
        ConText.SelectionAlignment = HorizontalAlignment.Center
    End Sub

    Private Sub 左Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 左Tool.Click
        ConText.SelectionAlignment = HorizontalAlignment.Left
    End Sub

    Private Sub 右Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 右Tool.Click
        ConText.SelectionAlignment = HorizontalAlignment.Right
    End Sub

    Private Sub 作为上标Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 作为上标Tool.Click
        ' SelectionCharOffset is in pixels: 5 raises the selection above the baseline, and -5
        ' below lowers it.
        ConText.SelectionCharOffset = 5
    End Sub

    Private Sub 作为下标Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 作为下标Tool.Click
        ConText.SelectionCharOffset = -5
    End Sub

    Private Sub 首行缩进Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 首行缩进Tool.Click
        ' The hanging indent is measured from the first line's indent, so 24 and -24 put the first
        ' line at 24 pixels and the following lines back at 0.
        ConText.SelectionIndent = 24
        ConText.SelectionHangingIndent = -24
    End Sub

    Private Sub 项目符号Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 项目符号Tool.Click
        ConText.SelectionBullet = True
    End Sub

    ''' <summary>
    ''' Opens the drop-down on hover, so no click is needed.
    ''' </summary>
    Private Sub 段落格式_ToolStrip_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 段落格式_ToolStrip.MouseHover
        段落格式_ToolStrip.ShowDropDown()
    End Sub

    '快捷键
    Private Sub HotKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hot key id 1 with no modifiers; the same id is passed when unregistering on close, so
        ' the two must stay equal.
        RegisterHotKey(Me.Handle, 1, 0, Keys.F4)
    End Sub

    Private Sub HotKey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        UnRegisterHotKey(Me.Handle, 1)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case WM_HOTKEY
                '快捷键事件
        End Select
        ' Every message, including WM_HOTKEY, still goes to the base handler.
        MyBase.WndProc(m)
    End Sub

    '符号
    Private Sub 符号_Tool_Click(sender As System.Object, e As System.EventArgs) Handles 符号_Tool.Click
        Symbol_Form.Show()
    End Sub

    '时间/日期
    Private Sub 时间_Tool_Click(sender As System.Object, e As System.EventArgs) Handles 时间_Tool.Click
        ' "HH" is the 24-hour clock, so 14:05 is inserted as "14:05".
        ConText.SelectedText = Format(Now(), "HH:mm")
    End Sub

    Private Sub 日期_Tool_Click(sender As System.Object, e As System.EventArgs) Handles 日期_Tool.Click
        ' Two-digit year, then zero-padded month and day; assigning SelectedText replaces the
        ' selection or inserts at the caret.
        ConText.SelectedText = Format(Now(), "yy-MM-dd")
    End Sub

    Private Sub 日期时间_Tool_Click(sender As System.Object, e As System.EventArgs) Handles 日期时间_Tool.Click
        ConText.SelectedText = Format(Now(), "yy-MM-dd HH:mm")
    End Sub

    '插入图片
    Private Sub 图片_Tool_Click(sender As System.Object, e As System.EventArgs) Handles 图片_Tool.Click
        Try
            ' Forces the first tab and a selected tree node before opening; an empty tree makes
            ' Nodes.Item(0) throw, which the Catch reports.
            TabControl1.SelectTab(0)
            If Dir_TreeView.SelectedNode Is Nothing Then Dir_TreeView.SelectedNode = Dir_TreeView.Nodes.Item(0)
            ' Clears the remembered file name when that file no longer exists, so the dialog does
            ' not start on a missing path.
            If Dir(OpenFileAll.FileName) = "" Then OpenFileAll.FileName = ""
            OpenFileAll.Title = "插入"
            OpenFileAll.Filter = "图片文件|*.jpg;*.gif;*.png;*.bmp|所有文件|*.*"
            If OpenFileAll.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                OpenFile(OpenFileAll.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '小工具
    Private Sub Tool_计算器_Click(sender As System.Object, e As System.EventArgs) Handles Tool_计算器.Click
        ' Each tool checks that its executable exists before starting it, so a missing program
        ' does nothing and raises no error.
        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\calc.exe") Then
            System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\calc.exe")
        End If
    End Sub

    Private Sub Tool_命令行_Click(sender As System.Object, e As System.EventArgs) Handles Tool_命令行.Click
        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\cmd.exe") Then
            System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\cmd.exe")
        End If
    End Sub

    Private Sub Tool_讲述人_Click(sender As System.Object, e As System.EventArgs) Handles Tool_讲述人.Click
        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\narrator.exe") Then
            System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\narrator.exe")
        End If
    End Sub

    Private Sub Tool_放大镜_Click(sender As System.Object, e As System.EventArgs) Handles Tool_放大镜.Click
        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\magnify.exe") Then
            System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\magnify.exe")
        End If
    End Sub

    Private Sub Tool_屏幕键盘_Click(sender As System.Object, e As System.EventArgs) Handles Tool_屏幕键盘.Click
        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\osk.exe") Then
            System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\osk.exe")
        End If
    End Sub

    Private Sub Tool_语音识别_Click(sender As System.Object, e As System.EventArgs) Handles Tool_语音识别.Click
        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Windows) & "\Speech\Common\sapisvr.exe") Then
            ' "-SpeechUX" is passed as the command-line argument to the speech recognizer.
            System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.Windows) & "\Speech\Common\sapisvr.exe", "-SpeechUX")
        End If
    End Sub

    Private Sub Tool_截图工具_Click(sender As System.Object, e As System.EventArgs) Handles Tool_截图工具.Click
        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\SnippingTool.exe") Then
            System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\SnippingTool.exe")
        End If
    End Sub

    '保存/查看介绍
    Private Sub 保存简介SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存简介SToolStripMenuItem.Click
        ' A description can only be saved for a node that currently shows a picture.
        If PictureNode.Image Is Nothing Then
            MsgBox("节点下没有图片")
            Exit Sub
        End If
        Try
            ' The OleDb provider binds parameters by position, so the name "@介绍" is ignored and
            ' the value fills the single "?".
            Dim Sql As String = "UPDATE 图库 SET 介绍= ? WHERE 编号= " & PicID
            Using Conn As New OleDbConnection(AccessConnectionString)
                Conn.Open()
                Dim Comm As New OleDbCommand(Sql, Conn)
                Comm.Parameters.AddWithValue("@介绍", ConText.Text)
                Comm.ExecuteNonQuery()
            End Using
            ' The editor's text is now the description, not the note's text to save.
            NoteChanged = False
            ' Marks the editor as showing a description, matching what GetIntro sets after loading
            ' one.
            IntroShown = True
        Catch ex As Exception
            ' The sender is the clicked menu item, so its caption becomes the message box title.
            MsgBox(ex.Message, , sender.Text)
        End Try
    End Sub

    Private Sub 查看简介VToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查看简介VToolStripMenuItem.Click
        ' Only acts on the first tab. When checked, it shows the picture's description; otherwise
        ' it reloads the selected node's own content.
        If TabControl1.SelectedIndex <> 0 Then
        Else
            '查看节点介绍
            If 查看简介VToolStripMenuItem.Checked = True Then
                GetIntro()
            ElseIf Dir_TreeView.SelectedNode IsNot Nothing Then
                ReadNode(Dir_TreeView.SelectedNode.Name)
            End If
        End If
    End Sub

    Public Sub GetIntro()
        If 查看简介VToolStripMenuItem.Checked = False Then Exit Sub '检测开关
        ' Widens a collapsed pane. For example, a ConBoder height of 400 with the splitter at 20
        ' moves it to 100.
        If ConBoder.SplitterDistance <= 25 Then ConBoder.SplitterDistance = CInt(ConBoder.Height / 4)
        Try
            Dim Sql As String = "SELECT * FROM 图库 WHERE 编号= " & PicID
            Using Conn As New OleDbConnection(AccessConnectionString)
                Conn.Open()
                Dim Adapter As New OleDb.OleDbDataAdapter(Sql, Conn)
                Dim Intro As New DataSet()
                Adapter.Fill(Intro)
                ' When no row matches PicID, the editor text and IntroShown stay unchanged;
                ' leaving here still disposes the connection.
                If Intro.Tables(0).Rows.Count = 0 Then Exit Sub '图片未找到
                IntroShown = True
                ' Column 3 is read by position from SELECT *, so it depends on the 图库 table's
                ' column order.
                ConText.Text = Intro.Tables(0).Rows(0).Item(3).ToString
                ' The description is not the note's text, so it is not flagged for saving.
                NoteChanged = False
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, , "GetIntro")
        End Try
    End Sub

End Class
