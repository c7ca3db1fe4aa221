''' <summary>
''' Shows the about box with two logo images and the skin's credit taken from frmMain.strCreator,
''' and closes when the form, either logo or the credit label is clicked.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.picLogo.Image = My.Resources.bmpLogo
        Me.picSDLogo.Image = My.Resources.SDLogo
        'スキン作者のクレジット (set by frmMain.SkinSet for the skin in use)
        Me.lblCreator.Text = frmMain.strCreator
    End Sub

    'クリックで閉じる
    Private Sub frmAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, picLogo.Click, picSDLogo.Click, lblCreator.Click
        Me.Close()
    End Sub
End Class
