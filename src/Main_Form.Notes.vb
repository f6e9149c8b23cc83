' Keeps a tree of notes in step with the Access table 记录 through OleDb, and shows each note's text
' and first picture from 图库. Selecting a node runs BeforeSelect first, which writes the previous
' note's text and format back while NoteChanged is set. AfterSelect then calls ReadNode to load
' the new node. Node Names hold each record's 编号 as text, and a record's 目录 holds its parent's
' Name. Renames, Ctrl-drags and the two "new" commands each issue one UPDATE or INSERT keyed on
' those values. ReadNode leaves PicCStr, PicID and NoteChanged set for the status bar and for the
' next save.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Threading
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls the three-argument overload with this process's handle and -1 for both limits, which
    ''' for the Win32 function of that name asks Windows to trim the working set. ReadNode calls it
    ''' after every load.
    ''' </summary>
    Sub SetProcessWorkingSetSize()
        Try
            Dim Current As Process = Process.GetCurrentProcess()
            SetProcessWorkingSetSize(Current.Handle, -1, -1)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one row per call on a fresh connection. Null strings are stored as "". On any
    ''' exception a message box titled AddNode appears and no row is written, but the callers still
    ''' add their tree node.
    ''' </summary>
    Sub AddNode(ByVal Dir As String, ByVal Node As String, ByVal FormatCheck As Boolean, ByVal Text As String, ByVal Pic As Integer, ByVal SPic As Integer)
        Try
            ' OleDb placeholders are positional, so the six AddWithValue calls below must stay in
            ' the same order as this column list.
            Dim strSQL As String = "INSERT INTO 记录(目录,节点,格式,文本,图标,标记) VALUES(?,?,?,?,?,?)"
            Dim AccessConn As New OleDbConnection(AccessConnectionString)
            AccessConn.Open()
            Dim AddNodeDB As New OleDbCommand(strSQL, AccessConn)
            AddNodeDB.Parameters.AddWithValue("?", If(Dir, ""))
            AddNodeDB.Parameters.AddWithValue("?", If(Node, ""))
            AddNodeDB.Parameters.AddWithValue("?", FormatCheck)
            AddNodeDB.Parameters.AddWithValue("?", If(Text, ""))
            AddNodeDB.Parameters.AddWithValue("?", Pic)
            AddNodeDB.Parameters.AddWithValue("?", SPic)
            AddNodeDB.ExecuteNonQuery()
            AccessConn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "AddNode")
        End Try
    End Sub

    ''' <summary>
    ''' Loads one note into the editor and picture pane. Item(2) is read as the plain-text flag,
    ''' Item(3) as the content, Item(7) as a has-picture flag and Item(8) as the zoom flag.
    ''' </summary>
    Sub ReadNode(ByVal SNodeID As String)
        ' The root, or a node with a blank Name, returns before the picture fields are cleared, so
        ' AfterSelect still shows the previous note's PicCStr.
        If SNodeID = "烂笔头" Or SNodeID = "" Then
            Exit Sub
        End If
        ' Cleared first so that a note without pictures does not show the previous note's picture
        ' count or description.
        PicIndex = 0
        PicID = 0
        PicCStr = ""
        IntroShown = False
        Try
            Dim sqlC As String = "SELECT * FROM 记录 WHERE 编号=?"
            Dim AccessConn As New OleDbConnection(AccessConnectionString)
            AccessConn.Open()
            Dim AccessAdapter As New OleDbDataAdapter(sqlC, AccessConn)
            ' A Name that is not numeric makes CInt throw, and the outer Catch reports it.
            AccessAdapter.SelectCommand.Parameters.AddWithValue("?", CInt(SNodeID))
            ' Fill opens the closed connection itself and closes it again, so closing here does
            ' not stop the query.
            AccessConn.Close()
            Dim Accessds As New DataSet
            AccessAdapter.Fill(Accessds)
            If Accessds.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            ' A True flag means plain text, which is also how empty directory records load. The
            ' 双引号 replacement undoes BeforeSelect's encoding, so a stored 说双引号好双引号 displays as
            ' 说"好".
            If Accessds.Tables(0).Rows(0).Item(2) = True Then
                清除格式_ToolStrip.CheckState = CheckState.Checked
                ConText.Text = Accessds.Tables(0).Rows(0).Item(3).ToString.Replace("双引号", """")
            Else
                清除格式_ToolStrip.CheckState = CheckState.Unchecked
                ' The Rtf setter throws on content that is not valid RTF, and the outer Catch
                ' shows the message.
                ConText.Rtf = Accessds.Tables(0).Rows(0).Item(3).ToString.Replace("双引号", """")
            End If
            If Accessds.Tables(0).Rows(0).Item(7) = True Then
                Try
                    Dim sqlP As String = "SELECT * FROM 图库 WHERE 节点=?"
                    Dim PicConn As New OleDbConnection(AccessConnectionString)
                    PicConn.Open()
                    Dim PicAdapter As New OleDbDataAdapter(sqlP, PicConn)
                    ' Here 节点 is matched with the Name as a string, unlike 编号 above, which is
                    ' matched as an integer.
                    PicAdapter.SelectCommand.Parameters.AddWithValue("?", SNodeID)
                    PicConn.Close()
                    Dim Picds As New DataSet
                    PicAdapter.Fill(Picds)
                    If Picds.Tables(0).Rows.Count = 0 Then
                        ' With the flag set but no picture rows, the previous image and splitter
                        ' position are left as they are.
                        Exit Try
                    End If

                    ' PicID takes the first picture row's Item(0), and the same row's Item(2)
                    ' holds the image bytes.
                    PicID = Picds.Tables(0).Rows(0).Item(0)

                    Dim BinaryFld As Object
                    BinaryFld = Picds.Tables(0).Rows(0).Item(2)
                    ' GDI+ needs the stream to stay open while the image is in use, so the
                    ' MemoryStream is not disposed here.
                    PictureNode.Image = Image.FromStream(New System.IO.MemoryStream(BinaryFld, True), True)
                    ' A splitter within 25 pixels of the bottom means the pane is closed. For a
                    ' height of 600, a distance of 590 (over 575) becomes 200.
                    If ConBoder.SplitterDistance > ConBoder.Height - 25 Then
                        ConBoder.SplitterDistance = ConBoder.Height / 3
                    End If

                Catch ex As Exception
                    MsgBox("读取图片出错" & vbNewLine & "信息：" & ex.Message, , "读取")
                End Try
            Else
                ' Putting the splitter at the full height collapses the picture pane.
                ConBoder.SplitterDistance = ConBoder.Height
                PictureNode.Image = Nothing
            End If

            If Accessds.Tables(0).Rows(0).Item(8) = True Then
                PictureNode.SizeMode = PictureBoxSizeMode.Zoom
                自动缩放AS.Checked = True
            Else
                PictureNode.SizeMode = PictureBoxSizeMode.CenterImage
                自动缩放AS.Checked = False
            End If
        Catch ex As Exception
            MsgBox("读取记录出错" & vbNewLine & "信息：" & ex.Message, , "读取")
        End Try


        ' The count query runs even if the read above failed. For three pictures PicCStr becomes
        ' ",3", so a node with 2 children shows "(2,3)" in the status bar.
        Try
            Dim sqlCP As String = "SELECT * FROM 图库 WHERE 节点=?"
            Dim AccessConn As New OleDbConnection(AccessConnectionString)
            AccessConn.Open()
            Dim AccessAdapter As New OleDbDataAdapter(sqlCP, AccessConn)
            AccessAdapter.SelectCommand.Parameters.AddWithValue("?", SNodeID)
            AccessConn.Close()
            Dim Accessds As New DataSet
            AccessAdapter.Fill(Accessds)
            Dim PicCount As Integer = Accessds.Tables(0).Rows.Count
            If PicCount = 0 Then
                Exit Try
            End If
            PicCStr = "," & PicCount.ToString
        Catch ex As Exception
            MsgBox("读取图片数量出错" & vbNewLine & "信息：" & ex.Message, , "读取")
        End Try

        SetProcessWorkingSetSize()
        ' BeforeSelect writes only while NoteChanged is True. A note that has just been loaded is
        ' therefore not written back unless something sets it again.
        NoteChanged = False       '在此次读取后选择节点时可以写入

    End Sub

    Private Sub Dir_TreeView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles Dir_TreeView.AfterLabelEdit
        ' e.Label is Nothing when the text was not changed, and VB's = treats Nothing as equal to
        ' "". The root, which has no Parent, can never be renamed.
        If e.Node.Text = e.Label Or e.Label = "" Or e.Node.Parent Is Nothing Then  '过虑空值或null 
            e.CancelEdit = True
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' The progress bar takes the tree pane's width minus 4 and stands in for the status label
        ' while the update runs.
        ProgressBar_Tree.Width = FormBoder.SplitterDistance - 4
        Status_CurNode.Visible = False
        ProgressBar_Tree.Visible = True

        Dim NodeID As String = e.Node.Name
        Try
            Dim sqlSTR As String = "UPDATE 记录 SET 节点=? WHERE 编号=?"
            Using AccessConn As New OleDbConnection(AccessConnectionString)
                AccessConn.Open()
                Dim AccessCommand As New OleDbCommand(sqlSTR, AccessConn)
                AccessCommand.Parameters.AddWithValue("?", e.Label)
                AccessCommand.Parameters.AddWithValue("?", CInt(NodeID))
                AccessCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' The name that was not stored is not shown either.
            e.CancelEdit = True
            MsgBox(ex.Message, , sender.Text)
        End Try

        Me.Refresh()
        Me.Cursor = Cursors.Default
        Dir_TreeView.SelectedNode = e.Node
        ProgressBar_Tree.Value = 0
        ProgressBar_Tree.Visible = False
        Status_CurNode.Visible = True
        ' e.Node.Text still holds the old name here, so "当前:旧 (0)" becomes "当前:新 (0)". Every
        ' occurrence of the old name in the status text is replaced.
        If Not e.CancelEdit Then Status_CurNode.Text = Status_CurNode.Text.Replace(e.Node.Text, e.Label)
    End Sub

    Private Sub Dir_TreeView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles Dir_TreeView.ItemDrag
        ' Only a Ctrl-drag moves a node. A plain drag shows a hint and starts a drag whose effect
        ' is None.
        If My.Computer.Keyboard.CtrlKeyDown Then
            ' The node dragged is the one to move. This is a move, not a rename: the label editor
            ' that Mono opens when the mouse goes down on the selected node is closed again.
            Dir_TreeView.SelectedNode = e.Item
            If Dir_TreeView.SelectedNode.IsEditing Then Dir_TreeView.SelectedNode.EndEdit(True)
            Dir_TreeView.Focus()
            Me.Dir_TreeView.DoDragDrop(Dir_TreeView.SelectedNode, DragDropEffects.Move)
        Else
            Status_CurNode.Text = "按下Ctrl键以拖动！"
            Me.Dir_TreeView.DoDragDrop(Dir_TreeView.SelectedNode, DragDropEffects.None)
        End If

    End Sub

    Private Sub Dir_TreeView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Dir_TreeView.DragEnter
        ' The tree has focus only after ItemDrag focused it, so drags coming from outside the tree
        ' are not given the Move effect.
        If Dir_TreeView.Focused Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    Private Sub Dir_TreeView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Dir_TreeView.DragDrop
        ' Drop coordinates arrive in screen space and are converted before the hit test. Dropping
        ' on empty space gives Nothing and nothing happens.
        Dim localPos As Point = Dir_TreeView.PointToClient(New Point(e.X, e.Y))

        Dim destinationNode As TreeNode = Dir_TreeView.GetNodeAt(localPos.X, localPos.Y)
        ' Dropping on the node itself or on its current parent would leave the tree unchanged, so
        ' both cases return.
        If destinationNode Is Dir_TreeView.SelectedNode Then
            Exit Sub
        End If

        If destinationNode Is Dir_TreeView.SelectedNode.Parent Then
            Exit Sub
        End If
        If Dir_TreeView.SelectedNode Is Nothing Then Exit Sub
        Dim newNode As TreeNode
        If Not destinationNode Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            ' Walks up from the destination. Meeting the dragged node means the drop target is
            ' inside its own subtree, which would form a cycle, so the move is refused.
            Dim node As TreeNode = destinationNode.Parent
            Do Until node Is Nothing
                If node Is Dir_TreeView.SelectedNode Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                node = node.Parent
            Loop

            ' Clone copies the whole subtree. It is inserted at the destination's own Index,
            ' capped at the child count: a destination at index 3 with 2 children gets the copy at
            ' position 2.
            newNode = Dir_TreeView.SelectedNode.Clone
            Dim targetIndex As Integer = destinationNode.Index
            destinationNode.Expand()
            destinationNode.Nodes.Insert(Math.Min(targetIndex, destinationNode.Nodes.Count), newNode)

            Dim NodeID As String = Dir_TreeView.SelectedNode.Name
            ' Only the moved record's 目录 changes. Its descendants point at its 编号, which stays the
            ' same, so the subtree keeps its shape in the table.
            Dim NewDir As String = destinationNode.Name      '获得父节点ID

            ProgressBar_Tree.Width = FormBoder.SplitterDistance - 4
            Status_CurNode.Visible = False
            ProgressBar_Tree.Visible = True
            Me.Refresh()

            ' The tree is already changed at this point; if NodeMove fails, only its message box
            ' reports it.
            NodeMove(NodeID, NewDir)
            Dir_TreeView.SelectedNode.Expand()
            Dir_TreeView.SelectedNode.Remove()

            destinationNode.Expand()
            ' Selecting the copy fires AfterSelect, which reloads the moved note.
            Dir_TreeView.SelectedNode = newNode

            Me.Cursor = Cursors.Default

            ProgressBar_Tree.Value = 0
            ProgressBar_Tree.Visible = False
            Status_CurNode.Visible = True
        End If
    End Sub

    Sub NodeMove(ByVal NodeID As String, ByVal NewDir As String)
        Try
            Dim sqlSTR As String = "UPDATE 记录 SET 目录=? WHERE 编号=?"
            Dim AccessConn As New OleDbConnection(AccessConnectionString)
            AccessConn.Open()
            Dim AccessCommand As New OleDbCommand(sqlSTR, AccessConn)
            AccessCommand.Parameters.AddWithValue("?", If(NewDir, ""))
            AccessCommand.Parameters.AddWithValue("?", CInt(NodeID))
            AccessCommand.ExecuteNonQuery()
            AccessConn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "NodeMove")
        End Try

    End Sub

    Private Sub Dir_TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Dir_TreeView.AfterSelect
        ' Remember keeps the Name of the last node selected.
        Remember = e.Node.Name

        ReadNode(e.Node.Name) ''这里读取内容'''''

        If 查看简介VToolStripMenuItem.Checked Then GetIntro()

        ' The status text shows the node's text, its child count and PicCStr as left by ReadNode.
        Status_CurNode.Text = "当前:" & e.Node.Text & " (" & e.Node.Nodes.Count & PicCStr & ")"
    End Sub


    Private Sub 新建记录NC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新建记录NC.Click, 新建NToolStripMenuItem.Click, 新建NToolStripButton.Click
        Dim Dir As String
        ' A child of the root gets 目录 "烂笔头"; any other parent gets its own Name, which is its 编号.
        If Dir_TreeView.SelectedNode.Parent Is Nothing Then
            Dir = "烂笔头"
        Else
            Dir = Dir_TreeView.SelectedNode.Name
        End If
        Dim Node As String = "新记录"

        Dim FormatC As Boolean = False
        Dim NewRtf As New RichTextBox
        NewRtf.Text = ""    '未执行已选择NoteChanged赋值为false,是因为执行AddNode时选择了目录节点中TreeView_AfterSelect会连带执行此部份
        ' The record starts as an empty RichTextBox's Rtf, because with the format flag False
        ' ReadNode loads it through the Rtf setter. Records use icon values 2 and 5, directories 0
        ' and 1.
        Dim Text As String = NewRtf.Rtf
        AddNode(Dir, Node, FormatC, Text, 2, 5) '新记录

        Dir_TreeView.SelectedNode.Nodes.Add(Node)
        If Dir_TreeView.SelectedNode.IsExpanded Then
            Dir_TreeView.SelectedNode.Collapse()
        End If
        Dir_TreeView.SelectedNode.Expand()
        Dim Value As TreeNode
        ' The first child whose text is 新记录 is selected and opened for editing. If an older
        ' sibling still has that text, that sibling is the one picked.
        For Each Value In Dir_TreeView.SelectedNode.Nodes
            If Value.Text = Node Then
                Dir_TreeView.SelectedNode = Value
                Value.BeginEdit()
                Exit For
            End If
        Next
    End Sub

    Private Sub 新建目录NM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新建目录NM.Click
        Dim Dir As String
        If Dir_TreeView.SelectedNode.Parent Is Nothing Then
            Dir = "烂笔头"
        Else
            Dir = Dir_TreeView.SelectedNode.Name
        End If
        Dim Node As String = "新目录"

        ' A True format flag and empty text make ReadNode load the directory through the
        ' plain-text branch.
        Dim FormatC As Boolean = True
        Dim Text As String = ""
        AddNode(Dir, Node, FormatC, Text, 0, 1) '新目录

        Dir_TreeView.SelectedNode.Nodes.Add(Node)
        If Dir_TreeView.SelectedNode.IsExpanded Then
            Dir_TreeView.SelectedNode.Collapse()
        End If
        Dir_TreeView.SelectedNode.Expand()
        Dim Value As TreeNode
        For Each Value In Dir_TreeView.SelectedNode.Nodes
            If Value.Text = Node Then
                Dir_TreeView.SelectedNode = Value
                Value.BeginEdit()
                Exit For
            End If
        Next
    End Sub

    Private Sub Dir_TreeView_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles Dir_TreeView.BeforeSelect
        ' No save happens while RichTextStatu's colour is red, with no selection, for the root
        ' (level 0), or when NoteChanged is False.
        If RichTextStatu.ForeColor = Color.Red Then

            Exit Sub
        End If

        If Dir_TreeView.SelectedNode Is Nothing Then
            Exit Sub
        End If
        If Dir_TreeView.SelectedNode.Level = 0 Then Exit Sub
        '判断笔记本是否更改，如有则保存
        Dim NodeID As String = Dir_TreeView.SelectedNode.Name
        Dim Content As String
        If Not NoteChanged Then
            Exit Sub
        End If

        Try
            ' In plain-text mode only ConText.Text is saved, so formatting is dropped. Each double
            ' quote is stored as 双引号, which ReadNode turns back into a quote.
            If 清除格式_ToolStrip.Checked Then
                Content = ConText.Text.Replace("""", "双引号")
            Else
                Content = ConText.Rtf.Replace("""", "双引号")
            End If

            Dim sqlSTR As String = "UPDATE 记录 SET 文本=? WHERE 编号=?"
            Using AccessConn As New OleDbConnection(AccessConnectionString)
                AccessConn.Open()
                Dim AccessCommand As New OleDbCommand(sqlSTR, AccessConn)
                AccessCommand.Parameters.AddWithValue("?", Content)
                AccessCommand.Parameters.AddWithValue("?", CInt(NodeID))
                AccessCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox("保存记录出错" & vbNewLine & "信息：" & ex.Message, , "保存")
        End Try

        ' The format flag is written in its own Try, so it is still saved when the text update
        ' fails, and the reverse also holds.
        Try

            Dim sqlSTR As String = "UPDATE 记录 SET 格式=? WHERE 编号=?"
            Using AccessConn As New OleDbConnection(AccessConnectionString)
                AccessConn.Open()
                Dim AccessCommand As New OleDbCommand(sqlSTR, AccessConn)
                AccessCommand.Parameters.AddWithValue("?", 清除格式_ToolStrip.Checked)
                AccessCommand.Parameters.AddWithValue("?", CInt(NodeID))
                AccessCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox("保存记录格式出错" & vbNewLine & "信息：" & ex.Message, , "保存")
        End Try

    End Sub

End Class
