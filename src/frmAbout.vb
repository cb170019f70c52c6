''' <summary>
''' Fills the about window's caption and labels with the application name, version, update date and
''' author when the window loads.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = MyAppName & "(バージョン情報)"
        lblAppName.Text = MyAppName
        lblVersion.Text = MyAppVersion
        lblUpdateDate.Text = MyAppUpdateDate
        lblAuthor.Text = MyAppAuthor
    End Sub

End Class
