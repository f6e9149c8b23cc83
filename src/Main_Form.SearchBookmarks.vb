' Links a lazily loaded note tree, a full-text search list and a bookmark tree, all backed by the
' 记录 and 书签 tables of an Access database through OLE DB. Each tree node gets a placeholder child,
' and expanding it swaps in the rows whose 目录 equals the node's Name. Search hits and bookmarks
' jump back to the note tree: GetNodePath builds the chain of parent ids, and OpenNode expands
' along it. Categories are 书签 rows with 图标 0, and GetMark reloads the add-bookmark list from them
' after they change. A page-load handler also gathers item ids and titles that a status click
' later opens.
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Children are rebuilt from the database on every expand, so the tree always reflects the
    ''' current 记录 rows whose 目录 column holds this node's Name.
    ''' </summary>
    Private Sub Dir_TreeView_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles Dir_TreeView.BeforeExpand
        Dim CurPoint As String = e.Node.Name
        ' Clearing first removes the "Null" placeholder and any earlier load, so reloading never
        ' duplicates nodes.
        e.Node.Nodes.Clear()
        Dim SqlStr As String
        SqlStr = "SELECT * FROM 记录 WHERE 目录=?"
        Dim OleDbConnection As New OleDb.OleDbConnection(AccessConnectionString)
        Dim OleDbAdapter As OleDb.OleDbDataAdapter
        Dim DataSet As DataSet
        Dim Count As Integer
        Dim ChildNode As TreeNode
        Try
            OleDbConnection.Open()
            OleDbAdapter = New OleDb.OleDbDataAdapter(SqlStr, OleDbConnection)
            OleDbAdapter.SelectCommand.Parameters.AddWithValue("?", CurPoint)
            DataSet = New DataSet
            OleDbAdapter.Fill(DataSet)
            OleDbConnection.Close()
            ' With no child rows the node ends up with no children, so its expand marker
            ' disappears.
            If DataSet.Tables(0).Rows.Count = 0 Then Exit Sub
            For Count = 0 To DataSet.Tables(0).Rows.Count - 1
                ChildNode = New TreeNode
                ' Columns are read by position: 0 is the note id used as the node Name, 1 the
                ' title, and 5 and 6 the two image indices.
                ChildNode.Name = DataSet.Tables(0).Rows(Count)(0)
                ChildNode.Text = DataSet.Tables(0).Rows(Count)(1)
                ChildNode.ImageIndex = DataSet.Tables(0).Rows(Count)(5)
                ChildNode.SelectedImageIndex = DataSet.Tables(0).Rows(Count)(6)
                ' The placeholder makes the node show an expand marker before its children are
                ' known; expanding it re-enters this handler.
                ChildNode.Nodes.Add("Null")
                e.Node.Nodes.Add(ChildNode)
            Next
        Catch ex As Exception
            MsgBox("读取子节点出错" & vbNewLine & "信息：" & ex.Message, , "读取")
        End Try
    End Sub
    ''' <summary>
    ''' Selects a note in Dir_TreeView by id. The path is built first, because a node can only be
    ''' reached once all its ancestors have been expanded.
    ''' </summary>
    Public Sub FindNode(ByVal NodeID As String)
        OpenNode(GetNodePath(NodeID))
    End Sub
    ''' <summary>
    ''' Returns the backslash path from the root to a note by recursing up the 目录 parent column.
    ''' Example: note 7 has parent 3, and note 3 has parent 烂笔头, so GetNodePath(7) calls
    ''' GetNodePath(3), which gives "烂笔头\3", and the result is "烂笔头\3\7".
    ''' </summary>
    Public Function GetNodePath(ByVal NodeID As String) As String
        Dim SqlStr As String
        Dim NodePath As String
        Dim NodePar As String
        ' The root name ends the recursion.
        If NodeID = "烂笔头" Then Return "烂笔头"
        NodePath = NodeID
        SqlStr = "SELECT * FROM 记录 WHERE 编号=" & NodeID
        Dim OleDbConnection As New OleDb.OleDbConnection(AccessConnectionString)
        OleDbConnection.Open()
        Dim OleDbAdapter As New OleDb.OleDbDataAdapter(SqlStr, OleDbConnection)
        OleDbConnection.Close()
        Dim DataSet As New DataSet
        OleDbAdapter.Fill(DataSet)
        ' An unknown id collapses to the root path, so OpenNode selects the root. An unknown
        ' ancestor drops out of the path, leaving, for example, "烂笔头\7".
        If DataSet.Tables(0).Rows.Count = 0 Then Return "烂笔头"
        ' Column 4 is the parent id (目录).
        NodePar = DataSet.Tables(0).Rows(0)(4)
        If NodePar <> "烂笔头" Then
            NodePath = GetNodePath(NodePar) & "\" & NodeID
        Else
            NodePath = "烂笔头\" & NodePath
        End If
        Return NodePath
    End Function
    ''' <summary>
    ''' Walks Dir_TreeView along a path from GetNodePath. Element 0 is the root, so matching starts
    ''' at index 1. Each matched node is expanded, which fires BeforeExpand to load its children
    ''' before the next element is searched among them.
    ''' </summary>
    Public Sub OpenNode(ByVal NodePath As String)
        Try
            ' A path without a separator is the root on its own.
            If InStr(NodePath, "\") Then
                Dim NodeArr() As String = NodePath.Split("\")
                Dim Nodes As TreeNodeCollection = Dir_TreeView.Nodes(0).Nodes
                Dim Node As TreeNode = Dir_TreeView.Nodes(0)
                For i As Integer = 1 To NodeArr.Count - 1
                    ' Node is the loop variable. When no child matches, it keeps the last node
                    ' visited and Nodes is not narrowed, so the selection can land on a node other
                    ' than the target. Mark_TreeView_NodeMouseDoubleClick compares names to detect
                    ' this.
                    For Each Node In Nodes
                        If Node.Name = NodeArr(i) Then
                            Node.Expand()
                            Nodes = Node.Nodes
                            Exit For
                        End If
                    Next
                Next
                Dir_TreeView.SelectedNode = Node
            Else
                Dir_TreeView.SelectedNode = Dir_TreeView.Nodes(0)
            End If
            ' Tab 0 holds the note tree, so the found node becomes visible.
            TabControl1.SelectedIndex = 0
            Dir_TreeView.Focus()
            SetProcessWorkingSetSize()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub Search_TreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Search_TreeView.AfterSelect
        ' Level 0 is the search-results heading, which has no note behind it.
        If Search_TreeView.SelectedNode.Level = 0 Then Exit Sub
        ReadNode(e.Node.Name)
        Status_CurNode.Text = "当前:" & e.Node.Text & " (" & e.Node.Nodes.Count & PicCStr & ")"
    End Sub
    Private Sub Search_TreeView_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Search_TreeView.NodeMouseDoubleClick
        ' The heading node is skipped; every other result's Name is a note id that FindNode can
        ' locate.
        If e.Node Is Search_TreeView.Nodes(0) Then Exit Sub
        FindNode(e.Node.Name)
    End Sub
    Private Sub TextBox_FindText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_FindText.Click
        TextBox_FindText.SelectAll()
    End Sub
    ''' <summary>
    ''' Every key press reaches the status reset at the end, but only Enter runs a search. Results
    ''' are listed flat under the first node of Search_TreeView.
    ''' </summary>
    Private Sub TextBox_FindText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_FindText.KeyPress
        If e.KeyChar = vbCr Then
            SearchStr = TextBox_FindText.Text
            Search_TreeView.Nodes(0).Nodes.Clear()
            Me.Cursor = Cursors.WaitCursor
            ' The progress bar is sized to the left pane and shown in place of the status text
            ' while the search runs.
            ProgressBar_Tree.Width = FormBoder.SplitterDistance - 4
            Status_CurNode.Visible = False
            ProgressBar_Tree.Visible = True
            Me.Refresh()

            ' Every note is loaded and matched in memory, because rich notes must be converted
            ' from RTF before their text can be searched.
            Dim SqlStr As String = "SELECT * FROM 记录"
            Dim OleDbConnection As New OleDb.OleDbConnection(AccessConnectionString)

            Try
                OleDbConnection.Open()
                Dim OleDbAdapter As New OleDb.OleDbDataAdapter(SqlStr, OleDbConnection)
                Dim DataSet As New DataSet
                OleDbAdapter.Fill(DataSet)
                OleDbConnection.Close()
                ' With no notes at all, the status line below reports that nothing was found.
                If DataSet.Tables(0).Rows.Count = 0 Then Exit Try
                ' One RichTextBox is reused for every row to turn RTF into plain text.
                Dim RichText As New RichTextBox
                Dim RowStr As String
                Dim IsPlain As Boolean
                Dim SearchNode As TreeNode
                ' Maximum is the last row index, so the bar is full on the final row.
                ProgressBar_Tree.Maximum = DataSet.Tables(0).Rows.Count - 1
                Me.Refresh()
                For Count = 0 To DataSet.Tables(0).Rows.Count - 1
                    If Count <= ProgressBar_Tree.Maximum Then ProgressBar_Tree.Value = Count
                    ' Column 2 flags a plain-text note. Otherwise column 3 holds RTF.
                    IsPlain = DataSet.Tables(0).Rows(Count)(2)
                    If IsPlain Then
                        ' The stored text carries the marker 双引号 in place of double quotes, and it
                        ' is turned back into a quote before matching. The title (column 1) is
                        ' appended, so a hit in either the body or the title counts.
                        RowStr = DataSet.Tables(0).Rows(Count)(3).ToString.Replace("双引号", """") & DataSet.Tables(0).Rows(Count)(1)
                    Else
                        RichText.Rtf = DataSet.Tables(0).Rows(Count)(3).ToString.Replace("双引号", """")
                        RowStr = RichText.Text & DataSet.Tables(0).Rows(Count)(1)
                    End If
                    ' Both sides are lower-cased, so the match ignores case. InStr returns 0 when
                    ' the text is not found, so any other position adds a result.
                    If InStr(RowStr.ToLower, SearchStr.ToLower) Then
                        SearchNode = New TreeNode
                        SearchNode.Name = DataSet.Tables(0).Rows(Count)(0)
                        SearchNode.Text = DataSet.Tables(0).Rows(Count)(1)
                        SearchNode.ImageIndex = DataSet.Tables(0).Rows(Count)(5)
                        SearchNode.SelectedImageIndex = DataSet.Tables(0).Rows(Count)(6)
                        Search_TreeView.Nodes(0).Nodes.Add(SearchNode)
                        Search_TreeView.Nodes(0).Expand()
                    Else
                    End If
                Next
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox(ex.Message, , sender.Text)
                Exit Sub
            End Try
        End If
        Me.Cursor = Cursors.Default
        ProgressBar_Tree.Value = 0
        ProgressBar_Tree.Visible = False
        Status_CurNode.Visible = True
        ' GetNodeCount(True) counts the heading too, so 1 is subtracted. For example, heading plus
        ' 3 hits gives 4 − 1 = 3.
        Status_CurNode.Text = "共发现" & Search_TreeView.GetNodeCount(True) - 1 & "项"
        SetProcessWorkingSetSize()
    End Sub
    ''' <summary>
    ''' Reloads the add-bookmark list with the names (column 3) of all categories, which are the 书签
    ''' rows with 图标 0.
    ''' </summary>
    Public Sub GetMark()
        加入书签AM.Items.Clear()
        Dim SqlStr As String = "SELECT * FROM 书签 WHERE 图标=0"
        Dim OleDbConnection As New OleDb.OleDbConnection(AccessConnectionString)
        Dim OleDbAdapter As OleDb.OleDbDataAdapter
        Dim DataSet As DataSet
        Dim Count As Integer

        Try
            OleDbConnection.Open()
            OleDbAdapter = New OleDb.OleDbDataAdapter(SqlStr, OleDbConnection)
            DataSet = New DataSet
            OleDbAdapter.Fill(DataSet)
            OleDbConnection.Close()
            If DataSet.Tables(0).Rows.Count = 0 Then Exit Sub
            For Count = 0 To DataSet.Tables(0).Rows.Count - 1
                加入书签AM.Items.Add(DataSet.Tables(0).Rows(Count)(3))
            Next
        Catch ex As Exception
            MsgBox("读取书签出错" & vbNewLine & "信息：" & ex.Message, , "读取")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the children of a bookmark node from 书签 by 目录, the same way the note tree loads. The
    ''' root loads categories, and a category loads its bookmarks.
    ''' </summary>
    Private Sub Mark_TreeView_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles Mark_TreeView.BeforeExpand
        e.Node.Nodes.Clear()
        Dim SqlStr As String = "SELECT * FROM 书签 WHERE 目录 = ?"
        Dim OleDbConnection As New OleDb.OleDbConnection(AccessConnectionString)
        Dim OleDbAdapter As OleDb.OleDbDataAdapter
        Dim DataSet As DataSet
        Dim Count As Integer
        Dim MarkNode As TreeNode
        Try
            OleDbConnection.Open()
            OleDbAdapter = New OleDb.OleDbDataAdapter(SqlStr, OleDbConnection)
            OleDbAdapter.SelectCommand.Parameters.AddWithValue("?", e.Node.Name)
            DataSet = New DataSet
            OleDbAdapter.Fill(DataSet)
            OleDbConnection.Close()
            If DataSet.Tables(0).Rows.Count = 0 Then Exit Sub
            For Count = 0 To DataSet.Tables(0).Rows.Count - 1
                MarkNode = New TreeNode
                ' 书签 columns: 2 is 节点, used as the Name (a 'C' id for a category, a note id for a
                ' bookmark), 3 is the label, and 4 and 5 are the image indices.
                MarkNode.Name = DataSet.Tables(0).Rows(Count)(2)
                MarkNode.Text = DataSet.Tables(0).Rows(Count)(3)
                MarkNode.ImageIndex = DataSet.Tables(0).Rows(Count)(4)
                MarkNode.SelectedImageIndex = DataSet.Tables(0).Rows(Count)(5)
                MarkNode.Nodes.Add("Null")
                e.Node.Nodes.Add(MarkNode)
            Next
        Catch ex As Exception
            MsgBox(SqlStr & "语句错误" & ex.Message, , sender.Text)
        End Try
    End Sub
    Private Sub Mark_TreeView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles Mark_TreeView.AfterLabelEdit
        ' An empty label or the root node cancels the edit, so the root keeps its text and no
        ' blank names are stored.
        If e.Node.Name = e.Label Or e.Label = "" Or e.Node Is sender.Nodes.Item(0) Then
            e.CancelEdit = True
        Else
            Dim SqlStr As String
            Dim OleDbConnection As OleDb.OleDbConnection
            Dim OleDbCommand As OleDb.OleDbCommand
            Try
                ' Rows are matched by 节点, so for a note bookmarked in several categories, all of
                ' those rows take the new name.
                SqlStr = "UPDATE 书签 SET 名称=? WHERE 节点=?"
                OleDbConnection = New OleDb.OleDbConnection(AccessConnectionString)
                OleDbConnection.Open()
                OleDbCommand = New OleDb.OleDbCommand(SqlStr, OleDbConnection)
                OleDbCommand.Parameters.AddWithValue("?", e.Label)
                OleDbCommand.Parameters.AddWithValue("?", e.Node.Name)
                OleDbCommand.ExecuteNonQuery()
                OleDbConnection.Close()
            Catch ex As Exception
                MsgBox(ex.Message, , sender.Text)
            End Try
            ' Refreshed so the add-bookmark list shows the new category name.
            GetMark()
        End If
    End Sub
    Private Sub Mark_TreeView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Mark_TreeView.KeyDown
        If e.KeyCode = Keys.Delete Then 删除书签_Click(sender, e)
    End Sub
    Private Sub 新建分类MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新建分类MenuItem.Click
        ' The category row is written first, under the root 目录 "书签", with 图标 0. AddMark then
        ' rewrites its 节点 from "TempDir" to its 'C' id.
        AddMark("书签", "新分类", "TempDir", 0, 1)
        Dim NewClass As New TreeNode
        NewClass.Text = "新分类"
        Mark_TreeView.Nodes(0).Nodes.Add(NewClass)
        ' Collapsing and re-expanding the root fires BeforeExpand, which replaces the unnamed node
        ' just added with the database row carrying its real Name.
        Mark_TreeView.Nodes(0).Collapse()
        Mark_TreeView.Nodes(0).Expand()
        For Each Node As TreeNode In Mark_TreeView.Nodes(0).Nodes
            ' The first child labelled 新分类 is put into edit mode. If an older category still has
            ' that label, it may be the one chosen.
            If Node.Text = "新分类" Then
                Mark_TreeView.SelectedNode = Node
                Node.BeginEdit()
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Inserts a 书签 row. Image indices are joined into the SQL text, and the three strings are
    ''' passed as parameters. ImageIndex 0 marks a category, which then gets its 节点 rewritten.
    ''' </summary>
    Public Sub AddMark(ByVal Dir As String, ByVal Node As String, ByVal LinkStr As String, ByVal ImageIndex As Integer, ByVal SImageIndex As String)
        Dim SqlStr As String
        Dim Index As String = ""
        SqlStr = "INSERT INTO 书签(目录,名称,节点,图标,标记) VALUES(?,?,?," _
        & ImageIndex & "," & SImageIndex & ")"
        Dim OleDbConnection As OleDb.OleDbConnection
        Dim OleDbCommand As OleDb.OleDbCommand
        Try
            OleDbConnection = New OleDb.OleDbConnection(AccessConnectionString)
            OleDbConnection.Open()
            OleDbCommand = New OleDb.OleDbCommand(SqlStr, OleDbConnection)
            OleDbCommand.Parameters.AddWithValue("?", Dir)
            OleDbCommand.Parameters.AddWithValue("?", Node)
            OleDbCommand.Parameters.AddWithValue("?", LinkStr)
            OleDbCommand.ExecuteNonQuery()
            OleDbConnection.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "AddMark")
        End Try
        If ImageIndex = 0 Then
            Dim OleDbAdapter As OleDb.OleDbDataAdapter
            Dim DataSet As DataSet
            Try
                SqlStr = "SELECT * FROM 书签 ORDER BY 编号"
                OleDbConnection = New OleDb.OleDbConnection(AccessConnectionString)
                OleDbConnection.Open()
                OleDbAdapter = New OleDb.OleDbDataAdapter(SqlStr, OleDbConnection)
                DataSet = New DataSet
                OleDbAdapter.Fill(DataSet)
                OleDbConnection.Close()
                If DataSet.Tables(0).Rows.Count = 0 Then Exit Sub
                ' The new category's 编号 is taken from the last row in 编号 order, the one just
                ' inserted.
                Index = DataSet.Tables(0).Rows(DataSet.Tables(0).Rows.Count - 1)(0)
            Catch ex As Exception
                MsgBox("读书签出错" & vbNewLine & "信息：" & ex.Message, , "读取")
            End Try
            Try
                ' A category's 节点 is its own 编号 with a C before it (for example 12 becomes 'C12'),
                ' so bookmarks filed under it can store that value in 目录, and it never equals the
                ' note id that a bookmark keeps in 节点.
                SqlStr = "UPDATE 书签 SET 节点= 'C" & Index & "' WHERE 编号 = " & Index
                OleDbConnection = New OleDb.OleDbConnection(AccessConnectionString)
                OleDbConnection.Open()
                OleDbCommand = New OleDb.OleDbCommand(SqlStr, OleDbConnection)
                OleDbCommand.ExecuteNonQuery()
                OleDbConnection.Close()
            Catch ex As Exception
                MsgBox("保存书签出错" & vbNewLine & "信息：" & ex.Message, , "保存")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' SelectedIndex is -1 when the list is cleared (for example by GetMark), and that change is
    ''' ignored.
    ''' </summary>
    Private Sub 加入书签AM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 加入书签AM.SelectedIndexChanged
        If 加入书签AM.SelectedIndex = -1 Then Exit Sub
        For Each CNode As TreeNode In Mark_TreeView.Nodes(0).Nodes
            If CNode.Text = 加入书签AM.SelectedItem.ToString Then
                ' Files the note selected in Dir_TreeView under the chosen category. The
                ' category's Name ('C' id) becomes 目录, and the note id goes into 节点 with images 2
                ' and 5, so GetMark never lists it as a category.
                AddMark(CNode.Name, Dir_TreeView.SelectedNode.Text, Dir_TreeView.SelectedNode.Name, 2, 5)
                TreeMenuStrip.Close()
                Exit For
            End If
        Next
    End Sub
    Private Sub 删除书签_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 删除书签MenuItem.Click
        ' The root cannot be deleted.
        If Mark_TreeView.SelectedNode Is Mark_TreeView.Nodes(0) Then Exit Sub
        If (MsgBox("确定删除？", MsgBoxStyle.OkCancel, "警告")) = vbCancel Then Exit Sub
        Dim NodeID As String = Mark_TreeView.SelectedNode.Name
        Dim SqlStr As String
        Dim OleDbConnection As OleDb.OleDbConnection
        Dim OleDbCommand As OleDb.OleDbCommand
        Try
            ' The selected row is deleted first, within its own parent (a note may be bookmarked
            ' in other categories too). Then every row filed under it is deleted, so removing a
            ' category also removes its bookmarks, one level deep.
            SqlStr = "DELETE FROM 书签 WHERE 节点=? AND 目录=?"
            OleDbConnection = New OleDb.OleDbConnection(AccessConnectionString)
            OleDbConnection.Open()
            OleDbCommand = New OleDb.OleDbCommand(SqlStr, OleDbConnection)
            OleDbCommand.Parameters.AddWithValue("?", NodeID)
            OleDbCommand.Parameters.AddWithValue("?", Mark_TreeView.SelectedNode.Parent.Name)
            OleDbCommand.ExecuteNonQuery()
            OleDbConnection.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
        End Try
        Try
            SqlStr = "DELETE FROM 书签 WHERE 目录=?"
            OleDbConnection = New OleDb.OleDbConnection(AccessConnectionString)
            OleDbConnection.Open()
            OleDbCommand = New OleDb.OleDbCommand(SqlStr, OleDbConnection)
            OleDbCommand.Parameters.AddWithValue("?", NodeID)
            OleDbCommand.ExecuteNonQuery()
            OleDbConnection.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
        End Try
        ' The tree node is removed even if a delete statement failed.
        Mark_TreeView.SelectedNode.Remove()
        ConText.Text = ""
    End Sub
    Private Sub Mark_TreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Mark_TreeView.AfterSelect
        ' Only level 2 nodes (bookmarks under a category) carry a note id to read.
        If e.Node.Level <> 2 Then Exit Sub
        ReadNode(e.Node.Name)
        Status_CurNode.Text = "当前:" & e.Node.Text & " (" & e.Node.Nodes.Count & PicCStr & ")"
    End Sub
    Private Sub Mark_TreeView_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Mark_TreeView.NodeMouseDoubleClick
        If Mark_TreeView.SelectedNode Is Nothing Then Exit Sub
        If Mark_TreeView.SelectedNode.Level <> 2 Then Exit Sub
        ' FindNode selects the note when it still exists. If the selection ends on a different
        ' node, the note is reported as lost and the bookmark is marked empty.
        FindNode(e.Node.Name)
        If Dir_TreeView.SelectedNode Is Nothing Then Exit Sub
        If Dir_TreeView.SelectedNode.Name = e.Node.Name Then
            TabControl1.SelectedIndex = 0
        Else
            MsgBox("原始记录丢失")
            RichTextStatu.Text = "空书签"
        End If
    End Sub
    Private Sub RichTextStatu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextStatu.Click
        If ADLink Is Nothing Then Exit Sub
        ' ADLink holds item ids separated by line breaks, and ADIndex chooses which one to open.
        Process.Start("http://item.taobao.com/item.htm?id=" & ADLink.Split(vbCrLf)(ADIndex))
    End Sub
    Public Sub ADUrl(ByVal UrlText As String)
        ADWeb.Navigate(UrlText)
    End Sub
    ''' <summary>
    ''' Acts only on pages whose title contains the expected shop name. It collects every item link
    ''' with text longer than 3 characters.
    ''' </summary>
    Private Sub ADWeb_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles ADWeb.DocumentCompleted
        If InStr(ADWeb.DocumentTitle, "示例小店") = 0 Then Exit Sub
        Dim Index As Integer
        For Index = 0 To ADWeb.Document.Links.Count - 1
            If InStr(ADWeb.Document.Links(Index).OuterHtml, "item.taobao.com") And ADWeb.Document.Links(Index).OuterText IsNot Nothing Then
                If ADWeb.Document.Links(Index).OuterText.Length > 3 Then
                    ' The id is cut from the link markup. For example, <a href="…item.htm?id=123"
                    ' target=…> gives id=123" before the first "t", and removing the quote-space
                    ' pair and "id=" leaves 123. Each entry is put in front, so ADLink and ADText
                    ' stay in the same order.
                    ADLink = ADWeb.Document.Links(Index).OuterHtml.Split("?")(1).Split("t")(0).Replace(ControlChars.Quote & " ", "").Replace("id=", "").Trim & vbCrLf & ADLink
                    ADText = ADWeb.Document.Links(Index).OuterText.Trim & vbCrLf & ADText
                End If
            End If
        Next
        ' The timer starts only when at least one link was collected.
        If ADLink <> "" Then
            ADText = ADText.Trim(vbCrLf)
            ADLink = ADLink.Trim(vbCrLf)
            AD_Timer.Enabled = True
        End If
        SetProcessWorkingSetSize()
    End Sub
End Class
