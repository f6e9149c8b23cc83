' Loads and saves the note window's state. At load it lists the .mdb databases beside the program
' and picks the remembered one. It checks that the database opens, asking once for a password
' through Pass_Form and ending the program if it still fails. It then restores window settings
' from the VB registry store and fills the mark and directory trees. Switching databases in Com_DB
' repeats that open check and reload, and goes back to the previous database on failure. Saving
' writes the selected note's flags and, when NoteChanged is set, its text into 记录; AccessDB,
' AccessConnectionString, NoteChanged and the status colour are shared by all of these.
Imports System.IO
Imports Microsoft.Win32

Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows one line of ADText in RichTextStatu per tick, in a loop. Each piece is trimmed of
    ''' line-feed characters at its ends before it is shown.
    ''' </summary>
    Private Sub AD_Timer_Tick(sender As Object, e As EventArgs) Handles AD_Timer.Tick
        ADIndex += 1
        ' The index wraps once it reaches the piece count. With 4 pieces, a tick at index 3 moves
        ' it to 4, which resets it to 0.
        If ADIndex = ADText.Split(vbCrLf).Count Then ADIndex = 0
        RichTextStatu.Text = ADText.Split(vbCrLf)(ADIndex).Trim(vbLf)
        ' Skips the next piece when it is shorter than 3 characters after trimming, so blank
        ' separator lines are never shown. After the last piece the next is the first.
        If ADIndex + 1 < ADText.Split(vbCrLf).Count AndAlso ADText.Split(vbCrLf)(ADIndex + 1).Trim(vbLf).Length < 3 Then ADIndex += 1
    End Sub

    ''' <summary>
    ''' Fills Com_DB with the base name of each .mdb file in the program folder. It then uses the
    ''' remembered name if that file exists, else the first entry, and builds the Jet OLE DB 4.0
    ''' connection string from the result. With no .mdb files at all, setting SelectedIndex to 0
    ''' throws, and that error reaches Main_Form_Load's handler.
    ''' </summary>
    Public Sub GetAllDB()
        Dim Path() As String = Directory.GetFiles(My.Application.Info.DirectoryPath, "*.mdb")
        Dim I As Integer
        Com_DB.Items.Clear()
        For I = 0 To Path.Length - 1
            Com_DB.Items.Add(System.IO.Path.GetFileNameWithoutExtension(Path(I)))
        Next
        ' SaveReg stores Com_DB.Text under this key; "Note" is used when nothing has been stored
        ' yet.
        Dim _AccessDB As String = GetSetting("MyNote", "DBSel", "DBName", "Note")
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & _AccessDB & ".mdb") Then
            Com_DB.Text = _AccessDB
            AccessDB = _AccessDB
            AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + My.Application.Info.DirectoryPath + "\" + AccessDB + ".mdb;Persist Security Info=False"
        Else
            Com_DB.SelectedIndex = 0
            AccessDB = Com_DB.Text
            AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + My.Application.Info.DirectoryPath + "\" + AccessDB + ".mdb;Persist Security Info=False"
        End If
    End Sub

    ''' <summary>
    ''' This handler is attached only at the end of Main_Form_Load, so filling Com_DB in GetAllDB
    ''' does not start a database switch.
    ''' </summary>
    Private Sub Com_DB_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & Com_DB.Text & ".mdb") Then Exit Sub
            ' The previous name is kept so that a database which cannot be opened can be undone.
            Dim AccessDB_B As String = AccessDB
            ' Leaving the open note (BeforeSelect) saves an edit into the database it was made in.
            Dir_TreeView.SelectedNode = Dir_TreeView.Nodes(0)
            AccessDB = Com_DB.Text
            AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + My.Application.Info.DirectoryPath + "\" + AccessDB + ".mdb;Persist Security Info=False"
            ' The first attempt shows Pass_Form modally, captioned with the database name, when
            ' the open fails. The second attempt alone decides whether the switch goes ahead: it
            ' opens a fresh connection with whatever AccessConnectionString holds after the
            ' dialog.
            Try
                Dim DBConnection As New OleDb.OleDbConnection(AccessConnectionString)
                DBConnection.Open()
                DBConnection.Close()
            Catch ex As Exception
                Pass_Form.ClearFields()
                Pass_Form.Label1.Text = "请输入密码："
                Pass_Form.Text = AccessDB
                Pass_Form.ShowDialog()
            End Try
            Try
                Dim DBConnection As New OleDb.OleDbConnection(AccessConnectionString)
                DBConnection.Open()
                DBConnection.Close()
            Catch ex As Exception
                ' The rollback restores the name, AccessDB and the connection string, then leaves
                ' before the trees are reloaded.
                Com_DB.Text = AccessDB_B
                AccessDB = AccessDB_B
                AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + My.Application.Info.DirectoryPath + "\" + AccessDB + ".mdb;Persist Security Info=False"
                Exit Sub
            End Try
            ' BeforeExpand is what loads the trees from the database just opened. As in Load, a
            ' placeholder child lets an empty root expand, and each root is collapsed first, as
            ' Expand does nothing on an expanded node.
            Mark_TreeView.Sort()
            Mark_TreeView.Nodes(0).Nodes.Add("NULL")
            Mark_TreeView.Nodes(0).Collapse()
            Mark_TreeView.Nodes(0).Expand()
            Mark_TreeView.SelectedNode = Mark_TreeView.Nodes(0)
            GetMark()
            Dir_TreeView.Sort()
            Dir_TreeView.Nodes(0).Nodes.Add("NULL")
            Dir_TreeView.Nodes(0).Collapse()
            Dir_TreeView.Nodes(0).Expand()
            Dir_TreeView.SelectedNode = Dir_TreeView.Nodes(0)
            ' AddText refills the phrase categories from the new database, and the editor is
            ' cleared so no text from the old database remains.
            AddText()
            ConText.Clear()
        Catch ex As Exception
            MsgBox("错误：" & ex.Message, , ex.Source)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the window and editor state to the registry under the "MyNote" application name, with
    ''' booleans stored as their text form. Main_Form_Load reads these back with implicit
    ''' conversion, so "True" and "False" as well as its "1" and "0" defaults become booleans.
    ''' </summary>
    Sub SaveReg()
        SaveSetting("MyNote", "TextMark", "LastText", ConText.SelectionStart)
        SaveSetting("MyNote", "FormTop", "TopMost", Me.TopMost)
        ' The size is stored only for a normal window, so a maximized or minimized size is never
        ' remembered.
        If Me.WindowState = FormWindowState.Normal Then
            SaveSetting("MyNote", "FormSize", "Width", Me.Width)
            SaveSetting("MyNote", "FormSize", "Height", Me.Height)
        End If
        SaveSetting("MyNote", "PicNode", "Height", ConBoder.SplitterDistance)
        SaveSetting("MyNote", "TreeNode", "Selected", Remember)
        SaveSetting("MyNote", "TreeNode", "MarkSelected", MarkRemember)
        SaveSetting("MyNote", "NoteSet", "AutoSave", Set_Form.CheckBox_AutoSave.Checked)
        SaveSetting("MyNote", "DBSel", "DBName", Com_DB.Text)
        SaveSetting("MyNote", "FormSet", "Opacity", Set_Form.TrackBar1.Value)
        SaveSetting("MyNote", "FormSet", "FormSize", Set_Form.CheckBox_FormSize.Checked)
        SaveSetting("MyNote", "AlbumMenuCheck", "IntroON", 查看简介VToolStripMenuItem.Checked)
    End Sub

    Private Sub Main_Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' While remembering is off, only that choice is stored.
        If Set_Form.CheckBox_FormSize.Checked Then SaveReg() Else SaveSetting("MyNote", "FormSet", "FormSize", False)
        ' The close is turned into a hide: the tray menu is marked hidden, the note is saved and
        ' the window is made invisible.
        Notify_Form.Notify_隐藏窗口.Checked = True
        保存SToolStripButton_Click(sender, e)
        Me.Visible = False
        Me.SetProcessWorkingSetSize()
        ' Cancelling keeps the form and the process alive; only the exit menu ends the program.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Runs after GetAllDB at load. If the chosen database does not open, it gives the user one
    ''' chance to enter a password through Pass_Form.
    ''' </summary>
    Sub PassWordTest()
        Try
            Dim DBConnection As New OleDb.OleDbConnection(AccessConnectionString)
            DBConnection.Open()
            DBConnection.Close()
        Catch ex As Exception
            Pass_Form.ClearFields()
            Pass_Form.Label1.Text = "请输入密码："
            Pass_Form.Text = "密码"
            Pass_Form.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Runs right after PassWordTest. If the database still does not open, the program ends
    ''' immediately.
    ''' </summary>
    Sub PassWordCheck()
        Try
            Dim DBConnection As New OleDb.OleDbConnection(AccessConnectionString)
            DBConnection.Open()
            DBConnection.Close()
        Catch ex As Exception
            End
        End Try
    End Sub

    ''' <summary>
    ''' The order matters here. GetAllDB must set AccessConnectionString before the two password
    ''' checks run, and the settings are restored before the trees are filled.
    ''' </summary>
    Sub Main_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            GetAllDB()
            PassWordTest()
            PassWordCheck()
            ADWeb.ScriptErrorsSuppressed = True
            ADWeb.Navigate("http://notes-shop.example")
            Notify_Form.Notify_隐藏窗口.Checked = False
            Notify_Form.NotifyIcon_Key.Visible = True
            查看简介VToolStripMenuItem.Checked = GetSetting("MyNote", "AlbumMenuCheck", "IntroON", "1")
            Set_Form.CheckBox_AutoSave.Checked = GetSetting("MyNote", "NoteSet", "AutoSave", "1")
            ' The opacity follows the slider: a value v gives 1 - v/20. For example, 4 gives 0.8,
            ' and the default 0 gives a fully opaque window.
            Set_Form.TrackBar1.Value = GetSetting("MyNote", "FormSet", "Opacity", "0")
            ' With nothing stored, the splitter is placed at the container's full height.
            ConBoder.SplitterDistance = GetSetting("MyNote", "PicNode", "Height", ConBoder.Height)
            Me.Opacity = 1 - (Set_Form.TrackBar1.Value / 20)
            Set_Form.CheckBox_FormSize.Checked = GetSetting("MyNote", "FormSet", "FormSize", "1")
            ' Val returns 0 for text that is not numeric, so a damaged value shrinks the window
            ' instead of throwing.
            Me.Height = Val(GetSetting("MyNote", "FormSize", "Height", "600"))
            Me.Width = Val(GetSetting("MyNote", "FormSize", "Width", "800"))
            Me.Refresh()
            TabControl1.SelectedIndex = 2
            Mark_TreeView.Sort()
            Mark_TreeView.Nodes(0).Nodes.Add("NULL")
            Mark_TreeView.Nodes(0).Expand()
            GetMark()
            TabControl1.SelectedIndex = 0
            Dir_TreeView.Sort()
            Dir_TreeView.Nodes(0).Nodes.Add("NULL")
            Dir_TreeView.Nodes(0).Expand()
            Dim n As String = GetSetting("MyNote", "TreeNode", "Selected", "")
            ' With no note remembered the root is selected, as Windows' tree selects its first node
            ' on focus; Mono's leaves none, and 新建 then has no node to add to.
            If n <> "" Then FindNode(n) Else Dir_TreeView.SelectedNode = Dir_TreeView.Nodes(0)
            ' The caret is restored after FindNode has selected the remembered note.
            ConText.SelectionStart = GetSetting("MyNote", "TextMark", "LastText", "0")
            Me.TopMost = GetSetting("MyNote", "FormTop", "TopMost", "0")
            AddText()
            ' The database-switch handler is attached last, after Com_DB already holds the startup
            ' choice.
            AddHandler Com_DB.SelectedIndexChanged, AddressOf Com_DB_SelectedIndexChanged
        Catch ex As Exception
            ' This deletes the registry key that SaveSetting("MyNote", ...) writes to, so the next
            ' start falls back to every default. On a first start there is none to delete.
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\MyNote", False)
            ' After the message, the help window is shown modally and then the program ends.
            MsgBox("错误：" & ex.Message & vbCrLf & "请尝试重新运行窗体，或联系作者。", , ex.Source)
            Notify_Form.TopMost = False
            Help_Form.ShowDialog()
            End
        End Try
    End Sub

    ''' <summary>
    ''' Loads the 分类 column of the 短语 table into Text_Form.ComboBox1. The adapter is filled after
    ''' its connection is closed, so Fill opens and closes the connection itself. When the table is
    ''' empty, the method leaves before clearing, so the previous items and selection stay.
    ''' </summary>
    Sub AddText()
        Try
            Dim selectstring As String = "SELECT 分类 FROM 短语"
            Dim DBadapter As OleDb.OleDbDataAdapter
            Dim DBConnection As New OleDb.OleDbConnection(AccessConnectionString)
            Dim DBDataset As DataSet
            DBConnection.Open()
            DBadapter = New OleDb.OleDbDataAdapter(selectstring, DBConnection)
            DBConnection.Close()
            DBDataset = New DataSet()
            DBadapter.Fill(DBDataset)
            If DBDataset.Tables(0).Rows.Count = 0 Then Exit Sub
            Text_Form.ComboBox1.Items.Clear()
            Dim I As Integer
            For I = 0 To DBDataset.Tables(0).Rows.Count - 1
                Text_Form.ComboBox1.Items.Add(DBDataset.Tables(0).Rows(I).Item(0))
            Next
        Catch ex As Exception
            MsgBox("读取短语信息出错" & vbCrLf & "信息：" & ex.Message, , "读取")
            Exit Sub
        End Try
        ' A saved index past this database's categories falls back to the first.
        Dim TextClass As Integer = GetSetting("MyNote", "Text_Form", "Text_Class", "0")
        ' For example, a saved index of 5 with only 3 categories becomes 0.
        If TextClass >= Text_Form.ComboBox1.Items.Count Then TextClass = 0
        Text_Form.ComboBox1.SelectedIndex = TextClass
    End Sub

    ''' <summary>
    ''' Cuts everything from the start of the note up to the caret into the clipboard, leaving only
    ''' the unread rest. With the caret at 120, characters 0 to 119 are cut.
    ''' </summary>
    Private Sub 已阅_Tool_Click(sender As Object, e As EventArgs) Handles 已阅_Tool.Click
        Dim _SelectionStart As Integer
        _SelectionStart = ConText.SelectionStart
        ConText.SelectionStart = 0
        ConText.SelectionLength = _SelectionStart
        ConText.Cut()
    End Sub

    Private Sub 退出XToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 退出XToolStripMenuItem.Click
        ' This follows the same save path as closing. The tray icon is hidden before End so that
        ' it does not linger after the process exits.
        If Set_Form.CheckBox_FormSize.Checked Then SaveReg() Else SaveSetting("MyNote", "FormSet", "FormSize", False)
        Notify_Form.NotifyIcon_Key.Visible = False
        保存SToolStripButton_Click(sender, e)
        End
    End Sub

    Private Sub 自动换行_ToolStrip_Click(sender As Object, e As EventArgs) Handles 自动换行_ToolStrip.Click

        If Not 自动换行_ToolStrip.Checked Then
            ConText.WordWrap = False
        Else
            ConText.WordWrap = True
        End If
    End Sub

    Private Sub 格式字体_ToolStrip_Click(sender As Object, e As EventArgs) Handles 字体_Tool.Click, 格式字体_ToolStrip.Click
        ' Keeping the selection visible shows which text the dialog will change. The dialog opens
        ' with the selection's current font and colour.
        ConText.HideSelection = False
        FontDialog1.Font = ConText.SelectionFont
        FontDialog1.Color = ConText.SelectionColor
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ConText.SelectionFont = FontDialog1.Font
        ConText.SelectionColor = FontDialog1.Color
    End Sub

    Private Sub 段落格式_ToolStrip_Click(sender As Object, e As EventArgs) Handles 段落_Tool.Click, 段落格式_ToolStrip.ButtonClick
        ConText.HideSelection = False
        Part_Form.Show()
    End Sub

    Private Sub 清除格式_ToolStrip_CheckedChanged(sender As Object, e As EventArgs) Handles 清除格式_ToolStrip.CheckedChanged
        ' Copying only the plain text through a temporary RichTextBox gives RTF with no
        ' formatting. That RTF replaces the note, and the change is marked so it gets saved.
        ' Unchecking the button does not bring the formatting back.
        If 清除格式_ToolStrip.Checked = True Then
            Dim temp As New RichTextBox()
            temp.Text = ConText.Text
            ConText.Rtf = temp.Rtf
            NoteChanged = True
        End If
    End Sub

    Private Sub 帮助LToolStripButton_Click(sender As Object, e As EventArgs) Handles 帮助LToolStripButton.Click
        Help_Form.ShowDialog()
    End Sub

    Private Sub 还原ToolStripButton_Click(sender As Object, e As EventArgs) Handles 还原ToolStripButton.Click
        ' Reloads the selected note from the database, discarding unsaved edits. This only runs on
        ' the note tab and only when a node is selected.
        If TabControl1.SelectedIndex <> 0 Or Dir_TreeView.SelectedNode Is Nothing Then Exit Sub
        ReadNode(Dir_TreeView.SelectedNode.Name)
        Status_CurNode.Text = "当前:" & Dir_TreeView.SelectedNode.Text & " (" & Dir_TreeView.SelectedNode.Nodes.Count & PicCStr & ")"
    End Sub

    Private Sub ConText_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ConText.DragDrop
        Try
            Dim MyFiles() As String
            ' Assign the files to an array.  
            MyFiles = e.Data.GetData(DataFormats.FileDrop)
            If MyFiles Is Nothing Then
                e.Effect = DragDropEffects.Move
                Exit Sub
            End If
            e.Effect = DragDropEffects.None
            OpenFile(MyFiles(0))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub ConText_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles ConText.LinkClicked
        ' On Unix the desktop's opener is handed the link: Mono can't start a web address itself.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", e.LinkText) Else Process.Start(e.LinkText)
    End Sub

    Private Sub 保存SToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 保存SToolStripMenuItem.Click, 保存SToolStripButton.Click
        ' Nothing is saved outside the note tab or on the root node "烂笔头". A red status, set by
        ' ConText_TextChanged when the note is over its size limit, also blocks the save.
        If Dir_TreeView.SelectedNode Is Nothing Then Exit Sub
        If TabControl1.SelectedIndex <> 0 Or Dir_TreeView.SelectedNode.Name = "烂笔头" Then
            RichTextStatu.Text = "不可编辑！"
            Exit Sub
        End If

        If RichTextStatu.ForeColor = Color.Red Then
            Exit Sub
        End If
        ' The zoom flag, the format flag and the text each use their own Try block, so one failure
        ' does not stop the others. The two flags are written on every call, even when the text is
        ' unchanged. The node's Name is the record number used in each WHERE clause.
        Try
            Dim SaveText As String
            If PictureNode.SizeMode = PictureBoxSizeMode.Zoom Then
                SaveText = "UPDATE 记录 SET 自动缩放=True WHERE 编号=" & Dir_TreeView.SelectedNode.Name
            Else
                SaveText = "UPDATE 记录 SET 自动缩放=False WHERE 编号=" & Dir_TreeView.SelectedNode.Name
            End If
            Using DBConnection As New OleDb.OleDbConnection(AccessConnectionString)
                DBConnection.Open()
                Dim DBCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(SaveText, DBConnection)
                DBCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
        End Try

        Try
            Dim SaveText As String
            ' Concatenating the Boolean gives "True" or "False", which Access SQL accepts as
            ' literals.
            SaveText = "UPDATE 记录 SET 格式=" & 清除格式_ToolStrip.Checked & " WHERE 编号=" & Dir_TreeView.SelectedNode.Name
            Using DBConnection As New OleDb.OleDbConnection(AccessConnectionString)
                DBConnection.Open()
                Dim DBCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(SaveText, DBConnection)
                DBCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
        End Try

        ' The text is written only after an edit. In plain mode the raw text is stored, otherwise
        ' the RTF, with each double quote replaced by the word 双引号 before it is bound as a
        ' parameter.
        If NoteChanged = False Then Exit Sub
        Try
            Dim SaveText As String
            Dim Text As String
            If 清除格式_ToolStrip.Checked Then
                Text = ConText.Text.Replace(ControlChars.Quote, "双引号")
            Else
                Text = ConText.Rtf.Replace(ControlChars.Quote, "双引号")
            End If
            SaveText = "UPDATE 记录 SET 文本=? WHERE 编号=" & Dir_TreeView.SelectedNode.Name
            Using DBConnection As New OleDb.OleDbConnection(AccessConnectionString)
                DBConnection.Open()
                Dim DBCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(SaveText, DBConnection)
                DBCommand.Parameters.Add("@文本", OleDb.OleDbType.LongVarWChar).Value = Text
                DBCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
            ' Nothing was stored, so the status does not say so.
            Exit Sub
        End Try
        RichTextStatu.Text = "已保存！"
    End Sub

    Private Sub ConText_MouseDown(sender As Object, e As MouseEventArgs) Handles ConText.MouseDown
        ' Over a selection the cursor becomes an arrow, and otherwise it is the text I-beam. The
        ' same rule is repeated on MouseEnter and MouseUp.
        If ConText.SelectionLength > 0 Then
            ConText.Cursor = Cursors.Arrow
        Else
            ConText.Cursor = Cursors.IBeam
        End If
    End Sub

    Private Sub ConText_MouseEnter(sender As Object, e As EventArgs) Handles ConText.MouseEnter
        If ConText.SelectionLength > 0 Then
            ConText.Cursor = Cursors.Arrow
        Else
            ConText.Cursor = Cursors.IBeam
        End If
    End Sub

    Private Sub 格式刷_ToolStrip_Click(sender As Object, e As EventArgs) Handles 格式刷_ToolStrip.Click
        ' This is the first step of the format painter: it captures the selection's font.
        ' ConText_MouseUp applies that font to the next selection.
        TempFont = ConText.SelectionFont
    End Sub

    Private Sub ConText_MouseUp(sender As Object, e As MouseEventArgs) Handles ConText.MouseUp
        If ConText.SelectionLength > 0 Then
            ConText.Cursor = Cursors.Arrow
        Else
            ConText.Cursor = Cursors.IBeam
        End If
        ' The captured font is applied to the selection just made, and the button is unchecked so
        ' the painter works only once.
        If 格式刷_ToolStrip.Checked Then
            ConText.SelectionFont = TempFont
            格式刷_ToolStrip.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Acts as a one-shot timer. ConText_TextChanged enables it after an edit, and it disables
    ''' itself after a single save.
    ''' </summary>
    Private Sub AutoSave_Timer_Tick(sender As Object, e As EventArgs) Handles AutoSave_Timer.Tick
        ' The timer has no caption for an error message's title, so the save button stands as the
        ' sender.
        保存SToolStripButton_Click(保存SToolStripButton, e)
        ' The status is changed only after a save that succeeded, so the user can tell an
        ' automatic save from a manual one.
        If RichTextStatu.Text = "已保存！" Then RichTextStatu.Text = "自动保存！"
        AutoSave_Timer.Enabled = False
    End Sub

    Private Sub ConText_TextChanged(sender As Object, e As EventArgs) Handles ConText.TextChanged
        ' Text loaded while the intro is shown does not count as an edit.
        If TabControl1.SelectedIndex = 0 And Not IntroShown Then NoteChanged = True
        If 清除格式_ToolStrip.Checked Then
            ' The limit is 500000 characters, counted on the plain text in plain mode and on the
            ' RTF otherwise. Going over it turns the status red and drops NoteChanged, and the
            ' save handler then refuses to save.
            If ConText.Text.Length > 500000 Then
                RichTextStatu.ForeColor = Color.Red
                NoteChanged = False
            Else
                RichTextStatu.ForeColor = Color.Black
            End If
        Else
            If ConText.Rtf.Length > 500000 Then
                RichTextStatu.ForeColor = Color.Red
                NoteChanged = False
            Else
                RichTextStatu.ForeColor = Color.Black
            End If
        End If

        ' The character count replaces any saved notice, so after an edit the status no longer
        ' reads as saved.
        RichTextStatu.Text = "总字数:" & ConText.Text.Length
        If Set_Form.CheckBox_AutoSave.Checked Then AutoSave_Timer.Enabled = True
    End Sub
    ''' <summary>
    ''' Writes RTF through RichTextBox.SaveFile when the extension is .rtf in any letter case. Any
    ''' other extension gets plain text in the system default encoding, with each LF turned into
    ''' CRLF, so "a" LF "b" is written as "a" CR LF "b". A write error shows a message, and the wait
    ''' cursor is still reset afterwards.
    ''' </summary>
    Sub SaveFile(ByVal FileName As String)
        Try
            Cursor = Cursors.WaitCursor
            Try
                Dim Extension As String = IO.Path.GetExtension(FileName).ToLower
                If Extension = ".rtf" Then
                    ConText.SaveFile(FileName)
                Else
                    IO.File.WriteAllText(FileName, ConText.Text.Replace(vbLf, vbCrLf), System.Text.Encoding.Default)
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Cursor = Cursors.Arrow
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
