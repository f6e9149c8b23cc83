' Keeps the pictures of tree nodes as byte blobs in table 图库, where column 节点 holds the node's
' Name, and clears the 照片 flag of the matching 记录 row once a node has none left. The PictureNode
' box shows one picture at a time. PictureNode_MouseMove sets a pan cursor over the left or right
' third, and PictureNode_Click reads that cursor to step through the node's pictures. The click
' also keeps PicIndex and PicID, which deletion relies on. Dragging pans the box and the wheel
' zooms it, with the press point held in PX and PY. Load, resize and splitter events fit the box
' back to ConBoder.Panel2, and CloseDB frees pooled connections before password changes and
' compaction.
Imports System.Data.Oledb
Imports System.IO

Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets 照片 to 0 on the 记录 row whose 编号 equals NodeID. OleDb binds "?" markers by position, not
    ''' by name. Errors are only shown in a message titled "DelPic" and never reach the caller.
    ''' </summary>
    Public Sub DelPic(ByVal NodeID As String)
        Try
            Dim sql As String = "UPDATE 记录 SET 照片=0 WHERE 编号=?"
            Dim Conn As OleDb.OleDbConnection
            Conn = New OleDb.OleDbConnection(AccessConnectionString)
            Conn.Open()
            Dim cmd As New OleDb.OleDbCommand(sql, Conn)
            cmd.Parameters.AddWithValue("?", NodeID)
            cmd.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "DelPic")
        End Try
    End Sub

    '删除照片
    Private Sub 清除照片DP_Click(sender As System.Object, e As System.EventArgs) Handles 清除照片DP.Click
        If MsgBox("确定删除？", MsgBoxStyle.OkCancel, "警告") = MsgBoxResult.Cancel Then Exit Sub
        ' This read sits outside any Try, so the handler needs a node to be selected.
        Dim NodeID As String = Dir_TreeView.SelectedNode.Name

        ' The delete and the flag reset sit in separate Try blocks, so the flag is still cleared
        ' if the delete fails. ReadNode then redraws the node. The message title comes from
        ' sender, which is whichever menu item called in: this item or 清空图片DA.
        Try
            Dim sql As String = "DELETE FROM 图库 WHERE 节点=?"
            Dim Conn As OleDb.OleDbConnection
            Conn = New OleDb.OleDbConnection(AccessConnectionString)
            Conn.Open()
            Dim cmd As New OleDb.OleDbCommand(sql, Conn)
            cmd.Parameters.AddWithValue("?", NodeID)

            cmd.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
        End Try
        Try
            Dim sql As String = "UPDATE 记录 SET 照片=0 WHERE 编号=?"
            Dim Conn As OleDb.OleDbConnection
            Conn = New OleDb.OleDbConnection(AccessConnectionString)
            Conn.Open()
            Dim cmd As New OleDb.OleDbCommand(sql, Conn)
            cmd.Parameters.AddWithValue("?", NodeID)
            cmd.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
        End Try
        ReadNode(NodeID)
    End Sub

    ''' <summary>
    ''' The cursor that PictureNode_MouseMove last set is compared by reference to pick a direction,
    ''' and the middle third matches neither. Every click reloads all of the node's rows, so the
    ''' rows are ordered however the query returns them.
    ''' </summary>
    Private Sub PictureNode_Click(sender As System.Object, e As System.EventArgs) Handles PictureNode.Click
        ' Browsing by thirds is for the left button; a right click only opens the picture menu.
        If TypeOf e Is MouseEventArgs AndAlso CType(e, MouseEventArgs).Button = MouseButtons.Right Then Exit Sub
        Dim NodeID As String = Dir_TreeView.SelectedNode.Name
        If PictureNode.Cursor Is System.Windows.Forms.Cursors.PanWest Then
            Try
                Dim sql As String = "SELECT * FROM 图库 WHERE 节点=?"
                Dim Conn As OleDb.OleDbConnection
                Conn = New OleDb.OleDbConnection(AccessConnectionString)
                Conn.Open()
                Dim ADAP As New OleDb.OleDbDataAdapter(sql, Conn)
                ADAP.SelectCommand.Parameters.AddWithValue("?", NodeID)
                Dim DSADAP As New DataSet

                ADAP.Fill(DSADAP)
                Conn.Close()
                ' With no pictures the handler ends here, so GetIntro and the working-set call
                ' below are skipped too.
                If DSADAP.Tables(0).Rows.Count = 0 Then Exit Sub
                PicIndex = PicIndex + 1
                ' PanWest moves forward and wraps to the first row. With 3 rows, PicIndex 2
                ' becomes 3, which equals the count, so it resets to 0.
                If PicIndex = DSADAP.Tables(0).Rows.Count Then
                    PicIndex = 0
                End If
                ' With SELECT *, the table's own column order applies: column 0 is kept in PicID,
                ' which 删除图片DP_Click deletes by, and column 2 holds the image bytes.
                PicID = DSADAP.Tables(0).Rows(PicIndex).Item(0)
                Dim ImageBytes As Object = DSADAP.Tables(0).Rows(PicIndex).Item(2)
                ' GDI+ needs the stream to stay open for as long as the image is used, so the
                ' MemoryStream is not disposed here. The picture shown before is let go.
                Dim Shown As Image = PictureNode.Image
                PictureNode.Image = Image.FromStream(New MemoryStream(ImageBytes, True), True)
                If Shown IsNot Nothing Then Shown.Dispose()
            Catch ex As Exception
                MsgBox(ex.Message, , sender.Text)
            End Try
        ElseIf PictureNode.Cursor Is System.Windows.Forms.Cursors.PanEast Then
            Try
                Dim sql As String = "SELECT * FROM 图库 WHERE 节点=?"
                Dim Conn As OleDb.OleDbConnection
                Conn = New OleDb.OleDbConnection(AccessConnectionString)
                Conn.Open()
                Dim ADAP As New OleDb.OleDbDataAdapter(sql, Conn)
                ADAP.SelectCommand.Parameters.AddWithValue("?", NodeID)
                Dim DSADAP As New DataSet

                ADAP.Fill(DSADAP)
                Conn.Close()
                If DSADAP.Tables(0).Rows.Count = 0 Then Exit Sub
                ' PanEast moves back and wraps to the last row. With 3 rows, PicIndex 0 becomes
                ' -1, which resets to 2.
                PicIndex = PicIndex - 1
                If PicIndex < 0 Then
                    PicIndex = DSADAP.Tables(0).Rows.Count - 1
                End If
                PicID = DSADAP.Tables(0).Rows(PicIndex).Item(0)
                Dim ImageBytes As Object = DSADAP.Tables(0).Rows(PicIndex).Item(2)
                Dim Shown As Image = PictureNode.Image
                PictureNode.Image = Image.FromStream(New MemoryStream(ImageBytes, True), True)
                If Shown IsNot Nothing Then Shown.Dispose()
            Catch ex As Exception
                MsgBox(ex.Message, , sender.Text)
            End Try
        End If
        ' This runs after either branch and also after a click in the middle third. The two sizes
        ' work out to 16,777,216 and 83,886,080 bytes.
        GetIntro()
        SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess.Handle, 4194304 * 4, 41943040 * 2)
    End Sub

    Private Sub PictureNode_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureNode.MouseMove
        ' A held left button means a drag, which PictureNode_Pan_MouseMove handles instead.
        If e.Button = Windows.Forms.MouseButtons.Left Then Exit Sub
        ' While the box is larger than the panel in either direction, the cursor is left as it is.
        If PictureNode.Width > ConBoder.Panel2.Width Or PictureNode.Height > ConBoder.Panel2.Height Then Exit Sub
        sender.Cursor = System.Windows.Forms.Cursors.Default
        ' Thirds are measured in the box's own coordinates. For a width of 900, x below 300 gives
        ' PanWest, x above 600 gives PanEast, and anything between gives Default.
        If e.X < sender.width / 3 Then '在第一部分
            sender.Cursor = System.Windows.Forms.Cursors.PanWest
        ElseIf e.X > 2 * sender.width / 3 Then '第三部分
            sender.Cursor = System.Windows.Forms.Cursors.PanEast
        Else '在第二部分
            sender.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    '自动缩放
    Private Sub 自动缩放AS_Click(sender As System.Object, e As System.EventArgs) Handles 自动缩放AS.Click
        ' Both branches refit the box to the panel and differ only in SizeMode. Zoom scales the
        ' image to fit, while CenterImage shows it at its own size, centred and clipped.
        If 自动缩放AS.Checked Then
            PictureNode.SizeMode = PictureBoxSizeMode.Zoom
            PictureNode.Top = 0
            PictureNode.Left = 0
            PictureNode.Height = ConBoder.Panel2.Height
            PictureNode.Width = ConBoder.Panel2.Width
        Else
            PictureNode.SizeMode = PictureBoxSizeMode.CenterImage
            PictureNode.Top = 0
            PictureNode.Left = 0
            PictureNode.Height = ConBoder.Panel2.Height
            PictureNode.Width = ConBoder.Panel2.Width
        End If
        Try
            ' The choice is saved to the node's 自动缩放 column only while the first tab is selected.
            ' The Exit Sub still leaves the new display mode in place.
            If TabControl1.SelectedIndex <> 0 Then Exit Sub
            Dim NodeID As String = Dir_TreeView.SelectedNode.Name
            Dim sql As String
            If PictureNode.SizeMode = PictureBoxSizeMode.Zoom Then
                sql = "UPDATE 记录 SET 自动缩放=True WHERE 编号=?"
            Else
                sql = "UPDATE 记录 SET 自动缩放=False WHERE 编号=?"
            End If
            Dim Conn As OleDb.OleDbConnection
            Conn = New OleDb.OleDbConnection(AccessConnectionString)
            Conn.Open()
            Dim cmd As New OleDb.OleDbCommand(sql, Conn)
            cmd.Parameters.AddWithValue("?", NodeID)
            cmd.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception
            MsgBox("保存图片出错" & vbCrLf & "信息：" & ex.Message, , "保存")
        End Try
    End Sub

    '导出图片
    Private Sub 导出图片EP_Click(sender As System.Object, e As System.EventArgs) Handles 导出图片EP.Click
        Try
            SaveFileAll.FileName = Dir_TreeView.SelectedNode.Text
            SaveFileAll.Title = "保存"
            SaveFileAll.Filter = "图片文件|*.jpg;*.gif;*.png;*.bmp|所有文件|*.*"
            If SaveFileAll.ShowDialog = DialogResult.Cancel Then Exit Sub
            ' Image.Save with only a path keeps the image's own format where GDI+ has an encoder
            ' for it, so the chosen extension does not convert the file. With no image loaded, the
            ' error is shown by the Catch.
            PictureNode.Image.Save(SaveFileAll.FileName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub 全部导出AP_Click(sender As System.Object, e As System.EventArgs) Handles 全部导出AP.Click
        Try
            '指定文件所在目录
            AllFolderBrowser.RootFolder = Environment.SpecialFolder.Desktop
            '是否显示“新建文件夹”
            AllFolderBrowser.ShowNewFolderButton = True
            '设置文件夹对话框的说明文字
            AllFolderBrowser.Description = "选择保存的路径"
            If AllFolderBrowser.ShowDialog() = DialogResult.Cancel Then Exit Sub
            Dim NPath As String = AllFolderBrowser.SelectedPath
            Try
                Dim NodeID As String = Dir_TreeView.SelectedNode.Name
                Dim sql As String = "SELECT * FROM 图库 WHERE 节点=?"
                Dim Conn As OleDb.OleDbConnection
                Conn = New OleDb.OleDbConnection(AccessConnectionString)
                Conn.Open()
                Dim ADAP As New OleDb.OleDbDataAdapter(sql, Conn)
                ADAP.SelectCommand.Parameters.AddWithValue("?", NodeID)
                ' Closing here is harmless because Fill opens a closed connection itself and
                ' closes it again afterwards.
                Conn.Close()
                Dim DSADAP As New DataSet
                ADAP.Fill(DSADAP)
                If DSADAP.Tables(0).Rows.Count = 0 Then Exit Sub

                ProgressBar_Con.Width = TackPlace.Width()
                RichTextStatu.Visible = False
                ProgressBar_Con.Visible = True
                Refresh()

                ' The maximum is count − 1 so that the last index fills the bar; for a single
                ' picture both are 0.
                ProgressBar_Con.Maximum = DSADAP.Tables(0).Rows.Count - 1
                For i = 0 To DSADAP.Tables(0).Rows.Count - 1
                    If i <= ProgressBar_Con.Maximum Then ProgressBar_Con.Value = i
                    Dim ImageBytes As Object = DSADAP.Tables(0).Rows(i).Item(2)
                    Dim Picture As Image = Image.FromStream(New MemoryStream(ImageBytes, True), True)
                    ' Files are named after the node text plus the row index. For a node "Trip"
                    ' with 3 pictures, the names are Trip0.jpg, Trip1.jpg and Trip2.jpg. The bytes
                    ' are written in the image's own format, whatever the extension.
                    Picture.Save(Path.Combine(NPath, Dir_TreeView.SelectedNode.Text & i & ".jpg"))
                    Picture.Dispose()
                Next
                ProgressBar_Con.Value = 0
                RichTextStatu.Visible = True
                ProgressBar_Con.Visible = False
            Catch ex As Exception
                MsgBox(ex.Message, , sender.Text)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '添加
    Private Sub 添加图片AT_Click(sender As System.Object, e As System.EventArgs) Handles 添加图片AT.Click
        添加照片AP_Click(sender, e)
    End Sub
    '删除
    Private Sub 删除图片DP_Click(sender As System.Object, e As System.EventArgs) Handles 删除图片DP.Click
        Try
            ' PicID is the picture last shown through PictureNode_Click, so it is that picture
            ' that is removed.
            Dim sql As String = "DELETE FROM 图库 WHERE 编号=" & PicID
            Dim Conn As OleDb.OleDbConnection
            Conn = New OleDb.OleDbConnection(AccessConnectionString)
            Conn.Open()
            Dim cmd As New OleDb.OleDbCommand(sql, Conn)

            cmd.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
        End Try
        Try
            Dim sql As String = "SELECT * FROM 图库 WHERE 节点=?"
            Dim Conn As OleDb.OleDbConnection
            Conn = New OleDb.OleDbConnection(AccessConnectionString)
            Conn.Open()
            Dim ADAP As New OleDb.OleDbDataAdapter(sql, Conn)
            ADAP.SelectCommand.Parameters.AddWithValue("?", Dir_TreeView.SelectedNode.Name)
            Dim DSADAP As New DataSet

            ADAP.Fill(DSADAP)
            ' When the node's last picture is gone, DelPic clears the 照片 flag on its record.
            ' ReadNode then redraws the node either way.
            If DSADAP.Tables(0).Rows.Count = 0 Then
                DelPic(Dir_TreeView.SelectedNode.Name)
            End If
            Conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
        End Try
        ReadNode(Dir_TreeView.SelectedNode.Name)
    End Sub
    '清空
    Private Sub 清空图片DA_Click(sender As System.Object, e As System.EventArgs) Handles 清空图片DA.Click
        清除照片DP_Click(sender, e)
    End Sub
#Region "图片坐标"
    ''' <summary>
    ''' The press point serves as the drag anchor. The box moves with the mouse and e.X is measured
    ''' in the box's own coordinates, so PX − e.X stays the movement since the last repositioning,
    ''' and PX never needs updating.
    ''' </summary>
    Private Sub PictureNode_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureNode.MouseDown
        PX = e.X
        PY = e.Y
    End Sub
    Private Sub PictureNode_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureNode.DoubleClick
        ' Moving the splitter to 0 gives the picture panel as much room as the SplitContainer
        ' allows.
        ConBoder.SplitterDistance = 0
    End Sub
    Private Sub PictureNode_Pan_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureNode.MouseMove
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' Panning runs only for a left-button drag while the box overflows the panel in at least
        ' one direction.
        If PictureNode.Width <= ConBoder.Panel2.Width And PictureNode.Height <= ConBoder.Panel2.Height Then Exit Sub
        '左右
        If PictureNode.Width + PictureNode.Left - (PX - e.X) < ConBoder.Panel2.Width Then
            PictureNode.Left = ConBoder.Panel2.Width - PictureNode.Width
        ElseIf PictureNode.Left - (PX - e.X) < 0 Then
            PictureNode.Left = PictureNode.Left - (PX - e.X)
            If Math.Abs(PictureNode.Left) < 10 Then PictureNode.Left = 0
        Else
            PictureNode.Left = 0
        End If

        '上下
        If PictureNode.Height + PictureNode.Top - (PY - e.Y) < ConBoder.Panel2.Height Then
            PictureNode.Top = ConBoder.Panel2.Height - PictureNode.Height
        ElseIf PictureNode.Top - (PY - e.Y) < 0 Then
            PictureNode.Top = PictureNode.Top - (PY - e.Y)
            If Math.Abs(PictureNode.Top) < 10 Then PictureNode.Top = 0
        Else
            PictureNode.Top = 0
        End If
    End Sub
