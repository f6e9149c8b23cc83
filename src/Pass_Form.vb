Imports System.Data.OleDb

''' <summary>
''' The database password dialog. After ClearFields it asks for the password of the database
''' being opened; with the title 修改密码 or 清除密码 it changes or clears the password of the open
''' one.
''' </summary>
Public Class Pass_Form

    Public Sub ClearFields()
        TextBox_Pass.Clear()
        TextBox_New.Clear()
        Label2.Visible = False
        TextBox_New.Visible = False
    End Sub

    Private Sub Pass_Form_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Visible Or (Text <> "修改密码" And Text <> "清除密码") Then Exit Sub
        ClearFields()
        Label1.Text = "原密码："
        Label2.Visible = Text = "修改密码"
        TextBox_New.Visible = Text = "修改密码"
    End Sub

    ''' <summary>The database's connection string without a password.</summary>
    Private Function PlainConnectionString() As String
        Return Main_Form.AccessConnectionString.Split(New String() {Main_Form.AccessPassStr}, StringSplitOptions.None)(0)
    End Function

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        If Text <> "修改密码" And Text <> "清除密码" Then
            Main_Form.AccessConnectionString = PlainConnectionString() & Main_Form.AccessPassStr & TextBox_Pass.Text
            Close()
            Exit Sub
        End If
        Dim NewPass As String = If(Text = "修改密码", TextBox_New.Text, "")
        Try
            Dim Conn As New OleDbConnection(Main_Form.AccessConnectionString)
            Conn.Open()
            Dim Cmd As New OleDbCommand("ALTER DATABASE PASSWORD ? ?", Conn)
            Cmd.Parameters.AddWithValue("?", If(NewPass = "", CObj(DBNull.Value), NewPass))
            Cmd.Parameters.AddWithValue("?", If(TextBox_Pass.Text = "", CObj(DBNull.Value), TextBox_Pass.Text))
            Cmd.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , Text)
            Exit Sub
        End Try
        Main_Form.AccessConnectionString = PlainConnectionString() & If(NewPass = "", "", Main_Form.AccessPassStr & NewPass)
        Close()
    End Sub

End Class
