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
    End Sub

End Class
