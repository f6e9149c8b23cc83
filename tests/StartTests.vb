''' <summary>
''' Checks start-up and tray behaviour. The first test starts the program in this process and looks
''' at the note tree, the bookmark tree and the database list, then deletes every .mdb and runs a
''' helper under mono whose standard output names the dialogs it met. The second test hides and
''' shows the main window through the tray icon's click handler, opens help from the tray menu, then
''' runs a second helper that leaves through the tray and checks that the text it typed reached
''' Note.mdb.
''' </summary>
Public Class StartTests

    <Fact>
    Sub StartShowsMainFormWithTreeBookmarksAndDatabases()
        OnUI(Sub()
                 Dim main = StartProgram()
                 Assert.True(main.Visible)
                 Assert.False(Forms.Notify_Form.Visible)
                 Assert.Equal("烂笔头", main.Dir_TreeView.Nodes(0).Text)
                 Assert.Equal("书签", main.Mark_TreeView.Nodes(0).Text)
                 Assert.Equal("Note", main.Com_DB.Text)
                 Assert.Contains("Note", main.Com_DB.Items.Cast(Of String))
             End Sub)
        ' A first start (the one above saved no settings) with no database beside the program
        ' reports it and shows help, then ends: in a helper of its own.
        For Each database As String In IO.Directory.GetFiles(ProgramDir, "*.mdb")
            ' No .mdb may remain, so the helper meets the case of a missing database.
            IO.File.Delete(database)
        Next
        Dim helper = Process.Start(New ProcessStartInfo("mono", "FailedStart.exe") With {.WorkingDirectory = ProgramDir, .UseShellExecute = False, .RedirectStandardOutput = True})
        ' Output is read to its end before waiting, so a full pipe cannot hold the helper up.
        Dim shown As String = helper.StandardOutput.ReadToEnd()
        Assert.True(helper.WaitForExit(60000))
        ' The helper writes one type name per LF-separated line; exactly a message box and then
        ' Help_Form must appear, in that order.
        Assert.Equal({"MessageBoxForm", "Help_Form"}, shown.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

    <Fact>
    Sub ClosingHidesTheWindowAndTheTrayIconShowsItAgainOrHelp()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' Closing hides the window instead of disposing it.
                 main.Close()
                 Assert.False(main.Visible)
                 Assert.False(main.IsDisposed)
                 Dim click As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
                 ' The first left click on the tray icon shows the window, the second hides it
                 ' again and ticks Notify_隐藏窗口.
                 Raise(Forms.Notify_Form, "NotifyIcon_Key_MouseClick", Forms.Notify_Form.NotifyIcon_Key, click)
                 Assert.True(main.Visible)
                 Raise(Forms.Notify_Form, "NotifyIcon_Key_MouseClick", Forms.Notify_Form.NotifyIcon_Key, click)
                 Assert.False(main.Visible)
                 Assert.True(Forms.Notify_Form.Notify_隐藏窗口.Checked)
                 Dim help As Form = Nothing
                 ' Registered before the click because Help_Form opens modally, and the click only
                 ' returns once the dialog has closed.
                 WhenDialog("Help_Form", Sub(dialog)
                                             help = dialog
                                             dialog.Close()
                                         End Sub)
                 Forms.Notify_Form.Notify_联系作者.PerformClick()
                 Assert.NotNull(help)
             End Sub)
        ' 退出程序 ends the process: a helper of its own leaves through it, after typing into a note.
        OnUI(Sub() StartProgram().AddNode("烂笔头", "笔记", True, "旧", 2, 5))
        Dim helper = Process.Start(New ProcessStartInfo("mono", "TrayExit.exe 托盘退出前写的") With {.WorkingDirectory = ProgramDir, .UseShellExecute = False})
        Assert.True(helper.WaitForExit(60000))
        Assert.Equal("托盘退出前写的", Query("SELECT 文本 FROM 记录").Rows(0)(0))
    End Sub

End Class
