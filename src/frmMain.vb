' Shows a skinned analogue clock in a borderless window whose background colour is made
' transparent, redrawing it from a timer. At load, every folder under "Skin" that has both
' Skin.xml and Skin.dat becomes a menu entry plus parallel entries in arySkins and xmlSkins.
' SkinSet then copies the chosen skin's bitmaps into the bmp fields and builds ordSkins, the
' stacking order the draw routines walk, so it must run before any drawing. tmrMain first runs 21
' StartUp frames at 50 ms that sweep the hands into place, then switches to 1000 ms and calls
' ImageDrawMain each second. tmrAnimation steps face frames that start at seconds 0 and 30.
' Position, size, opacity and menu choices are saved when the form is disposed.
Imports System.IO

Public Class frmMain
    Inherits System.Windows.Forms.Form

    '----SkinRelated
    Dim bmpBase(1) As Bitmap
    Dim bmpDialPlate(1) As Bitmap
    Dim bmpBody(1) As Bitmap
    ''' <summary>
    ''' Two entries, each an array of face animation frames, filled by SkinSet in the same
    ''' default/alternate order as the other parts.
    ''' </summary>
    Dim bmpFace As New ArrayList
    Dim bmpLogo(1) As Bitmap
    Dim bmpHour(1) As Bitmap
    Dim bmpMinute(1) As Bitmap
    Dim bmpSecond(1) As Bitmap
    ''' <summary>
    ''' Digit glyphs looked up in the skin by the keys "0" to "9"; SkinSet fills slots 0 to 9.
    ''' </summary>
    Dim bmpNum(10) As Bitmap
    Dim bmpDot As Bitmap
    Dim bmpDot2 As Bitmap
    Dim bmpSlash As Bitmap
    Dim bmpLayer1(1) As Bitmap
    Dim bmpLayer2(1) As Bitmap
    Dim bmpLayer3(1) As Bitmap
    Dim bmpLayer4(1) As Bitmap
    '----


    Dim flgMove As Boolean
    Dim intPointX As Integer
    Dim intPointY As Integer
    ''' <summary>
    ''' Size step from 1 to 10, set by SizeChange; the drawn clock is intBaseSize * intScale pixels
    ''' square, so step 4 gives 200 px.
    ''' </summary>
    Dim intScale As Integer = 1
    Dim intBaseSize As Integer = 50
    ''' <summary>
    ''' Captured once when the form is created; tmrAnimation draws this fixed time when it ticks
    ''' outside a face animation.
    ''' </summary>
    Dim datAnimation As DateTime = DateTime.Now
    ''' <summary>
    ''' Percent passed to StartUp, raised by 5 per startup tick; once it passes 100, tmrMain goes to
    ''' 1000 ms.
    ''' </summary>
    Dim intStartUp As Integer = 0

    ''' <summary>
    ''' Element 0 is the face frame index, reset to 0 at each animation start and advanced by
    ''' tmrAnimation.
    ''' </summary>
    Dim intAnimationCount(1) As Integer
    Dim flgNowAnimation As Boolean = False

    ''' <summary>
    ''' Opacity last applied through setSukesuke, kept so it can be saved on dispose.
    ''' </summary>
    Public sukesuke As Double
    ''' <summary>
    ''' Menu items for the skins found, indexed like arySkins and xmlSkins; slots 0 to 50 allow 51
    ''' skin folders.
    ''' </summary>
    Public mnuSkins(50) As ToolStripMenuItem
    ''' <summary>
    ''' Per-skin Hashtable loaded from Skin.dat, whose items expose their bitmap through .Obj;
    ''' xmlSkins holds the matching Skin settings read from Skin.xml at the same index.
    ''' </summary>
    Dim arySkins As New ArrayList
    Dim xmlSkins As New ArrayList

    ''' <summary>
    ''' lstSkins maps a menu item name such as "mnuSkins03" to its index 3. ordSkins maps a stacking
    ''' position (0 for Base, otherwise the part's Seq value) to a part name for the draw loops.
    ''' </summary>
    Dim lstSkins As New Hashtable
    Dim ordSkins As New Hashtable
    Public strCreator As String
    ''' <summary>
    ''' Set when no skin folder is usable, so Disposed skips writing settings.
    ''' </summary>
    Dim flgEmergency As Boolean = False
    ''' <summary>
    ''' Primary screen size, read once at construction; MouseUp uses it to clamp the dropped window.
    ''' </summary>
    Dim intDisplayHeight As Integer = Screen.PrimaryScreen.Bounds.Height
    Dim intDisplayWidth As Integer = Screen.PrimaryScreen.Bounds.Width



    ''' <summary>
    ''' Public so other forms can change opacity; stores the value and applies it at once.
    ''' </summary>
    Public Sub setSukesuke(ByVal dblOpacity As Double)
        sukesuke = dblOpacity
        Me.Opacity = sukesuke
    End Sub

    ''' <summary>
    ''' Chooses by tmrMain.Interval. Below 1000 ms the clock is still in its startup sweep, so one
    ''' StartUp frame is drawn at intStartUp percent. With a step of 5, percents 0 to 100 give 21
    ''' frames, about a second at 50 ms. The frame at 100 is the last one, since the next value,
    ''' 105, exceeds 100 and moves the timer to the one-second rate.
    ''' </summary>
    Private Sub ImageDrawMain()
        Dim datTime As DateTime = DateTime.Now
        If tmrMain.Interval >= 1000 Then
            ImageDrawMain(datTime)
        Else
            StartUp(intStartUp)
            intStartUp += 5
            If intStartUp > 100 Then
                tmrMain.Interval = 1000
            End If
        End If

    End Sub

    ''' <summary>
    ''' Composes one full clock frame for dat in an off-screen bitmap of intBaseSize*intScale
    ''' pixels, then copies it to the form in a single DrawImage, so the layers never appear one by
    ''' one. It reads only fields that SkinSet filled, so a skin must be selected first.
    ''' </summary>
    Private Sub ImageDrawMain(ByVal dat As DateTime)
        '描画用ビットマップ
        Dim bmpBuffer As Bitmap
        Dim bmpDate As Bitmap
        Dim bmpTime As Bitmap
        Dim g As Graphics
        Dim gDate As Graphics
        Dim gTime As Graphics
        Dim gD As Graphics
        Dim intX As Integer
        Dim intY As Integer
        Dim intYear As Integer
        Dim intMonth As Integer
        Dim intDay As Integer
        Dim intHour As Integer
        Dim intMinute As Integer
        Dim intSecond As Integer
        Dim intScaling As Single

        Dim intFlgStatus As Integer

        intYear = dat.Year
        intMonth = dat.Month
        intDay = dat.Day
        intHour = dat.Hour
        intMinute = dat.Minute
        intSecond = dat.Second

        ' Ratio of the target size to the base image width. A base 200 px wide at intScale 2 gives
        ' 100/200 = 0.5, and every part size and skin offset below is multiplied by it.
        intScaling = intBaseSize * intScale / bmpBase(0).Width

        ' Centre of the scaled base image, the pivot for centred parts and hands; with the example
        ' above, 200*0.5/2 = 50.
        intX = bmpBase(0).Width * intScaling / 2
        intY = bmpBase(0).Height * intScaling / 2
        bmpBuffer = New Bitmap(intBaseSize * intScale, intBaseSize * intScale)
        g = Graphics.FromImage(bmpBuffer)

        Dim intCount As Integer
        Dim xD As Skin = xmlSkins(intSkinID)

        ' Walks stacking positions 0 to 10 in order, so a part with a higher Seq is painted over
        ' one with a lower Seq. A position with no entry in ordSkins yields Nothing and matches no
        ' Case, and a Seq above 10 is never drawn.
        For intCount = 0 To 10
            Select Case ordSkins(intCount)
                Case "Base"
                    ' Hour window test used by every part. Start 18 and end 24 select index 1 from
                    ' 18:00 to 23:59. Both bounds are compared against the same hour, so a start
                    ' later than its end never matches and index 0 is used all day.
                    If dat.Hour >= xD.BaseTimeStart And dat.Hour < xD.BaseTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If

                    ' Base is drawn at the buffer origin; by the choice of intScaling, its scaled
                    ' width equals the buffer width.
                    g.DrawImage(Me.bmpBase(intFlgStatus), 0, 0, bmpBase(intFlgStatus).Width * intScaling, bmpBase(intFlgStatus).Height * intScaling)

                Case "DialPlate"
                    If dat.Hour >= xD.DialPlateTimeStart And dat.Hour < xD.DialPlateTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    ' Dial plate is centred on the pivot with no skin offset.
                    g.DrawImage(Me.bmpDialPlate(intFlgStatus), intX - bmpDialPlate(intFlgStatus).Width * intScaling / 2, intY - bmpDialPlate(intFlgStatus).Height * intScaling / 2, bmpDialPlate(intFlgStatus).Width * intScaling, bmpDialPlate(intFlgStatus).Height * intScaling)
                Case "Character"
                    If dat.Hour >= xD.CharacterTimeStart And dat.Hour < xD.CharacterTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    ' Body and face share the Character case, and face frame intAnimationCount(0)
                    ' is drawn over the body at its own offset, from the set the Face time window
                    ' picks. Skin offsets are in base-image pixels and scale with the clock.
                    g.DrawImage(Me.bmpBody(intFlgStatus), intX - bmpBody(intFlgStatus).Width * intScaling / 2 + xmlSkins(intSkinID).CharacterX * intScaling, intY - bmpBody(intFlgStatus).Height * intScaling / 2 + xmlSkins(intSkinID).CharacterY * intScaling, bmpBody(intFlgStatus).Width * intScaling, bmpBody(intFlgStatus).Height * intScaling)
                    If dat.Hour >= xD.FaceTimeStart And dat.Hour < xD.FaceTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpFace(intFlgStatus)(intAnimationCount(0)), intX - (bmpFace(intFlgStatus)(intAnimationCount(0)).Width * intScaling) / 2 + xmlSkins(intSkinID).FaceX * intScaling, intY - (bmpFace(intFlgStatus)(intAnimationCount(0)).Height * intScaling) / 2 + xmlSkins(intSkinID).FaceY * intScaling, bmpFace(intFlgStatus)(intAnimationCount(0)).Width * intScaling, bmpFace(intFlgStatus)(intAnimationCount(0)).Height * intScaling)
                Case "Hour"
                    If dat.Hour >= xD.HourTimeStart And dat.Hour < xD.HourTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    ' Angle in degrees for destinationPoints: at 3:30, 360*(3*60+30)/720 = 105,
                    ' and subtracting 180 gives -75. The -180 turns a hand that is laid out
                    ' hanging down from the pivot so that it points up at twelve; the hand bitmaps
                    ' are flipped on both axes at load to match. Including the minutes moves the
                    ' hour hand gradually between hours.
                    g.DrawImage(bmpHour(intFlgStatus), destinationPoints(bmpHour(intFlgStatus), 360 * (((intHour Mod 12) * 60) + intMinute) / 720 - 180, intX + xD.HourX * intScaling, intY + xD.HourY * intScaling, intScaling))

                Case "Minute"
                    If dat.Hour >= xD.MinuteTimeStart And dat.Hour < xD.MinuteTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    ' Minute 15 gives 90 - 180 = -90, which destinationPoints turns toward the
                    ' right, the three o'clock side.
                    g.DrawImage(bmpMinute(intFlgStatus), destinationPoints(bmpMinute(intFlgStatus), 360 * intMinute / 60 - 180, intX + xD.MinuteX * intScaling, intY + xD.MinuteY * intScaling, intScaling))

                Case "Second"
                    If dat.Hour >= xD.SecondTimeStart And dat.Hour < xD.SecondTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpSecond(intFlgStatus), destinationPoints(bmpSecond(intFlgStatus), 360 * intSecond / 60 - 180, intX + xD.SecondX * intScaling, intY + xD.SecondY * intScaling, intScaling))

                Case "Logo"
                    ' A skin with no logo leaves bmpLogo(0) Nothing, and the Logo part is then
                    ' skipped even if it has a Seq.
                    If IsNothing(bmpLogo(0)) = False Then
                        If dat.Hour >= xD.LogoTimeStart And dat.Hour < xD.LogoTimeEnd Then
                            intFlgStatus = 1
                        Else
                            intFlgStatus = 0
                        End If
                        g.DrawImage(bmpLogo(intFlgStatus), intX - bmpLogo(intFlgStatus).Width * intScaling / 2 + xmlSkins(intSkinID).LogoX * intScaling, intY - bmpLogo(intFlgStatus).Height * intScaling / 2 + xmlSkins(intSkinID).LogoY * intScaling, bmpLogo(intFlgStatus).Width * intScaling, bmpLogo(intFlgStatus).Height * intScaling)
                    End If

                Case "Layer1"
                    If dat.Hour >= xD.Layer1TimeStart And dat.Hour < xD.Layer1TimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If

                    ' Layers 1 and 2 are centred on the pivot with no offset, while layers 3 and 4
                    ' add their skin X and Y.
                    g.DrawImage(bmpLayer1(intFlgStatus), intX - bmpLayer1(intFlgStatus).Width * intScaling / 2, intY - bmpLayer1(intFlgStatus).Height * intScaling / 2, bmpLayer1(intFlgStatus).Width * intScaling, bmpLayer1(intFlgStatus).Height * intScaling)
                Case "Layer2"
                    If dat.Hour >= xD.Layer2TimeStart And dat.Hour < xD.Layer2TimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If

                    g.DrawImage(bmpLayer2(intFlgStatus), intX - bmpLayer2(intFlgStatus).Width * intScaling / 2, intY - bmpLayer2(intFlgStatus).Height * intScaling / 2, bmpLayer2(intFlgStatus).Width * intScaling, bmpLayer2(intFlgStatus).Height * intScaling)
                Case "Layer3"
                    If dat.Hour >= xD.Layer3TimeStart And dat.Hour < xD.Layer3TimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpLayer3(intFlgStatus), intX - bmpLayer3(intFlgStatus).Width * intScaling / 2 + xmlSkins(intSkinID).Layer3X * intScaling, intY - bmpLayer3(intFlgStatus).Height * intScaling / 2 + xmlSkins(intSkinID).Layer3Y * intScaling, bmpLayer3(intFlgStatus).Width * intScaling, bmpLayer3(intFlgStatus).Height * intScaling)
                Case "Layer4"
                    If dat.Hour >= xD.Layer4TimeStart And dat.Hour < xD.Layer4TimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpLayer4(intFlgStatus), intX - bmpLayer4(intFlgStatus).Width * intScaling / 2 + xmlSkins(intSkinID).Layer4X * intScaling, intY - bmpLayer4(intFlgStatus).Height * intScaling / 2 + xmlSkins(intSkinID).Layer4Y * intScaling, bmpLayer4(intFlgStatus).Width * intScaling, bmpLayer4(intFlgStatus).Height * intScaling)
            End Select
        Next

        ' The date and time strings are built from glyph bitmaps in two passes. The first sums
        ' glyph widths to size each bitmap exactly; the second draws each glyph at the running x
        ' offset. Both passes must use the same digit expressions, or the glyphs will not fit.
        Dim intDX As Integer = 0
        Dim intTX As Integer = 0

        ' Year digits by flooring: for 2024, Int(2024/1000) = 2, Int(24/100) = 0, Int(24/10) = 2,
        ' and 2024 - 2020 = 4.
        intDX += bmpNum(Int(intYear / 1000)).Width
        intDX += bmpNum(Int((intYear - Int(intYear / 1000) * 1000) / 100)).Width
        intDX += bmpNum(Int((intYear - Int(intYear / 100) * 100) / 10)).Width
        intDX += bmpNum(Int((intYear - Int(intYear / 10) * 10) / 1)).Width
        intDX += bmpSlash.Width

        ' Month and day always use two glyphs, so July is drawn as 0 then 7.
        intDX += bmpNum(Int(intMonth / 10)).Width
        intDX += bmpNum(intMonth - Int(intMonth / 10) * 10).Width
        intDX += bmpSlash.Width
        intDX += bmpNum(Int(intDay / 10)).Width
        intDX += bmpNum(intDay - Int(intDay / 10) * 10).Width
        ' The row height is taken from bmpSlash, so both text bitmaps are as tall as the slash
        ' image.
        bmpDate = New Bitmap(intDX, bmpSlash.Height)
        gDate = Graphics.FromImage(bmpDate)

        intTX += bmpNum(Int(intHour / 10)).Width
        intTX += bmpNum(intHour - Int(intHour / 10) * 10).Width
        intTX += bmpDot2.Width

        intTX += bmpNum(Int(intMinute / 10)).Width
        intTX += bmpNum(intMinute - Int(intMinute / 10) * 10).Width
        intTX += bmpDot2.Width

        intTX += bmpNum(Int(intSecond / 10)).Width
        intTX += bmpNum(intSecond - Int(intSecond / 10) * 10).Width
        bmpTime = New Bitmap(intTX, bmpSlash.Height)
        gTime = Graphics.FromImage(bmpTime)


        ' The widths are reset so the second pass can reuse them as x positions.
        intDX = 0
        intTX = 0

        gDate.DrawImage(bmpNum(Int(intYear / 1000)), intDX, 0)
        intDX += bmpNum(Int(intYear / 1000)).Width
        gDate.DrawImage(bmpNum(Int((intYear - Int(intYear / 1000) * 1000) / 100)), intDX, 0)
        intDX += bmpNum(Int((intYear - Int(intYear / 1000) * 1000) / 100)).Width
        gDate.DrawImage(bmpNum(Int((intYear - Int(intYear / 100) * 100) / 10)), intDX, 0)
        intDX += bmpNum(Int((intYear - Int(intYear / 100) * 100) / 10)).Width
        gDate.DrawImage(bmpNum(Int(intYear - Int(intYear / 10) * 10) / 1), intDX, 0)
        intDX += bmpNum(Int((intYear - Int(intYear / 10) * 10) / 1)).Width
        gDate.DrawImage(bmpSlash, intDX, 0)
        intDX += bmpSlash.Width

        gDate.DrawImage(bmpNum(Int(intMonth / 10)), intDX, 0)
        intDX += bmpNum(Int(intMonth / 10)).Width
        gDate.DrawImage(bmpNum(intMonth - Int(intMonth / 10) * 10), intDX, 0)
        intDX += bmpNum(intMonth - Int(intMonth / 10) * 10).Width
        gDate.DrawImage(bmpSlash, intDX, 0)
        intDX += bmpSlash.Width

        gDate.DrawImage(bmpNum(Int(intDay / 10)), intDX, 0)
        intDX += bmpNum(Int(intDay / 10)).Width
        gDate.DrawImage(bmpNum(intDay - Int(intDay / 10) * 10), intDX, 0)
        intDX += bmpNum(intDay - Int(intDay / 10) * 10).Width

        gTime.DrawImage(bmpNum(Int(intHour / 10)), intTX, 0)
        intTX += bmpNum(Int(intHour / 10)).Width
        gTime.DrawImage(bmpNum(intHour - Int(intHour / 10) * 10), intTX, 0)
        intTX += bmpNum(intHour - Int(intHour / 10) * 10).Width
        gTime.DrawImage(bmpDot2, intTX, 0)
        intTX += bmpDot2.Width

        gTime.DrawImage(bmpNum(Int(intMinute / 10)), intTX, 0)
        intTX += bmpNum(Int(intMinute / 10)).Width
        gTime.DrawImage(bmpNum(intMinute - Int(intMinute / 10) * 10), intTX, 0)
        intTX += bmpNum(intMinute - Int(intMinute / 10) * 10).Width
        gTime.DrawImage(bmpDot2, intTX, 0)
        intTX += bmpDot2.Width

        gTime.DrawImage(bmpNum(Int(intSecond / 10)), intTX, 0)
        intTX += bmpNum(Int(intSecond / 10)).Width
        gTime.DrawImage(bmpNum(intSecond - Int(intSecond / 10) * 10), intTX, 0)
        intTX += bmpNum(intSecond - Int(intSecond / 10) * 10).Width

        ' The date is centred horizontally and placed 50 base units below the pivot, the time 100
        ' below, both scaled. They are drawn after every skin part, so they sit on top.
        If mnuDateDisplay.Checked = True Then _
            g.DrawImage(bmpDate, intX - bmpDate.Width * intScaling / 2, intY - bmpDate.Height * intScaling / 2 + 50 * intScaling, bmpDate.Width * intScaling, bmpDate.Height * intScaling)
        If mnuTimeDisplay.Checked = True Then _
            g.DrawImage(bmpTime, intX - bmpTime.Width * intScaling / 2, intY - bmpTime.Height * intScaling / 2 + 100 * intScaling, bmpTime.Width * intScaling, bmpTime.Height * intScaling)

        ' Copies the finished frame to the form in one call, then disposes every temporary bitmap
        ' and Graphics created for this frame.
        gD = Me.CreateGraphics
        gD.DrawImage(bmpBuffer, 0, 0)
        gDate.Dispose()
        gTime.Dispose()
        bmpDate.Dispose()
        bmpTime.Dispose()
        bmpBuffer.Dispose()
        g.Dispose()
        gD.Dispose()

    End Sub

    ''' <summary>
    ''' Draws one frame of the startup sweep, in which the hands turn from twelve toward the current
    ''' time as intPercent goes from 0 to 100. The part order and time windows match ImageDrawMain,
    ''' but no date or time text is drawn.
    ''' </summary>
    Private Sub StartUp(ByVal intPercent As Double)
        '描画用ビットマップ
        Dim bmpBuffer As Bitmap
        Dim dat As DateTime = DateTime.Now
        Dim blnHourStart As Boolean
        Dim blnMinuteStart As Boolean
        Dim blnSecondStart As Boolean

        Dim g As Graphics
        Dim gD As Graphics
        Dim intX As Integer
        Dim intY As Integer
        Dim intHour As Integer
        Dim intMinute As Integer
        Dim intSecond As Integer
        Dim intScaling As Single

        Dim intDrawHour As Integer
        Dim intDrawMinute As Integer
        Dim intDrawSecond As Integer
        Dim intFlgStatus As Integer


        intHour = dat.Hour
        intMinute = dat.Minute
        intSecond = dat.Second

        intScaling = intBaseSize * intScale / bmpBase(0).Width

        intX = bmpBase(0).Width * intScaling / 2
        intY = bmpBase(0).Height * intScaling / 2

        ' Hours are folded to 0 to 11. Each hand value in the second half of the dial is then
        ' mirrored and flagged, so that hand sweeps backwards, the shorter way round.
        If intHour >= 12 Then intHour -= 12

        blnHourStart = False
        blnMinuteStart = False
        blnSecondStart = False

        ' For example, 9 o'clock becomes 6 - 3 = 3 with blnHourStart set, and 45 s becomes 15 with
        ' blnSecondStart set.
        If intHour >= 6 Then
            intHour = 6 - (intHour - 6)
            blnHourStart = True
        End If

        If intMinute >= 30 Then
            intMinute = 30 - (intMinute - 30)
            blnMinuteStart = True
        End If

        If intSecond >= 30 Then
            intSecond = 30 - (intSecond - 30)
            blnSecondStart = True
        End If

        '----描画の度合い
        intPercent = intPercent / 100
        ' Reduces to ±6*s*p - 180, with p the fraction 0 to 1. For 45 s the folded value is 15
        ' with the flag set, so at p = 1 it gives -90 - 180 = -270. That is the same direction as
        ' the final 6*45 - 180 = 90, reached counterclockwise. At p = 0 every hand gives -180,
        ' pointing at twelve.
        intDrawSecond = 360 * intSecond / 60 / 360 * (IIf(blnSecondStart, -1 * intPercent, intPercent) * 360) - 180
        intDrawMinute = 360 * intMinute / 60 / 360 * (IIf(blnMinuteStart, -1 * intPercent, intPercent) * 360) - 180
        ' The hour hand moves half a degree per minute of folded time. At 9:30, folded hour 3
        ' minus 30 min gives 150 minutes, which yields -75 at p = 1; subtracting 180 gives -255,
        ' the same direction as the final 105 in ImageDrawMain. The result is converted to
        ' Integer.
        intDrawHour = 360 * (intHour Mod 12 * 60 + IIf(blnHourStart, -dat.Minute, dat.Minute)) / (60 * 12) / 360 * (IIf(blnHourStart, -1 * intPercent, intPercent) * 360) - 180
        '----

        bmpBuffer = New Bitmap(intBaseSize * intScale, intBaseSize * intScale)
        g = Graphics.FromImage(bmpBuffer)


        Dim intCount As Integer
        Dim xD As Skin = xmlSkins(intSkinID)


        '描画するよ！
        For intCount = 0 To 10
            Select Case ordSkins(intCount)
                Case "Base"
                    If dat.Hour >= xD.BaseTimeStart And dat.Hour < xD.BaseTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(Me.bmpBase(intFlgStatus), 0, 0, bmpBase(intFlgStatus).Width * intScaling, bmpBase(intFlgStatus).Height * intScaling)
                Case "DialPlate"

                    If dat.Hour >= xD.DialPlateTimeStart And dat.Hour < xD.DialPlateTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(Me.bmpDialPlate(intFlgStatus), intX - bmpDialPlate(intFlgStatus).Width * intScaling / 2, intY - bmpDialPlate(intFlgStatus).Height * intScaling / 2, bmpDialPlate(intFlgStatus).Width * intScaling, bmpDialPlate(intFlgStatus).Height * intScaling)
                Case "Character"
                    If dat.Hour >= xD.CharacterTimeStart And dat.Hour < xD.CharacterTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(Me.bmpBody(intFlgStatus), intX - bmpBody(intFlgStatus).Width * intScaling / 2 + xmlSkins(intSkinID).CharacterX * intScaling, intY - bmpBody(intFlgStatus).Height * intScaling / 2 + xmlSkins(intSkinID).CharacterY * intScaling, bmpBody(intFlgStatus).Width * intScaling, bmpBody(intFlgStatus).Height * intScaling)
                    If dat.Hour >= xD.FaceTimeStart And dat.Hour < xD.FaceTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    ' The face is drawn at frame intAnimationCount(0), the same index the running
                    ' clock uses.
                    g.DrawImage(bmpFace(intFlgStatus)(intAnimationCount(0)), intX - (bmpFace(intFlgStatus)(intAnimationCount(0)).Width * intScaling) / 2 + xmlSkins(intSkinID).FaceX * intScaling, intY - (bmpFace(intFlgStatus)(intAnimationCount(0)).Height * intScaling) / 2 + xmlSkins(intSkinID).FaceY * intScaling, bmpFace(intFlgStatus)(intAnimationCount(0)).Width * intScaling, bmpFace(intFlgStatus)(intAnimationCount(0)).Height * intScaling)

                Case "Hour"
                    If dat.Hour >= xD.HourTimeStart And dat.Hour < xD.HourTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpHour(intFlgStatus), destinationPoints(bmpHour(intFlgStatus), intDrawHour, intX + xD.HourX * intScaling, intY + xD.HourY * intScaling, intScaling))

                Case "Minute"
                    If dat.Hour >= xD.MinuteTimeStart And dat.Hour < xD.MinuteTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpMinute(intFlgStatus), destinationPoints(bmpMinute(intFlgStatus), intDrawMinute, intX + xD.MinuteX * intScaling, intY + xD.MinuteY * intScaling, intScaling))

                Case "Second"
                    If dat.Hour >= xD.SecondTimeStart And dat.Hour < xD.SecondTimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpSecond(intFlgStatus), destinationPoints(bmpSecond(intFlgStatus), intDrawSecond, intX + xD.SecondX * intScaling, intY + xD.SecondY * intScaling, intScaling))

                Case "Logo"
                    If IsNothing(bmpLogo(0)) = False Then
                        If dat.Hour >= xD.LogoTimeStart And dat.Hour < xD.LogoTimeEnd Then
                            intFlgStatus = 1
                        Else
                            intFlgStatus = 0
                        End If
                        g.DrawImage(bmpLogo(intFlgStatus), intX - bmpLogo(intFlgStatus).Width * intScaling / 2 + xmlSkins(intSkinID).LogoX * intScaling, intY - bmpLogo(intFlgStatus).Height * intScaling / 2 + xmlSkins(intSkinID).LogoY * intScaling, bmpLogo(intFlgStatus).Width * intScaling, bmpLogo(intFlgStatus).Height * intScaling)
                    End If

                Case "Layer1"
                    If dat.Hour >= xD.Layer1TimeStart And dat.Hour < xD.Layer1TimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpLayer1(intFlgStatus), intX - bmpLayer1(intFlgStatus).Width * intScaling / 2, intY - bmpLayer1(intFlgStatus).Height * intScaling / 2, bmpLayer1(intFlgStatus).Width * intScaling, bmpLayer1(intFlgStatus).Height * intScaling)
                Case "Layer2"
                    If dat.Hour >= xD.Layer2TimeStart And dat.Hour < xD.Layer2TimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpLayer2(intFlgStatus), intX - bmpLayer2(intFlgStatus).Width * intScaling / 2, intY - bmpLayer2(intFlgStatus).Height * intScaling / 2, bmpLayer2(intFlgStatus).Width * intScaling, bmpLayer2(intFlgStatus).Height * intScaling)
                Case "Layer3"
                    If dat.Hour >= xD.Layer3TimeStart And dat.Hour < xD.Layer3TimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpLayer3(intFlgStatus), intX - bmpLayer3(intFlgStatus).Width * intScaling / 2 + xmlSkins(intSkinID).Layer3X * intScaling, intY - bmpLayer3(intFlgStatus).Height * intScaling / 2 + xmlSkins(intSkinID).Layer3Y * intScaling, bmpLayer3(intFlgStatus).Width * intScaling, bmpLayer3(intFlgStatus).Height * intScaling)
                Case "Layer4"
                    If dat.Hour >= xD.Layer4TimeStart And dat.Hour < xD.Layer4TimeEnd Then
                        intFlgStatus = 1
                    Else
                        intFlgStatus = 0
                    End If
                    g.DrawImage(bmpLayer4(intFlgStatus), intX - bmpLayer4(intFlgStatus).Width * intScaling / 2 + xmlSkins(intSkinID).Layer4X * intScaling, intY - bmpLayer4(intFlgStatus).Height * intScaling / 2 + xmlSkins(intSkinID).Layer4Y * intScaling, bmpLayer4(intFlgStatus).Width * intScaling, bmpLayer4(intFlgStatus).Height * intScaling)
            End Select
        Next

        ' Same single-copy output as ImageDrawMain; the temporary bitmap and both Graphics are
        ' disposed each frame.
        gD = Me.CreateGraphics
        gD.DrawImage(bmpBuffer, 0, 0)
        bmpBuffer.Dispose()
        g.Dispose()
        gD.Dispose()
    End Sub

    ''' <summary>
    ''' When the form is disposed, saves the window position, opacity, size step, text toggles,
    ''' topmost state and chosen skin through Settings.SettingWrite. Nothing is saved if no skin was
    ''' found at load.
    ''' </summary>
    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Mono does not end the program while the tray icon is still shown, so it is hidden first.
        icoTaskTray.Visible = False

        If flgEmergency = False Then
            Dim sTemp As New Settings


            sTemp.DisplayLeft = Me.Left
            sTemp.DisplayTop = Me.Top
            sTemp.TopMost = Me.TopMost
            sTemp.sukesuke = sukesuke
            sTemp.Scaling = intScale
            sTemp.DateDisplay = mnuDateDisplay.Checked
            sTemp.TimeDisplay = mnuTimeDisplay.Checked
            ' The skin is saved by its folder name, the menu text, which Load matches on the next
            ' start.
            sTemp.SkinID = mnuSkins(intSkinID).Text
            sTemp.SettingWrite()
        End If
    End Sub


    'Skinを読み込む
    Public intSkinID As Integer       '選択されているskin
    ''' <summary>
    ''' Copies one skin's images into the bmp fields and rebuilds ordSkins, then checks its menu
    ''' item and refreshes. Every lookup uses an ID from the skin's Skin object as the key into that
    ''' skin's Hashtable. An alternate image is loaded only when the part's time window is not 0 to
    ''' 0, the only case in which the draw code can pick index 1.
    ''' </summary>
    Private Sub SkinSet(ByVal SkinID As Integer)

        intSkinID = SkinID

        '----画像の読み込み
        Dim strTemp() As String
        Dim bmpFaces() As Bitmap
        Dim count As Integer
        Dim x As Integer
        Dim xD As Skin = xmlSkins(intSkinID)

        '----ベース画像
        '--1種類目
        bmpBase(0) = arySkins(intSkinID).Item(xD.Base01ID).Obj
        '--2種類目
        If xD.BaseTimeStart = 0 And xD.BaseTimeEnd = 0 Then
            bmpBase(1) = Nothing
        Else
            bmpBase(1) = arySkins(intSkinID).Item(xD.Base02ID).Obj
        End If


        '----文字板の画像
        '--1種類目
        bmpDialPlate(0) = arySkins(intSkinID).Item(xD.DialPlate01ID).Obj
        '--2種類目
        If xD.DialPlateTimeStart = 0 And xD.DialPlateTimeEnd = 0 Then
            bmpDialPlate(1) = Nothing
        Else
            bmpDialPlate(1) = arySkins(intSkinID).Item(xD.DialPlate02ID).Obj
        End If

        '----キャラの読み込み
        '--ボディ
        '--1種類目
        bmpBody(0) = arySkins(intSkinID).Item(xD.Character01ID).Obj
        '--2種類目
        If xD.CharacterTimeStart = 0 And xD.CharacterTimeEnd = 0 Then
            bmpBody(1) = Nothing
        Else
            bmpBody(1) = arySkins(intSkinID).Item(xD.Character02ID).Obj
        End If


        '--表情

        '--1種類目
        strTemp = xD.Face01ID.Split(",")
        ' ReDim to Length gives Length + 1 slots, with the last left Nothing. tmrAnimation stops
        ' once the frame index reaches Length - 1 of this array, which equals the key count, so
        ' only loaded frames are drawn.
        ReDim bmpFaces(strTemp.Length)
        For x = 0 To strTemp.Length - 1
            bmpFaces(x) = arySkins(intSkinID).Item(strTemp(x)).Obj
        Next

        ' bmpFace holds two frame arrays. The draw code picks index 1 by the Face time window;
        ' it is Nothing when both Face times are 0.
        bmpFace.Clear()
        bmpFace.Add(bmpFaces)

        '--2種類目
        If xD.FaceTimeStart = 0 And xD.FaceTimeEnd = 0 Then
            bmpFace.Add(Nothing)
        Else
            strTemp = xD.Face02ID.Split(",")
            ReDim bmpFaces(strTemp.Length)
            For x = 0 To strTemp.Length - 1
                bmpFaces(x) = arySkins(intSkinID).Item(strTemp(x)).Obj
            Next
            bmpFace.Add(bmpFaces)
        End If


        '----ロゴ
        '--1種類目
        If xD.Logo01ID <> "" Then
            bmpLogo(0) = arySkins(intSkinID).Item(xD.Logo01ID).Obj
            '--2種類目
            If xD.LogoTimeStart = 0 And xD.LogoTimeEnd = 0 Then
            Else
                bmpLogo(1) = arySkins(intSkinID).Item(xD.Logo02ID).Obj
            End If
        Else
            bmpLogo(0) = Nothing
        End If

        '----時針
        '--1種類目
        bmpHour(0) = arySkins(intSkinID).Item(xD.Hour01ID).Obj
        '--2種類目
        If xD.HourTimeStart = 0 And xD.HourTimeEnd = 0 Then
            bmpHour(1) = Nothing
        Else
            bmpHour(1) = arySkins(intSkinID).Item(xD.Hour02ID).Obj
        End If

        '----分針
        '--1種類目
        bmpMinute(0) = arySkins(intSkinID).Item(xD.Minute01ID).Obj
        '--2種類目
        If xD.MinuteTimeStart = 0 And xD.MinuteTimeEnd = 0 Then
            bmpMinute(1) = Nothing
        Else
            bmpMinute(1) = arySkins(intSkinID).Item(xD.Minute02ID).Obj
        End If

        '----秒針
        '--1種類目
        bmpSecond(0) = arySkins(intSkinID).Item(xD.Second01ID).Obj
        '--2種類目
        If xD.SecondTimeStart = 0 And xD.SecondTimeEnd = 0 Then
            bmpSecond(1) = Nothing
        Else
            bmpSecond(1) = arySkins(intSkinID).Item(xD.Second02ID).Obj
        End If

        '----レイヤー1
        '--1種類目
        If xD.Layer1Seq <> 0 Then
            bmpLayer1(0) = arySkins(intSkinID).Item(xD.Layer101ID).Obj
            '--2種類目
            If xD.Layer1TimeStart = 0 And xD.Layer1TimeEnd = 0 Then
                bmpLayer1(1) = Nothing
            Else
                bmpLayer1(1) = arySkins(intSkinID).Item(xD.Layer102ID).Obj
            End If
        End If

        '----レイヤー2
        '--1種類目
        If xD.Layer2Seq <> 0 Then
            bmpLayer2(0) = arySkins(intSkinID).Item(xD.Layer201ID).Obj
            '--2種類目
            If xD.Layer2TimeStart = 0 And xD.Layer2TimeEnd = 0 Then
                bmpLayer2(1) = Nothing
            Else
                bmpLayer2(1) = arySkins(intSkinID).Item(xD.Layer202ID).Obj
            End If
        End If

        '----レイヤー3
        '--1種類目
        If xD.Layer3Seq <> 0 Then
            bmpLayer3(0) = arySkins(intSkinID).Item(xD.Layer301ID).Obj
            '--2種類目
            If xD.Layer3TimeStart = 0 And xD.Layer3TimeEnd = 0 Then
                bmpLayer3(1) = Nothing
            Else
                bmpLayer3(1) = arySkins(intSkinID).Item(xD.Layer302ID).Obj
            End If
        End If

        '----レイヤー4
        '--1種類目
        If xD.Layer4Seq <> 0 Then
            bmpLayer4(0) = arySkins(intSkinID).Item(xD.Layer401ID).Obj
            '--2種類目
            If xD.Layer4TimeStart = 0 And xD.Layer4TimeEnd = 0 Then
                bmpLayer4(1) = Nothing
            Else
                bmpLayer4(1) = arySkins(intSkinID).Item(xD.Layer402ID).Obj
            End If
        End If

        '----数字
        For count = 0 To 9
            bmpNum(count) = arySkins(intSkinID).Item(count.ToString).Obj
        Next count

        '----ドット
        bmpDot = arySkins(intSkinID).Item("Dot").Obj

        '----ドット2
        bmpDot2 = arySkins(intSkinID).Item("Dot2").Obj

        'スラッシュ
        bmpSlash = arySkins(intSkinID).Item("Slash").Obj

        'クレジット
        strCreator = xmlSkins(intSkinID).CreatorID

        '----重ねる順番
        ordSkins.Clear()
        ' Base always takes position 0. Hashtable.Add throws if two parts share a Seq, so each Seq
        ' in use must be distinct and non-zero.
        ordSkins.Add(0, "Base")
        If xD.DialPlateSeq <> 0 Then ordSkins.Add(xD.DialPlateSeq, "DialPlate")
        If xD.CharacterSeq <> 0 Then ordSkins.Add(xD.CharacterSeq, "Character")
        If xD.HourSeq <> 0 Then ordSkins.Add(xD.HourSeq, "Hour")
        If xD.MinuteSeq <> 0 Then ordSkins.Add(xD.MinuteSeq, "Minute")
        If xD.SecondSeq <> 0 Then ordSkins.Add(xD.SecondSeq, "Second")
        If xD.LogoSeq <> 0 Then ordSkins.Add(xD.LogoSeq, "Logo")
        If xD.Layer1Seq <> 0 Then ordSkins.Add(xD.Layer1Seq, "Layer1")
        If xD.Layer2Seq <> 0 Then ordSkins.Add(xD.Layer2Seq, "Layer2")
        If xD.Layer3Seq <> 0 Then ordSkins.Add(xD.Layer3Seq, "Layer3")
        If xD.Layer4Seq <> 0 Then ordSkins.Add(xD.Layer4Seq, "Layer4")

        ' Unchecks every skin item before checking the selected one, so only one item shows as
        ' chosen.
        For x = 0 To lstSkins.Count - 1
            mnuSkins(x).Checked = False
        Next

        mnuSkins(intSkinID).Checked = True
        Me.Refresh()
    End Sub

    'Skinが選択された時の処理
    Private Sub SelectSkin(ByVal sender As Object, ByVal e As EventArgs)
        SkinSet(lstSkins(sender.name))
    End Sub

    ''' <summary>
    ''' Builds the skin list, restores saved settings and starts the timers while the form is
    ''' hidden, then shows it and draws the first startup frame. If no skin folder qualifies, the
    ''' application exits without saving.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '非表示にしとく
        Me.Visible = False
        ' This colour becomes the TransparencyKey below, so every pixel left in it, including the
        ' margin around the drawn buffer, is see-through.
        Me.BackColor = Color.FromArgb(153, 255, 0)

        Dim sTemp As Settings
        sTemp = New Settings()
        ' SettingRead returns the loaded settings object, which replaces the empty one.
        sTemp = sTemp.SettingRead

        Dim strPath As String
        Dim intCount As Integer = 0
        Dim allTemp As AllObject
        allTemp = New AllObject
        Dim intDefault As Integer = 0


        'skinの読み込み
        Dim aryTemp As Hashtable
        Dim xmlTemp As Skin
        ' The relative "Skin" folder is resolved against the current directory. A subfolder counts
        ' only when both files exist, and intCount numbers only those folders, which keeps the
        ' indices of the menu, arySkins and xmlSkins in step.
        For Each strPath In System.IO.Directory.GetDirectories("Skin")
            If File.Exists(Path.Combine(strPath, "Skin.xml")) = True And File.Exists(Path.Combine(strPath, "Skin.dat")) Then

                mnuSkins(intCount) = New System.Windows.Forms.ToolStripMenuItem()
                ' The name is "mnuSkins" plus a two-digit index, such as "mnuSkins07"; the same
                ' string keys lstSkins, so SelectSkin can recover the index.
                mnuSkins(intCount).Name = "mnuSkins" & intCount.ToString("00")
                ' Drops the "Skin\" prefix, so "Skin\Seal" becomes "Seal", the name saved as
                ' SkinID. If the saved name is not found, intDefault stays 0.
                mnuSkins(intCount).Text = strPath.Substring(5)
                If sTemp.SkinID = mnuSkins(intCount).Text Then intDefault = intCount
                lstSkins.Add("mnuSkins" & intCount.ToString("00"), intCount)
                mnuSkinChange.DropDownItems.AddRange(New ToolStripItem() {mnuSkins(intCount)})
                AddHandler mnuSkins(intCount).Click, AddressOf SelectSkin

                ' The Hashtable from Skin.dat and the Skin from Skin.xml are appended in the same
                ' order, so index intCount addresses both.
                aryTemp = allTemp.HashtableLoad(Path.Combine(strPath, "Skin.dat"))
                arySkins.Add(aryTemp)
                Dim xmlSkin = New Skin()
                xmlTemp = xmlSkin.SettingRead(Path.Combine(strPath, "Skin.xml"))
                xmlSkins.Add(xmlTemp)

                '時計の枠関係
                '時針
                bmpHour(0) = arySkins(intCount).Item(xmlTemp.Hour01ID).Obj
                '分針
                bmpMinute(0) = arySkins(intCount).Item(xmlTemp.Minute01ID).Obj
                '秒針
                bmpSecond(0) = arySkins(intCount).Item(xmlTemp.Second01ID).Obj
                '時針・分針・秒針が逆
                bmpHour(0).RotateFlip(RotateFlipType.RotateNoneFlipXY)
                bmpMinute(0).RotateFlip(RotateFlipType.RotateNoneFlipXY)
                bmpSecond(0).RotateFlip(RotateFlipType.RotateNoneFlipXY)

                ' An alternate hand image is fetched and flipped only when that hand's time window
                ' is not 0 to 0.
                If xmlTemp.HourTimeStart = 0 And xmlTemp.HourTimeEnd = 0 Then
                Else
                    bmpHour(0) = arySkins(intCount).Item(xmlTemp.Hour02ID).Obj
                    bmpHour(0).RotateFlip(RotateFlipType.RotateNoneFlipXY)
                End If
                If xmlTemp.MinuteTimeStart = 0 And xmlTemp.MinuteTimeEnd = 0 Then
                Else
                    bmpHour(0) = arySkins(intCount).Item(xmlTemp.Minute02ID).Obj
                    bmpHour(0).RotateFlip(RotateFlipType.RotateNoneFlipXY)
                End If
                If xmlTemp.SecondTimeStart = 0 And xmlTemp.SecondTimeEnd = 0 Then
                Else
                    bmpHour(0) = arySkins(intCount).Item(xmlTemp.Second02ID).Obj
                    bmpHour(0).RotateFlip(RotateFlipType.RotateNoneFlipXY)
                End If
                intCount += 1
            End If
        Next

        ' With no usable skin there is nothing to draw, so the flag stops Disposed from writing
        ' settings and the application exits.
        If xmlSkins.Count = 0 Then
            flgEmergency = True
            Application.Exit()
            Exit Sub
        End If
        'skin設定
        SkinSet(intDefault)

        'セッティングを読み込んでるよー
        Me.Top = sTemp.DisplayTop
        Me.Left = sTemp.DisplayLeft
        Me.TopMost = sTemp.TopMost
        mnuOverTop.Checked = Me.TopMost
        ' SizeChange sets the window to the saved step plus a 30 px margin.
        SizeChange(sTemp.Scaling)
        ' 50 ms puts tmrMain in startup mode; ImageDrawMain switches it to 1000 ms after the
        ' sweep.
        tmrMain.Interval = 50
        tmrMain.Start()
        mnuDateDisplay.Checked = sTemp.DateDisplay
        mnuTimeDisplay.Checked = sTemp.TimeDisplay

        intAnimationCount(0) = 0

        setSukesuke(sTemp.sukesuke)
        Me.ContextMenuStrip = mnuPopup
        '----

        Me.FormBorderStyle = FormBorderStyle.None
        ' With the colour key set and no border, only the drawn clock is visible.
        Me.TransparencyKey = Me.BackColor

        ' Face frames advance every 25 ms while an animation runs.
        tmrAnimation.Interval = 25

        '表示します！
        Me.Visible = True

        'まず最初に描写してしまう。
        ImageDrawMain()

    End Sub


    ''' <summary>
    ''' Only the first MouseDown of a drag stores the grab point; later ones keep it until MouseUp
    ''' clears flgMove.
    ''' </summary>
    Private Sub frmMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        If flgMove = False Then
            intPointX = e.X
            intPointY = e.Y
        End If
        flgMove = True

    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If flgMove = True Then
            ' e.X and e.Y are relative to the form, so after the form moves under the cursor, the
            ' offset from the grab point is again exactly the distance still to move.
            Me.Top = Me.Top + e.Y - intPointY
            Me.Left = Me.Left + e.X - intPointX
        End If
    End Sub

    Private Sub frmMain_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If flgMove = True Then
            ' Clamps the window at the end of a drag, so the clock can pass the bottom or right
            ' edge by at most 30 px. At scale 2 on a screen 1080 px high, the largest Top is 1080
            ' - 100 + 30 = 1010. A negative Top or Left is reset to 0.
            If Me.Top > intDisplayHeight - intBaseSize * intScale + 30 Then
                Me.Top = intDisplayHeight - intBaseSize * intScale + 30
            End If
            If Me.Left > intDisplayWidth - intBaseSize * intScale + 30 Then
                Me.Left = intDisplayWidth - intBaseSize * intScale + 30
            End If
            If Me.Top < 0 Then Me.Top = 0
            If Me.Left < 0 Then Me.Left = 0

        End If
        flgMove = False
        ' Clearing the flag and grab point lets the next MouseDown start a new drag.
        intPointY = 0
        intPointX = 0
    End Sub


    ''' <summary>
    ''' Lays a hand bitmap out as a rotated rectangle for the three-point form of DrawImage:
    ''' upper-left, upper-right, lower-left. The image is centred across its width on the pivot
    ''' (intLeft, intTop) and runs along its height away from the pivot, so the pivot sits at the
    ''' middle of its top edge.
    ''' </summary>
    Private Function destinationPoints(ByVal bmpSource As Bitmap, ByVal intDegree As Integer, ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intScaling As Double) As PointF()
        '表示位置を算出します！
        Dim dblRad As Double
        Dim dblX As Double
        Dim dblY As Double

        ' Converts degrees to radians. With w and h the scaled width and height, at 0 degrees the
        ' points are (x - w/2, y), (x + w/2, y) and (x - w/2, y + h), so the image hangs straight
        ' down. At -90 they are (x, y + w/2), (x, y - w/2) and (x + h, y + w/2), so the image runs
        ' to the right.
        dblRad = intDegree / (180 / Math.PI)
        dblX = intLeft
        dblY = intTop


        Dim dblX1 As Double
        Dim dblY1 As Double
        Dim dblX2 As Double
        Dim dblY2 As Double
        Dim dblX3 As Double
        Dim dblY3 As Double

        ' The upper-right corner lies one scaled width along the rotated x axis; the lower-left
        ' corner, computed below, lies one scaled height along the rotated y axis.
        dblX1 = dblX _
                + bmpSource.Width * intScaling * CSng(Math.Cos(dblRad))
        dblY1 = dblY _
                + bmpSource.Width * intScaling * CSng(Math.Sin(dblRad))

        dblX2 = dblX _
                - bmpSource.Height * intScaling * CSng(Math.Sin(dblRad))
        dblY2 = dblY _
                + bmpSource.Height * intScaling * CSng(Math.Cos(dblRad))

        ' Half the scaled width along the rotated x axis; subtracting it from all three points
        ' centres the image's top edge on the pivot.
        dblX3 = bmpSource.Width / 2 * intScaling * CSng(Math.Cos(dblRad))
        dblY3 = bmpSource.Width / 2 * intScaling * CSng(Math.Sin(dblRad))


        Return New PointF() _
            {New PointF(dblX - dblX3, _
                        dblY - dblY3), _
            New PointF(dblX1 - dblX3, _
                        dblY1 - dblY3), _
            New PointF(dblX2 - dblX3, _
                        dblY2 - dblY3)}

    End Function


    ''' <summary>
    ''' While the interval is below 1000, only the final check runs, giving one startup frame every
    ''' 50 ms. At 1000 ms, seconds 0 and 30 start a face animation, which depends on a tick landing
    ''' within those seconds.
    ''' </summary>
    Private Sub tmrMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMain.Tick
        If tmrMain.Interval >= 1000 Then
            Dim dat As DateTime = DateTime.Now

            Dim intSecond As Integer

            intSecond = dat.Second

            '時針もかねてだよー
            If intSecond = 0 Or intSecond = 30 Then
                intAnimationCount(0) = 0
                flgNowAnimation = True
                tmrAnimation.Start()
            End If
            ImageDrawMain()
        End If

        ' Runs on every tick. When no animation is running it draws a frame, so at the one-second
        ' rate the frame just drawn above is drawn again; while an animation runs, tmrAnimation
        ' does the drawing instead.
        If flgNowAnimation = False Then ImageDrawMain()
    End Sub


    Private Sub mnuSize50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize50.Click
        SizeChange(1)
    End Sub

    Private Sub mnuSize100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize100.Click
        SizeChange(2)
    End Sub

    Private Sub mnuSize150_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize150.Click
        SizeChange(3)
    End Sub

    Private Sub mnuSize200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize200.Click
        SizeChange(4)
    End Sub

    Private Sub mnuSize250_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize250.Click
        SizeChange(5)
    End Sub

    Private Sub mnuSize300_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize300.Click
        SizeChange(6)
    End Sub

    Private Sub mnuSize350_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize350.Click
        SizeChange(7)
    End Sub

    Private Sub mnuSize400_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize400.Click
        SizeChange(8)
    End Sub

    Private Sub mnuSize450_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize450.Click
        SizeChange(9)
    End Sub

    Private Sub mnuSize500_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize500.Click
        SizeChange(10)
    End Sub
    'サイズ変更関数
    Private Sub SizeChange(ByVal intScaleParam As Integer)
        intScale = intScaleParam
        Me.Size = New Size(intBaseSize * intScale + 30, intBaseSize * intScale + 30)
    End Sub

    Private Sub mnuEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnd.Click
        Application.Exit()
    End Sub

    Private Sub mnuOverTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOverTop.Click
        ' Toggles always-on-top and mirrors it in the menu check, which Load also sets from the
        ' saved value.
        Me.TopMost = Not Me.TopMost
        mnuOverTop.Checked = Me.TopMost
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        frmAbout.Show()
    End Sub

    Private Sub mnuDisplayOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisplayOut.Click
        ' Toggles visibility; the menu check is set while the window is hidden. Redrawing at once
        ' puts the current frame on the form when it becomes visible again.
        Me.Visible = Not Me.Visible
        mnuDisplayOut.Checked = Not Me.Visible
        '消して再度呼び出されてもちゃんと描けるようにしておかないと不味いよね。
        ImageDrawMain()
    End Sub

    ''' <summary>
    ''' Only a left click toggles the window; other buttons do nothing here.
    ''' </summary>
    Private Sub icoTaskTray_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles icoTaskTray.MouseClick
        'マウスが下がられた時の処理です。
        If e.Button = System.Windows.Forms.MouseButtons.Left Then


            Me.Visible = Not Me.Visible
            mnuDisplayOut.Checked = Not Me.Visible

            '消して再度呼び出されてもちゃんと描けるようにしておかないと不味いよね。
            ImageDrawMain()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the date text and redraws, so the change shows before the next tick.
    ''' </summary>
    Private Sub mnuDateDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDateDisplay.Click
        mnuDateDisplay.Checked = Not mnuDateDisplay.Checked
        ImageDrawMain()
    End Sub

    Private Sub mnuTimeDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimeDisplay.Click
        mnuTimeDisplay.Checked = Not mnuTimeDisplay.Checked
        ImageDrawMain()
    End Sub


    Private Sub mnuToumei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToumei.Click
        toumei.Show()
    End Sub

    ''' <summary>
    ''' While flgNowAnimation is set, draws the current time with the current face frame, then
    ''' advances the frame. When the index reaches the frame array's Length - 1, it resets to 0,
    ''' clears the flag and stops this timer, which hands drawing back to tmrMain. With three frame
    ''' keys the array has four slots, so frames 0, 1 and 2 are drawn.
    ''' </summary>
    Private Sub tmrAnimation_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAnimation.Tick
        If flgNowAnimation = True Then
            ImageDrawMain()
            intAnimationCount(0) += 1
            Dim intHour As Integer = DateTime.Now.Hour
            Dim xD As Skin = xmlSkins(intSkinID)
            Dim intFlgStatus As Integer

            ' The face set follows the Face time window, the same test the draw code uses to
            ' index bmpFace.
            If intHour >= xD.FaceTimeStart And intHour < xD.FaceTimeEnd Then
                intFlgStatus = 1
            Else
                intFlgStatus = 0
            End If

            If bmpFace(intFlgStatus).Length - 1 <= intAnimationCount(0) Then
                intAnimationCount(0) = 0
                flgNowAnimation = False
                tmrAnimation.Stop()
            End If
        Else

            ' Draws the fixed datAnimation time rather than the current time.
            ImageDrawMain(datAnimation)
        End If
    End Sub

    ''' <summary>
    ''' Adds the full path of each immediate subfolder of folderName to subFolders, without visiting
    ''' deeper levels; the list passed in is filled, not replaced.
    ''' </summary>
    Private Shared Sub GetSubfolders(ByVal folderName As String, ByRef subFolders As ArrayList)
        Dim subFolder As String
        'フォルダー内のすべてのサブフォルダー名を取得
        For Each subFolder In System.IO.Directory.GetDirectories(folderName)
            'サブフォルダーをサブフォルダーコレクションに追加する
            subFolders.Add(subFolder)
        Next subFolder
    End Sub

End Class
