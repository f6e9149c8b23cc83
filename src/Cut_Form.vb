''' <summary>
''' Cuts the main form's rich text into pieces and adds each piece as a child of the tree view's
''' selected node through Main_Form.AddNode. One handler cuts at chapter headings found by a
''' keyword, and the other cuts into pieces of a fixed number of characters. Both name each piece,
''' can add a zero-padded number sized by the progress bar maximum, and replace double quotes. Both
''' then expand the selected node so the new children show, and close the form. Both read
''' Main_Form.ConText and Main_Form.Dir_TreeView.SelectedNode directly, so a node must be selected
''' before either runs.
''' </summary>
Public Class Cut_Form

    Private Sub Button_WOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_WOK.Click
        ' Without a keyword there are no chapter names to cut at.
        If TextBox_KeyWord.Text = "" Then Exit Sub
        ' Disabling the clicked button keeps it from starting a second cut; the form closes at the
        ' end instead of enabling it again.
        sender.Enabled = False '使用"判断类型法"点名它是谁，避免了“强制转换”

        '比较复杂的是最下方这一段，了解它需要先了解底层的工作
        '第一段：定位--->分段--->确定文件树的显示位置
        Dim Cut_Array(), Cut_Files_Name, Cut_Files_Text, Cut_Files_NodeName As String
        Dim Cut_Files_Num As Integer
        Cut_Files_Text = Main_Form.ConText.Text '获取RichTextBox的所有文本，并赋值到字符串
        Cut_Array = Cut_Files_Text.Split(vbLf) '设定分段。分段标识符是“换行符”

        ' Text with CR-only line ends gives one long piece from the LF split, so fewer than five
        ' pieces is taken to mean the CR form. With CRLF ends the LF split is kept, and each line
        ' keeps a trailing CR that counts toward its length.
        If Cut_Array.Length < 5 Then    '如果分段数小于5
            Cut_Array = Cut_Files_Text.Split(vbCr) '则换行符为另一种形式
        End If

        '初始化临时变量
        Cut_Files_Text = ""
        Cut_Files_Num = 0

        '给进度条赋值
        ProgressBar1.Maximum = Cut_Array.Length - 1
        ProgressBar1.Value = 0

        'FOR循环开始，一段一段判断
        For i As Integer = 0 To Cut_Array.Length - 1
            ProgressBar1.Value = i '进度条
            ' A line counts as a heading only when it is under 20 characters long and contains the
            ' keyword. InStr returns a position, and any nonzero position counts as True.
            If Cut_Array(i).Length < 20 And InStr(Cut_Array(i), TextBox_KeyWord.Text) Then
                ' A heading closes the piece gathered so far, which becomes a node only if it has
                ' more than five lines. Either way the heading line then starts the next piece, so
                ' each node's text begins with its heading.
                If Cut_Files_Text <> "" And Cut_Files_Text.Split(vbLf).Length > 5 Then
                    Cut_Files_Num += 1
                    ' Pads with zeros to the digit count of the progress maximum: 250 lines give a
                    ' maximum of 249, so piece 7 becomes "007".
                    Dim Cut_NumText As String = StrDup(CStr(ProgressBar1.Maximum).Length - CStr(Cut_Files_Num).Length, "0") & Cut_Files_Num

                    Cut_Files_Name = Cut_Files_Text.Split(vbLf)(0).Trim(vbLf)
                    Do While (Cut_Files_Name <> Cut_Files_Name.Trim(" "c).Trim("　"c)) '字符转换的经典写法
                        Cut_Files_Name = Cut_Files_Name.Trim(" "c).Trim("　"c)
                    Loop
                    If CheckBox_WID.Checked = True Then
                        Cut_Files_Name = Cut_NumText & " " & Cut_Files_Name
                    End If
                    Cut_Files_Text = Cut_Files_Text.Replace("""", "双引号")
                    Cut_Files_NodeName = Main_Form.Dir_TreeView.SelectedNode.Name
                    Main_Form.AddNode(Cut_Files_NodeName, Cut_Files_Name, True, Cut_Files_Text, 2, 5)
                    Label1.Text = Cut_Files_Name
                    Me.Refresh() '窗体刷新
                End If
                Cut_Files_Text = Cut_Array(i)
            Else
                If Cut_Files_Text <> "" Then
                    Cut_Files_Text = Cut_Files_Text & vbLf & Cut_Array(i)
                Else
                    Cut_Files_Text = Cut_Array(i)
                End If
                ' When the last line is not a heading, it closes the final piece whatever its line
                ' count, so text after the last heading is kept even if it has five lines or
                ' fewer.
                If i = Cut_Array.Length - 1 Then
                    Cut_Files_Num += 1
                    Dim Cut_NumText As String = StrDup(CStr(ProgressBar1.Maximum).Length - CStr(Cut_Files_Num).Length, "0") & Cut_Files_Num

                    Cut_Files_Name = Cut_Files_Text.Split(vbLf)(0).Trim(vbLf)
                    Do While (Cut_Files_Name <> Cut_Files_Name.Trim(" "c).Trim("　"c)) '字符转换的经典写法
                        Cut_Files_Name = Cut_Files_Name.Trim(" "c).Trim("　"c)
                    Loop
                    If CheckBox_WID.Checked = True Then
                        Cut_Files_Name = Cut_NumText & " " & Cut_Files_Name
                    End If
                    Cut_Files_Text = Cut_Files_Text.Replace("""", "双引号")
                    Cut_Files_NodeName = Main_Form.Dir_TreeView.SelectedNode.Name
                    Main_Form.AddNode(Cut_Files_NodeName, Cut_Files_Name, True, Cut_Files_Text, 2, 5)
                End If
            End If
        Next
        '第二段：TreeView的折叠和展开
        ProgressBar1.Value = 0
        ' A node with no children gets a "NULL" child so that it can be expanded. It may still be
        ' marked expanded (its list opened empty), so it is collapsed first.
        If Main_Form.Dir_TreeView.SelectedNode.Nodes.Count = 0 Then  '在添加子节点时需要检查子节点的状态，如果是折叠则展开
            Main_Form.Dir_TreeView.SelectedNode.Nodes.Add("NULL")
            Main_Form.Dir_TreeView.SelectedNode.Collapse()
            Main_Form.Dir_TreeView.SelectedNode.Expand()
        Else
            ' An open node is collapsed and expanded again so it goes through expansion once more
            ' after the new children were added; a closed node is only expanded.
            If Main_Form.Dir_TreeView.SelectedNode.IsExpanded Then
                Main_Form.Dir_TreeView.SelectedNode.Collapse()
                Main_Form.Dir_TreeView.SelectedNode.Expand()
            Else
                Main_Form.Dir_TreeView.SelectedNode.Expand()
            End If
        End If

        Me.Close()
    End Sub

    Private Sub TextBox_Num_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Num.KeyPress
        ' Setting Handled to True drops the character, so only digits and Backspace reach the box.
        If Char.IsDigit(e.KeyChar) = True Or e.KeyChar = Chr(Keys.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub Button_NCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_NCancel.Click
        Me.Close()
    End Sub

    Private Sub Button_WCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_WCancel.Click
        Me.Close()
    End Sub

    Private Sub Cut_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        TextBox_KeyWord.Focus()
        ' Defaults the count to the whole text length, so accepting it unchanged gives a single
        ' piece.
        TextBox_Num.Text = Main_Form.ConText.Text.Length '避免一行只有很少字符或没有字符，以免造成一片断续的"分割失败"现象
        Button_NOK.Enabled = True
        Button_WOK.Enabled = True
        Label1.Text = "请输入关键字：" + vbLf + "说明：关键字用于标识章节名，一般为：章 、节、篇、卷等。"
        Label2.Text = "请输入字数：" + vbLf + "说明：字数指每一段的文本字数，包括标点符号。"
    End Sub

    Private Sub Button_NOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_NOK.Click
        ' A count under one character gives no pieces to cut.
        If Val(TextBox_Num.Text) < 1 Then Exit Sub
        sender.Enabled = False
        Dim Cut_Text, Cut_Files_Name, Cut_Files_Text, Cut_Files_NodeName As String
        Dim Cut_NumText As String '文件名的序号
        Dim Cut_Num As Integer '段落数

        '初始数据
        Cut_Text = Main_Form.ConText.Text '获取RichTextBox的文本赋值给字符串
        Cut_Files_Text = Cut_Text '设置新的字符串，作为拆分时的操作字符串（不会破坏原来的文本）

        Cut_Files_Name = ""
        Cut_Num = 0 '初始化分段数目

        '给进度条赋值
        ProgressBar1.Maximum = Cut_Files_Text.Length \ Val(TextBox_Num.Text)
        ProgressBar1.Value = 0

        ' Integer division sets the piece range: 1000 characters cut by 300 give i = 0 to 3, four
        ' pieces starting at 1, 301, 601 and 901, the last 100 long; 900 characters give three.
        ' Empty text still runs once, since -1 \ 300 = 0, and adds one empty piece.
        For i As Integer = 0 To (Cut_Files_Text.Length - 1) \ Val(TextBox_Num.Text) Step 1
            ProgressBar1.Value = i '进度条
            Cut_Num += 1
            ' Pads only when the maximum has more digits: with a maximum of 12, piece 5 becomes
            ' "05".
            If CStr(ProgressBar1.Maximum).Length > CStr(Cut_Num).Length Then
                Cut_NumText = StrDup(CStr(ProgressBar1.Maximum).Length - CStr(Cut_Num).Length, "0") & Cut_Num

            Else : Cut_NumText = Cut_Num
            End If
            Cut_Files_Name = Main_Form.Dir_TreeView.SelectedNode.Text & Cut_NumText

            ' The number is moved to the front, e.g. "Book03" becomes "03Book".
            If CheckBox_NID.Checked = True Then Cut_Files_Name = Cut_NumText & Main_Form.Dir_TreeView.SelectedNode.Text
            ' Mid is 1-based, so piece i starts at i * count + 1, and Mid returns a shorter last
            ' piece when the length is not a multiple of the count.
            Cut_Files_Text = Mid(Cut_Text, i * Val(TextBox_Num.Text) + 1, Val(TextBox_Num.Text)).Replace("""", "双引号")
            Cut_Files_NodeName = Main_Form.Dir_TreeView.SelectedNode.Name
            Main_Form.AddNode(Cut_Files_NodeName, Cut_Files_Name, True, Cut_Files_Text, 2, 5)
            Label2.Text = Cut_Files_Name
            Me.Refresh() '窗体刷新
        Next
        ' Same expand handling as the keyword cut, so the new children show under the selected
        ' node.
        If Main_Form.Dir_TreeView.SelectedNode.Nodes.Count = 0 Then '在添加子节点时需要检查子节点的状态，如果是折叠则展开
            Main_Form.Dir_TreeView.SelectedNode.Nodes.Add("NULL")
            Main_Form.Dir_TreeView.SelectedNode.Collapse()
            Main_Form.Dir_TreeView.SelectedNode.Expand()
        Else
            If Main_Form.Dir_TreeView.SelectedNode.IsExpanded Then
                Main_Form.Dir_TreeView.SelectedNode.Collapse()
                Main_Form.Dir_TreeView.SelectedNode.Expand()
            Else
                Main_Form.Dir_TreeView.SelectedNode.Expand()
            End If
        End If
        ProgressBar1.Value = 0
        Me.Close()
    End Sub

End Class
