''' <summary>
''' One image of a skin. Skin.dat, written by the skin converter tool, is a binary-serialized
''' Hashtable from image ID to the tool's Converter.AllObject; VersionConverter binds that type here.
''' </summary>
<Serializable()> _
Public Class AllObject
    Public Obj As Bitmap

    Public Function HashtableLoad(ByVal strFile As String) As Hashtable
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        formatter.Binder = New VersionConverter()
        Dim fs As New System.IO.FileStream(strFile, System.IO.FileMode.Open)
        HashtableLoad = CType(formatter.Deserialize(fs), Hashtable)
        fs.Close()
    End Function
End Class
