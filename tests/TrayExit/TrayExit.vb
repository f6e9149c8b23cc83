''' <summary>
''' Test helper (StartTests): the tray menu's 退出程序 ends the process, so it runs in a process of
''' its own. Starts the program as StartProgram does, types the text it is given into the first
''' note of Note.mdb beside it, and leaves through 退出程序.
''' </summary>
Module TrayExit
    Sub Main(ByVal args As String())
        Dim forms = 烂笔头.My.MyProject.Forms
        forms.Notify_Form.Show()
        Application.DoEvents()
        forms.Main_Form.Dir_TreeView.SelectedNode = forms.Main_Form.Dir_TreeView.Nodes(0).Nodes(0)
        forms.Main_Form.ConText.Text = args(0)
        forms.Notify_Form.Notify_退出程序.PerformClick()
    End Sub
End Module
