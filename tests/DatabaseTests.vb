Imports System.IO

''' <summary>Switching database, its password, and compacting it.</summary>
Public Class DatabaseTests

    ''' <summary>Answers the password dialog that comes up next.</summary>
    Private Sub AnswerPassword(ByVal password As String, Optional ByVal newPassword As String = "", Optional ByVal ok As Boolean = True)
        ' The handler fills both boxes every time, so a call that only opens a database leaves the
        ' new-password box empty; ok chooses which button closes the dialog.
        WhenDialog("Pass_Form", Sub(dialog)
                       Dim pass = CType(dialog, 烂笔头.Pass_Form)
                       pass.TextBox_Pass.Text = password
                       pass.TextBox_New.Text = newPassword
                       If ok Then pass.Button_OK.PerformClick() Else pass.Button_Cancel.PerformClick()
                   End Sub)
    End Sub

    <Fact>
    Sub SwitchingDatabaseShowsItsNotes()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' The unsaved text typed below belongs to this note, which sits in the database
                 ' that is current at start.
                 main.AddNode("烂笔头", "旧笔记", True, "旧", 2, 5)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "旧笔记")
                 main.ConText.Text = "未保存的修改"
                 ' The new database gets one record under the same root name, one bookmark and one
                 ' phrase row, so each tree and the phrase box has exactly one thing to show after
                 ' the switch.
                 NewDatabase("工作")
                 QueryDb("工作", "INSERT INTO 记录(节点,格式,文本,目录,图标,标记) VALUES('会议',1,'纪要','烂笔头',2,5)")
                 QueryDb("工作", "INSERT INTO 书签(目录,名称,节点,图标,标记) VALUES('书签','项目','C1',0,1)")
                 ' The second phrase category was chosen; this database has one only.
                 QueryDb("工作", "INSERT INTO 短语 VALUES('会议','议程','','')")
                 SaveSetting("MyNote", "Text_Form", "Text_Class", "1")
                 ' The list is read again so the combo holds 工作; setting SelectedItem to a value
                 ' the combo doesn't hold leaves the selection unchanged, and no switch happens.
                 main.GetAllDB()
                 main.Com_DB.SelectedItem = "工作"
                 Assert.Equal("工作", main.AccessDB)
                 Assert.Equal({"会议"}, main.Dir_TreeView.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                 Assert.Equal({"项目"}, main.Mark_TreeView.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                 Assert.Equal("议程", Forms.Text_Form.Rich_O1.Text)
                 ' The edit went into the database it was made in.
                 Assert.Equal("未保存的修改", Query("SELECT 文本 FROM 记录").Rows(0)(0))
                 ' Selecting the seeded record loads its stored text, replacing the edit carried
                 ' over from the other database.
                 main.Dir_TreeView.SelectedNode = main.Dir_TreeView.Nodes(0).Nodes(0)
                 Assert.Equal("纪要", main.ConText.Text)
             End Sub)
    End Sub

    <Fact>
    Sub ProtectedDatabaseOpensOnlyWithItsPassword()
        OnUI(Sub()
                 Dim main = StartProgram()
                 NewDatabase("工作")
                 main.GetAllDB()
                 ' The current database has not changed yet, so abc is set on Note, and the note
                 ' added next is stored behind it.
                 AnswerPassword("", "abc")
                 main.修改密码Tool.PerformClick()
                 main.AddNode("烂笔头", "机密", True, "", 2, 5)

                 main.Com_DB.SelectedItem = "工作"
                 AnswerPassword("", ok:=False)
                 ' A ComboBox raises no change when the same item is set again, so each retry with
                 ' Note relies on the failed attempt having put the selection back to 工作.
                 main.Com_DB.SelectedItem = "Note"
                 Assert.Equal("工作", main.AccessDB)
                 AnswerPassword("错的")
                 main.Com_DB.SelectedItem = "Note"
                 Assert.Equal("工作", main.AccessDB)
                 AnswerPassword("abc")
                 main.Com_DB.SelectedItem = "Note"
                 Assert.Equal("Note", main.AccessDB)
                 Assert.NotNull(Child(main.Dir_TreeView.Nodes(0), "机密"))
             End Sub)
    End Sub

    <Fact>
    Sub StartAsksForThePasswordOfAProtectedDatabase()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.AddNode("烂笔头", "机密", True, "", 2, 5)
                 AnswerPassword("", "abc")
                 main.修改密码Tool.PerformClick()
                 ' Registered before the restart, because with Note protected the start itself
                 ' asks; the visible window and the listed note show that the right password let
                 ' it open.
                 AnswerPassword("abc")
                 main = StartProgram(fresh:=False)
                 Assert.True(main.Visible)
                 Assert.NotNull(Child(main.Dir_TreeView.Nodes(0), "机密"))
             End Sub)
    End Sub

    <Fact>
    Sub PasswordIsChangedOnlyWithTheOldOneAndThenCleared()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' A lock file that another program keeps doesn't hold the dialog back for ever.
                 Dim lock As String = Path.Combine(ProgramDir, "Note.ldb")
                 File.WriteAllText(lock, "")
                 AnswerPassword("", "abc")
                 main.修改密码Tool.PerformClick()
                 File.Delete(lock)
                 AnswerPassword("abc", "xyz")
                 main.修改密码Tool.PerformClick()
                 ' The connection string ends with the password marker followed by the value last
                 ' set.
                 Assert.EndsWith(main.AccessPassStr & "xyz", main.AccessConnectionString)
                 Dim said = AnswerMessage(DialogResult.OK)
                 ' The old password given here is abc while the current one is xyz; the test
                 ' expects one message and the password still xyz.
                 WhenDialog("Pass_Form", Sub(dialog)
                                             Dim pass = CType(dialog, 烂笔头.Pass_Form)
                                             pass.TextBox_Pass.Text = "abc"
                                             pass.TextBox_New.Text = "123"
                                             pass.Button_OK.PerformClick()
                                             pass.Button_Cancel.PerformClick()
                                         End Sub)
                 main.修改密码Tool.PerformClick()
                 Assert.Single(said)
                 Assert.EndsWith(main.AccessPassStr & "xyz", main.AccessConnectionString)
                 AnswerPassword("xyz")
                 main.清除密码Tool.PerformClick()
                 ' Clearing is answered with the current password xyz; afterwards the password
                 ' marker is gone from the connection string.
                 Assert.DoesNotContain(main.AccessPassStr, main.AccessConnectionString)
                 main.Com_DB.SelectedItem = "Note"
                 main.AddNode("烂笔头", "公开", True, "", 2, 5)
                 Assert.Equal(1, Query("SELECT * FROM 记录").Rows.Count)
             End Sub)
    End Sub

    <Fact>
    Sub CompactReplacesTheDatabaseAndSendsTheOldOneToTheTrash()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' Trash goes under XDG_DATA_HOME, into Trash/files with a matching .trashinfo in
                 ' Trash/info, so an emptied folder in the program directory keeps the checks to
                 ' files this test made.
                 Dim trash As String = Path.Combine(ProgramDir, "data")
                 If Directory.Exists(trash) Then Directory.Delete(trash, True)
                 Environment.SetEnvironmentVariable("XDG_DATA_HOME", trash)
                 main.AddNode("烂笔头", "留下", True, "正文", 2, 5)
                 ' 200000 characters make the file large, so once this note is deleted, compacting
                 ' has space to reclaim.
                 main.AddNode("烂笔头", "删掉", True, New String("字"c, 200000), 2, 5)
                 main.DelNode("2")
                 Dim before As Long = New FileInfo(Path.Combine(ProgramDir, "Note.mdb")).Length
                 Dim said = AnswerMessage(DialogResult.OK)
                 main.压缩数据Tool.PerformClick()
                 Dim after As Long = New FileInfo(Path.Combine(ProgramDir, "Note.mdb")).Length
                 Assert.True(after < before)
                 ' Sizes are shown in millions of bytes with the format .00: 1500000 bytes gives
                 ' 1.50, and 500000 gives .50 with no leading zero.
                 Assert.Equal("你将原数据库从" & Format(before / 1000000, ".00") & "M压缩到了" & Format(after / 1000000, ".00") & "M", said.Single())
                 Assert.Equal({"留下"}, Query("SELECT 节点 FROM 记录").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                 Assert.Equal(before, New FileInfo(Path.Combine(trash, "Trash", "files", "Note.mdb")).Length)
                 Assert.True(File.Exists(Path.Combine(trash, "Trash", "info", "Note.mdb.trashinfo")))
                 ' When the old file can't go to the trash, it stays and the failure is reported.
                 Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(ProgramDir, "Note.sql", "data"))
                 said = AnswerMessage(DialogResult.OK)
                 main.压缩数据Tool.PerformClick()
                 ' The variable is process-wide, so it is set back before any assert can fail and
                 ' leave the unusable path for later tests.
                 Environment.SetEnvironmentVariable("XDG_DATA_HOME", trash)
                 Assert.Single(said)
                 Assert.Equal({"留下"}, Query("SELECT 节点 FROM 记录").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
             End Sub)
    End Sub

End Class
