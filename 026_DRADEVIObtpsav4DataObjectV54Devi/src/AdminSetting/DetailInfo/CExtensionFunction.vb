' Holds five on/off feature switches for XML serialization, each kept as a string that the
' serializer reads and writes through the string properties. Each switch also has a Boolean view,
' marked XmlIgnore, that maps exactly "On" to True and any other text, empty or Nothing to False,
' and that writes back only "On" or "Off". Copy builds a new instance from the five strings.
' Equals compares the Boolean views rather than the raw text, so two objects holding "Off" and ""
' for the same switch count as equal.
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' [AdminSetting]Information class for Extension Function setting.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="ExtensionFunction")> _
    Public Class CExtensionFunction

        ''' <summary>Field of "MyPanel".</summary>
        Private myMyPanel As String = FUNC_STAUS_OFF
        ''' <summary>Field of "MyPanel".</summary>
        Public Property MyPanel() As String
            Get
                ' Returns the stored text as is; nothing is checked here, so any string set by
                ' code or read from XML stays until the IsMyPanel setter replaces it.
                Return myMyPanel
            End Get
            Set(ByVal value As String)
                myMyPanel = value
            End Set
        End Property
        ''' <summary>Field of "MyAddress".</summary>
        Private myMyAddress As String = FUNC_STAUS_OFF
        ''' <summary>Field of "MyAddress".</summary>
        Public Property MyAddress() As String
            Get
                Return myMyAddress
            End Get
            Set(ByVal value As String)
                myMyAddress = value
            End Set
        End Property
        ''' <summary>Field of "CompactXps".</summary>
        Private myCompactXps As String = FUNC_STAUS_OFF
        ''' <summary>Field of "CompactXps".</summary>
        Public Property CompactXps() As String
            Get
                Return myCompactXps
            End Get
            Set(ByVal value As String)
                myCompactXps = value
            End Set
        End Property
        ''' <summary>Field of "SearchablePdfDictionary".</summary>
        Private mySearchablePdfDictionary As String = FUNC_STAUS_OFF
        ''' <summary>Field of "SearchablePdfDictionary".</summary>
        Public Property SearchablePdfDictionary() As String
            Get
                Return mySearchablePdfDictionary
            End Get
            Set(ByVal value As String)
                mySearchablePdfDictionary = value
            End Set
        End Property
        ''' <summary>Field of "VoiceData".</summary>
        Private myVoiceData As String = FUNC_STAUS_OFF
        ''' <summary>Field of "VoiceData".</summary>
        Public Property VoiceData() As String
            Get
                Return myVoiceData
            End Get
            Set(ByVal value As String)
                myVoiceData = value
            End Set
        End Property

        ''' <summary>
        ''' The field initializers above use FUNC_STAUS_OFF before this declaration; VB constants
        ''' are resolved at compile time, so the order does not matter and a new instance starts
        ''' with every switch at "Off".
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Create the deep copy of this instance.
        ''' </summary>
        ''' <returns>The copy of this instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CExtensionFunction
            ' Each string is copied by assignment; strings are immutable in .NET, so the copy
            ' shares no changeable state with the original.
            Dim objNew As New CExtensionFunction
            With objNew
                .MyPanel = Me.MyPanel
                ' This line writes the private field directly instead of the property; the result
                ' is the same string, since the MyAddress setter only assigns the field.
                .myMyAddress = Me.MyAddress
                .CompactXps = Me.CompactXps
                .SearchablePdfDictionary = Me.SearchablePdfDictionary
                .VoiceData = Me.VoiceData
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Determines whether the specified CExtensionFunction is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The object to compare.</param>
        ''' <returns>true if the specified object is equal to this instance; otherwise, false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CExtensionFunction) As Boolean
            ' objInfo must not be Nothing, because the With block reads its members and a Nothing
            ' argument raises NullReferenceException.
            With objInfo
                ' The comparison goes through the Boolean views, so the raw text is normalized
                ' first: "Off", "", Nothing and "on" all read as False and match each other, while
                ' only "On" reads as True. The first switch that differs returns False at once.
                Dim bannerCheck As Boolean = IsMyPanel
                If bannerCheck.Equals(.IsMyPanel) = False Then Return False
                bannerCheck = IsMyAddress
                If bannerCheck.Equals(.IsMyAddress) = False Then Return False
                bannerCheck = IsCompactXps
                If bannerCheck.Equals(.IsCompactXps) = False Then Return False
                bannerCheck = IsSearchablePdfDictionary
                If bannerCheck.Equals(.IsSearchablePdfDictionary) = False Then Return False
                bannerCheck = IsVoiceData
                If bannerCheck.Equals(.IsVoiceData) = False Then Return False
                Return True
            End With
        End Function

#Region "Public Property for bolean"
        ''' <summary>
        ''' XmlIgnore keeps this computed view out of the XML, so the switch is stored only once, as
        ''' the MyPanel string.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMyPanel() As Boolean
            Get
                ' Nothing and empty return False before String.Equals is called, so no method is
                ' called on a Nothing string.
                If myMyPanel Is Nothing OrElse myMyPanel.Length = 0 Then Return False
                ' String.Equals here is ordinal and case-sensitive: "On" gives True, while "ON" or
                ' " On" give False.
                If myMyPanel.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always stores one of the two constants, so after any assignment the
                ' string form is exactly "On" or "Off".
                If Value Then
                    myMyPanel = FUNC_STAUS_ON
                Else
                    myMyPanel = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMyAddress() As Boolean
            Get
                ' The same rule as IsMyPanel applies: only the exact text "On" in MyAddress reads
                ' as True.
                If myMyAddress Is Nothing OrElse myMyAddress.Length = 0 Then Return False
                If myMyAddress.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myMyAddress = FUNC_STAUS_ON
                Else
                    myMyAddress = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCompactXps() As Boolean
            Get
                If myCompactXps Is Nothing OrElse myCompactXps.Length = 0 Then Return False
                If myCompactXps.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing False stores "Off" rather than clearing the string, so a switch set
                ' through this property never returns to empty.
                If Value Then
                    myCompactXps = FUNC_STAUS_ON
                Else
                    myCompactXps = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSearchablePdfDictionary() As Boolean
            Get
                If mySearchablePdfDictionary Is Nothing OrElse mySearchablePdfDictionary.Length = 0 Then Return False
                If mySearchablePdfDictionary.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySearchablePdfDictionary = FUNC_STAUS_ON
                Else
                    mySearchablePdfDictionary = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsVoiceData() As Boolean
            Get
                ' For VoiceData, Nothing, empty and any text other than "On" all read as False.
                If myVoiceData Is Nothing OrElse myVoiceData.Length = 0 Then Return False
                If myVoiceData.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myVoiceData = FUNC_STAUS_ON
                Else
                    myVoiceData = FUNC_STAUS_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
