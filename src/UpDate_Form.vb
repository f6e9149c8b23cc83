''' <summary>
''' Shows what CheckNew read from the update address: the current and the new version, the notes
''' and the download link.
''' </summary>
Public Class UpDate_Form

    Private Sub Label_Link_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Label_Link.LinkClicked
        System.Diagnostics.Process.Start(Label_Link.Text)
    End Sub

End Class
