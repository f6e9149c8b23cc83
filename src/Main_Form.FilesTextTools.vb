' Main window logic for the document, tree and database features, split across these Form members:
' loading files into the ConText editor, clipboard and edit commands, moving around Dir_TreeView,
' exporting records to disk, text transformations, merging child records, and deleting nodes or
' adding pictures. Each tree node's Name is the key used in every query: it matches 编号 in 记录 for
' its own row, 目录 for its child rows, and 节点 in 书签 and 图库. Record bodies are kept either as plain
' text or as RTF, chosen by the third column's flag, with the marker string 双引号 put back as a
' double quote whenever a body is read. Every database step opens its own OleDbConnection from
' AccessConnectionString and reports failures in a message box rather than throwing.
Imports System.Data.OleDb
Imports System.Text
Imports System.IO
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

#Region "文件处理"
    '打开文件
    Public Sub OpenFile(ByVal FileName As String)
        ' The wait cursor stays until the last line. Every failure is caught on the way, so the
        ' arrow cursor is always restored.
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The extension is lowered first, so "PHOTO.JPG" is matched by ".jpg" in the list
            ' below.
            Dim ExtName As String = Path.GetExtension(FileName).ToLower
            If ExtName = ".rtf" Then
                ConText.LoadFile(FileName)
            ElseIf {".bmp", ".jpg", ".png", ".gif"}.Contains(ExtName) Then
                ' Images go in through the clipboard because the editor can only take them by
                ' pasting. This replaces whatever the user had on the clipboard.
                Try
                    Dim OpenImage As Image = Image.FromFile(FileName)
                    Clipboard.SetDataObject(OpenImage)
                    Dim myFormat As DataFormats.Format
                    myFormat = DataFormats.GetFormat(DataFormats.Bitmap)
                    ' Pasting in Bitmap format puts the picture at the caret as an embedded image.
                    ConText.Paste(myFormat)
                    ' The editor holds its own copy, so the file is let go.
                    OpenImage.Dispose()
                Catch ex As Exception

                    ' A bad image is reported here. The clipboard is still cleared below and the
                    ' outer handler is not reached.
                    MessageBox.Show(ex.Message)
                End Try
                Clipboard.Clear()
            Else
                ' Any other extension, including unknown ones, is read as text in
                ' Encoding.Default, the system's ANSI code page on .NET Framework. It replaces the
                ' whole editor content and drops any formatting.
                ConText.Text = File.ReadAllText(FileName, Encoding.Default)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub
    '粘贴
    Private Sub 粘贴PToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 粘贴PToolStripMenuItem.Click, 粘贴_Tool.Click, 粘贴PToolStripButton.Click
        ConText.Paste()
    End Sub
    '粘贴文本
    Private Sub 粘贴文本_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 粘贴文本_Tool.Click
        ' Only the clipboard's plain text is inserted, without formatting. If the clipboard holds
        ' no text, GetText returns an empty string, and the selection is simply deleted.
        ConText.SelectedText = Clipboard.GetText()
    End Sub
    '复制
    Private Sub 复制CToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 复制CToolStripMenuItem.Click, 复制_Tool.Click, 复制CToolStripButton.Click
        ConText.Copy()
    End Sub
    '全选
    Private Sub 全选AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全选AToolStripMenuItem.Click, 全选_Tool.Click
        ConText.SelectAll()
    End Sub
    '剪切
    Private Sub 剪切TToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 剪切TToolStripMenuItem.Click, 剪切_Tool.Click, 剪切UToolStripButton.Click
        ConText.Cut()
    End Sub
    '替换
    Private Sub 替换_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 替换HToolStripMenuItem.Click, 替换_Tool.Click
        ' Replace_Form is one shared instance. The two check boxes are set opposite to each other
        ' before Show, so the form opens in replace mode; the find handler below does the reverse.
        Replace_Form.替换.Checked = True
        Replace_Form.查找.Checked = False
        Replace_Form.Show()
    End Sub
    '查找
    Private Sub 查找_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查找FToolStripMenuItem.Click, 查找_Tool.Click
        Replace_Form.查找.Checked = True
        Replace_Form.替换.Checked = False
        Replace_Form.Show()
    End Sub
    '删除
    Private Sub 删除_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除_Tool.Click
        ConText.SelectedText = ""
    End Sub
    '打开
    Private Sub 打开OToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打开OToolStripButton.Click, 打开OToolStripMenuItem.Click
        Try
            ' Opening a file always switches to the directory tab. It also makes sure a tree node
            ' is selected, falling back to the first top-level node, so later saves have a node to
            ' act on.
            TabControl1.SelectTab(0)
            If Dir_TreeView.SelectedNode Is Nothing Then
                Dir_TreeView.SelectedNode = Dir_TreeView.Nodes(0)
            End If
            ' Dir returns "" when the remembered file no longer exists, so the dialog does not
            ' start on a missing path.
            If Dir(OpenFileAll.FileName) = "" Then OpenFileAll.FileName = ""
            OpenFileAll.Title = "打开"
            OpenFileAll.Filter = "文本文档|*.txt|Rtf文档|*.rtf|图片文件|*.jpg;*.gif;*.png;*.bmp|所有文件|*.*"
            If OpenFileAll.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            OpenFile(OpenFileAll.FileName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '另存为
    Private Sub 另存为AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 另存为AToolStripMenuItem.Click
        Try

            ' The file name is proposed from the selected node's caption. The writing itself is
            ' done by SaveFile.
            SaveFileAll.FileName = Dir_TreeView.SelectedNode.Text
            SaveFileAll.Title = "保存"
            SaveFileAll.Filter = "文本文档|*.txt|Rtf文档|*.rtf"
            If SaveFileAll.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            SaveFile(SaveFileAll.FileName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "编辑"
    '撤销
    Private Sub 撤销_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 撤消UToolStripMenuItem.Click, 撤销UToolStripButton.Click, 撤销_Tool.Click
        ConText.Undo()
    End Sub
    '后退
    Private Sub 重做_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 重做RToolStripButton.Click, 重做RToolStripMenuItem.Click
        ConText.Redo()
    End Sub


#End Region
#Region "导航"
    Private Sub NodePre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodePre.Click
        ' The three navigation buttons only act while the directory tab is shown. They move
        ' between visible nodes, so children of collapsed nodes are skipped.
        If TabControl1.SelectedIndex <> 0 Then Exit Sub
        If Dir_TreeView.SelectedNode.PrevVisibleNode IsNot Nothing Then
            Dir_TreeView.SelectedNode = Dir_TreeView.SelectedNode.PrevVisibleNode
        End If
    End Sub
    Private Sub NodeNex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeNex.Click
        If TabControl1.SelectedIndex <> 0 Then Exit Sub
        If Dir_TreeView.SelectedNode.NextVisibleNode IsNot Nothing Then
            Dir_TreeView.SelectedNode = Dir_TreeView.SelectedNode.NextVisibleNode
        End If
    End Sub
    Private Sub NodeExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeExp.Click
        If TabControl1.SelectedIndex <> 0 Then Exit Sub
        If Dir_TreeView.SelectedNode.IsExpanded Then
            Dir_TreeView.SelectedNode.Collapse()
        Else
            Dir_TreeView.SelectedNode.Expand()
        End If
    End Sub
#End Region
#Region "插入"
#Region "导出"
    '导出
    Private Sub 导出EToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出EToolStripMenuItem.Click
        ' The selected folder becomes the root of the export. ExText writes the selected node's
        ' descendants under it, not the node itself.
        AllFolderBrowser.RootFolder = Environment.SpecialFolder.Desktop
        AllFolderBrowser.ShowNewFolderButton = False
        If AllFolderBrowser.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' The tree is hidden during the export, and the progress bar shows in its place, while
        ' ExText expands every node it visits.
        Dir_TreeView.Visible = False
        ProgressBar_Tree.Visible = True
        Me.Cursor = Cursors.WaitCursor
        ExText(Dir_TreeView.SelectedNode, AllFolderBrowser.SelectedPath)
        Dir_TreeView.Visible = True
        ProgressBar_Tree.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks AllNodes depth first. For each child it loads the 记录 row whose 编号 equals the node's
    ''' Name and writes the body to PathStr plus the node's FullPath. For example, node path "A\B"
    ''' under "D:\Out" becomes "D:\Out\A\B.txt" or ".rtf", with folder A created on demand.
    ''' </summary>
    Sub ExText(ByVal AllNodes As TreeNode, ByVal PathStr As String)
        Dim CurTreeNode As TreeNode
        Dim AccessDataAdapter As OleDbDataAdapter
        Dim AccessConnection As OleDbConnection
        '创建数据库连接
        Dim strSQL As String
        Dim AccessDataSet As DataSet
        ' The bar is reset on every call and its Maximum is the sibling count of the current
        ' level. It therefore tracks progress within the level being walked, not the whole export.
        ProgressBar_Tree.Value = 0
        For Each CurTreeNode In AllNodes.Nodes
            Status_CurNode.Text = "当前：" & CurTreeNode.Text
            ' Refresh forces the status text to repaint while this loop keeps the UI thread busy.
            Me.Refresh()
            ProgressBar_Tree.Maximum = AllNodes.Nodes.Count()
            If ProgressBar_Tree.Value < ProgressBar_Tree.Maximum Then ProgressBar_Tree.Value += 1

            Try

                strSQL = "SELECT * FROM 记录 WHERE 编号=?"
                AccessConnection = New OleDbConnection(AccessConnectionString)
                AccessConnection.Open()
                AccessDataAdapter = New OleDbDataAdapter(strSQL, AccessConnection)
                AccessDataAdapter.SelectCommand.Parameters.AddWithValue("@NodeID", CurTreeNode.Name)
                AccessConnection.Close()
                AccessDataSet = New DataSet
                ' Fill opens and closes the connection itself, so closing it beforehand does not
                ' stop the query.
                AccessDataAdapter.Fill(AccessDataSet)
                ' A node with no record writes no file; its later siblings are still exported.
                If AccessDataSet.Tables(0).Rows.Count = 0 Then Exit Try
                ' The third column chooses the format: True means the fourth column holds plain
                ' text, False means it holds RTF.
                If CBool(AccessDataSet.Tables(0).Rows(0)(2)) Then
                    Dim StrText As String = AccessDataSet.Tables(0).Rows(0)(3).ToString.Replace("双引号", ControlChars.Quote)
                    ' Bodies that are empty or whitespace only produce no file. Their child nodes
                    ' are still visited below.
                    If StrText.Trim <> "" Then
                        Dim FileNameStr As String = PathStr + "\" & CurTreeNode.FullPath & ".txt" '设定保存的本地文件
                        If System.IO.Directory.Exists(IO.Path.GetDirectoryName(FileNameStr)) = False Then System.IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FileNameStr))
                        ' WriteAllText without an encoding writes UTF-8 without a byte order mark.
                        File.WriteAllText(PathStr + "\" & CurTreeNode.FullPath & ".txt", StrText)
                    End If
                Else
                    ' A throwaway RichTextBox parses the RTF, so emptiness can be judged on its
                    ' plain text and the file saved as RTF.
                    Dim TextStr As New System.Windows.Forms.RichTextBox()
                    TextStr.Rtf = AccessDataSet.Tables(0).Rows(0)(3).ToString.Replace("双引号", ControlChars.Quote)
                    If TextStr.Text.Trim <> "" Then
                        Dim FileNameStr As String = PathStr + "\" & CurTreeNode.FullPath & ".rtf" '设定保存的本地文件
                        If System.IO.Directory.Exists(IO.Path.GetDirectoryName(FileNameStr)) = False Then System.IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FileNameStr))
                        TextStr.SaveFile(FileNameStr)
                    End If
                End If
            Catch ex As Exception
                ' A failing node is reported, and the walk still goes on to its children and its
                ' later siblings.
                MsgBox(ex.Message)
            End Try
            ' Each node is expanded before its Nodes are counted, and ExText recurses only into
            ' nodes that then have children.
            CurTreeNode.Expand()
            If CurTreeNode.Nodes.Count > 0 Then ExText(CurTreeNode, PathStr)

        Next
    End Sub
#End Region
#End Region

#Region "循环照片"
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Switching tabs resets NoteChanged. Tab 0 delegates to the 还原 handler.
        NoteChanged = False
        Select Case TabControl1.SelectedIndex
            Case 0
                还原ToolStripButton_Click(sender, e)
            Case 1
                If Search_TreeView.SelectedNode Is Nothing Then Exit Sub
                ' On the search tab only level-1 nodes are loaded, and on the mark tab only
                ' level-2 nodes. Any other selection leaves the editor as it is.
                If Not Search_TreeView.SelectedNode.Level = 1 Then Exit Sub
                ReadNode(Search_TreeView.SelectedNode.Name)
                ' The status bar shows the node text and its child node count, followed by
                ' PicCStr.
                Status_CurNode.Text = "当前:" & Search_TreeView.SelectedNode.Text & " (" & Search_TreeView.SelectedNode.Nodes.Count() & PicCStr & ")"
            Case 2
                If Mark_TreeView.SelectedNode Is Nothing Then Exit Sub
                If Not Mark_TreeView.SelectedNode.Level = 2 Then Exit Sub
                ReadNode(Mark_TreeView.SelectedNode.Name)
                Status_CurNode.Text = "当前:" & Mark_TreeView.SelectedNode.Text & " (" & Mark_TreeView.SelectedNode.Nodes.Count() & PicCStr & ")"
        End Select
    End Sub

#End Region

#Region "编辑文本"
#Region "设置"
    Private Sub 处理多个文本MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 处理多个文本MenuItem.Click
        ' MulitText_Form opens modeless, while Text_Form below is modal and blocks the main window
        ' until closed.
        MulitText_Form.Show()
    End Sub
    Private Sub 设置常用短语MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 设置常用短语MenuItem.Click
        Text_Form.ShowDialog()
    End Sub
#End Region
#Region "删除"
    Private Sub 删除所有断行MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除所有断行MenuItem.Click
        ' RichTextBox.Text uses LF alone for line breaks, so vbLf covers them all. The next two
        ' lines also strip ASCII spaces and the ideographic space U+3000.
        ConText.Text = ConText.Text.Replace(vbLf, "")
        ConText.Text = ConText.Text.Replace(Chr(32), "")
        ConText.Text = ConText.Text.Replace(ChrW(12288), "")
    End Sub
    Private Sub 删除所有空行MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除所有空行MenuItem.Click
        Dim StrT As String = ConText.Text
        ' One Replace pass halves runs of line feeds, so it repeats until nothing changes. For
        ' example, "a\n\n\nb" becomes "a\n\nb" and then "a\nb". A single leading or trailing line
        ' feed stays.
        While StrT <> StrT.Replace(vbLf & vbLf, vbLf)
            StrT = StrT.Replace(vbLf & vbLf, vbLf)
        End While
        ConText.Text = StrT
    End Sub
#End Region
#Region "标点"
    Private Sub 插入特殊符号MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 插入特殊符号MenuItem.Click
        Symbol_Form.Show()
    End Sub
#End Region
#Region "转换"
    Private Sub 转换文本编码MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 转换文本编码MenuItem.Click
        ' Toggles the view. Text that starts with an RTF header is parsed back into formatted
        ' content; otherwise the editor's RTF source is shown as plain text.
        If ConText.Text.StartsWith("{\rtf1") Then
            ConText.Rtf = ConText.Text
        Else
            ConText.Text = ConText.Rtf
        End If
    End Sub
    Private Sub 中英标点转换MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 中英标点转换MenuItem.Click
        Dim MyRichTextBox As New RichTextBox()
        ' CMark and EMark are parallel lists of 20 entries each, paired by index. For example, "，"
        ' at index 0 pairs with ",", and "/" maps to itself.
        Dim CMark As String() = Split("，|。|/|《|》|？|；|’|：|【|】|、|『|』|～|！|￥|×|（|）", "|")
        Dim EMark As String() = Split(",|.|/|<|>|?|;|'|:|[|]|\|{|}|~|!|$|*|(|)", "|")
        ' The work is done on an off-screen copy, so ConText is updated once at the end.
        MyRichTextBox.Rtf = ConText.Rtf
        For i As Integer = 0 To CMark.Length - 1 Step 1
            ' Each mark is replaced where it stands, so the text keeps its formatting. Every mark
            ' is one character, so the places found in the text stay right.
            Dim Plain As String = MyRichTextBox.Text
            Dim At As Integer = Plain.IndexOf(CMark(i))
            Do While At >= 0
                MyRichTextBox.Select(At, 1)
                MyRichTextBox.SelectedText = EMark(i)
                ' The search goes on in the unchanged Plain snapshot, one place past the last hit.
                ' That snapshot is taken again for each mark.
                At = Plain.IndexOf(CMark(i), At + 1)
            Loop
        Next
        ' Curly double quotes are written as the RTF control words \ldblquote and \rdblquote, not
        ' as characters, so they are replaced in the RTF source itself.
        MyRichTextBox.Rtf = MyRichTextBox.Rtf.Replace("\ldblquote", ControlChars.Quote)
        MyRichTextBox.Rtf = MyRichTextBox.Rtf.Replace("\rdblquote", ControlChars.Quote)
        ConText.Rtf = MyRichTextBox.Rtf
    End Sub
    Private Sub 英中标点转换MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 英中标点转换MenuItem.Click
        Dim MyRichTextBox As New RichTextBox()
        ' Same mark table as the Chinese to English direction, searched the other way: each
        ' English mark becomes its Chinese partner. Curly quotes have no step here.
        Dim CMark As String() = Split("，|。|/|《|》|？|；|’|：|【|】|、|『|』|～|！|￥|×|（|）", "|")
        Dim EMark As String() = Split(",|.|/|<|>|?|;|'|:|[|]|\|{|}|~|!|$|*|(|)", "|")
        MyRichTextBox.Rtf = ConText.Rtf
        For i As Integer = 0 To CMark.Length - 1 Step 1
            Dim Plain As String = MyRichTextBox.Text
            Dim At As Integer = Plain.IndexOf(EMark(i))
            Do While At >= 0
                MyRichTextBox.Select(At, 1)
                MyRichTextBox.SelectedText = CMark(i)
                At = Plain.IndexOf(EMark(i), At + 1)
            Loop
        Next
        ConText.Rtf = MyRichTextBox.Rtf
    End Sub
    Private Sub 大写小写转换MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 大写小写转换MenuItem.Click
        ' Assigning Text rebuilds the content as plain text, so formatting is lost. The same holds
        ' for the three conversions below.
        ConText.Text = ConText.Text.ToLower
    End Sub
    Private Sub 小写大写转换MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 小写大写转换MenuItem.Click
        ConText.Text = ConText.Text.ToUpper
    End Sub
    Private Sub 全角半角转换MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全角半角转换MenuItem.Click
        ' StrConv Narrow turns full-width characters into their half-width forms; Wide below does
        ' the opposite.
        ConText.Text = StrConv(ConText.Text, VbStrConv.Narrow)
    End Sub
    Private Sub 半角全角转换MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 半角全角转换MenuItem.Click
        ConText.Text = StrConv(ConText.Text, VbStrConv.Wide)
    End Sub
#End Region
#Region "合并分割"
    ''' <summary>
    ''' Appends every child record of the selected node to the editor: a line feed, the title from
    ''' the second column, a line feed, then the body. RTF bodies are flattened to plain text first.
    ''' Existing editor text is kept in front.
    ''' </summary>
    Private Sub 合并子级EN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 合并子级EN.Click
        Try
            ProgressBar_Con.Width = TackPlace.Width
            TackPlace.Visible = False
            ProgressBar_Con.Visible = True
            ' The bar's Maximum comes from the tree's child count, while the loop runs over
            ' database rows. The guard at each step keeps Value within range if the two counts
            ' differ.
            ProgressBar_Con.Maximum = Dir_TreeView.SelectedNode.Nodes.Count
            Dim AccessDataAdapter As OleDbDataAdapter  '创建数据适配器
            Dim strSQL As String
            strSQL = "SELECT * FROM 记录 WHERE 目录=?"
            Dim AccessConnection As New OleDbConnection(AccessConnectionString)
            '创建数据库连接
            AccessConnection.Open()              '打开数据库
            AccessDataAdapter = New OleDbDataAdapter(strSQL, AccessConnection)
            AccessDataAdapter.SelectCommand.Parameters.AddWithValue("@Dir", Dir_TreeView.SelectedNode.Name)
            Dim AccessDataSet As New DataSet
            AccessDataAdapter.Fill(AccessDataSet)    '把数据放入dataset
            AccessConnection.Close()
            ' With no child rows the progress bar is swapped back for TackPlace and nothing is
            ' appended.
            If AccessDataSet.Tables(0).Rows.Count = 0 Then
                ProgressBar_Con.Visible = False
                TackPlace.Visible = True
                Exit Sub
            End If
            Me.Refresh()
            For Num As Integer = 0 To AccessDataSet.Tables(0).Rows.Count - 1 Step 1
                If Num <= ProgressBar_Con.Maximum Then ProgressBar_Con.Value = Num
                If CBool(AccessDataSet.Tables(0).Rows(Num)(2)) Then
                    ConText.Text = ConText.Text & vbLf & AccessDataSet.Tables(0).Rows(Num)(1) & vbLf & AccessDataSet.Tables(0).Rows(Num)(3).ToString.Replace("双引号", ControlChars.Quote)
                Else
                    Dim TextStr As New System.Windows.Forms.RichTextBox()
                    TextStr.Rtf = AccessDataSet.Tables(0).Rows(Num)(3).ToString.Replace("双引号", ControlChars.Quote)
                    ConText.Text = ConText.Text & vbLf & AccessDataSet.Tables(0).Rows(Num)(1) & vbLf & TextStr.Text
                End If
            Next

            ProgressBar_Con.Value = 0
            ProgressBar_Con.Visible = False
            TackPlace.Visible = True
        Catch ex As Exception
            ' Any failure leaves the progress bar visible and TackPlace hidden, because the
            ' restore lines are skipped.
            MsgBox("合并节点出错：" & vbCrLf & "信息：" & ex.Message, , "读取")
        End Try
    End Sub
#Region "分割"
    Private Sub 分割当前记录MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 分割当前记录MenuItem.Click
        ' Splitting only applies on the directory tab, and Cut_Form is modal.
        If TabControl1.SelectedIndex <> 0 Then Exit Sub
        Cut_Form.ShowDialog()
    End Sub
#End Region
#End Region
#End Region

#Region "树状节点的快捷键-删除"
    Private Sub Dir_TreeView_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Dir_TreeView.KeyDown
        ' The Delete key goes through the same handler as the menu item, so it asks the same
        ' confirmation.
        If e.KeyCode = Keys.Delete Then 删除记录_Click(sender, e)
    End Sub
    Private Sub 删除记录_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除记录DC.Click
        ' The first top-level node can never be deleted, and with no node selected there is none.
        If Dir_TreeView.SelectedNode Is Nothing Or Dir_TreeView.SelectedNode Is Dir_TreeView.Nodes(0) Then Exit Sub
        If MsgBox("删除后记录将不可恢复！是否继续？", MsgBoxStyle.YesNo, "警告") = MsgBoxResult.No Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ProgressBar_Tree.Width = FormBoder.SplitterDistance - 4
        Status_CurNode.Visible = False
        ProgressBar_Tree.Visible = True
        Me.Refresh()
        ' DelNode runs on the UI thread. The progress bar is shown and Refresh called beforehand
        ' so it appears during the work.
        DelNode(Dir_TreeView.SelectedNode.Name)
        ProgressBar_Tree.Value = 0
        ProgressBar_Tree.Visible = False
        Status_CurNode.Visible = True
        ConText.Text = ""
        ' The database is cleared first. Removing the tree node then drops its whole subtree from
        ' view at once. Its parent is selected then, as Windows' tree selects another node; Mono's
        ' leaves none, for 新建 and 删除 to fail on.
        Dim ParentNode As TreeNode = Dir_TreeView.SelectedNode.Parent
        ' Remove drops the node with all its descendants, which DelNode has already deleted from
        ' the database.
        Dir_TreeView.SelectedNode.Remove()
        Dir_TreeView.SelectedNode = ParentNode
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes NodeID's rows from 记录, 书签 and 图库, then finds the 记录 rows whose 目录 is NodeID and
    ''' recurses on each, by its first column. Each table is handled in its own Try, so a failure in
    ''' one is reported under its own caption and the later steps still run.
    ''' </summary>
    Public Sub DelNode(ByVal NodeID As String)
        Try
            Dim AccessCommand As OleDbCommand
            Dim strSQL As String
            strSQL = "DELETE FROM 记录 WHERE 编号=?"
            Using AccessConnection As New OleDbConnection(AccessConnectionString)
                '创建数据库连接
                AccessConnection.Open()              '打开数据库
                AccessCommand = New OleDbCommand(strSQL, AccessConnection)
                AccessCommand.Parameters.AddWithValue("@NodeID", NodeID)
                AccessCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, , "DelNode")
        End Try
        Try
            Dim AccessCommand As OleDbCommand
            Dim strSQL As String
            strSQL = "DELETE FROM 书签 WHERE 节点=?"
            Using AccessConnection As New OleDbConnection(AccessConnectionString)
                '创建数据库连接
                AccessConnection.Open()              '打开数据库
                AccessCommand = New OleDbCommand(strSQL, AccessConnection)
                AccessCommand.Parameters.AddWithValue("@NodeID", NodeID)
                AccessCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, , "DelNodeMark")
        End Try
        Try
            Dim AccessCommand As OleDbCommand
            Dim strSQL As String
            strSQL = "DELETE FROM 图库 WHERE 节点=?"
            Using AccessConnection As New OleDbConnection(AccessConnectionString)
                '创建数据库连接
                AccessConnection.Open()              '打开数据库
                AccessCommand = New OleDbCommand(strSQL, AccessConnection)
                AccessCommand.Parameters.AddWithValue("@NodeID", NodeID)
                AccessCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, , "DelNodePic")
        End Try
        Try
            Dim AccessDataAdapter As OleDbDataAdapter  '创建数据适配器
            Dim strSQL As String
            ' Child rows are looked up by 目录 after the parent's own row is gone. This works
            ' because the children are found by their own column, not through the parent row.
            strSQL = "SELECT * FROM 记录 WHERE 目录=?"
            Dim AccessConnection As New OleDbConnection(AccessConnectionString)
            '创建数据库连接
            AccessConnection.Open()              '打开数据库
            AccessDataAdapter = New OleDbDataAdapter(strSQL, AccessConnection)
            AccessDataAdapter.SelectCommand.Parameters.AddWithValue("@NodeID", NodeID)
            AccessConnection.Close()
            Dim AccessDataSet As New DataSet
            AccessDataAdapter.Fill(AccessDataSet)    '把数据放入dataset
            ' A node without children ends the recursion here.
            If AccessDataSet.Tables(0).Rows.Count = 0 Then Exit Sub
            ' Maximum is count minus one, so the last index fills the bar. Each recursive call
            ' resets it for its own child list.
            ProgressBar_Tree.Maximum = AccessDataSet.Tables(0).Rows.Count - 1
            Me.Refresh()
            For Num As Integer = 0 To AccessDataSet.Tables(0).Rows.Count - 1 Step 1
                If Num <= ProgressBar_Tree.Maximum Then ProgressBar_Tree.Value = Num
                DelNode(AccessDataSet.Tables(0).Rows(Num)(0))
            Next
        Catch ex As Exception
            MsgBox(ex.Message, , "DelNodeChild")
        End Try
    End Sub
#End Region
#Region "添加照片"
    Private Sub 添加照片AP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 添加照片AP.Click
        ' OpenFileAll is shared with the open command. Multiselect is turned on here and not
        ' turned back off.
        If Dir(OpenFileAll.FileName) = "" Then OpenFileAll.FileName = ""
        OpenFileAll.Title = "打开"
        OpenFileAll.Multiselect = True
        OpenFileAll.Filter = "图片文件|*.jpg;*.gif;*.png;*.bmp|所有文件|*.*"
        If OpenFileAll.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            Dim FileNamePic As String() = OpenFileAll.FileNames
            ProgressBar_Con.Width = TackPlace.Width
            RichTextStatu.Visible = False
            ProgressBar_Con.Visible = True
            Me.Refresh()
            ' Pictures are stored under the selected node's Name.
            AddPic(FileNamePic, Dir_TreeView.SelectedNode.Name)
            ProgressBar_Con.Value = 0
            RichTextStatu.Visible = True
            ProgressBar_Con.Visible = False
        End If
        保存SToolStripButton_Click(sender, e)
        ReadNode(Dir_TreeView.SelectedNode.Name)
    End Sub
    Public Sub AddPic(ByVal FileName() As String, ByVal NodeID As String)
        ' With one file Maximum is 0, and index 0 still passes the guard below.
        ProgressBar_Con.Maximum = FileName.Count - 1
        Me.Refresh()
        For index As Integer = 0 To FileName.Count - 1 Step 1
            If index <= ProgressBar_Con.Maximum Then ProgressBar_Con.Value = index
            Try
                ' A new connection is opened for each file, so one unreadable file is reported and
                ' the rest are still inserted.
                Using AccessConnection As New OleDbConnection(AccessConnectionString)
                    '创建数据库连接
                    AccessConnection.Open()              '打开数据库
                    Dim PicName As String = FileName(index)
                    Dim RichPicBytes As Byte() = My.Computer.FileSystem.ReadAllBytes(PicName)
                    Dim strSQL As String = "INSERT INTO 图库(节点,图片) VALUES(?,?)"
                    Dim AccessCommand As New OleDbCommand(strSQL, AccessConnection)
                    AccessCommand.Parameters.AddWithValue("@NodeID", NodeID)
                    ' OleDb binds "?" placeholders by position, so this unnamed second parameter
                    ' fills 图片 with the file's raw bytes.
                    AccessCommand.Parameters.Add(New OleDbParameter)
                    AccessCommand.Parameters(1).Value = RichPicBytes
                    AccessCommand.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                MsgBox(ex.Message, , "AddPic")
            End Try
        Next
        Try

            Dim AccessCommand As OleDbCommand
            Dim strSQL As String
            ' The record's 照片 flag is set once after the loop. It is set even if some inserts
            ' failed or the file list was empty.
            strSQL = "UPDATE 记录 SET 照片=1" & " WHERE 编号=?"
            Using AccessConnection As New OleDbConnection(AccessConnectionString)
                '创建数据库连接
                AccessConnection.Open()              '打开数据库
                AccessCommand = New OleDbCommand(strSQL, AccessConnection)
                AccessCommand.Parameters.AddWithValue("@NodeID", NodeID)
                AccessCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, , "AddPic")
        End Try
    End Sub
#End Region
End Class
