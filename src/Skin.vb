''' <summary>
''' Plain data for one skin, loaded and saved whole through XmlSerializer. Each public read/write
''' property maps to an XML element of the same name. Renaming a property makes existing skin files
''' lose that value without any error. There is no constructor, so strings start as Nothing and
''' integers as 0, and an element missing from a file keeps that default.
''' </summary>
Public Class Skin
    ''' <summary>
    ''' Each part has two image IDs, 01 and 02. Base has no Seq, X or Y; DialPlate has no X or Y;
    ''' Face has no Seq; CreatorID stands alone. A new field needs a matching public property, or it
    ''' is never saved or loaded.
    ''' </summary>
    Private _Base01ID As String
    ''' <summary>
    ''' Only the Base02ID property reads or writes this field. XmlSerializer takes element names
    ''' from public properties and ignores private fields, so renaming this field alone leaves the
    ''' XML and existing files unchanged.
    ''' </summary>
    Private _Base02ID As String
    ''' <summary>
    ''' Time windows are stored exactly as given. Nothing here checks that TimeStart is below
    ''' TimeEnd or limits either value.
    ''' </summary>
    Private _BaseTimeStart As Integer
    ''' <summary>
    ''' Held apart from _BaseTimeStart, so setting one never changes the other. A start of 10 and an
    ''' end of 5 go through SettingWrite and SettingRead as 10 and 5.
    ''' </summary>
    Private _BaseTimeEnd As Integer
    ''' <summary>
    ''' The DialPlate group has five members, while Character, Hour, Minute, Second, Logo and each
    ''' layer have seven. A change made to every part has to leave out the X and Y this group lacks.
    ''' </summary>
    Private _DialPlate01ID As String
    Private _DialPlate02ID As String
    ''' <summary>
    ''' No Seq value is checked against another. DialPlateSeq and HourSeq may both hold 3, and
    ''' nothing in this class decides which part comes first when they tie.
    ''' </summary>
    Private _DialPlateSeq As Integer
    Private _DialPlateTimeStart As Integer
    Private _DialPlateTimeEnd As Integer
    ''' <summary>
    ''' Character, Hour, Minute, Second and Logo each declare the same seven members in the same
    ''' order: two IDs, Seq, X, Y, then TimeStart and TimeEnd. Layer3 and Layer4 use this order too.
    ''' </summary>
    Private _Character01ID As String
    Private _Character02ID As String
    Private _CharacterSeq As Integer
    ''' <summary>
    ''' Positions are plain Integers with no bounds check. Negative values are stored and written
    ''' back unchanged.
    ''' </summary>
    Private _CharacterX As Integer
    Private _CharacterY As Integer
    Private _CharacterTimeStart As Integer
    Private _CharacterTimeEnd As Integer
    Private _Face01ID As String
    Private _Face02ID As String
    ''' <summary>
    ''' A value of 0 reads the same whether the file said 0 or had no FaceX element, since a missing
    ''' element leaves the field at its default.
    ''' </summary>
    Private _FaceX As Integer
    Private _FaceY As Integer
    Private _FaceTimeStart As Integer
    Private _FaceTimeEnd As Integer
    Private _Hour01ID As String
    Private _Hour02ID As String
    ''' <summary>
    ''' Seq accepts 0 and negative numbers like any other value. Nothing in this class sets a value
    ''' aside to mean a part is unused.
    ''' </summary>
    Private _HourSeq As Integer
    Private _HourX As Integer
    Private _HourY As Integer
    Private _HourTimeStart As Integer
    Private _HourTimeEnd As Integer
    Private _Minute01ID As String
    Private _Minute02ID As String
    Private _MinuteSeq As Integer
    Private _MinuteX As Integer
    Private _MinuteY As Integer
    Private _MinuteTimeStart As Integer
    Private _MinuteTimeEnd As Integer
    Private _Second01ID As String
    Private _Second02ID As String
    Private _SecondSeq As Integer
    Private _SecondX As Integer
    Private _SecondY As Integer
    Private _SecondTimeStart As Integer
    Private _SecondTimeEnd As Integer
    Private _Logo01ID As String
    Private _Logo02ID As String
    Private _LogoSeq As Integer
    Private _LogoX As Integer
    Private _LogoY As Integer
    Private _LogoTimeStart As Integer
    Private _LogoTimeEnd As Integer
    ''' <summary>
    ''' Free text stored and written back as read, with no format enforced here.
    ''' </summary>
    Private _CreatorID As String
    ''' <summary>
    ''' Layer1 to Layer4 repeat the same seven members. Layer1 and Layer2 declare the time window
    ''' before X and Y, while Layer3 and Layer4 declare it after. Check each member by name when
    ''' copying a group.
    ''' </summary>
    Private _Layer101ID As String
    ''' <summary>
    ''' Each layer field joins the layer number to the 01 or 02 suffix. So _Layer102ID belongs to
    ''' Layer1, beside _Layer1Seq, and not to any Layer10.
    ''' </summary>
    Private _Layer102ID As String
    Private _Layer1Seq As Integer
    Private _Layer1TimeStart As Integer
    Private _Layer1TimeEnd As Integer
    Private _Layer1X As Integer
    Private _Layer1Y As Integer
    Private _Layer201ID As String
    Private _Layer202ID As String
    Private _Layer2Seq As Integer
    Private _Layer2TimeStart As Integer
    Private _Layer2TimeEnd As Integer
    Private _Layer2X As Integer
    Private _Layer2Y As Integer
    Private _Layer301ID As String
    Private _Layer302ID As String
    Private _Layer3Seq As Integer
    Private _Layer3X As Integer
    Private _Layer3Y As Integer
    Private _Layer3TimeStart As Integer
    Private _Layer3TimeEnd As Integer
    Private _Layer401ID As String
    Private _Layer402ID As String
    Private _Layer4Seq As Integer
    Private _Layer4X As Integer
    Private _Layer4Y As Integer
    Private _Layer4TimeStart As Integer
    Private _Layer4TimeEnd As Integer

    ''' <summary>
    ''' XmlSerializer does not write strings left as Nothing. An unset ID is therefore absent from
    ''' Skin.xml and reads back as Nothing, not as an empty string.
    ''' </summary>
    Public Property Base01ID() As String
        Get
            ' Returns the stored reference with nothing put in its place. After SettingRead this
            ' is Nothing whenever the element was missing or the read fell back to an empty Skin,
            ' so callers must check it before use.
            Return _Base01ID
        End Get
        Set(ByVal value As String)
            ' Any text is kept as given, Nothing included. XmlSerializer escapes characters such
            ' as & and < on write and restores them on read, so such IDs come back unchanged.
            _Base01ID = value
        End Set
    End Property

    ''' <summary>
    ''' Base01ID and Base02ID are independent. Setting one never fills in or clears the other, and a
    ''' file may hold either one without the other.
    ''' </summary>
    Public Property Base02ID() As String
        Get
            Return _Base02ID
        End Get
        Set(ByVal value As String)
            ' Assigning here changes only this object in memory. No file is touched until
            ' SettingWrite is called.
            _Base02ID = value
        End Set
    End Property

    ''' <summary>
    ''' Integer elements must hold whole-number text. Any other value makes Deserialize throw, and
    ''' SettingRead then drops the whole file, not just this value.
    ''' </summary>
    Public Property BaseTimeStart() As Integer
        Get
            Return _BaseTimeStart
        End Get
        Set(ByVal value As Integer)
            ' Any Int32 is stored. SettingWrite writes it as plain decimal text, so -5 is written
            ' as -5 and loads back as -5.
            _BaseTimeStart = value
        End Set
    End Property

    ''' <summary>
    ''' A file value outside the Int32 range, such as 3000000000, fails to parse just as text does.
    ''' Deserialize then throws, and SettingRead returns the empty fallback for the whole file.
    ''' </summary>
    Public Property BaseTimeEnd() As Integer
        Get
            Return _BaseTimeEnd
        End Get
        Set(ByVal value As Integer)
            _BaseTimeEnd = value
        End Set
    End Property

    ''' <summary>
    ''' Saving with DialPlate01ID set and DialPlate02ID left as Nothing writes only the first.
    ''' Reading that file back returns the same pair, one set and one Nothing.
    ''' </summary>
    Public Property DialPlate01ID() As String
        Get
            Return _DialPlate01ID
        End Get
        Set(ByVal value As String)
            _DialPlate01ID = value
        End Set
    End Property

    ''' <summary>
    ''' DialPlateSeq is declared between the two DialPlate IDs, which differs from the field order.
    ''' XmlSerializer matches elements by name when reading, so a file that lists these elements in
    ''' another order still loads every value.
    ''' </summary>
    Public Property DialPlateSeq() As Integer
        Get
            Return _DialPlateSeq
        End Get
        Set(ByVal value As Integer)
            _DialPlateSeq = value
        End Set
    End Property

    Public Property DialPlate02ID() As String
        Get
            Return _DialPlate02ID
        End Get
        Set(ByVal value As String)
            _DialPlate02ID = value
        End Set
    End Property

    ''' <summary>
    ''' XML names are case-sensitive. An element spelled dialplatetimestart in a file matches no
    ''' property, is skipped without error, and leaves DialPlateTimeStart at 0.
    ''' </summary>
    Public Property DialPlateTimeStart() As Integer
        Get
            Return _DialPlateTimeStart
        End Get
        Set(ByVal value As Integer)
            _DialPlateTimeStart = value
        End Set
    End Property

    Public Property DialPlateTimeEnd() As Integer
        Get
            Return _DialPlateTimeEnd
        End Get
        Set(ByVal value As Integer)
            _DialPlateTimeEnd = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer handles a property like this only while both Get and Set stay public. Making
    ''' the Set private or removing it drops Character01ID from both saving and loading.
    ''' </summary>
    Public Property Character01ID() As String
        Get
            Return _Character01ID
        End Get
        Set(ByVal value As String)
            _Character01ID = value
        End Set
    End Property

    Public Property Character02ID() As String
        Get
            ' Strings are immutable, so a caller holding the returned value cannot alter the
            ' stored ID. Only this property's Set replaces it.
            Return _Character02ID
        End Get
        Set(ByVal value As String)
            _Character02ID = value
        End Set
    End Property

    Public Property CharacterSeq() As Integer
        Get
            Return _CharacterSeq
        End Get
        Set(ByVal value As Integer)
            _CharacterSeq = value
        End Set
    End Property

    ''' <summary>
    ''' X and Y are separate elements, not one point value. A file may carry CharacterX without
    ''' CharacterY, and the missing one loads as 0 on its own.
    ''' </summary>
    Public Property CharacterX() As Integer
        Get
            Return _CharacterX
        End Get
        Set(ByVal value As Integer)
            _CharacterX = value
        End Set
    End Property

    Public Property CharacterY() As Integer
        Get
            Return _CharacterY
        End Get
        Set(ByVal value As Integer)
            _CharacterY = value
        End Set
    End Property

    Public Property CharacterTimeStart() As Integer
        Get
            Return _CharacterTimeStart
        End Get
        Set(ByVal value As Integer)
            _CharacterTimeStart = value
        End Set
    End Property

    ''' <summary>
    ''' In the empty fallback Skin, CharacterTimeStart and CharacterTimeEnd are both 0. Nothing in
    ''' this class tells such a window apart from one that a file set to 0 and 0.
    ''' </summary>
    Public Property CharacterTimeEnd() As Integer
        Get
            Return _CharacterTimeEnd
        End Get
        Set(ByVal value As Integer)
            _CharacterTimeEnd = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Nothing here after a successful read removes the Face01ID element from the next
    ''' SettingWrite output. The read after that returns Nothing for it.
    ''' </summary>
    Public Property Face01ID() As String
        Get
            Return _Face01ID
        End Get
        Set(ByVal value As String)
            _Face01ID = value
        End Set
    End Property

    Public Property Face02ID() As String
        Get
            Return _Face02ID
        End Get
        Set(ByVal value As String)
            _Face02ID = value
        End Set
    End Property

    ''' <summary>
    ''' Integers come back by value. Changing the number a caller got from FaceX does not change the
    ''' Skin until it is passed back through this Set.
    ''' </summary>
    Public Property FaceX() As Integer
        Get
            Return _FaceX
        End Get
        Set(ByVal value As Integer)
            _FaceX = value
        End Set
    End Property

    Public Property FaceY() As Integer
        Get
            Return _FaceY
        End Get
        Set(ByVal value As Integer)
            _FaceY = value
        End Set
    End Property

    Public Property FaceTimeStart() As Integer
        Get
            Return _FaceTimeStart
        End Get
        Set(ByVal value As Integer)
            _FaceTimeStart = value
        End Set
    End Property

    Public Property FaceTimeEnd() As Integer
        Get
            Return _FaceTimeEnd
        End Get
        Set(ByVal value As Integer)
            _FaceTimeEnd = value
        End Set
    End Property

    ''' <summary>
    ''' Hour01ID has no link to HourSeq or to the time window. Clearing an ID leaves the numbers in
    ''' place, and they are still written on save.
    ''' </summary>
    Public Property Hour01ID() As String
        Get
            Return _Hour01ID
        End Get
        Set(ByVal value As String)
            _Hour01ID = value
        End Set
    End Property

    Public Property Hour02ID() As String
        Get
            Return _Hour02ID
        End Get
        Set(ByVal value As String)
            _Hour02ID = value
        End Set
    End Property

    Public Property HourSeq() As Integer
        Get
            Return _HourSeq
        End Get
        Set(ByVal value As Integer)
            _HourSeq = value
        End Set
    End Property

    Public Property HourX() As Integer
        Get
            Return _HourX
        End Get
        Set(ByVal value As Integer)
            _HourX = value
        End Set
    End Property

    Public Property HourY() As Integer
        Get
            Return _HourY
        End Get
        Set(ByVal value As Integer)
            _HourY = value
        End Set
    End Property

    Public Property HourTimeStart() As Integer
        Get
            Return _HourTimeStart
        End Get
        Set(ByVal value As Integer)
            _HourTimeStart = value
        End Set
    End Property

    Public Property HourTimeEnd() As Integer
        Get
            Return _HourTimeEnd
        End Get
        Set(ByVal value As Integer)
            _HourTimeEnd = value
        End Set
    End Property

    ''' <summary>
    ''' Removing a property such as this does not stop older files that still hold its element from
    ''' loading. XmlSerializer skips elements that have no matching member and loads the rest.
    ''' </summary>
    Public Property Minute01ID() As String
        Get
            Return _Minute01ID
        End Get
        Set(ByVal value As String)
            _Minute01ID = value
        End Set
    End Property

    Public Property Minute02ID() As String
        Get
            Return _Minute02ID
        End Get
        Set(ByVal value As String)
            _Minute02ID = value
        End Set
    End Property

    Public Property MinuteSeq() As Integer
        Get
            Return _MinuteSeq
        End Get
        Set(ByVal value As Integer)
            _MinuteSeq = value
        End Set
    End Property

    Public Property MinuteX() As Integer
        Get
            Return _MinuteX
        End Get
        Set(ByVal value As Integer)
            _MinuteX = value
        End Set
    End Property

    Public Property MinuteY() As Integer
        Get
            Return _MinuteY
        End Get
        Set(ByVal value As Integer)
            _MinuteY = value
        End Set
    End Property

    Public Property MinuteTimeStart() As Integer
        Get
            Return _MinuteTimeStart
        End Get
        Set(ByVal value As Integer)
            _MinuteTimeStart = value
        End Set
    End Property

    Public Property MinuteTimeEnd() As Integer
        Get
            Return _MinuteTimeEnd
        End Get
        Set(ByVal value As Integer)
            _MinuteTimeEnd = value
        End Set
    End Property

    ''' <summary>
    ''' No property reads or changes another, so properties may be set in any order. A partly filled
    ''' Skin saves just as a full one does.
    ''' </summary>
    Public Property Second01ID() As String
        Get
            Return _Second01ID
        End Get
        Set(ByVal value As String)
            _Second01ID = value
        End Set
    End Property

    Public Property Second02ID() As String
        Get
            Return _Second02ID
        End Get
        Set(ByVal value As String)
            _Second02ID = value
        End Set
    End Property

    Public Property SecondSeq() As Integer
        Get
            Return _SecondSeq
        End Get
        Set(ByVal value As Integer)
            _SecondSeq = value
        End Set
    End Property

    Public Property SecondX() As Integer
        Get
            Return _SecondX
        End Get
        Set(ByVal value As Integer)
            _SecondX = value
        End Set
    End Property

    Public Property SecondY() As Integer
        Get
            Return _SecondY
        End Get
        Set(ByVal value As Integer)
            _SecondY = value
        End Set
    End Property

    Public Property SecondTimeStart() As Integer
        Get
            Return _SecondTimeStart
        End Get
        Set(ByVal value As Integer)
            _SecondTimeStart = value
        End Set
    End Property

    Public Property SecondTimeEnd() As Integer
        Get
            Return _SecondTimeEnd
        End Get
        Set(ByVal value As Integer)
            _SecondTimeEnd = value
        End Set
    End Property

    Public Property Logo01ID() As String
        Get
            Return _Logo01ID
        End Get
        Set(ByVal value As String)
            _Logo01ID = value
        End Set
    End Property

    Public Property Logo02ID() As String
        Get
            Return _Logo02ID
        End Get
        Set(ByVal value As String)
            _Logo02ID = value
        End Set
    End Property

    Public Property LogoSeq() As Integer
        Get
            Return _LogoSeq
        End Get
        Set(ByVal value As Integer)
            _LogoSeq = value
        End Set
    End Property

    ''' <summary>
    ''' A value survives a round trip through both methods. Set LogoX to 120, call SettingWrite,
    ''' then call SettingRead with Skin.xml from the same working directory, and the returned Skin
    ''' has LogoX 120.
    ''' </summary>
    Public Property LogoX() As Integer
        Get
            Return _LogoX
        End Get
        Set(ByVal value As Integer)
            _LogoX = value
        End Set
    End Property

    Public Property LogoY() As Integer
        Get
            Return _LogoY
        End Get
        Set(ByVal value As Integer)
            _LogoY = value
        End Set
    End Property

    Public Property LogoTimeStart() As Integer
        Get
            Return _LogoTimeStart
        End Get
        Set(ByVal value As Integer)
            _LogoTimeStart = value
        End Set
    End Property

    Public Property LogoTimeEnd() As Integer
        Get
            Return _LogoTimeEnd
        End Get
        Set(ByVal value As Integer)
            _LogoTimeEnd = value
        End Set
    End Property

    Public Property CreatorID() As String
        Get
            Return _CreatorID
        End Get
        Set(ByVal value As String)
            _CreatorID = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing ties Layer101ID to Layer102ID or to any other layer. All four layers may share the
    ''' same IDs, and each is saved under its own element.
    ''' </summary>
    Public Property Layer101ID() As String
        Get
            Return _Layer101ID
        End Get
        Set(ByVal value As String)
            _Layer101ID = value
        End Set
    End Property

    Public Property Layer102ID() As String
        Get
            Return _Layer102ID
        End Get
        Set(ByVal value As String)
            _Layer102ID = value
        End Set
    End Property

    Public Property Layer1Seq() As Integer
        Get
            Return _Layer1Seq
        End Get
        Set(ByVal value As Integer)
            _Layer1Seq = value
        End Set
    End Property

    Public Property Layer1TimeStart() As Integer
        Get
            Return _Layer1TimeStart
        End Get
        Set(ByVal value As Integer)
            _Layer1TimeStart = value
        End Set
    End Property

    Public Property Layer1TimeEnd() As Integer
        Get
            Return _Layer1TimeEnd
        End Get
        Set(ByVal value As Integer)
            _Layer1TimeEnd = value
        End Set
    End Property

    Public Property Layer1X() As Integer
        Get
            Return _Layer1X
        End Get
        Set(ByVal value As Integer)
            _Layer1X = value
        End Set
    End Property

    Public Property Layer1Y() As Integer
        Get
            Return _Layer1Y
        End Get
        Set(ByVal value As Integer)
            _Layer1Y = value
        End Set
    End Property

    Public Property Layer201ID() As String
        Get
            Return _Layer201ID
        End Get
        Set(ByVal value As String)
            _Layer201ID = value
        End Set
    End Property

    Public Property Layer202ID() As String
        Get
            Return _Layer202ID
        End Get
        Set(ByVal value As String)
            _Layer202ID = value
        End Set
    End Property

    Public Property Layer2Seq() As Integer
        Get
            Return _Layer2Seq
        End Get
        Set(ByVal value As Integer)
            _Layer2Seq = value
        End Set
    End Property

    Public Property Layer2TimeStart() As Integer
        Get
            Return _Layer2TimeStart
        End Get
        Set(ByVal value As Integer)
            _Layer2TimeStart = value
        End Set
    End Property

    Public Property Layer2TimeEnd() As Integer
        Get
            Return _Layer2TimeEnd
        End Get
        Set(ByVal value As Integer)
            _Layer2TimeEnd = value
        End Set
    End Property

    Public Property Layer2X() As Integer
        Get
            Return _Layer2X
        End Get
        Set(ByVal value As Integer)
            _Layer2X = value
        End Set
    End Property

    Public Property Layer2Y() As Integer
        Get
            Return _Layer2Y
        End Get
        Set(ByVal value As Integer)
            _Layer2Y = value
        End Set
    End Property

    Public Property Layer301ID() As String
        Get
            Return _Layer301ID
        End Get
        Set(ByVal value As String)
            _Layer301ID = value
        End Set
    End Property

    Public Property Layer302ID() As String
        Get
            Return _Layer302ID
        End Get
        Set(ByVal value As String)
            _Layer302ID = value
        End Set
    End Property

    Public Property Layer3Seq() As Integer
        Get
            Return _Layer3Seq
        End Get
        Set(ByVal value As Integer)
            _Layer3Seq = value
        End Set
    End Property

    Public Property Layer3X() As Integer
        Get
            Return _Layer3X
        End Get
        Set(ByVal value As Integer)
            _Layer3X = value
        End Set
    End Property

    Public Property Layer3Y() As Integer
        Get
            Return _Layer3Y
        End Get
        Set(ByVal value As Integer)
            _Layer3Y = value
        End Set
    End Property

    Public Property Layer3TimeStart() As Integer
        Get
            Return _Layer3TimeStart
        End Get
        Set(ByVal value As Integer)
            _Layer3TimeStart = value
        End Set
    End Property

    Public Property Layer3TimeEnd() As Integer
        Get
            Return _Layer3TimeEnd
        End Get
        Set(ByVal value As Integer)
            _Layer3TimeEnd = value
        End Set
    End Property

    Public Property Layer401ID() As String
        Get
            Return _Layer401ID
        End Get
        Set(ByVal value As String)
            _Layer401ID = value
        End Set
    End Property

    Public Property Layer402ID() As String
        Get
            Return _Layer402ID
        End Get
        Set(ByVal value As String)
            _Layer402ID = value
        End Set
    End Property

    Public Property Layer4Seq() As Integer
        Get
            Return _Layer4Seq
        End Get
        Set(ByVal value As Integer)
            _Layer4Seq = value
        End Set
    End Property

    Public Property Layer4X() As Integer
        Get
            Return _Layer4X
        End Get
        Set(ByVal value As Integer)
            _Layer4X = value
        End Set
    End Property

    Public Property Layer4Y() As Integer
        Get
            Return _Layer4Y
        End Get
        Set(ByVal value As Integer)
            _Layer4Y = value
        End Set
    End Property

    ''' <summary>
    ''' A new public read/write property added anywhere in the class is written and read by both
    ''' methods with no further code, because each one builds its serializer from GetType(Skin).
    ''' </summary>
    Public Property Layer4TimeStart() As Integer
        Get
            Return _Layer4TimeStart
        End Get
        Set(ByVal value As Integer)
            _Layer4TimeStart = value
        End Set
    End Property

    ''' <summary>
    ''' Both methods build an XmlSerializer for GetType(Skin), which needs a parameterless
    ''' constructor. If a constructor that takes parameters is added with no parameterless one
    ''' beside it, creating the serializer throws, and New Skin() in SettingRead no longer compiles.
    ''' </summary>
    Public Property Layer4TimeEnd() As Integer
        Get
            Return _Layer4TimeEnd
        End Get
        Set(ByVal value As Integer)
            ' Like every other setter here, this one stores the value as given and raises no
            ' event, so no other code is told of the change.
            _Layer4TimeEnd = value
        End Set
    End Property


    ''' <summary>
    ''' Always writes Skin.xml in the current working directory, whatever file this skin was read
    ''' from. FileMode.Create replaces any file already there. Saving an unset Skin leaves a file
    ''' holding only the integers, all 0.
    ''' </summary>
    Public Sub SettingWrite()
        '?V???A???C?Y
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Skin))

        'XML?t?@?C???ɏ??????Ƃ??߂̃X?g???[??(FileStream)?I?u?W?F?N?g?????
        '?????Ŏw??ł????ʌ??9?????邪?A?????ł͐V?K?ɍ??????̂ŁA?쐬??
        'FileMode.Create?Ƃ??????
        Dim fs As New System.IO.FileStream("Skin.xml", System.IO.FileMode.Create)

        'serializer.Serialize(FileStream???????????Ƀ???A???C?Y??
        '?I?u?W?F?N?g?????s?ꐤ??
        serializer.Serialize(fs, Me)

        'StreamWriter?????Ă?
        fs.Close()
    End Sub

    ''' <summary>
    ''' Returns a new Skin and leaves this instance unchanged, so callers must use the result.
    ''' strFile may be any path; a relative one is resolved against the current working directory.
    ''' </summary>
    Public Function SettingRead(ByVal strFile As String) As Skin
        'XmlSerializer?I?u?W?F?N?g???쐬
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Skin))
        ' This is the fallback result. If the file is missing, locked or malformed, or strFile is
        ' empty or Nothing, this empty Skin is returned and no error reaches the caller. In it all
        ' IDs are Nothing and all numbers are 0.
        Dim oSkins As New Skin()
        'XML?t?@?C???ǂݍ???FileStream???쐬
        Try
            ' FileMode.Open throws when the file does not exist. The Catch below turns that into
            ' the empty fallback.
            Using fs As New System.IO.FileStream(strFile, System.IO.FileMode.Open)
                'XML?t?@?C????????
                '?ԂɃ??A???C?Y
                oSkins = CType(serializer.Deserialize(fs), Skin)
                'close
            End Using
        Catch

        End Try

        '???A???C?Y?????I?u?W?F?N?g???Ԃ?
        Return oSkins
    End Function

End Class
