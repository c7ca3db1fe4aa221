Imports SealCharacterWatch

''' <summary>The rules the jobs rest on: the XML files, Skin.dat and the drawing order.</summary>
Public Class RuleTests
    Inherits ClockTest

    ''' <summary>Gives every public property of obj a value of its own, and returns them by name.</summary>
    Private Shared Function Fill(ByVal obj As Object) As Dictionary(Of String, Object)
        ' Only String, Integer, Double and Boolean properties get an entry. A property of any
        ' other type has no key, and the lookup before SetValue throws.
        Dim values As New Dictionary(Of String, Object)
        For Each p In obj.GetType().GetProperties()
            ' n grows with each property filled, so the values differ. For example, the first
            ' String gets v2, the next Integer 3 and the next Double 0.04.
            Dim n As Integer = values.Count + 2
            Select Case p.PropertyType
                Case GetType(String) : values(p.Name) = "v" & n
                Case GetType(Integer) : values(p.Name) = n
                ' The / operator divides as floating point in VB, so n = 5 gives 0.05, not 0.
                Case GetType(Double) : values(p.Name) = n / 100
                ' True is used for every Boolean because the defaults tested elsewhere are False.
                Case GetType(Boolean) : values(p.Name) = True
            End Select
            p.SetValue(obj, values(p.Name))
        Next
        Return values
    End Function

    Private Shared Sub AssertHolds(ByVal values As Dictionary(Of String, Object), ByVal actual As Object)
        For Each p In actual.GetType().GetProperties()
            ' Equals compares the boxed values, so type and value must both come back unchanged.
            ' The property name serves as the failure message.
            Assert.True(Equals(values(p.Name), p.GetValue(actual)), p.Name)
        Next
    End Sub

    <Fact>
    Public Sub SkinAndSettingsXmlRoundTrip()
        Dim xD As New Skin()
        Dim values As Dictionary(Of String, Object) = Fill(xD)
        ' SettingWrite takes no path and writes Skin.xml into the working directory, the test's
        ' own folder, and SettingRead then reads it by that name.
        xD.SettingWrite()
        AssertHolds(values, New Skin().SettingRead("Skin.xml"))

        Dim sTemp As New Settings()
        values = Fill(sTemp)
        sTemp.SettingWrite()
        AssertHolds(values, New Settings().SettingRead())
    End Sub

    <Fact>
    Public Sub MissingOrMalformedFilesGiveTheDefaults()
        ' Nothing means no file is written. The second content has the right root element but
        ' gives Scaling a value that is not a number.
        For Each content As String In {Nothing, "<Settings><Scaling>big</Scaling></Settings>"}
            If content IsNot Nothing Then
                File.WriteAllText("Setting.xml", content)
                ' The same text, with its root renamed to Skin, serves as the malformed Skin.xml.
                File.WriteAllText("Skin.xml", content.Replace("Settings", "Skin"))
            End If
            Dim sTemp As Settings = New Settings().SettingRead()
            ' In both cases each value is the default: opacity 1.0, Scaling 3, the flags off, the
            ' IDs Nothing and the numbers 0.
            Assert.Equal(1.0, sTemp.sukesuke)
            Assert.Equal(3, sTemp.Scaling)
            Assert.False(sTemp.TopMost Or sTemp.DateDisplay Or sTemp.TimeDisplay)
            Dim xD As Skin = New Skin().SettingRead("Skin.xml")
            Assert.Null(xD.Base01ID)
            Assert.Null(xD.Face01ID)
            Assert.Equal(0, xD.HourSeq)
            Assert.Equal(0, xD.BaseTimeEnd)
        Next
    End Sub

    <Fact>
    Public Sub VersionConverterBindsOnlyTheConvertersAllObject()
        Dim binder As New VersionConverter()
        ' The converter's assembly and type name map to this program's AllObject. Framework types
        ' such as Hashtable and Bitmap resolve to themselves.
        Assert.Same(GetType(AllObject), binder.BindToType("Converter, Version=1.0.0.0, Culture=neutral, PublicKeyToken=null", "Converter.AllObject"))
        Assert.Same(GetType(Hashtable), binder.BindToType(GetType(Hashtable).Assembly.FullName, GetType(Hashtable).FullName))
        Assert.Same(GetType(Bitmap), binder.BindToType(GetType(Bitmap).Assembly.FullName, GetType(Bitmap).FullName))
    End Sub

    <Fact>
    Public Sub HashtableLoadGivesBackTheBitmapsTheConverterWrote()
        Dim art As String = Path.Combine(Dir, "art")
        Directory.CreateDirectory(art)
        ' The two images differ in width and in the colour of one pixel, so each table entry can
        ' be matched to its file.
        For Each part In {New With {.Name = "Red", .Colour = Color.Red, .Width = 3}, New With {.Name = "Blue", .Colour = Color.Blue, .Width = 5}}
            Using bmp As New Bitmap(part.Width, 2)
                bmp.SetPixel(1, 1, part.Colour)
                bmp.Save(Path.Combine(art, part.Name & ".png"), Imaging.ImageFormat.Png)
            End Using
        Next
        ' The converter's Main packs the PNGs in art into Skin.dat in the working directory, keyed
        ' by file name without extension.
        Global.Converter.AllObject.Main({art, "Skin.dat"})

        Dim table As Hashtable = New AllObject().HashtableLoad("Skin.dat")
        Assert.Equal(2, table.Count)
        Assert.IsType(Of AllObject)(table("Red"))
        Dim red As Bitmap = table("Red").Obj
        Dim blue As Bitmap = table("Blue").Obj
        Assert.Equal(New Size(3, 2), red.Size)
        Assert.Equal(Color.Red.ToArgb(), red.GetPixel(1, 1).ToArgb())
        Assert.Equal(New Size(5, 2), blue.Size)
        Assert.Equal(Color.Blue.ToArgb(), blue.GetPixel(1, 1).ToArgb())
    End Sub

    <Fact>
    Public Sub SeqZeroOrPastTenLeavesAPartOutAndASharedSeqThrows()
        ' Seq 0 and Seq 11 are both expected to leave a part undrawn, and Seq 0 leaves each hand
        ' out as well.
        AddSkin("Sample", Sub(s)
                              s.CharacterSeq = 0
                              s.DialPlateSeq = 11
                              s.HourSeq = 0
                              s.MinuteSeq = 0
                              s.SecondSeq = 0
                          End Sub)
        Start()
        Click(Clock.mnuSize400)
        Pump(800)
        ' Neither the body, the dial plate nor a hand: the base shows through.
        AssertPixel(BaseBlue, 130, 220)
        AssertPixel(BaseBlue, 30, 30)
        ' The first clock is disposed so that the next Start creates a new default instance.
        Clock.Dispose()

        Dim thrown As Exception = Nothing
        ' The clash is expected to surface through Application.ThreadException, not as an
        ' exception thrown out of Start.
        Dim handler As Threading.ThreadExceptionEventHandler = Sub(sender, e) thrown = e.Exception
        ' The folder is removed first because File.Copy in AddSkin fails when Skin.dat already
        ' exists.
        Directory.Delete(Path.Combine(Dir, "Skin", "Sample"), True)
        ' The body and the hour hand share one Seq value.
        AddSkin("Sample", Sub(s) s.CharacterSeq = s.HourSeq)
        AddHandler Application.ThreadException, handler
        Try
            Start()
        Finally
            RemoveHandler Application.ThreadException, handler
        End Try
        Assert.IsType(Of ArgumentException)(thrown)
    End Sub
End Class
