Imports SealCharacterWatch

''' <summary>One test a job of the clock, driven through its menu, dialogs and mouse events.</summary>
Public Class JobTests
    Inherits ClockTest

    <Fact>
    Public Sub StartLoadsTheSampleSkinAtTheDefaultSize()
        ' A skin with one face set names no second one.
        AddSkin("Sample", Sub(s) s.Face02ID = Nothing)
        ' Start shows the default frmMain instance and pumps messages for 1.5 s, so by the next
        ' line the skin menu has been built from the Skin folder.
        Start()
        ' With one skin folder, the skin menu holds exactly one item, named after the folder and
        ' checked as the skin in use.
        Dim item As ToolStripMenuItem = Clock.mnuSkinChange.DropDownItems(0)
        Assert.Equal(1, Clock.mnuSkinChange.DropDownItems.Count)
        Assert.Equal("Sample", item.Text)
        Assert.True(item.Checked)
        Assert.True(Clock.Visible)
        ' Scaling 3 by default: a 150 px clock, its base reaching the corner at 149.
        AssertPixel(BaseBlue, 148, 148)
        ' At x 152 the point lies inside the window but past the base's last column at 149, and
        ' the test expects the key green colour there.
        AssertPixel(KeyGreen, 152, 100)
    End Sub

    <Fact>
    Public Sub DrawingFollowsSeqAndTimeWindows()
        ' The hour is read before the skin is written so that the time windows below bracket the
        ' current hour.
        Dim hour As Integer = DateTime.Now.Hour
        AddSkin("Sample", Sub(s)
                              ' The dial plate above the character, against the Select Case order.
                              s.DialPlateSeq = 6
                              ' With Seq 1 the character is drawn before the dial plate at Seq 6,
                              ' so the white dial plate is expected at 130,220.
                              s.CharacterSeq = 1
                              ' Base's second image (red, 80x60 at the corner) for this hour only.
                              s.Base02ID = "Face2"
                              ' A window that starts at the current hour and ends an hour later
                              ' contains the present moment, so the red image is expected at
                              ' 10,10.
                              s.BaseTimeStart = hour
                              s.BaseTimeEnd = hour + 1
                              ' The dial plate's second image (blue) until this hour, not in it.
                              s.DialPlate02ID = "Base"
                              ' This window ends at the current hour. The test expects the end
                              ' hour to be excluded, so the dial plate keeps its first, white
                              ' image, checked at 30,30.
                              s.DialPlateTimeStart = hour - 1
                              s.DialPlateTimeEnd = hour
                          End Sub)
        Start()
        ' Size 400 enlarges the clock so that the test points, chosen for a 400 px clock, land on
        ' the parts being checked.
        Click(Clock.mnuSize400)
        ' The extra pumping lets the resize and the redraws finish before the screen is sampled.
        Pump(800)
        AssertPixel(DialWhite, 130, 220)
        AssertPixel(Face2Red, 10, 10)
        ' Below the 80x60 red image no blue may show. The base's second image is expected to
        ' replace the first, not be drawn over it.
        Assert.NotEqual(BaseBlue, Pixel(10, 100))
        AssertPixel(DialWhite, 30, 30)
    End Sub

    <Fact>
    Public Sub FacePlaysItsFramesAtTheHalfMinuteThenReturnsToFrameZero()
        ' The body's second image all day, while the face has one set: its Face times stay 0.
        AddSkin("Sample", Sub(s)
                              s.Character02ID = "Body"
                              s.CharacterTimeEnd = 24
                          End Sub)
        Start()
        Click(Clock.mnuSize400)
        Dim seenFrame1 As Boolean = False
        ' 65 seconds is longer than a minute, so a half-minute mark falls inside the loop whatever
        ' second the test starts at.
        Dim until As DateTime = DateTime.Now.AddSeconds(65)
        Do While DateTime.Now < until
            Pump(20)
            ' Two points of the face: a hand may cover one of them, not both.
            Dim colours As Color() = {Pixel(165, 285), Pixel(235, 285)}
            ' Frame 1, the red frame, must be seen first and frame 0, the pink frame, afterwards.
            ' Pink seen before any red does not end the test.
            If colours.Contains(Face2Red) Then seenFrame1 = True
            If seenFrame1 AndAlso colours.Contains(Face1Pink) Then Return
        Loop
        ' This line is reached only on timeout, and the message tells which of the two steps was
        ' missing.
        Assert.True(False, If(seenFrame1, "the face stayed on frame 1", "frame 1 was never drawn"))
    End Sub

    <Fact>
    Public Sub DateAndTimeDisplayToggleTheirGlyphRows()
        AddSkin("Sample")
        Start()
        Click(Clock.mnuSize400)
        ' Each click flips the item's check. The date row is expected at 110,250 in the 400 px
        ' clock and is gone after the second click.
        Click(Clock.mnuDateDisplay)
        Assert.True(Clock.mnuDateDisplay.Checked)
        AssertPixel(GlyphNavy, 110, 250)
        Click(Clock.mnuDateDisplay)
        Assert.False(Clock.mnuDateDisplay.Checked)
        Assert.NotEqual(GlyphNavy, Pixel(110, 250))

        ' The time row is checked the same way, at 135,300.
        Click(Clock.mnuTimeDisplay)
        Assert.True(Clock.mnuTimeDisplay.Checked)
        AssertPixel(GlyphNavy, 135, 300)
        Click(Clock.mnuTimeDisplay)
        Assert.False(Clock.mnuTimeDisplay.Checked)
        Assert.NotEqual(GlyphNavy, Pixel(135, 300))
    End Sub

    <Fact>
    Public Sub EachSizeItemGivesA50nClockIn30MorePixels()
        AddSkin("Sample")
        ' From the smallest size up, so no larger clock drawn before stays in the margin.
        Dim smallest As New Settings()
        ' Scaling 1 is saved to Setting.xml before Start, so the clock opens at 50 px, since each
        ' Scaling step is 50 px.
        smallest.Scaling = 1
        smallest.SettingWrite()
        Start()
        Dim items As ToolStripItem() = {Clock.mnuSize50, Clock.mnuSize100, Clock.mnuSize150, Clock.mnuSize200, Clock.mnuSize250,
                                        Clock.mnuSize300, Clock.mnuSize350, Clock.mnuSize400, Clock.mnuSize450, Clock.mnuSize500}
        ' Item n gives a 50·n px clock in a window 30 px larger. For n = 4 that is 200 px in a
        ' 230x230 window, with blue at 198 and key green at 202.
        For n As Integer = 1 To 10
            Click(items(n - 1))
            Pump(800)
            Assert.Equal(New Size(50 * n + 30, 50 * n + 30), Clock.Size)
            AssertPixel(BaseBlue, 50 * n - 2, 50 * n - 2)
            AssertPixel(KeyGreen, 50 * n + 2, 50 * n + 2)
        Next
    End Sub

    <Fact>
    Public Sub ChoosingAnotherSkinMovesTheCheckAndTakesItsCredit()
        ' The two skins differ in their credit and in the dial plate's first image. Blue uses the
        ' Base image, so its corner reads blue and White's reads white.
        AddSkin("White", Sub(s) s.CreatorID = "white credit")
        AddSkin("Blue", Sub(s)
                            s.CreatorID = "blue credit"
                            s.DialPlate01ID = "Base"
                        End Sub)
        Start()
        Dim items = Clock.mnuSkinChange.DropDownItems.Cast(Of ToolStripMenuItem)().ToArray()
        ' Exactly one item starts unchecked. The test does not assume which skin starts selected,
        ' so it clicks whichever one is not checked.
        Dim other As ToolStripMenuItem = items.Single(Function(i) Not i.Checked)
        Click(other)
        Pump(1000)
        Assert.True(other.Checked)
        Assert.Equal(1, items.Count(Function(i) i.Checked))
        ' The credit passes from the chosen skin's CreatorID into frmMain.strCreator, which the
        ' About box displays.
        Assert.Equal(other.Text.ToLower() & " credit", Clock.strCreator)
        AssertPixel(If(other.Text = "Blue", BaseBlue, DialWhite), 10, 10)
    End Sub

    <Fact>
    Public Sub AlwaysOnTopTogglesWithItsCheck()
        AddSkin("Sample")
        Start()
        ' The form's TopMost and the item's check change together on each click.
        Click(Clock.mnuOverTop)
        Assert.True(Clock.TopMost)
        Assert.True(Clock.mnuOverTop.Checked)
        Click(Clock.mnuOverTop)
        Assert.False(Clock.TopMost)
        Assert.False(Clock.mnuOverTop.Checked)
    End Sub

    <Fact>
    Public Sub HideHidesAndShowsWithItsCheck()
        AddSkin("Sample")
        Start()
        ' The check means hidden, so it is always the inverse of Visible.
        Click(Clock.mnuDisplayOut)
        Assert.False(Clock.Visible)
        Assert.True(Clock.mnuDisplayOut.Checked)
        Click(Clock.mnuDisplayOut)
        Assert.True(Clock.Visible)
        Assert.False(Clock.mnuDisplayOut.Checked)
    End Sub

    <Fact>
    Public Sub TransparencySliderSetsOpacityAndTheDialogCloses()
        AddSkin("Sample")
        Start()
        Click(Clock.mnuToumei)
        ' This is the project's default toumei instance, the same object the menu item opened.
        Dim dialog As toumei = Global.SealCharacterWatch.My.MyProject.Forms.toumei
        Assert.True(dialog.Visible)
        ' The slider works in percent: it starts at 100 for full opacity, and 35 gives an opacity
        ' of 0.35.
        Assert.Equal(100, dialog.TrackBar1.Value)
        dialog.TrackBar1.Value = 35
        ' Setting Value from code does not raise Scroll, so OnScroll is invoked directly, as a
        ' user's drag would do.
        Raise(dialog.TrackBar1, "OnScroll", EventArgs.Empty)
        ' Both Opacity and the form's sukesuke take the value. The comparison is to two decimals
        ' because Opacity is stored with limited precision.
        Assert.Equal(0.35, Clock.Opacity, 2)
        Assert.Equal(0.35, Clock.sukesuke, 2)

        ' Closing the dialog must dispose only the dialog. The clock remains, with its main timer
        ' enabled.
        Raise(dialog.picClose, "OnClick", EventArgs.Empty)
        Pump(1200)
        Assert.True(dialog.IsDisposed)
        Assert.False(Clock.IsDisposed)
        Assert.True(Clock.tmrMain.Enabled)
    End Sub

    <Fact>
    Public Sub AboutShowsTheSkinCreditAndClosesOnAClick()
        Dim xD As Skin = AddSkin("Sample")
        Start()
        Click(Clock.mnuAbout)
        ' The default frmAbout instance is the one the menu item showed.
        Dim about As frmAbout = Global.SealCharacterWatch.My.MyProject.Forms.frmAbout
        Assert.True(about.Visible)
        ' The label carries the CreatorID written by AddSkin, unchanged.
        Assert.Equal(xD.CreatorID, about.lblCreator.Text)
        Raise(about, "OnClick", EventArgs.Empty)
        Pump(100)
        Assert.True(about.IsDisposed)
    End Sub

    <Fact>
    Public Sub DragIsClampedToTheScreenOnRelease()
        AddSkin("Sample")
        Start()
        Dim screen As Rectangle = Windows.Forms.Screen.PrimaryScreen.Bounds
        ' Mouse down at 10,10 and a move of a full screen right and down drag the clock far off
        ' the bottom-right corner. The clamp is expected on mouse up.
        Raise(Clock, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Raise(Clock, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 10 + screen.Width, 10 + screen.Height, 0))
        Raise(Clock, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10 + screen.Width, 10 + screen.Height, 0))
        ' The 150 px clock may run 30 px past the right and bottom edges.
        Assert.Equal(screen.Width - 150 + 30, Clock.Left)
        Assert.Equal(screen.Height - 150 + 30, Clock.Top)

        ' On a 1920x1080 screen the first drag ends at Left 1800 and Top 960. The second drag goes
        ' two screens up and left and is clamped to 0,0, which allows no margin at the top and
        ' left.
        Raise(Clock, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Raise(Clock, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 10 - 2 * screen.Width, 10 - 2 * screen.Height, 0))
        Raise(Clock, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal(0, Clock.Left)
        Assert.Equal(0, Clock.Top)
    End Sub

    <Fact>
    Public Sub ExitSavesTheSettingsAndTheNextStartRestoresThem()
        AddSkin("Sample")
        Start()
        Clock.Left = 40
        Clock.Top = 30
        Click(Clock.mnuOverTop)
        ' setSukesuke is called directly rather than through the transparency dialog.
        Clock.setSukesuke(0.5)
        Click(Clock.mnuSize250)
        Click(Clock.mnuDateDisplay)
        Click(Clock.mnuTimeDisplay)
        ' Exit both disposes the form and writes Setting.xml to the working directory, which the
        ' following lines read back.
        Click(Clock.mnuEnd)
        Assert.True(Clock.IsDisposed)

        Dim saved As Settings = New Settings().SettingRead()
        Assert.Equal({40, 30}, {saved.DisplayLeft, saved.DisplayTop})
        Assert.True(saved.TopMost)
        Assert.Equal(0.5, saved.sukesuke)
        ' Size 250 is saved as Scaling 5, at 50 px per step.
        Assert.Equal(5, saved.Scaling)
        Assert.True(saved.DateDisplay And saved.TimeDisplay)
        Assert.Equal("Sample", saved.SkinID)

        ' The old default instance is disposed, so Start gets a new frmMain, which reads
        ' Setting.xml.
        Start()
        Assert.Equal(New Point(40, 30), Clock.Location)
        Assert.True(Clock.TopMost And Clock.mnuOverTop.Checked)
        Assert.Equal(0.5, Clock.Opacity, 2)
        Assert.True(Clock.mnuDateDisplay.Checked And Clock.mnuTimeDisplay.Checked)
        ' The restored 250 px clock ends its base at column 249, so x 248 is blue and x 252 is key
        ' green.
        AssertPixel(BaseBlue, 248, 100)
        AssertPixel(KeyGreen, 252, 100)
    End Sub

    <Fact>
    Public Sub WithAnEmptySkinFolderTheProgramEndsAndWritesNothing()
        ' No skin is added, so the Skin folder is empty. The program is expected to close during
        ' Start and leave no Setting.xml behind.
        Start()
        Assert.True(Clock.IsDisposed)
        Assert.False(File.Exists("Setting.xml"))
    End Sub

    <Fact>
    Public Sub AFolderWithoutSkinDatIsNotOffered()
        ' NoDat has a Skin.xml but no Skin.dat, so only Sample may appear in the menu.
        Directory.CreateDirectory(Path.Combine(Dir, "Skin", "NoDat"))
        File.Copy(Path.Combine(Sample, "Skin.xml"), Path.Combine(Dir, "Skin", "NoDat", "Skin.xml"))
        AddSkin("Sample")
        Start()
        Assert.Equal({"Sample"}, Clock.mnuSkinChange.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
    End Sub
End Class
