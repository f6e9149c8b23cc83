''' <summary>
''' 系统设置. Main_Form reads and saves the three controls' values itself.
''' </summary>
Public Class Set_Form

    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        ' The formula Main_Form_Load uses. The maximum of 10 keeps the window at least half opaque.
        Main_Form.Opacity = 1 - (TrackBar1.Value / 20)
    End Sub

End Class
