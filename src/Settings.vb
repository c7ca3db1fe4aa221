''' <summary>
''' Holds a set of window and display preferences and persists them as XML in Setting.xml through
''' XmlSerializer. SettingWrite serializes the current instance, and SettingRead returns a freshly
''' deserialized instance, falling back to defaults when reading fails. XmlSerializer round-trips
''' the public read/write properties, so each private field is saved and restored through its
''' property.
''' </summary>
Public Class Settings
    Private _SkinID As String
    Private _DisplayLeft As Integer = 0
    Private _DisplayTop As Integer = 0
    Private _TopMost As Boolean = False
    Private _sukesuke As Double
    ''' <summary>
    ''' Kept as text but exposed as an Integer through Scaling; the default "3" reads back as 3.
    ''' </summary>
    Private _Scaling As String = "3"
    Private _DateDisplay As Boolean
    Private _TimeDisplay As Boolean

    ''' <summary>
    ''' XmlSerializer runs this parameterless constructor before filling properties, so these values
    ''' stand for any element missing from the file.
    ''' </summary>
    Public Sub New()
        _sukesuke = 1
        _DateDisplay = False
        _TimeDisplay = False
        _SkinID = "0"
    End Sub

    Public Property SkinID() As String
        Get
            Return _SkinID
        End Get
        Set(ByVal value As String)
            _SkinID = value
        End Set
    End Property
    
    Public Property DateDisplay() As Boolean
        Get
            Return _DateDisplay
        End Get
        Set(ByVal value As Boolean)
            _DateDisplay = value
        End Set
    End Property

    Public Property TimeDisplay() As Boolean
        Get
            Return _TimeDisplay
        End Get
        Set(ByVal value As Boolean)
            _TimeDisplay = value
        End Set
    End Property

    Public Property DisplayLeft() As Integer
        Get
            Return _DisplayLeft
        End Get
        Set(ByVal value As Integer)
            _DisplayLeft = value
        End Set
    End Property

    Public Property DisplayTop() As Integer
        Get
            Return _DisplayTop
        End Get
        Set(ByVal value As Integer)
            _DisplayTop = value
        End Set
    End Property

    Public Property TopMost() As Boolean
        Get
            Return _TopMost
        End Get
        Set(ByVal value As Boolean)
            _TopMost = value
        End Set
    End Property

    Public Property sukesuke() As Double
        Get
            Return _sukesuke
        End Get
        Set(ByVal value As Double)
            _sukesuke = value
        End Set
    End Property

    Public Property Scaling() As Integer
        Get
            ' The setter is the only writer besides the initializer and always stores CStr of an
            ' Integer, so this conversion sees numeric text.
            Return CInt(_Scaling)
        End Get
        Set(ByVal value As Integer)
            _Scaling = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' FileMode.Create truncates an existing Setting.xml or creates it, and the relative path
    ''' resolves against the current working directory.
    ''' </summary>
    Public Sub SettingWrite()
        '?V???A???C?Y
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Settings))

        'XML?t?@?C???ɏ??????Ƃ??߂̃X?g???[??(FileStream)?I?u?W?F?N?g?????
        '?????Ŏw??ł????ʌ??9?????邪?A?????ł͐V?K?ɍ??????̂ŁA?쐬??
        'FileMode.Create?Ƃ??????
        Dim fs As New System.IO.FileStream("Setting.xml", System.IO.FileMode.Create)

        'serializer.Serialize(FileStream???????????Ƀ???A???C?Y??
        '?I?u?W?F?N?g?????s?ꐤ??
        serializer.Serialize(fs, Me)

        'StreamWriter?????Ă?
        fs.Close()
    End Sub

    Public Function SettingRead() As Settings
        'XmlSerializer?I?u?W?F?N?g???쐬
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Settings))
        ' Returned unchanged if the file is missing or deserialization throws, since the Catch
        ' below swallows every exception.
        Dim oSettings As New Settings()
        'XML?t?@?C???ǂݍ???FileStream???쐬
        Try
            ' Using disposes the stream even when Deserialize throws, so a failed read leaves no
            ' open handle on the file.
            Using fs As New System.IO.FileStream("Setting.xml", System.IO.FileMode.Open)
                'XML?t?@?C????????
                '?ԂɃ??A???C?Y
                oSettings = CType(serializer.Deserialize(fs), Settings)
                'close
            End Using
        Catch

        End Try

        '???A???C?Y?????I?u?W?F?N?g???Ԃ?
        Return oSettings
    End Function
End Class
