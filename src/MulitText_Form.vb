Imports System.Text
Imports System.IO
Public Class MulitText_Form

    Private Sub Button_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Open.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ListBox1.Items.Clear()
        ListBox1.Items.AddRange(OpenFileDialog1.FileNames)
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        If ListBox1.Items.Count = 0 Then Exit Sub
        sender.Enabled = False
        Dim Files_Name, Files_Text, Files_NodeName As String
        For Each FileName As String In ListBox1.Items
            ' The title is the file name without its extension; the text is read as OpenFile
            ' reads a text file, in the system's default ANSI code page.
            Files_Name = Path.GetFileNameWithoutExtension(FileName)
            Files_Text = File.ReadAllText(FileName, Encoding.Default)
            ' Every double quote is stored as the literal word 双引号.
            Files_Text = Files_Text.Replace("""", "双引号")
            Files_NodeName = Main_Form.Dir_TreeView.SelectedNode.Name
            Main_Form.AddNode(Files_NodeName, Files_Name, True, Files_Text, 2, 5)
            Label1.Text = Files_Name
            Me.Refresh() '窗体刷新
        Next
        ' A node with no children gets a "NULL" child so that it can be expanded. It may still be
        ' marked expanded (its list opened empty), so it is collapsed first.
        If Main_Form.Dir_TreeView.SelectedNode.Nodes.Count = 0 Then '在添加子节点时需要检查子节点的状态，如果是折叠则展开
            Main_Form.Dir_TreeView.SelectedNode.Nodes.Add("NULL")
            Main_Form.Dir_TreeView.SelectedNode.Collapse()
            Main_Form.Dir_TreeView.SelectedNode.Expand()
        Else
            ' Expand does nothing on a node that is already expanded, so it is collapsed first.
            If Main_Form.Dir_TreeView.SelectedNode.IsExpanded Then
                Main_Form.Dir_TreeView.SelectedNode.Collapse()
                Main_Form.Dir_TreeView.SelectedNode.Expand()
            Else
                Main_Form.Dir_TreeView.SelectedNode.Expand()
            End If
        End If
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

End Class
