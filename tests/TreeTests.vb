Imports System.IO

''' <summary>The note tree: browse, new, rename, save, delete, move, merge, split and export.</summary>
Public Class TreeTests

    <Fact>
    Sub BrowseLoadsChildrenAndShowsPlainAndRichNotes()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' Stored text "今天双引号好双引号" is shown with quotes, as 今天"好".
                 main.AddNode("烂笔头", "日记", True, "今天双引号好双引号", 2, 5)
                 Dim rtf As New RichTextBox With {.Text = "格式文本"}
                 main.AddNode("烂笔头", "格式", False, rtf.Rtf, 2, 5)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "日记")
                 Assert.Equal("今天""好""", main.ConText.Text)
                 ' A plain note ticks 清除格式_ToolStrip; the RTF note below leaves it unticked.
                 Assert.True(main.清除格式_ToolStrip.Checked)
                 Assert.StartsWith("当前:日记 (", main.Status_CurNode.Text)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "格式")
                 ' Trailing whitespace is trimmed off the text read from the RTF before comparing.
                 Assert.Equal("格式文本", main.ConText.Text.TrimEnd())
                 Assert.False(main.清除格式_ToolStrip.Checked)
             End Sub)
    End Sub

    <Fact>
    Sub NewNoteAndNewFolderAreStoredUnderTheSelectedNode()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' The new note goes under the selected root and becomes selected, so the new
                 ' folder is made under that note.
                 main.新建记录NC.PerformClick()
                 Assert.Equal("新记录", main.Dir_TreeView.SelectedNode.Text)
                 main.新建目录NM.PerformClick()
                 Assert.Equal("新目录", main.Dir_TreeView.SelectedNode.Text)
                 ' 格式 is False for the note and True for the folder; 目录 holds the parent, the root
                 ' by its text and the note by its 編号 as text; the folder's 图标 is 0.
                 Dim rows = Query("SELECT 节点, 格式, 目录, 图标 FROM 记录 ORDER BY 编号")
                 Assert.Equal({"新记录", "新目录"}, rows.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
                 Assert.Equal({False, True}, rows.Rows.Cast(Of DataRow).Select(Function(r) CBool(r(1))))
                 Assert.Equal("烂笔头", rows.Rows(0)(2))
                 Assert.Equal(Query("SELECT 编号 FROM 记录 WHERE 节点='新记录'").Rows(0)(0).ToString(), rows.Rows(1)(2))
                 Assert.Equal(0L, rows.Rows(1)(3))
             End Sub)
    End Sub

    <Fact>
    Sub RenameStoresTheLabelAndTheRootCannotBeRenamed()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.AddNode("烂笔头", "旧名", True, "", 2, 5)
                 ' The new label is written to 节点.
                 Rename(Child(main.Dir_TreeView.Nodes(0), "旧名"), "新名")
                 Assert.Equal("新名", Query("SELECT 节点 FROM 记录").Rows(0)(0))
                 ' Renaming the root is refused and its label stays.
                 Rename(main.Dir_TreeView.Nodes(0), "别名")
                 Assert.Equal("烂笔头", main.Dir_TreeView.Nodes(0).Text)
             End Sub)
    End Sub

    <Fact>
    Sub TextIsSavedOnLeavingTheNoteAndBySave()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.AddNode("烂笔头", "甲", True, "一", 2, 5)
                 main.AddNode("烂笔头", "乙", True, "二", 2, 5)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "甲")
                 ' Leaving 甲 saves its text, with the quote stored as 双引号: 一改"过 becomes 一改双引号过.
                 main.ConText.Text = "一改""过"
                 main.Dir_TreeView.SelectedNode = main.Dir_TreeView.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "乙")
                 Assert.Equal("一改双引号过", Query("SELECT 文本 FROM 记录 WHERE 节点='甲'").Rows(0)(0))
                 main.ConText.Text = "二改"
                 ' The save button writes 乙 and sets the status to 已保存！.
                 main.保存SToolStripButton.PerformClick()
                 Assert.Equal("二改", Query("SELECT 文本 FROM 记录 WHERE 节点='乙'").Rows(0)(0))
                 Assert.Equal("已保存！", main.RichTextStatu.Text)
                 main.ConText.Text = "二自动"
                 ' Editing starts AutoSave_Timer; raising its tick saves and sets the status to
                 ' 自动保存！.
                 Assert.True(main.AutoSave_Timer.Enabled)
                 Raise(main, "AutoSave_Timer_Tick", main.AutoSave_Timer, EventArgs.Empty)
                 Assert.Equal("二自动", Query("SELECT 文本 FROM 记录 WHERE 节点='乙'").Rows(0)(0))
                 Assert.Equal("自动保存！", main.RichTextStatu.Text)
                 ' When the database can't be opened, auto-save reports it and the program goes on.
                 Dim db As String = Path.Combine(ProgramDir, "Note.mdb")
                 ' Moving the file away makes opening the database fail during the tick.
                 File.Move(db, db & ".away")
                 main.ConText.Text = "二未存"
                 ' Three watchers are registered, one per message box the failing tick is expected
                 ' to show; each must catch exactly one message.
                 Dim said = {AnswerMessage(DialogResult.OK), AnswerMessage(DialogResult.OK), AnswerMessage(DialogResult.OK)}
                 Raise(main, "AutoSave_Timer_Tick", main.AutoSave_Timer, EventArgs.Empty)
                 ' The file is put back before the checks so the steps that follow can open it.
                 File.Move(db & ".away", db)
                 Assert.All(said, Sub(message) Assert.Single(message))
                 main.ConText.Text = "二隐藏"
                 ' Closing only hides the window but still saves the text, so 二隐藏 is stored.
                 main.Close()
                 Assert.Equal("二隐藏", Query("SELECT 文本 FROM 记录 WHERE 节点='乙'").Rows(0)(0))
             End Sub)
    End Sub

    <Fact>
    Sub StatusBarStepsThroughTheTree()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' A gets id 1, so A1, added under "1", is its child; B follows A under the root.
                 main.AddNode("烂笔头", "A", True, "", 0, 1)
                 main.AddNode("1", "A1", True, "", 2, 5)
                 main.AddNode("烂笔头", "B", True, "", 2, 5)
                 Child(main.Dir_TreeView.Nodes(0), "A")
                 main.Dir_TreeView.SelectedNode = main.Dir_TreeView.Nodes(0)
                 ' From the root, next goes to A; once NodeExp has expanded A, next enters A1,
                 ' then B, and previous returns to A1.
                 main.NodeNex.PerformClick()
                 Assert.Equal("A", main.Dir_TreeView.SelectedNode.Text)
                 main.NodeExp.PerformClick()
                 main.NodeNex.PerformClick()
                 Assert.Equal("A1", main.Dir_TreeView.SelectedNode.Text)
                 main.NodeNex.PerformClick()
                 Assert.Equal("B", main.Dir_TreeView.SelectedNode.Text)
                 main.NodePre.PerformClick()
                 Assert.Equal("A1", main.Dir_TreeView.SelectedNode.Text)
             End Sub)
    End Sub

    <Fact>
    Sub TextPastTheLimitTurnsTheStatusRedAndIsNotSaved()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.AddNode("烂笔头", "长", True, "短", 2, 5)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "长")
                 ' Lines of a thousand characters: Mono lays out one line of 500001 characters for minutes.
                 main.ConText.Text = String.Join(vbLf, Enumerable.Repeat(New String("字"c, 999), 501))
                 Assert.Equal(Color.Red, main.RichTextStatu.ForeColor)
                 main.保存SToolStripButton.PerformClick()
                 Assert.Equal("短", Query("SELECT 文本 FROM 记录").Rows(0)(0))
             End Sub)
    End Sub

    <Fact>
    Sub DeleteRemovesTheNoteWithItsChildrenBookmarksAndPictures()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' Ids run 父 1, 子 2 under 1, 孙 3 under 2, 别的 4; the bookmark carries 子's id 2 and
                 ' the picture belongs to 孙 (3), so deleting 父 must reach both through its
                 ' descendants.
                 main.AddNode("烂笔头", "父", True, "", 0, 1)
                 main.AddNode("1", "子", True, "", 2, 5)
                 main.AddNode("2", "孙", True, "", 2, 5)
                 main.AddNode("烂笔头", "别的", True, "", 2, 5)
                 main.AddMark("5", "子", "2", 2, 5)
                 Dim picture As String = Path.Combine(ProgramDir, "p.png")
                 Using b As New Bitmap(4, 4)
                     b.Save(picture)
                 End Using
                 main.AddPic({picture}, "3")
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "父")
                 ' Yes confirms the deletion; afterwards the root is selected and only 别的 remains,
                 ' with no bookmark or picture rows left.
                 AnswerMessage(DialogResult.Yes)
                 main.删除记录DC.PerformClick()
                 Assert.Same(main.Dir_TreeView.Nodes(0), main.Dir_TreeView.SelectedNode)
                 Assert.Equal({"别的"}, Query("SELECT 节点 FROM 记录").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                 Assert.Equal(0, Query("SELECT * FROM 书签").Rows.Count)
                 Assert.Equal(0, Query("SELECT * FROM 图库").Rows.Count)
             End Sub)
    End Sub

    <Fact>
    Sub MoveGivesTheNoteANewParent()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.AddNode("烂笔头", "a笔记", True, "", 2, 5)
                 main.AddNode("1", "附注", True, "", 2, 5)
                 main.AddNode("烂笔头", "b目标", True, "", 0, 1)
                 ' Expands the root: a笔记 (id 1, with child 附注) sits at index 0 and b目标 (id 3, no
                 ' children) at index 1.
                 Child(main.Dir_TreeView.Nodes(0), "a笔记")
                 ' Dropped on the second node, which has fewer children than its own index.
                 Dim target As TreeNode = main.Dir_TreeView.Nodes(0).Nodes(1)
                 Dim note As TreeNode = main.Dir_TreeView.Nodes(0).Nodes(0)
                 main.Dir_TreeView.SelectedNode = note
                 ' The drop point lies 2 pixels inside the target's bounds, turned into screen
                 ' coordinates as DragEventArgs carries them.
                 Dim at As Point = main.Dir_TreeView.PointToScreen(target.Bounds.Location + New Size(2, 2))
                 Raise(main, "Dir_TreeView_DragDrop", main.Dir_TreeView, New DragEventArgs(New DataObject(note), 0, at.X, at.Y, DragDropEffects.Move, DragDropEffects.Move))
                 ' The note's 目录 becomes the target's id, the root keeps only the target, and the
                 ' note arrives under it with 附注 still its child.
                 Assert.Equal(target.Name, Query("SELECT 目录 FROM 记录 WHERE 编号=?", CInt(note.Name)).Rows(0)(0))
                 Assert.Equal({target.Text}, main.Dir_TreeView.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                 Assert.NotNull(Child(Child(target, note.Text), "附注"))
             End Sub)
    End Sub

    <Fact>
    Sub MergeAppendsEachChildsTitleAndText()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.AddNode("烂笔头", "合集", True, "", 0, 1)
                 main.AddNode("1", "一", True, "甲文", 2, 5)
                 Dim rtf As New RichTextBox With {.Text = "乙文"}
                 main.AddNode("1", "二", False, rtf.Rtf, 2, 5)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "合集")
                 ' Expanding loads the two children the merge reads.
                 main.Dir_TreeView.SelectedNode.Expand()
                 main.合并子级EN.PerformClick()
                 ' Each child adds LF, its title, LF and its text, the RTF child as plain text: LF
                 ' 一 LF 甲文 LF 二 LF 乙文.
                 Assert.Equal(vbLf & "一" & vbLf & "甲文" & vbLf & "二" & vbLf & "乙文", main.ConText.Text)
                 ' A note without children leaves the status bar as it was.
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.SelectedNode, "一")
                 ' 一 has no children, so the progress bar stays hidden and TackPlace stays
                 ' visible.
                 main.合并子级EN.PerformClick()
                 Assert.False(main.ProgressBar_Con.Visible)
                 Assert.True(main.TackPlace.Visible)
             End Sub)
    End Sub

    <Fact>
    Sub SplitByKeywordAndByLengthAddsChildNotes()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' Each line containing the keyword starts a child titled with that line, whose
                 ' text runs up to the next such line: 第2章 承 gets 第2章 承, f and g.
                 main.AddNode("烂笔头", "书", True, "第1章 起" & vbLf & "a" & vbLf & "b" & vbLf & "c" & vbLf & "d" & vbLf & "e" & vbLf & "第2章 承" & vbLf & "f" & vbLf & "g", 0, 1)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "书")
                 ' Its child list opened empty first.
                 main.Dir_TreeView.SelectedNode.Expand()
                 Forms.Cut_Form.Show()
                 Forms.Cut_Form.TextBox_KeyWord.Text = "章"
                 Forms.Cut_Form.Button_WOK.PerformClick()
                 Assert.Equal({"第1章 起", "第2章 承"}, Query("SELECT 节点 FROM 记录 WHERE 目录='1'").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                 Assert.Equal({"第1章 起", "第2章 承"}, main.Dir_TreeView.SelectedNode.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                 Assert.Equal("第2章 承" & vbLf & "f" & vbLf & "g", Query("SELECT 文本 FROM 记录 WHERE 节点='第2章 承'").Rows(0)(0))

                 main.AddNode("烂笔头", "段", True, "abcdefghij", 0, 1)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "段")
                 Dim id As String = main.Dir_TreeView.SelectedNode.Name
                 main.Dir_TreeView.SelectedNode.Expand()
                 Forms.Cut_Form.Show()
                 Forms.Cut_Form.TabControl1.SelectedIndex = 1
                 Forms.Cut_Form.TextBox_Num.Text = "4"
                 ' A length of 4 cuts the 10 characters into 4, 4 and 2, giving abcd, efgh and ij,
                 ' titled 段1 to 段3 in 编号 order.
                 Forms.Cut_Form.Button_NOK.PerformClick()
                 Dim pieces = Query("SELECT 节点, 文本 FROM 记录 WHERE 目录=? ORDER BY 编号", id).Rows.Cast(Of DataRow)
                 Assert.Equal({"段1", "段2", "段3"}, pieces.Select(Function(r) r(0)))
                 Assert.Equal({"abcd", "efgh", "ij"}, pieces.Select(Function(r) r(1)))
                 Assert.Equal({"段1", "段2", "段3"}, main.Dir_TreeView.SelectedNode.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                 ' A count of nothing cuts nothing, and the dialog stays usable.
                 Forms.Cut_Form.Show()
                 Forms.Cut_Form.TabControl1.SelectedIndex = 1
                 Forms.Cut_Form.TextBox_Num.Text = "0"
                 ' With a count of 0 no child is added, the three remain and Button_NOK stays
                 ' enabled.
                 Forms.Cut_Form.Button_NOK.PerformClick()
                 Assert.True(Forms.Cut_Form.Button_NOK.Enabled)
                 Assert.Equal(3, Query("SELECT * FROM 记录 WHERE 目录=?", id).Rows.Count)
                 Forms.Cut_Form.Close()
             End Sub)
    End Sub

    <Fact>
    Sub ExportWritesTheBranchAsFoldersOfTextAndRtfFiles()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.AddNode("烂笔头", "卷", True, "", 0, 1)
                 main.AddNode("1", "篇", True, "正文", 2, 5)
                 Dim rtf As New RichTextBox With {.Text = "格式"}
                 ' 卷 (id 1) holds plain 篇 (id 2), which holds the RTF note 节.
                 main.AddNode("2", "节", False, rtf.Rtf, 2, 5)
                 Dim target As String = Path.Combine(ProgramDir, "export")
                 If Directory.Exists(target) Then Directory.Delete(target, True)
                 Directory.CreateDirectory(target)
                 ' Expands the root so the branch is loaded before export.
                 Child(main.Dir_TreeView.Nodes(0), "卷")
                 ' Each node becomes a folder named by its title; a plain note is written as
                 ' title.txt and an RTF note as title.rtf, and 篇, having a child, also gets a
                 ' folder that holds 节.rtf.
                 main.ExText(main.Dir_TreeView.Nodes(0), target)
                 Assert.Equal("正文", File.ReadAllText(Path.Combine(target, "烂笔头", "卷", "篇.txt")))
                 Dim exported As New RichTextBox
                 exported.LoadFile(Path.Combine(target, "烂笔头", "卷", "篇", "节.rtf"))
                 Assert.Equal("格式", exported.Text.TrimEnd())
             End Sub)
    End Sub

End Class