#End Region
    Private Sub PictureNode_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureNode.MouseWheel
        sender.Cursor = System.Windows.Forms.Cursors.Default
        ' Wheel zooming needs Zoom mode. Unchecking the menu item from code does not raise its
        ' Click handler, so the saved 自动缩放 value stays unchanged.
        If PictureNode.SizeMode <> PictureBoxSizeMode.Zoom Then PictureNode.SizeMode = PictureBoxSizeMode.Zoom
        If 自动缩放AS.Checked Then 自动缩放AS.Checked = False
        Dim i, j As Integer
        ' Zooming in takes 11 steps of about 1% each, roughly 11% per notch. Each step shifts Top
        ' and Left back by half a percent of the new size to keep the centre about in place. The
        ' loop stops once the height passes five times the image height.
        If e.Delta > 0 Then
            For i = 0 To 10
                If PictureNode.Height > PictureNode.Image.Height * 5 Then
                    Exit Sub
                End If
                PictureNode.Height = PictureNode.Height * 1.01
                PictureNode.Width = PictureNode.Width * 1.01
                PictureNode.Top = PictureNode.Top - PictureNode.Height * 0.005
                PictureNode.Left = PictureNode.Left - PictureNode.Width * 0.005
            Next
        Else
            ' Zooming out shrinks a side only while it would still reach past the panel's far
            ' edge. It shifts Top and Left back toward 0 without going above it, and it snaps a
            ' side to the panel size once the two differ by less than 10 px. A zoom-out therefore
            ' never leaves the box smaller than the panel.
            For j = 0 To 10
                If PictureNode.Height * 0.99 + PictureNode.Top > ConBoder.Panel2.Height Then PictureNode.Height = PictureNode.Height * 0.99
                If PictureNode.Top + PictureNode.Height * 0.005 <= 0 Then PictureNode.Top = PictureNode.Top + PictureNode.Height * 0.005
                If PictureNode.Width * 0.99 + PictureNode.Left > ConBoder.Panel2.Width Then PictureNode.Width = PictureNode.Width * 0.99
                If PictureNode.Left + PictureNode.Width * 0.005 <= 0 Then PictureNode.Left = PictureNode.Left + PictureNode.Width * 0.005
                If Math.Abs(PictureNode.Height - ConBoder.Panel2.Height) < 10 Then
                    PictureNode.Height = ConBoder.Panel2.Height
                    PictureNode.Top = 0
                End If

                If Math.Abs(PictureNode.Width - ConBoder.Panel2.Width) < 10 Then
                    PictureNode.Width = ConBoder.Panel2.Width
                    PictureNode.Left = 0
                End If
            Next
        End If
    End Sub


    Private Sub PictureNode_Focus_Click(sender As System.Object, e As System.EventArgs) Handles PictureNode.Click
        ' This handles the same Click event as PictureNode_Click and moves the focus to the
        ' picture box.
        PictureNode.Focus()
    End Sub
    Private Sub PictureNode_Fit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The box starts out filling Panel2 at its origin. The resize and splitter handlers below
        ' repeat the same fit, which discards any zoom or pan.
        PictureNode.Top = 0
        PictureNode.Left = 0
        PictureNode.Height = ConBoder.Panel2.Height
        PictureNode.Width = ConBoder.Panel2.Width
    End Sub

    Private Sub Main_Form_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        PictureNode.Top = 0
        PictureNode.Left = 0
        PictureNode.Height = ConBoder.Panel2.Height
        PictureNode.Width = ConBoder.Panel2.Width
    End Sub

    Private Sub ConBoder_SplitterMoved(sender As System.Object, e As System.Windows.Forms.SplitterEventArgs) Handles FormBoder.SplitterMoved, ConBoder.SplitterMoved
        PictureNode.Top = 0
        PictureNode.Left = 0
        PictureNode.Height = ConBoder.Panel2.Height
        PictureNode.Width = ConBoder.Panel2.Width
    End Sub

    Public Sub CloseDB()
        ' The .ldb of the same name is the lock file of the open database. Pooled connections are
        ' released until the file disappears, ten times at most: a lock that another program
        ' holds stays. An error shows a message and ends the tries.
        Dim Tries As Integer
        Do While File.Exists(My.Application.Info.DirectoryPath & "\" & AccessDB & ".ldb") And Tries < 10
            Tries += 1
            Try
                Dim TestConn As New OleDb.OleDbConnection(AccessConnectionString)
                TestConn.Open()
                ' Opening once and disposing hands the connection back to the pool, so
                ' ReleaseObjectPool can let go of it before the lock file is checked again.
                TestConn.Dispose()
                OleDb.OleDbConnection.ReleaseObjectPool()
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Do
            End Try
        Loop
    End Sub

    Private Sub 修改密码Tool_Click(sender As System.Object, e As System.EventArgs) Handles 修改密码Tool.Click
        ' CloseDB runs first so that no pooled connection of this program still holds the database
        ' open while Pass_Form works. The two menu items differ only in the caption they give the
        ' form.
        CloseDB()
        Pass_Form.Text = "修改密码"
        Pass_Form.ShowDialog()
    End Sub

    Private Sub 清除密码Tool_Click(sender As System.Object, e As System.EventArgs) Handles 清除密码Tool.Click
        CloseDB()
        Pass_Form.Text = "清除密码"
        Pass_Form.ShowDialog()
    End Sub

    Private Sub 压缩数据Tool_Click(sender As System.Object, e As System.EventArgs) Handles 压缩数据Tool.Click
        CloseDB()
        ' Access itself compacts the .mdb into AccessTempDB.mdb. The original then goes to the
        ' recycle bin, and the new file is renamed into its place. The original has to be gone
        ' first because File.Move does not overwrite an existing file.
        Dim AC As New Microsoft.Office.Interop.Access.Application
        Try
            Dim OldSize, NewSize As Double
            ' Sizes are in units of 1,000,000 bytes. For example, 25,300,000 bytes shows as
            ' "25.30", and 500,000 shows as ".50" with no leading zero.
            OldSize = FileLen(My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb") / 1000000
            ' A temporary file left over from an earlier run is removed first, so the compaction
            ' writes a fresh file.
            If File.Exists(My.Application.Info.DirectoryPath & "\" & "AccessTempDB.mdb") Then DeleteToRecycleBin(My.Application.Info.DirectoryPath & "\AccessTempDB.mdb")
            Cursor = Cursors.WaitCursor
            AC.CompactRepair(My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb", My.Application.Info.DirectoryPath & "\" & "AccessTempDB.mdb", False)
            AC.Quit()
            AC = Nothing
            DeleteToRecycleBin(My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb")
            File.Move(My.Application.Info.DirectoryPath & "\" & "AccessTempDB.mdb", My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb")
            NewSize = FileLen(My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb") / 1000000
            Cursor = Cursors.Default
            MsgBox("你将原数据库从" & Format(OldSize, ".00") & "M压缩到了" & Format(NewSize, ".00") & "M", , "压缩成功")
        Catch ex As Exception
            ' Access is quit on failure too (unless it already was), so no instance stays running.
            If AC IsNot Nothing Then AC.Quit()
            AC = Nothing
            Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub 检查更新_Tool_Click(sender As System.Object, e As System.EventArgs) Handles 检查更新_Tool.Click
        CheckNew()
    End Sub


End Class
