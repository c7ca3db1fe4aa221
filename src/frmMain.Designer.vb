<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.mnuPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.倍率変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize50 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize100 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize150 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize200 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize250 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize300 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize350 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize400 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize450 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize500 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSkinChange = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOverTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplayOut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDateDisplay = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTimeDisplay = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToumei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.icoTaskTray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrAnimation = New System.Windows.Forms.Timer(Me.components)
        Me.mnuPopup.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuPopup
        '
        Me.mnuPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.ToolStripSeparator1, Me.倍率変更ToolStripMenuItem, Me.mnuSkinChange, Me.mnuOverTop, Me.mnuDisplayOut, Me.mnuDateDisplay, Me.mnuTimeDisplay, Me.mnuToumei, Me.mnuEnd})
        Me.mnuPopup.Name = "ContextMenuStrip1"
        Me.mnuPopup.Size = New System.Drawing.Size(191, 208)
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(190, 22)
        Me.mnuAbout.Text = "About"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(187, 6)
        '
        '倍率変更ToolStripMenuItem
        '
        Me.倍率変更ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSize50, Me.mnuSize100, Me.mnuSize150, Me.mnuSize200, Me.mnuSize250, Me.mnuSize300, Me.mnuSize350, Me.mnuSize400, Me.mnuSize450, Me.mnuSize500})
        Me.倍率変更ToolStripMenuItem.Name = "倍率変更ToolStripMenuItem"
        Me.倍率変更ToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.倍率変更ToolStripMenuItem.Text = "大きさ変更"
        Me.倍率変更ToolStripMenuItem.ToolTipText = "時計の大きさを変えられます"
        '
        'mnuSize50
        '
        Me.mnuSize50.Name = "mnuSize50"
        Me.mnuSize50.Size = New System.Drawing.Size(117, 22)
        Me.mnuSize50.Text = "50x50"
        '
        'mnuSize100
        '
        Me.mnuSize100.Name = "mnuSize100"
        Me.mnuSize100.Size = New System.Drawing.Size(117, 22)
        Me.mnuSize100.Text = "100x100"
        '
        'mnuSize150
        '
        Me.mnuSize150.Name = "mnuSize150"
        Me.mnuSize150.Size = New System.Drawing.Size(117, 22)
        Me.mnuSize150.Text = "150x150"
        '
        'mnuSize200
        '
        Me.mnuSize200.Name = "mnuSize200"
        Me.mnuSize200.Size = New System.Drawing.Size(117, 22)
        Me.mnuSize200.Text = "200x200"
        '
        'mnuSize250
        '
        Me.mnuSize250.Name = "mnuSize250"
        Me.mnuSize250.Size = New System.Drawing.Size(117, 22)
        Me.mnuSize250.Text = "250x250"
        '
        'mnuSize300
        '
        Me.mnuSize300.Name = "mnuSize300"
        Me.mnuSize300.Size = New System.Drawing.Size(117, 22)
        Me.mnuSize300.Text = "300x300"
        '
        'mnuSize350
        '
        Me.mnuSize350.Name = "mnuSize350"
        Me.mnuSize350.Size = New System.Drawing.Size(117, 22)
        Me.mnuSize350.Text = "350x350"
        '
        'mnuSize400
        '
        Me.mnuSize400.Name = "mnuSize400"
        Me.mnuSize400.Size = New System.Drawing.Size(117, 22)
        Me.mnuSize400.Text = "400x400"
        '
        'mnuSize450
        '
        Me.mnuSize450.Name = "mnuSize450"
        Me.mnuSize450.Size = New System.Drawing.Size(117, 22)
        Me.mnuSize450.Text = "450x450"
        '
        'mnuSize500
        '
        Me.mnuSize500.Name = "mnuSize500"
        Me.mnuSize500.Size = New System.Drawing.Size(117, 22)
        Me.mnuSize500.Text = "500x500"
        '
        'mnuSkinChange
        '
        Me.mnuSkinChange.Name = "mnuSkinChange"
        Me.mnuSkinChange.Size = New System.Drawing.Size(190, 22)
        Me.mnuSkinChange.Text = "Skin変更"
        '
        'mnuOverTop
        '
        Me.mnuOverTop.Name = "mnuOverTop"
        Me.mnuOverTop.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuOverTop.Size = New System.Drawing.Size(190, 22)
        Me.mnuOverTop.Text = "常に手前に表示"
        Me.mnuOverTop.ToolTipText = "最前面表示をするなら、チェックしてください。"
        '
        'mnuDisplayOut
        '
        Me.mnuDisplayOut.Name = "mnuDisplayOut"
        Me.mnuDisplayOut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuDisplayOut.Size = New System.Drawing.Size(190, 22)
        Me.mnuDisplayOut.Text = "隠す"
        Me.mnuDisplayOut.ToolTipText = "最小化です。復帰はタスクトレイアイコンを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "クリックしてね！"
        '
        'mnuDateDisplay
        '
        Me.mnuDateDisplay.Name = "mnuDateDisplay"
        Me.mnuDateDisplay.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDateDisplay.Size = New System.Drawing.Size(190, 22)
        Me.mnuDateDisplay.Text = "日付表示"
        Me.mnuDateDisplay.ToolTipText = "時計盤面に今日の日付を表示させます！"
        '
        'mnuTimeDisplay
        '
        Me.mnuTimeDisplay.Name = "mnuTimeDisplay"
        Me.mnuTimeDisplay.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuTimeDisplay.Size = New System.Drawing.Size(190, 22)
        Me.mnuTimeDisplay.Text = "時間表示"
        Me.mnuTimeDisplay.ToolTipText = "時計盤面に現在時刻を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "デジタル表示で表示させます。"
        '
        'mnuToumei
        '
        Me.mnuToumei.Name = "mnuToumei"
        Me.mnuToumei.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuToumei.Size = New System.Drawing.Size(190, 22)
        Me.mnuToumei.Text = "透明度の調節"
        Me.mnuToumei.ToolTipText = "時計の透明度を調節します。"
        '
        'mnuEnd
        '
        Me.mnuEnd.Name = "mnuEnd"
        Me.mnuEnd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEnd.Size = New System.Drawing.Size(190, 22)
        Me.mnuEnd.Text = "終了"
        Me.mnuEnd.ToolTipText = "ばいばーい！また呼んでねー♪"
        '
        'icoTaskTray
        '
        Me.icoTaskTray.ContextMenuStrip = Me.mnuPopup
        Me.icoTaskTray.Icon = CType(resources.GetObject("icoTaskTray.Icon"), System.Drawing.Icon)
        Me.icoTaskTray.Text = "SealCharacterWatch"
        Me.icoTaskTray.Visible = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.Text = "SealCharacterWatch"
        Me.mnuPopup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrMain As System.Windows.Forms.Timer
    Friend WithEvents mnuPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 倍率変更ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSize50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSize100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSize150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSize200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSize250 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSize300 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSize350 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSize400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSize450 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSize500 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOverTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents icoTaskTray As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuDisplayOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDateDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTimeDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuToumei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrAnimation As System.Windows.Forms.Timer
    Friend WithEvents mnuSkinChange As System.Windows.Forms.ToolStripMenuItem

End Class
