Imports System.Data.OleDb
Public Class Text_Form

    ' Main_Form.AddText fills the list at start and selects the saved category, so the three
    ' phrases are loaded for the hot keys even when this dialog is never opened.
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' AddText clears the list before filling it, which leaves no item selected.
        If ComboBox1.SelectedIndex < 0 Then Exit Sub
        SaveSetting("MyNote", "Text_Form", "Text_Class", ComboBox1.SelectedIndex)
        Try
            Dim sqlC As String = "SELECT 短语1,短语2,短语3 FROM 短语 WHERE 分类=?"
            Dim AccessConn As New OleDbConnection(Main_Form.AccessConnectionString)
            Dim AccessAdapter As New OleDbDataAdapter(sqlC, AccessConn)
            AccessAdapter.SelectCommand.Parameters.AddWithValue("?", ComboBox1.SelectedItem.ToString)
            Dim Accessds As New DataSet
            AccessAdapter.Fill(Accessds) 'Fill 自己打开和关闭连接
            If Accessds.Tables(0).Rows.Count = 0 Then Exit Sub
            Rich_O1.Text = Accessds.Tables(0).Rows(0).Item(0).ToString
            Rich_O2.Text = Accessds.Tables(0).Rows(0).Item(1).ToString
            Rich_O3.Text = Accessds.Tables(0).Rows(0).Item(2).ToString
        Catch ex As Exception
            MsgBox("读取短语出错" & vbCrLf & "信息：" & ex.Message, , "读取")
        End Try
    End Sub

    Private Sub Button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Save.Click
        Dim TextClass As String = ComboBox1.Text.Trim
        Try
            Dim AccessConn As New OleDbConnection(Main_Form.AccessConnectionString)
            AccessConn.Open()
            ' UPDATE returns the number of rows it changed: none means the category is new.
            Dim SaveDB As New OleDbCommand("UPDATE 短语 SET 短语1=?,短语2=?,短语3=? WHERE 分类=?", AccessConn)
            SaveDB.Parameters.AddWithValue("?", Rich_O1.Text)
            SaveDB.Parameters.AddWithValue("?", Rich_O2.Text)
            SaveDB.Parameters.AddWithValue("?", Rich_O3.Text)
            SaveDB.Parameters.AddWithValue("?", TextClass)
            If SaveDB.ExecuteNonQuery() = 0 Then
                SaveDB = New OleDbCommand("INSERT INTO 短语(分类,短语1,短语2,短语3) VALUES(?,?,?,?)", AccessConn)
                SaveDB.Parameters.AddWithValue("?", TextClass)
                SaveDB.Parameters.AddWithValue("?", Rich_O1.Text)
                SaveDB.Parameters.AddWithValue("?", Rich_O2.Text)
                SaveDB.Parameters.AddWithValue("?", Rich_O3.Text)
                SaveDB.ExecuteNonQuery()
            End If
            AccessConn.Close()
        Catch ex As Exception
            MsgBox("保存短语出错" & vbCrLf & "信息：" & ex.Message, , "保存")
            Exit Sub
        End Try
        ' AddText reselects the category saved last; the one just saved is selected after it, so
        ' it stays shown and is the one remembered.
        Main_Form.AddText()
        ComboBox1.SelectedIndex = ComboBox1.Items.IndexOf(TextClass)
    End Sub

    Private Sub Button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub

End Class
