''' <summary>The search and bookmark tabs.</summary>
Public Class SearchBookmarkTests

    <Fact>
    Sub SearchListsNotesWhoseTitleOrTextHoldsTheWordInAnyCase()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' Plain text is stored with 双引号 in place of each quote, the form the program
                 ' itself stores.
                 main.AddNode("烂笔头", "Apple pie", True, "双引号sweet双引号", 2, 5)
                 Dim rtf As New RichTextBox With {.Text = "I like ""APPLES"""}
                 ' The second note holds RTF, with its quotes replaced the same way, and passes
                 ' False where the plain notes pass True; its word sits only in the text, in upper
                 ' case.
                 main.AddNode("烂笔头", "水果", False, rtf.Rtf.Replace("""", "双引号"), 2, 5)
                 main.AddNode("烂笔头", "其他", True, "nothing", 2, 5)
                 ' Only expands the root, so the notes are loaded in the tree before searching.
                 Child(main.Dir_TreeView.Nodes(0), "水果")
                 main.TabControl1.SelectedIndex = 1
                 Dim box = main.Controls.Find("TextBox_FindText", True)(0)
                 Dim search = Function(words As String)
                                  box.Text = words
                                  ' A keypress of character 13 (Enter) in the find box runs the
                                  ' search; results are listed under the first node of
                                  ' Search_TreeView.
                                  Raise(main, "TextBox_FindText_KeyPress", box, New KeyPressEventArgs(ChrW(13)))
                                  Return main.Search_TreeView.Nodes(0).Nodes.Cast(Of TreeNode).ToList()
                              End Function
                 ' "apple" matches the title "Apple pie" and the "APPLES" inside 水果's text,
                 ' ignoring case, while 其他 matches neither; the status text reports a count of 2.
                 Dim found = search("apple")
                 Assert.Equal({"Apple pie", "水果"}, found.Select(Function(n) n.Text))
                 Assert.Equal("共发现2项", main.Status_CurNode.Text)
                 ' Selecting a result shows its text with quotes restored and the RTF rendered as
                 ' plain text.
                 main.Search_TreeView.SelectedNode = found(1)
                 Assert.Equal("I like ""APPLES""", main.ConText.Text)
                 ' A double-click on a result switches back to tab 0 and selects the same note in
                 ' the note tree.
                 Raise(main, "Search_TreeView_NodeMouseDoubleClick", main.Search_TreeView, New TreeNodeMouseClickEventArgs(found(1), MouseButtons.Left, 2, 0, 0))
                 Assert.Equal(0, main.TabControl1.SelectedIndex)
                 Assert.Equal("水果", main.Dir_TreeView.SelectedNode.Text)
                 ' A quote is stored as the word 双引号, and searched for as the quote it stands for.
                 Assert.Empty(search("引号"))
                 ' Searching for a quote matches both notes, since each stores 双引号 in its text.
                 Assert.Equal({"Apple pie", "水果"}, search("""").Select(Function(n) n.Text))
             End Sub)
    End Sub

    <Fact>
    Sub BookmarkCategoryIsMadeRenamedFilledOpenedAndDeleted()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.AddNode("烂笔头", "笔记", True, "内容", 2, 5)
                 ' Tab 2 holds the bookmark tree, whose first node is the root the new category
                 ' goes under.
                 main.TabControl1.SelectedIndex = 2
                 main.Mark_TreeView.SelectedNode = main.Mark_TreeView.Nodes(0)
                 main.新建分类MenuItem.PerformClick()
                 Rename(Child(main.Mark_TreeView.Nodes(0), "新分类"), "读书")
                 ' After renaming, 加入书签AM lists exactly one category, the renamed one.
                 Assert.Equal({"读书"}, main.加入书签AM.Items.Cast(Of String))

                 main.TabControl1.SelectedIndex = 0
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "笔记")
                 ' Choosing entry 0 files the selected note 笔记 as a bookmark in 读书, where the next
                 ' lines find it.
                 main.加入书签AM.SelectedIndex = 0
                 Dim category = Child(main.Mark_TreeView.Nodes(0), "读书")
                 Dim mark = Child(category, "笔记")
                 main.TabControl1.SelectedIndex = 2
                 ' The box is emptied first, so the text seen next can only come from selecting
                 ' the bookmark.
                 main.ConText.Text = ""
                 main.Mark_TreeView.SelectedNode = mark
                 Assert.Equal("内容", main.ConText.Text)
                 ' The tree selection is moved to the root so the double-click has to reselect 笔记
                 ' for the check after it to pass.
                 main.Dir_TreeView.SelectedNode = main.Dir_TreeView.Nodes(0)
                 Raise(main, "Mark_TreeView_NodeMouseDoubleClick", main.Mark_TreeView, New TreeNodeMouseClickEventArgs(mark, MouseButtons.Left, 2, 0, 0))
                 Assert.Equal("笔记", main.Dir_TreeView.SelectedNode.Text)
                 Assert.Equal(0, main.TabControl1.SelectedIndex)

                 ' The bookmark of note 1 goes alone: category 1 and the note's bookmark in another
                 ' category stay.
                 main.AddMark("书签", "工作", "TempDir", 0, 1)
                 ' A second bookmark titled 笔记 whose value "1" is the note's id, kept outside 读书.
                 main.AddMark("C3", "笔记", "1", 2, 5)
                 main.Mark_TreeView.SelectedNode = mark
                 AnswerMessage(DialogResult.OK)
                 ' Only the selected bookmark's row goes: 读书, 工作 and the other 笔记 remain, in 编号
                 ' order.
                 main.删除书签MenuItem.PerformClick()
                 Assert.Equal({"读书", "工作", "笔记"}, Query("SELECT 名称 FROM 书签 ORDER BY 编号").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                 main.Mark_TreeView.SelectedNode = category
                 AnswerMessage(DialogResult.OK)
                 ' Deleting the category removes its row and takes its node out of the tree, so
                 ' its TreeView becomes Nothing.
                 main.删除书签MenuItem.PerformClick()
                 Assert.Equal({"工作", "笔记"}, Query("SELECT 名称 FROM 书签 ORDER BY 编号").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                 Assert.Null(category.TreeView)
                 ' Made with no node selected after that, the new category is the one to name.
                 main.新建分类MenuItem.PerformClick()
                 ' The new category is selected and already in label editing; EndEdit(True)
                 ' cancels that edit, leaving the name unchanged.
                 Assert.Equal("新分类", main.Mark_TreeView.SelectedNode.Text)
                 Assert.True(main.Mark_TreeView.SelectedNode.IsEditing)
                 main.Mark_TreeView.SelectedNode.EndEdit(True)
             End Sub)
    End Sub

End Class
