Imports System.IO

''' <summary>The pictures of a note, in the pane under the editor.</summary>
Public Class PictureTests

    ''' <summary>Writes PNG files of the given widths, so a picture can be told by its width.</summary>
    Private Function Pictures(ByVal ParamArray widths As Integer()) As String()
        ' Each width w becomes a file pic{w}.png in the program folder holding a w×5 bitmap, so
        ' widths 10, 20 and 30 give three files whose Image.Width later shows which picture the
        ' pane holds; a width given twice rewrites the same file.
        Return widths.Select(Function(w)
                                 Dim file As String = Path.Combine(ProgramDir, "pic" & w & ".png")
                                 Using b As New Bitmap(w, 5)
                                     b.Save(file)
                                 End Using
                                 Return file
                             End Function).ToArray()
    End Function

    ''' <summary>
    ''' Child expands the root so its children are loaded before the new note is selected; the three
    ''' pictures are attached under the note's Name, which is the value the 图库 rows carry in 节点, so
    ''' the returned id can filter them.
    ''' </summary>
    Private Function NoteWithPictures(ByVal main As 烂笔头.Main_Form) As String
        main.AddNode("烂笔头", "相册", True, "正文", 2, 5)
        main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "相册")
        main.AddPic(Pictures(10, 20, 30), main.Dir_TreeView.SelectedNode.Name)
        ' The tests below expect the pane to show the 10-wide picture once this click has run.
        main.还原ToolStripButton.PerformClick()
        Return main.Dir_TreeView.SelectedNode.Name
    End Function

    <Fact>
    Sub PicturesAreAddedBrowsedDeletedAndCleared()
        OnUI(Sub()
                 Dim main = StartProgram()
                 Dim id As String = NoteWithPictures(main)
                 Assert.Equal(10, main.PictureNode.Image.Width)
                 ' The trailing ",3)" reflects the three pictures attached to the note.
                 Assert.EndsWith(",3)", main.Status_CurNode.Text)
                 ' The cursor picks the direction: PanWest steps from 10 to 20, and two PanEast
                 ' clicks from 20 land on 30, so PanEast steps backwards and wraps from the first
                 ' picture to the last (20, then 10, then 30).
                 main.PictureNode.Cursor = Cursors.PanWest
                 Raise(main, "PictureNode_Click", main.PictureNode, EventArgs.Empty)
                 Assert.Equal(20, main.PictureNode.Image.Width)
                 main.PictureNode.Cursor = Cursors.PanEast
                 Raise(main, "PictureNode_Click", main.PictureNode, EventArgs.Empty)
                 Raise(main, "PictureNode_Click", main.PictureNode, EventArgs.Empty)
                 Assert.Equal(30, main.PictureNode.Image.Width)
                 ' Deleting the shown 30-wide picture leaves two rows for this note, and the pane
                 ' goes back to the first picture.
                 main.删除图片DP.PerformClick()
                 Assert.Equal(2, Query("SELECT * FROM 图库 WHERE 节点=?", id).Rows.Count)
                 Assert.Equal(10, main.PictureNode.Image.Width)
                 ' The watcher is set before the click because the click opens a modal message box
                 ' and only returns once it is answered; OK lets the clearing go ahead.
                 AnswerMessage(DialogResult.OK)
                 main.清除照片DP.PerformClick()
                 ' Clearing takes every 图库 row, turns the note's 照片 flag off and empties the pane.
                 Assert.Equal(0, Query("SELECT * FROM 图库").Rows.Count)
                 Assert.False(CBool(Query("SELECT 照片 FROM 记录").Rows(0)(0)))
                 Assert.Null(main.PictureNode.Image)
             End Sub)
    End Sub

    <Fact>
    Sub AutoZoomChoiceStaysWithTheNote()
        OnUI(Sub()
                 Dim main = StartProgram()
                 NoteWithPictures(main)
                 ' Auto zoom starts ticked; clicking unticks it for this note, and leaving for the
                 ' root and coming back reloads the choice from the note, so it stays unticked
                 ' with CenterImage.
                 Assert.True(main.自动缩放AS.Checked)
                 main.自动缩放AS.PerformClick()
                 main.Dir_TreeView.SelectedNode = main.Dir_TreeView.Nodes(0)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "相册")
                 Assert.False(main.自动缩放AS.Checked)
                 Assert.Equal(PictureBoxSizeMode.CenterImage, main.PictureNode.SizeMode)
             End Sub)
    End Sub

    <Fact>
    Sub DescriptionIsSavedAndShownForThePicture()
        OnUI(Sub()
                 Dim main = StartProgram()
                 NoteWithPictures(main)
                 Dim note As TreeNode = main.Dir_TreeView.SelectedNode
                 ' While a picture is shown, 保存简介 stores the box text as the 介绍 of that picture,
                 ' the first by 编号.
                 main.ConText.Text = "第一张的说明"
                 main.保存简介SToolStripMenuItem.PerformClick()
                 Assert.Equal("第一张的说明", Query("SELECT 介绍 FROM 图库 ORDER BY 编号").Rows(0)(0))
                 ' Neither the stored description nor one typed over the shown one is the note's text.
                 main.Dir_TreeView.SelectedNode = main.Dir_TreeView.Nodes(0)
                 main.Dir_TreeView.SelectedNode = note
                 Assert.Equal("第一张的说明", main.ConText.Text)
                 ' The edited description is still in the box when the note is saved, yet 文本 keeps
                 ' the note's own text.
                 main.ConText.Text = "改过的说明"
                 main.保存SToolStripButton.PerformClick()
                 Assert.Equal("正文", Query("SELECT 文本 FROM 记录").Rows(0)(0))
                 ' A right click opens the menu: the picture and the typed description stay.
                 main.PictureNode.Cursor = Cursors.PanWest
                 ' With the PanWest cursor a left click would move to the 20-wide picture; a right
                 ' click leaves width 10, so the next save goes to the first picture.
                 Raise(main, "PictureNode_Click", main.PictureNode, New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0))
                 Assert.Equal(10, main.PictureNode.Image.Width)
                 main.保存简介SToolStripMenuItem.PerformClick()
                 Assert.Equal("改过的说明", Query("SELECT 介绍 FROM 图库 ORDER BY 编号").Rows(0)(0))
                 main.ConText.Text = ""
                 ' With the box cleared, clicking 查看简介 shows the stored description again, read
                 ' back from 图库.
                 main.查看简介VToolStripMenuItem.Checked = False
                 main.查看简介VToolStripMenuItem.PerformClick()
                 Assert.Equal("改过的说明", main.ConText.Text)
             End Sub)
    End Sub

    <Fact>
    Sub ANoteWithoutPicturesDoesNotShowTheLastDescription()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' A text-only note is added first so that, once a description has been saved and
                 ' shown on the picture note, selecting the text note must show its own text and
                 ' not that description.
                 main.AddNode("烂笔头", "文字", True, "只有文字", 2, 5)
                 NoteWithPictures(main)
                 main.ConText.Text = "图的说明"
                 main.保存简介SToolStripMenuItem.PerformClick()
                 main.查看简介VToolStripMenuItem.Checked = True
                 main.Dir_TreeView.SelectedNode = main.Dir_TreeView.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "文字")
                 Assert.Equal("只有文字", main.ConText.Text)
             End Sub)
    End Sub

End Class
