Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests on one UI thread, as the program runs, against the program's own default form
''' instances and a fresh Note.mdb beside the program.
''' </summary>
Module TestHost
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly UIThread As Thread = StartUIThread()

    Private Function StartUIThread() As Thread
        Dim t As New Thread(Sub()
                                For Each a As Action In Work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Dialogs that a test waits for (WhenDialog) and has not answered yet.</summary>
    Private Expected As Integer

    ''' <summary>
    ''' Runs body on the UI thread. An exception, a dialog the test didn't wait for (it is closed
    ''' and named), or a minute without an end fails the test.
    ''' </summary>
    Sub OnUI(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Work.Add(Sub()
                     Dim guard As New System.Windows.Forms.Timer With {.Interval = 300}
                     AddHandler guard.Tick, Sub()
                                                Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                                If Expected > 0 Or dialog Is Nothing Then Exit Sub
                                                failure = New Exception("Unexpected dialog: " & dialog.Text & " " & MessageText(dialog))
                                                dialog.Close()
                                            End Sub
                     guard.Start()
                     Expected = 0
                     Try
                         body()
                     Catch ex As Exception
                         failure = If(failure, ex)
                     End Try
                     guard.Dispose()
                     done.Set()
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(1)) Then Throw New TimeoutException("The UI thread is blocked.")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Function MessageText(ByVal box As Form) As String
        Dim field = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, "", field.GetValue(box))
    End Function

    ReadOnly Property Forms As 烂笔头.My.MyProject.MyForms
        Get
            Return 烂笔头.My.MyProject.Forms
        End Get
    End Property

    ReadOnly Property ProgramDir As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    ''' <summary>Creates an empty database from the program's schema and returns its path.</summary>
    Function NewDatabase(ByVal name As String) As String
        Dim file As String = Path.Combine(ProgramDir, name & ".mdb")
        IO.File.Delete(file)
        Using conn As New SqliteConnection("Data Source=" & file), cmd As New SqliteCommand(IO.File.ReadAllText(Path.Combine(ProgramDir, "Note.sql")), conn)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
        Return file
    End Function

    ''' <summary>Reads Note.mdb directly, to see what a job stored.</summary>
    Function Query(ByVal sql As String, ByVal ParamArray values As Object()) As DataTable
        Return QueryDb("Note", sql, values)
    End Function

    Function QueryDb(ByVal name As String, ByVal sql As String, ByVal ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using conn As New SqliteConnection("Data Source=" & Path.Combine(ProgramDir, name & ".mdb")), cmd As New SqliteCommand(sql, conn)
            For Each v As Object In values
                cmd.Parameters.Add(New SqliteParameter With {.Value = v})
            Next
            conn.Open()
            table.Load(cmd.ExecuteReader())
        End Using
        Return table
    End Function

    ''' <summary>Calls a handler of a form that the program wires up with Handles.</summary>
    Sub Raise(ByVal form As Object, ByVal handler As String, ByVal sender As Object, ByVal e As EventArgs)
        form.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, New Object() {sender, e})
    End Sub

    ''' <summary>
    ''' Waits on the UI thread for the next modal dialog of the given type (MessageBoxForm for a
    ''' message box, or a form of the program) and hands it to answer, as a user would answer it.
    ''' </summary>
    Sub WhenDialog(ByVal type As String, ByVal answer As Action(Of Form))
        Expected += 1
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f.GetType().Name = type)
                                   If dialog Is Nothing Then Exit Sub
                                   timer.Dispose()
                                   Expected -= 1
                                   answer(dialog)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next message box with result; the list returned gets its text.</summary>
    Function AnswerMessage(ByVal result As DialogResult) As List(Of String)
        Dim said As New List(Of String)
        WhenDialog("MessageBoxForm", Sub(box)
                       said.Add(MessageText(box))
                       box.DialogResult = result
                   End Sub)
        Return said
    End Function

    ''' <summary>
    ''' Puts an xdg-open of its own first on the PATH; the address it is handed is read by the
    ''' function returned (Nothing until it has run).
    ''' </summary>
    Function RecordingOpener() As Func(Of String)
        Dim folder As String = Path.Combine(ProgramDir, "opener")
        Dim record As String = Path.Combine(folder, "opened")
        Directory.CreateDirectory(folder)
        IO.File.Delete(record)
        IO.File.WriteAllText(Path.Combine(folder, "xdg-open"), "#!/bin/sh" & vbLf & "printf %s ""$1"" > '" & record & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(folder, "xdg-open")).WaitForExit()
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(folder) Then Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return Function()
                   For i As Integer = 1 To 50
                       If IO.File.Exists(record) Then Return IO.File.ReadAllText(record)
                       Thread.Sleep(100)
                   Next
                   Return Nothing
               End Function
    End Function

    ''' <summary>Edits a node's label in place, as a user types a new name.</summary>
    Sub Rename(ByVal node As TreeNode, ByVal label As String)
        node.BeginEdit()
        node.TreeView.Controls.OfType(Of TextBox).First().Text = label
        node.EndEdit(False)
    End Sub

    ''' <summary>Expands a node (its children load from the table) and returns the child titled title.</summary>
    Function Child(ByVal parent As TreeNode, ByVal title As String) As TreeNode
        If parent.Nodes.Count = 0 Then parent.Nodes.Add("NULL")
        parent.Collapse()
        parent.Expand()
        Return parent.Nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Text = title)
    End Function

    ''' <summary>
    ''' A fresh Note.mdb and no saved settings (unless fresh is False), then the program started as My.MyApplication
    ''' starts it: Notify_Form is the main form and shows Main_Form.
    ''' </summary>
    Function StartProgram(Optional ByVal fresh As Boolean = True) As 烂笔头.Main_Form
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        If fresh Then
            For Each f As String In Directory.GetFiles(ProgramDir, "*.mdb")
                IO.File.Delete(f)
            Next
            NewDatabase("Note")
            Try
                DeleteSetting("MyNote")
            Catch ex As ArgumentException
            End Try
        End If
        Forms.Notify_Form.Show()
        Application.DoEvents()
        Return Forms.Main_Form
    End Function
End Module
