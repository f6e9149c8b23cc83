''' <summary>
''' Shows what CheckNew read from the update address: the current and the new version, the notes
''' and the download link.
''' </summary>
Public Class UpDate_Form

    Private Sub Label_Link_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Label_Link.LinkClicked
        ' On Unix the desktop's opener is handed the link, as in a note (Main_Form.ConText_LinkClicked).
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", Label_Link.Text) Else Process.Start(Label_Link.Text)
    End Sub

End Class
