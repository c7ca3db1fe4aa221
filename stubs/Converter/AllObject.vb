' Stand-in for the skin converter tool, which is not part of this project: it turns a folder of
' images into Skin.dat, a binary-serialized Hashtable from image ID (the file name without its
' extension) to Converter.AllObject, whose Obj is the image. SealCharacterWatch reads it with
' AllObject.HashtableLoad, and VersionConverter binds this type to SealCharacterWatch.AllObject.
' Use: mono Converter.exe <folder of images> <Skin.dat to write>
<Serializable()> _
Public Class AllObject
    Public Obj As Bitmap

    Public Shared Sub Main(ByVal args() As String)
        Dim table As New Hashtable
        For Each strFile As String In System.IO.Directory.GetFiles(args(0), "*.png")
            Dim item As New AllObject
            item.Obj = New Bitmap(strFile)
            table.Add(System.IO.Path.GetFileNameWithoutExtension(strFile), item)
        Next
        Dim fs As New System.IO.FileStream(args(1), System.IO.FileMode.Create)
        Call New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(fs, table)
        fs.Close()
    End Sub
End Class
