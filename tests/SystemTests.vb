Imports System.Net

''' <summary>Settings and the update check.</summary>
Public Class SystemTests

    <Fact>
    Sub TransparencyReachesTheWindowAndSettingsAreSaved()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' A trackbar value of 6 gives an opacity of 0.7, compared to two decimal places.
                 Forms.Set_Form.TrackBar1.Value = 6
                 Assert.Equal(0.7, main.Opacity, 2)
                 Forms.Set_Form.CheckBox_AutoSave.Checked = False
                 ' SaveReg writes the values under MyNote: Opacity "6" in FormSet and AutoSave
                 ' "False" in NoteSet.
                 main.SaveReg()
                 Assert.Equal("6", GetSetting("MyNote", "FormSet", "Opacity"))
                 Assert.Equal("False", GetSetting("MyNote", "NoteSet", "AutoSave"))
                 ' fresh:=False keeps the database and settings, so the restarted forms read back
                 ' 6 and the unticked box.
                 main = StartProgram(fresh:=False)
                 Assert.Equal(6, Forms.Set_Form.TrackBar1.Value)
                 Assert.False(Forms.Set_Form.CheckBox_AutoSave.Checked)
                 ' Unticked, remembering stores that choice and nothing else.
                 Forms.Set_Form.CheckBox_FormSize.Checked = False
                 ' With FormSize unticked, closing stores that flag but not the new value 2, so
                 ' the restart still shows 6.
                 Forms.Set_Form.TrackBar1.Value = 2
                 main.Close()
                 main = StartProgram(fresh:=False)
                 Assert.False(Forms.Set_Form.CheckBox_FormSize.Checked)
                 Assert.Equal(6, Forms.Set_Form.TrackBar1.Value)
             End Sub)
    End Sub

    <Fact>
    Sub CheckNewFillsTheUpdateFormFromTheServer()
        ' A helper serves the update reply on port 18931; the pause gives it time to start
        ' listening.
        Dim server = Process.Start(New ProcessStartInfo("mono", "UpdateServer.exe 18931") With {.WorkingDirectory = ProgramDir, .UseShellExecute = False})
        Try
            Threading.Thread.Sleep(1500)
            OnUI(Sub()
                     Dim main = StartProgram()
                     ' The default proxy is pointed at the helper so the update request reaches
                     ' it.
                     WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:18931")
                     Dim shown As 烂笔头.UpDate_Form = Nothing
                     Dim opened = RecordingOpener()
                     ' The update form is modal, so its handler is registered first; it clicks the
                     ' link and then closes the form.
                     WhenDialog("UpDate_Form", Sub(dialog)
                                    shown = dialog
                                    Raise(dialog, "Label_Link_LinkClicked", shown.Label_Link, New LinkLabelLinkClickedEventArgs(Nothing))
                                    dialog.Close()
                                End Sub)
                     main.检查更新_Tool.PerformClick()
                     ' The current version comes from the program's assembly; the new version,
                     ' notes and link come from the helper's reply, and opened() returns the
                     ' address handed to xdg-open.
                     Assert.Equal(烂笔头.My.MyProject.Application.Info.Version.ToString(), shown.TextBox_Cur.Text)
                     Assert.Equal("1.1.0.0", shown.TextBox_New.Text)
                     Assert.Equal("修正自动保存的问题。" & vbCrLf & "新增图片简介。", shown.TextBox_Up.Text)
                     Assert.Equal("http://updates.example/item/download?id=1&v=1.1", shown.Label_Link.Text)
                     Assert.Equal(shown.Label_Link.Text, opened())
                 End Sub)
        Finally
            ' In Finally, so the server is stopped even when an assertion fails.
            server.Kill()
        End Try
    End Sub

End Class
