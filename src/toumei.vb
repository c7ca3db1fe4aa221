''' <summary>
''' Borderless settings window whose track bar sets frmMain's transparency through setSukesuke,
''' starting from frmMain.sukesuke. Its back color is the transparency key, so only the painted mask
''' bitmap shows. Dragging the form moves it, releasing clamps it onto the primary screen, and
''' Escape or the close picture closes it.
''' </summary>
Public Class toumei
    Dim toumeiBmpBase As Bitmap
    Dim toumeiflgMove As Boolean
    Dim toumeiintPointX As Integer
    Dim toumeiintPointY As Integer
    ''' <summary>
    ''' Captured once when the form is created, from the primary screen only.
    ''' </summary>
    Dim toumeiintDisplayHeight = Screen.PrimaryScreen.Bounds.Height
    Dim toumeiintDisplayWidth = Screen.PrimaryScreen.Bounds.Width
    '設定画面を閉じたときに効果音を再生
    Private Sub toumei_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        My.Computer.Audio.Play(My.Resources.Untitled1, AudioPlayMode.Background)
    End Sub
    'キーボードイベント
    Private Sub toumei_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub TrackBar1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TrackBar1.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub picClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picClose.Click
        Me.Close()
    End Sub

    Private Sub toumei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ShowInTaskbar = False
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Minimum = 1
        ' The stored value is a fraction, so 0.5 becomes 50. Minimum and Maximum are set first so
        ' the value must fall inside 1–100.
        Me.TrackBar1.Value = frmMain.sukesuke * 100
        Me.picImage.Image = My.Resources.toumei_scale
        Me.picClose.Image = My.Resources.toumei_close
        'フォームの背景にマスク画像を設定
        Me.toumeiBmpBase = My.Resources.toumei_back
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.TransparencyKey = BackColor
    End Sub

    Public Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' A track value of 37 becomes 0.37. The minimum of 1 keeps the result above zero.
        frmMain.setSukesuke(TrackBar1.Value / 100)
    End Sub

    Private Sub toumei_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'ウィンドウの背景へマスク画像を移す
        Dim tmpBmp As New Bitmap(Me.toumeiBmpBase.Width, Me.toumeiBmpBase.Height)
        Dim tmpGr As Graphics
        tmpGr = Graphics.FromImage(tmpBmp)
        tmpGr.DrawImage(Me.toumeiBmpBase, 0, 0)
        Dim tmpGraphicObj As Graphics
        tmpGraphicObj = Me.CreateGraphics()
        tmpGraphicObj.DrawImage(tmpBmp, 0, 0)
        tmpGraphicObj.Dispose()
        tmpGr.Dispose()
        tmpBmp.Dispose()
    End Sub

    Private Sub toumei_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' The grab offset is stored only on the first press, so a second button pressed mid-drag
        ' keeps the original point.
        If toumeiflgMove = False Then
            '最初クリックした時のX,Y座標を控える
            toumeiintPointX = e.X
            toumeiintPointY = e.Y
        End If
        toumeiflgMove = True
    End Sub

    Private Sub toumei_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If toumeiflgMove = True Then
            ' e is relative to the form, so the form follows the cursor. A grab at (10,10) with
            ' the cursor at (15,12) shifts the form 5 right and 2 down.
            Me.Top = Me.Top + e.Y - toumeiintPointY
            Me.Left = Me.Left + e.X - toumeiintPointX
        End If
    End Sub

    Private Sub toumei_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        'アプリケーションの表示位置を画面内に収める
        If toumeiflgMove = True Then
            ' Bounds use the bitmap size, not the form size. On a 1080-high screen with a 200-high
            ' bitmap, the lowest Top is 880.
            If Me.Top > toumeiintDisplayHeight - Me.toumeiBmpBase.Height - 0 Then
                Me.Top = toumeiintDisplayHeight - Me.toumeiBmpBase.Height - 0
            End If
            If Me.Left > toumeiintDisplayWidth - Me.toumeiBmpBase.Width - 0 Then
                Me.Left = toumeiintDisplayWidth - Me.toumeiBmpBase.Width - 0
            End If
            ' Checked after the far-edge clamps, so the top-left edge wins if the bitmap is larger
            ' than the screen.
            If Me.Top < 0 Then Me.Top = 0
            If Me.Left < 0 Then Me.Left = 0
        End If
        toumeiflgMove = False
        toumeiintPointY = 0
        toumeiintPointX = 0
    End Sub
End Class
