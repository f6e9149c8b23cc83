''' <summary>
''' Test helper (StartTests): a start that fails ends the process, so it runs in a process of its
''' own. Starts the program as StartProgram does, and closes each dialog that comes up, as a user
''' answers it, after writing its type to the output.
''' </summary>
Module FailedStart
    Sub Main()
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                                        Console.WriteLine(dialog.GetType().Name)
                                        dialog.Close()
                                    Next
                                End Sub
        answer.Start()
        烂笔头.My.MyProject.Forms.Notify_Form.Show()
        Application.DoEvents()
    End Sub
End Module
