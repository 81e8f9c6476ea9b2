' Defines the XML-serializable parameter objects of an address entry: box mode, box job ID list,
' capability with its resolution, paper and compression parts, box attribute, book copy, color
' info, bind create and booklet mode. Every class clones itself with Copy and compares itself with
' Equals. Nested objects are copied and compared through their own Copy and Equals, and the
' single-object classes take their defaults in New, most of them again in SetDefault. Flag-like
' settings are stored either as the text of a Boolean ("True"/"False") or as "On"/"Off", and
' XmlIgnore properties named Is... convert between that text and Boolean. Except in the job ID
' list, Equals reads the argument's members directly, so the argument must not be Nothing.
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter

Namespace Address.Parameter

    ''' <summary>
    ''' Box mode settings: a name, a box ID and a GenFormatAutoCnv flag that is stored as "On" or
    ''' "Off".
    ''' </summary>
    <XmlType("BoxMode")> _
    Public Class CBoxMode
        Private myName As String
        Private myBoxID As String
        Private myGenFormatAutoCnv As String

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal value As String)
                myBoxID = value
            End Set
        End Property

        'V70L5000-0006 Start
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal value As String)
                myGenFormatAutoCnv = value
            End Set
        End Property
        'V70L5000-0006 End

        Public Sub New()
            ' BoxID starts as the text "0" rather than empty, and GenFormatAutoCnv starts as
            ' "Off".
            myName = ""
            myBoxID = "0"
            myGenFormatAutoCnv = COMMON_OFF
        End Sub

        Public Function Copy() As CBoxMode
            Dim objInfo As New CBoxMode
            With objInfo
                .Name = Me.Name
                .BoxID = Me.BoxID
                'V70L5000-0006 Start
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
                'V70L5000-0006 End
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' All three fields are compared with case-sensitive string Equals. So "on" and "On" differ
        ''' here, even though neither "on" nor any other text except "On" reads as True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxMode) As Boolean
            With objInfo
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                If Not Me.BoxID.Equals(.BoxID) Then
                    Return False
                End If

                'V70L5000-0006 Start
                If Not Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) Then
                    Return False
                End If
                'V70L5000-0006 End
            End With
            Return True
        End Function

        ''' <summary>
        ''' Name, BoxID and GenFormatAutoCnv are reset to the same values that New
        ''' sets.
        ''' </summary>
        Public Sub SetDefault()
            myName = ""
            myBoxID = "0"
            myGenFormatAutoCnv = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Returns only the name followed by a CR LF pair. For example, Name "Scan" gives "Scan"
        ''' plus vbCrLf, and BoxID and GenFormatAutoCnv are not part of the key.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim str As New StringBuilder
            str.Append(myName)
            str.Append(vbCrLf)
            Return str.ToString()
        End Function


        'V70L5000-0006 Start
        <XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' A Nothing or empty value is rewritten to "Off" in the field itself, so reading
                ' this property can change what is serialized next.
                If myGenFormatAutoCnv Is Nothing OrElse myGenFormatAutoCnv.Length = 0 Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If
                ' The match is exact and case-sensitive: only "On" is True, and any other text is
                ' False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property
        'V70L5000-0006 End
    End Class

    ''' <summary>
    ''' An ordered list of job ID strings on top of CollectionBase, whose typed members pass
    ''' straight to the inner List.
    ''' </summary>
    <XmlType("BoxJobIDList")> _
    Public Class CBoxJobIDList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' The item is read back from the untyped inner List and returned as a String.
                Return List.Item(index)
            End Get
            Set(ByVal value As String)
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As String) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' The new list holds the same string references in the same order; strings are immutable,
        ''' so changes to one list's entries do not show in the other.
        ''' </summary>
        Public Function Copy() As CBoxJobIDList
            Dim objBoxJobIDList As New CBoxJobIDList
            For i As Integer = 0 To Me.Count - 1
                objBoxJobIDList.Add(Me.Item(i))
            Next
            Return objBoxJobIDList
        End Function

        Public Function Equals(ByVal objInfo As CBoxJobIDList) As Boolean
            ' A Nothing argument is handled here and gives False. Otherwise the counts must match
            ' and items are compared in order with ordinal, case-sensitive string Equals.
            If objInfo Is Nothing Then
                Return False
            End If


            With objInfo
                If .Count <> Me.Count Then
                    Return False
                End If

                For i As Integer = 0 To Me.Count - 1
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    ''' Capability settings: a Boolean-text Ifax flag plus nested resolution, paper and compression
    ''' objects, all three of which New creates.
    ''' </summary>
    <XmlType("Capability")> _
    Public Class CCapability
        Private myIfaxCapability As String
        Private myResolutionCapability As CResolutionCapability
        Private myPaperCapability As CPaperCapability
        Private myCompression As CCompression

        Public Const Resolution_Mmr As String = "MMR"
        Public Const Resolution_Mr As String = "MR"
        Public Const Resolution_Mh As String = "MH"
        Public Const Paper_A3 As String = "A3"
        Public Const Paper_B4 As String = "B4"
        Public Const Paper_A4 As String = "A4"

        Public Const Compression_600_600 As String = "600_600"
        Public Const Compression_400_400 As String = "400_400"
        Public Const Compression_300_300 As String = "300_300"
        Public Const Compression_200_200 As String = "200_200"
        Public Const Compression_200_100 As String = "200_100"

        Public Property IfaxCapability() As String
            Get
                Return myIfaxCapability
            End Get
            Set(ByVal value As String)
                myIfaxCapability = value
            End Set
        End Property

        Public Property ResolutionCapability() As CResolutionCapability
            Get
                Return myResolutionCapability
            End Get
            Set(ByVal value As CResolutionCapability)
                myResolutionCapability = value
            End Set
        End Property

        Public Property PaperCapability() As CPaperCapability
            Get
                Return myPaperCapability
            End Get
            Set(ByVal value As CPaperCapability)
                myPaperCapability = value
            End Set
        End Property

        Public Property Compression() As CCompression
            Get
                Return myCompression
            End Get
            Set(ByVal value As CCompression)
                myCompression = value
            End Set
        End Property

        Public Sub New()
            ' Assigning the Boolean False stores its string form "False" in the String field.
            myIfaxCapability = False
            myResolutionCapability = New CResolutionCapability
            myPaperCapability = New CPaperCapability
            myCompression = New CCompression
        End Sub

        Public Function Copy() As CCapability
            Dim objInfo As New CCapability
            With objInfo
                .IfaxCapability = Me.IfaxCapability
                ' The nested objects are cloned through their own Copy, so the new instance shares
                ' none of them with the source.
                .ResolutionCapability = Me.ResolutionCapability.Copy()
                .PaperCapability = Me.PaperCapability.Copy()
                .Compression = Me.Compression.Copy()
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CCapability) As Boolean
            With objInfo
                ' The Ifax flag is compared case-insensitively through ToUpper, so "True" and
                ' "TRUE" match. The three nested objects then decide the rest through their own
                ' Equals.
                If Not Me.IfaxCapability.ToUpper.Equals(.IfaxCapability.ToUpper) Then
                    Return False
                End If

                If Not Me.ResolutionCapability.Equals(.ResolutionCapability) Then
                    Return False
                End If

                If Not Me.PaperCapability.Equals(.PaperCapability) Then
                    Return False
                End If

                If Not Me.Compression.Equals(.Compression) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Unlike New, this resets the existing nested objects in place instead of replacing them,
        ''' so any other holder of those references sees the reset too.
        ''' </summary>
        Public Sub SetDefault()
            myIfaxCapability = False
            myResolutionCapability.SetDefault()
            myPaperCapability.SetDefault()
            myCompression.SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Property IsIfaxCapability() As Boolean
            Get
                ' Reading converts the stored text to Boolean, so it must be "True"/"False" in any
                ' case, or numeric text, and an empty string throws InvalidCastException. Writing
                ' stores "True" or "False".
                Return myIfaxCapability
            End Get
            Set(ByVal value As Boolean)
                myIfaxCapability = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Compression flags: Mh, Mr, Mmr and Jbig are stored as Boolean text, while JpegColor and
    ''' JpegGray use "On"/"Off". Each flag has an Is... Boolean view.
    ''' </summary>
    <XmlType("Compression")> _
    Public Class CCompression
        Private myMh As String
        Private myMr As String
        Private myMmr As String
        Private myJbig As String
        Private myJpegColor As String
        Private myJpegGray As String

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Mh() As String
            Get
                Return myMh
            End Get
            Set(ByVal value As String)
                myMh = value
            End Set
        End Property

        Public Property Mr() As String
            Get
                Return myMr
            End Get
            Set(ByVal value As String)
                myMr = value
            End Set
        End Property

        Public Property Mmr() As String
            Get
                Return myMmr
            End Get
            Set(ByVal value As String)
                myMmr = value
            End Set
        End Property

        Public Property Jbig() As String
            Get
                Return myJbig
            End Get
            Set(ByVal value As String)
                myJbig = value
            End Set
        End Property

        Public Property JpegColor() As String
            Get
                Return myJpegColor
            End Get
            Set(ByVal value As String)
                myJpegColor = value
            End Set
        End Property

        Public Property JpegGray() As String
            Get
                Return myJpegGray
            End Get
            Set(ByVal value As String)
                myJpegGray = value
            End Set
        End Property

        Public Sub New()
            ' By default only Mh is on: it becomes "True", the other three Boolean-text flags
            ' become "False", and both Jpeg flags become "Off". SetDefault restores the same
            ' values.
            myMh = True
            myMr = False
            myMmr = False
            myJbig = False
            myJpegColor = COMMON_OFF
            myJpegGray = COMMON_OFF
        End Sub

        Public Function Copy() As CCompression
            Dim objInfo As New CCompression
            With objInfo
                .Mh = Me.Mh
                .Mr = Me.Mr
                .Mmr = Me.Mmr
                .Jbig = Me.Jbig
                .JpegColor = Me.JpegColor
                .JpegGray = Me.JpegGray
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' The four Boolean-text flags are compared case-insensitively, but the two Jpeg flags must
        ''' match exactly, so "on" and "On" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCompression) As Boolean
            With objInfo
                If Not Me.Mh.ToUpper.Equals(.Mh.ToUpper) Then
                    Return False
                End If
                If Not Me.Mr.ToUpper.Equals(.Mr.ToUpper) Then
                    Return False
                End If
                If Not Me.Mmr.ToUpper.Equals(.Mmr.ToUpper) Then
                    Return False
                End If
                If Not Me.Jbig.ToUpper.Equals(.Jbig.ToUpper) Then
                    Return False
                End If
                If Not Me.JpegColor.Equals(.JpegColor) Then
                    Return False
                End If
                If Not Me.JpegGray.Equals(.JpegGray) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myMh = True
            myMr = False
            myMmr = False
            myJbig = False
            myJpegColor = COMMON_OFF
            myJpegGray = COMMON_OFF
        End Sub

        <XmlIgnore()> _
        Public Property IsMh() As Boolean
            Get
                ' The stored text is converted to Boolean on read, and an empty or non-Boolean,
                ' non-numeric string throws InvalidCastException.
                Return myMh
            End Get
            Set(ByVal value As Boolean)
                myMh = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMr() As Boolean
            Get
                Return myMr
            End Get
            Set(ByVal value As Boolean)
                myMr = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMmr() As Boolean
            Get
                Return myMmr
            End Get
            Set(ByVal value As Boolean)
                myMmr = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsJbig() As Boolean
            Get
                Return myJbig
            End Get
            Set(ByVal value As Boolean)
                myJbig = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsJpegColor() As Boolean
            Get
                ' Comparing a String to Nothing with = is also true for an empty string. Both
                ' cases are rewritten to "Off" in the field before the check, so a read can change
                ' the serialized value.
                If (myJpegColor = Nothing OrElse myJpegColor.Length = 0) Then
                    myJpegColor = COMMON_OFF
                End If
                ' Only the exact text "On" reads as True.
                If (myJpegColor.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myJpegColor = COMMON_ON
                Else
                    myJpegColor = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsJpegGray() As Boolean
            Get
                ' Uses the same normalization as IsJpegColor: a Nothing or empty value is stored
                ' back as "Off" before the exact match against "On".
                If (myJpegGray = Nothing OrElse myJpegGray.Length = 0) Then
                    myJpegGray = COMMON_OFF
                End If
                If (myJpegGray.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myJpegGray = COMMON_ON
                Else
                    myJpegGray = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Box attribute strings with the fixed defaults Functional, User and Public. New and
    ''' SetDefault set the same values, and Equals compares all three case-sensitively.
    ''' </summary>
    <XmlType("BoxAttribute")> _
    Public Class CBoxAttribute
        Private myCategory As String
        Private myType As String
        Private myAttribute As String

        Public Property Category() As String
            Get
                Return myCategory
            End Get
            Set(ByVal value As String)
                myCategory = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Attribute() As String
            Get
                Return myAttribute
            End Get
            Set(ByVal value As String)
                myAttribute = value
            End Set
        End Property
        Public Sub New()
            myCategory = "Functional"
            myType = "User"
            myAttribute = "Public"
        End Sub

        Public Function Copy() As CBoxAttribute
            Dim objInfo As New CBoxAttribute
            With objInfo
                .Category = Me.Category
                .Type = Me.Type
                .Attribute = Me.Attribute
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
            With objInfo
                If Not Me.Category.Equals(.Category) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Attribute.Equals(.Attribute) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myCategory = "Functional"
            myType = "User"
            myAttribute = "Public"
        End Sub
    End Class

    ''' <summary>
    ''' Book copy settings: a Boolean-text Enable, a type taken from the Type_ constants and a
    ''' binding side taken from the Bind_ constants.
    ''' </summary>
    <XmlType("BookCopy")> _
    Public Class CBookCopy
        Private myEnable As String
        Private myBookCopyType As String
        Private myBind As String

        Public Const Type_Book As String = "Book"
        Public Const Type_Divide As String = "Divide"
        Public Const Type_FrontCover As String = "FrontCover"
        Public Const Type_FrontRearCover As String = "FrontRearCover"

        Public Const Bind_Left As String = "LeftBind"
        Public Const Bind_Right As String = "RightBind"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property BookCopyType() As String
            Get
                Return myBookCopyType
            End Get
            Set(ByVal value As String)
                myBookCopyType = value
            End Set
        End Property

        Public Property Bind() As String
            Get
                Return myBind
            End Get
            Set(ByVal value As String)
                myBind = value
            End Set
        End Property

        Public Sub New()
            ' The Boolean False is stored as "False", so a new instance is disabled, with Divide
            ' type and left binding. SetDefault repeats this.
            myEnable = False
            myBookCopyType = Type_Divide
            myBind = Bind_Left
        End Sub

        Public Function Copy() As CBookCopy
            Dim objInfo As New CBookCopy
            With objInfo
                .Enable = Me.Enable
                .BookCopyType = Me.BookCopyType
                .Bind = Me.Bind
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CBookCopy) As Boolean
            With objInfo
                ' Enable is compared through IsEnable, so "True" and "true" count as equal, while
                ' the type and binding texts must match exactly.
                If Not Me.IsEnable.Equals(.IsEnable) Then
                    Return False
                End If

                If Not Me.BookCopyType.Equals(.BookCopyType) Then
                    Return False
                End If

                If Not Me.Bind.Equals(.Bind) Then
                    Return False
                End If

            End With
            Return True
        End Function

        Public Sub SetDefault()
            myEnable = False
            myBookCopyType = Type_Divide
            myBind = Bind_Left
        End Sub

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading converts the text to Boolean and throws InvalidCastException when the
                ' text is empty or is neither Boolean nor numeric.
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Color settings: auto and gloss flags kept as Boolean text, mode, bi-color and text level
    ''' strings, and nested mono and base color objects.
    ''' </summary>
    <XmlType("ColorInfo")> _
    Public Class CColorInfo
        Private myAutoInfo As String
        Private myMode As String
        Private myBiColor As String
        Private myGlossMode As String
        Private myTextLevel As String
        Private myMonoColor As CMonoColor
        Private myBaseColor As CBaseColor

        Public Const Color_FullColor As String = "FullColor"
        Public Const Color_Black As String = "Black"
        Public Const Color_Grayscale As String = "Grayscale"

        ''' <summary>
        ''' Serialized under the element name Auto instead of the property name.
        ''' </summary>
        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal value As String)
                myMode = value
            End Set
        End Property

        Public Property BiColor() As String
            Get
                Return myBiColor
            End Get
            Set(ByVal value As String)
                myBiColor = value
            End Set
        End Property

        Public Property GlossMode() As String
            Get
                Return myGlossMode
            End Get
            Set(ByVal value As String)
                myGlossMode = value
            End Set
        End Property

        Public Property TextLevel() As String
            Get
                Return myTextLevel
            End Get
            Set(ByVal value As String)
                myTextLevel = value
            End Set
        End Property

        Public Property MonoColor() As CMonoColor
            Get
                Return myMonoColor
            End Get
            Set(ByVal value As CMonoColor)
                myMonoColor = value
            End Set
        End Property

        Public Property BaseColor() As CBaseColor
            Get
                Return myBaseColor
            End Get
            Set(ByVal value As CBaseColor)
                myBaseColor = value
            End Set
        End Property

        Public Sub New()
            ' By default auto is on ("True") and gloss is off ("False"), with mode FullColor,
            ' bi-color Red and text level "0". SetDefault sets the same strings but resets the
            ' nested color objects in place instead of replacing them.
            myAutoInfo = True
            myMode = Color_FullColor
            myBiColor = "Red"
            myGlossMode = False
            myTextLevel = "0"
            myMonoColor = New CMonoColor
            myBaseColor = New CBaseColor
        End Sub

        Public Function Copy() As CColorInfo
            Dim objInfo As New CColorInfo
            With objInfo
                .AutoInfo = Me.AutoInfo
                .Mode = Me.Mode
                .BiColor = Me.BiColor
                .GlossMode = Me.GlossMode
                .TextLevel = Me.TextLevel
                ' MonoColor and BaseColor are cloned through their own Copy, so the copy does not
                ' share them with the source.
                .MonoColor = Me.MonoColor.Copy()
                .BaseColor = Me.BaseColor.Copy()
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CColorInfo) As Boolean
            With objInfo
                ' The two flags are compared by Boolean value, so "True" and "true" match. The
                ' strings must match exactly, so text level "0" and "00" differ, and the nested
                ' objects are compared through their own Equals.
                If Not Me.IsAutoInfo.Equals(.IsAutoInfo) Then
                    Return False
                End If

                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If

                If Not Me.BiColor.Equals(.BiColor) Then
                    Return False
                End If

                If Not Me.IsGlossMode.Equals(.IsGlossMode) Then
                    Return False
                End If

                If Not Me.TextLevel.Equals(.TextLevel) Then
                    Return False
                End If

                If Not Me.MonoColor.Equals(.MonoColor) Then
                    Return False
                End If

                If Not Me.BaseColor.Equals(.BaseColor) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myAutoInfo = True
            myMode = Color_FullColor
            myBiColor = "Red"
            myGlossMode = False
            myTextLevel = "0"
            myMonoColor.SetDefault()
            myBaseColor.SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As Boolean)
                myAutoInfo = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsGlossMode() As Boolean
            Get
                Return myGlossMode
            End Get
            Set(ByVal value As Boolean)
                myGlossMode = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Bind creation settings: Enable, Width and ReduceShift are plain strings that start empty,
    ''' alongside a nested CDirection.
    ''' </summary>
    <XmlType("BindCreate")> _
    Public Class CBindCreate
        Private myEnable As String
        Private myDirection As CDirection
        Private myWidth As String
        Private myReduceShift As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Direction() As CDirection
            Get
                Return myDirection
            End Get
            Set(ByVal value As CDirection)
                myDirection = value
            End Set
        End Property

        Public Property Width() As String
            Get
                Return myWidth
            End Get
            Set(ByVal value As String)
                myWidth = value
            End Set
        End Property

        Public Property ReduceShift() As String
            Get
                Return myReduceShift
            End Get
            Set(ByVal value As String)
                myReduceShift = value
            End Set
        End Property

        Public Sub New()
            myEnable = ""
            myDirection = New CDirection
            myWidth = ""
            myReduceShift = ""
        End Sub

        Public Function Copy() As CBindCreate
            Dim objInfo As New CBindCreate
            With objInfo
                .Enable = Me.Enable
                ' Direction is cloned through its own Copy, so the copy does not share the
                ' CDirection instance.
                .Direction = Me.Direction.Copy()
                .Width = Me.Width
                .ReduceShift = Me.ReduceShift
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CBindCreate) As Boolean
            With objInfo
                ' Enable has no Boolean view in this class and is compared as exact text, so
                ' "True" and "true" differ.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If

                If Not Me.Width.Equals(.Width) Then
                    Return False
                End If

                If Not Me.ReduceShift.Equals(.ReduceShift) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    'V51S2.00JSA-045
    <XmlType(Namespace:="DataObjectV60.Device.Address.Parameter")> _
    Public Class CBookletMode

        ''' <summary>
        ''' Booklet and BindDirection start empty and are copied and compared as exact,
        ''' case-sensitive strings.
        ''' </summary>
        Private myBooklet As String
        Private myBindDirection As String

        Public Property Booklet() As String
            Get
                Return myBooklet
            End Get
            Set(ByVal value As String)
                myBooklet = value
            End Set
        End Property

        Public Property BindDirection() As String
            Get
                Return myBindDirection
            End Get
            Set(ByVal value As String)
                myBindDirection = value
            End Set
        End Property

        Public Sub New()
            myBooklet = ""
            myBindDirection = ""
        End Sub

        Public Function Copy() As CBookletMode
            Dim objInfo As New CBookletMode
            With objInfo
                .Booklet = Me.Booklet
                .BindDirection = Me.BindDirection
            End With

            Return objInfo

        End Function

        Public Function Equals(ByVal objInfo As CBookletMode) As Boolean
            With objInfo
                If Not Me.Booklet.Equals(.Booklet) Then
                    Return False
                End If
                If Not Me.BindDirection.Equals(.BindDirection) Then
                    Return False
                End If

            End With
            Return True
        End Function

    End Class
End Namespace
