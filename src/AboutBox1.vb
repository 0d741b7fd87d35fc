''' <summary>
''' Fills the about box's caption, labels and button from the lang table when it loads, shows the
''' running version, and closes when the button is clicked.
''' </summary>
Public Class AboutBox1
    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = (lang(3))
        lbl_Nom.Text = (lang(18))
        lbl_Version.Text = "Version " & My.Application.Info.Version.ToString
        lbl_Description.Text = (lang(19))
        btn_Valider.Text = (lang(8))
    End Sub

    Private Sub btn_Valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Valider.Click
        Me.Close()
    End Sub
End Class
