' Redirects deserialization type lookups so that names recorded under a Converter assembly resolve
' to the SealCharacterWatch AllObject type in the running assembly.
Option Strict Off


Public Class VersionConverter
    Inherits System.Runtime.Serialization.SerializationBinder

    Public Overrides Function BindToType(ByVal assemblyName As String, _
                                         ByVal typeName As String) As System.Type
        '実行中のアセンブリ情報から現在のアセンブリの厳密名を作成
        '同じ処理をすると、DesignerGeneratedAttributeのコードが警告を
        'してくるため別の変数に移している
        Dim currentAssem As System.Reflection.Assembly
        currentAssem = System.Reflection.Assembly.GetExecutingAssembly()
        Dim curAsmFullName As String = currentAssem.FullName

        Dim curTypeFullName As String = GetType(AllObject).FullName

        'もし違うバージョンのアセンブリだったら
        If curAsmFullName <> assemblyName Then
            ' Only the text changes. Every occurrence of "Converter" is replaced, while the
            ' version, culture and key tokens stay as recorded in the stream.
            assemblyName = assemblyName.Replace("Converter", "SealCharacterWatch")
        End If

        If curTypeFullName <> typeName Then
            typeName = typeName.Replace("Converter.AllObject", "SealCharacterWatch.AllObject")
        End If

        ' Joins the type and assembly into one qualified name. Type.GetType returns Nothing when
        ' that name cannot be resolved.
        Return System.Type.GetType(String.Format("{0},{1}", typeName, assemblyName))
    End Function

End Class
