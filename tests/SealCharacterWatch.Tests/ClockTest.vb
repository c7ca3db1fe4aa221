Imports System.Reflection
Imports SealCharacterWatch

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays out a working directory with a Skin folder, starts frmMain as the program does (its default
''' instance) and reads back what a user sees. Each test gets a new directory.
''' </summary>
Public MustInherit Class ClockTest
    Implements IDisposable

    Public Shared ReadOnly Sample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Skin", "Sample")
    Public Shared ReadOnly BaseBlue As Color = Color.FromArgb(60, 90, 160)
    Public Shared ReadOnly DialWhite As Color = Color.FromArgb(250, 250, 240)
    Public Shared ReadOnly Face1Pink As Color = Color.FromArgb(255, 200, 210)
    Public Shared ReadOnly Face2Red As Color = Color.FromArgb(230, 80, 100)
    Public Shared ReadOnly GlyphNavy As Color = Color.FromArgb(30, 40, 90)
    Public Shared ReadOnly KeyGreen As Color = Color.FromArgb(153, 255, 0)

    Private ReadOnly oldDir As String = Environment.CurrentDirectory
    Protected ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "scw-" & Guid.NewGuid().ToString("N"))
    Protected Clock As frmMain

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Dir, "Skin"))
        Environment.CurrentDirectory = Dir
    End Sub

    ''' <summary>Copies the sample skin into Skin\name, its Skin.xml changed by edit.</summary>
    Protected Function AddSkin(ByVal name As String, Optional ByVal edit As Action(Of Skin) = Nothing) As Skin
        Dim folder As String = Path.Combine(Dir, "Skin", name)
        Directory.CreateDirectory(folder)
        File.Copy(Path.Combine(Sample, "Skin.dat"), Path.Combine(folder, "Skin.dat"))
        Dim xD As Skin = New Skin().SettingRead(Path.Combine(Sample, "Skin.xml"))
        If edit IsNot Nothing Then edit(xD)
        Environment.CurrentDirectory = folder
        xD.SettingWrite()
        Environment.CurrentDirectory = Dir
        Return xD
    End Function

    Protected Function Start() As frmMain
        Clock = Global.SealCharacterWatch.My.MyProject.Forms.frmMain
        Clock.Show()
        Pump(1500)
        Return Clock
    End Function

    Protected Shared Sub Pump(ByVal ms As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>Clicks a menu item, then lets the clock draw.</summary>
    Protected Shared Sub Click(ByVal item As ToolStripItem)
        item.PerformClick()
        Pump(300)
    End Sub

    ''' <summary>Raises a control's event the way Windows Forms does, through its On... method.</summary>
    Protected Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>The colour on screen at a point of the clock's window.</summary>
    Protected Function Pixel(ByVal x As Integer, ByVal y As Integer) As Color
        Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(Clock.PointToScreen(New Point(x, y)), Point.Empty, New Size(1, 1))
            Return Color.FromArgb(bmp.GetPixel(0, 0).ToArgb())
        End Using
    End Function

    Protected Sub AssertPixel(ByVal expected As Color, ByVal x As Integer, ByVal y As Integer)
        Assert.Equal(expected, Pixel(x, y))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        Pump(50)
        Environment.CurrentDirectory = oldDir
        Directory.Delete(Dir, True)
    End Sub
End Class
