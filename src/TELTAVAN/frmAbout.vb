Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.Title & "のバージョン情報"
        Me.LabelProductName.Text = My.Application.Info.Title
        Me.LabelVersion.Text = "バージョン " & My.Application.Info.Version.ToString
        Me.LabelCopyright.Text = My.Application.Info.Copyright
    End Sub

End Class
