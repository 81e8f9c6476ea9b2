' Holds six application option flags for a device's detail settings, each stored as the string
' "On" or "Off" so it serializes to XML as text. The string properties carry the serialized
' values. Matching Is* Boolean properties are excluded from XML; they read those strings ignoring
' case and write back exactly "On" or "Off". The constructor sets the defaults, Copy duplicates
' all six values into a fresh instance, and Equals compares them. Because Equals is case-sensitive
' and the Boolean views are not, two objects can report the same flags and still be unequal.
Option Explicit On

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Sets the XML namespace that XmlSerializer uses for this type, so serialized documents carry
    ''' elements in that namespace.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption
        ''' <summary>
        ''' Backing fields hold raw text. Any value other than "On" in some letter case, including
        ''' Nothing or empty, reads as False through the Is* properties.
        ''' </summary>
        Private myBizhubRA As String
        Private mySearchLdap As String
        Private myFileTypeNoLicence As String
        Private myUbiquitousClient As String
        Private myUbiquitousStorage As String
        Private myUserControlCnt As String

        ''' <summary>
        ''' These are the only texts the Is* setters write, and the getters compare against "On"
        ''' after upper-casing both sides.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

        Public Property BizhubRA() As String
            Get
                Return myBizhubRA
            End Get
            Set(ByVal value As String)
                myBizhubRA = value
            End Set
        End Property

        Public Property SearchLdap() As String
            Get
                Return mySearchLdap
            End Get
            Set(ByVal value As String)
                mySearchLdap = value
            End Set
        End Property

        Public Property UbiquitousClient() As String
            Get
                Return myUbiquitousClient
            End Get
            Set(ByVal value As String)
                myUbiquitousClient = value
            End Set
        End Property

        Public Property UbiquitousStorage() As String
            Get
                Return myUbiquitousStorage
            End Get
            Set(ByVal value As String)
                myUbiquitousStorage = value
            End Set
        End Property

        Public Property FileTypeNoLicence() As String
            Get
                Return myFileTypeNoLicence
            End Get
            Set(ByVal value As String)
                myFileTypeNoLicence = value
            End Set
        End Property

        Public Property UserControlCnt() As String
            Get
                Return myUserControlCnt
            End Get
            Set(ByVal value As String)
                myUserControlCnt = value
            End Set
        End Property

        ''' <summary>
        ''' Every option defaults to On except FileTypeNoLicence, which starts Off. XmlSerializer
        ''' calls this constructor first, so an element missing from the XML keeps its default here.
        ''' </summary>
        Sub New()
            Me.BizhubRA = FUNC_STAUS_ON
            Me.SearchLdap = FUNC_STAUS_ON
            Me.FileTypeNoLicence = FUNC_STAUS_OFF
            Me.UbiquitousClient = FUNC_STAUS_ON
            Me.UbiquitousStorage = FUNC_STAUS_ON
            Me.UserControlCnt = FUNC_STAUS_ON
        End Sub


        ''' <summary>
        ''' The new instance starts with the constructor defaults, and then each of the six values
        ''' is overwritten. Field and property assignments have the same effect, since the
        ''' properties only store the value. Strings are immutable, so a later change through one
        ''' copy's setter never alters the other copy.
        ''' </summary>
        Public Function Copy() As CAppOption
            Dim objInfo As New CAppOption
            With objInfo
                .myBizhubRA = Me.myBizhubRA
                .mySearchLdap = Me.mySearchLdap
                .myFileTypeNoLicence = Me.myFileTypeNoLicence
                .mySearchLdap = Me.mySearchLdap
                .UbiquitousClient = Me.UbiquitousClient
                .UbiquitousStorage = Me.UbiquitousStorage
                .UserControlCnt = Me.UserControlCnt
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Uses case-sensitive String.Equals and stops at the first differing value. For example,
        ''' "ON" and "On" are unequal here, although both read True through the Is* properties. A
        ''' Nothing value on this side throws, while Nothing on the other side gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAppOption) As Boolean
            With objInfo
                If Not Me.BizhubRA.Equals(.BizhubRA) Then
                    Return False
                End If
                If Not Me.SearchLdap.Equals(.SearchLdap) Then
                    Return False
                End If
                If Not Me.FileTypeNoLicence.Equals(.FileTypeNoLicence) Then
                    Return False
                End If
                If Not Me.UbiquitousClient.Equals(.UbiquitousClient) Then
                    Return False
                End If
                If Not Me.UbiquitousStorage.Equals(.UbiquitousStorage) Then
                    Return False
                End If
                If Not Me.UserControlCnt.Equals(.UserControlCnt) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' "on", "ON" and "On" all read True; "Off", "", Nothing or other text such as "Yes" read
        ''' False. The setter normalises to "On" or "Off", so a read after a write always returns
        ''' the value written.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean
            Get
                If Me.myBizhubRA Is Nothing OrElse Me.myBizhubRA.Length = 0 Then
                    Return False
                End If
                If myBizhubRA.ToUpper().Equals(FUNC_STAUS_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myBizhubRA = FUNC_STAUS_ON
                Else
                    myBizhubRA = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Applies the same rule as IsSupportBizhubRA to SearchLdap: True only for "On" in any
        ''' letter case.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportSearchLdap() As Boolean
            Get
                If Me.mySearchLdap Is Nothing OrElse Me.mySearchLdap.Length = 0 Then
                    Return False
                End If
                If Me.mySearchLdap.ToUpper().Equals(FUNC_STAUS_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySearchLdap = FUNC_STAUS_ON
                Else
                    mySearchLdap = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' This is the only option whose default is Off, so it reads False on a new instance until
        ''' it is set True or deserialized as "On".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFileTypeNoLicence() As Boolean
            Get
                If Me.myFileTypeNoLicence Is Nothing OrElse Me.myFileTypeNoLicence.Length = 0 Then
                    Return False
                End If
                If Me.myFileTypeNoLicence.ToUpper().Equals(FUNC_STAUS_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myFileTypeNoLicence = FUNC_STAUS_ON
                Else
                    myFileTypeNoLicence = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Applies the same On/Off rule to UbiquitousClient; its default "On" reads True.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUbiquitousClient() As Boolean
            Get
                If Me.myUbiquitousClient Is Nothing OrElse Me.myUbiquitousClient.Length = 0 Then
                    Return False
                End If
                If Me.myUbiquitousClient.ToUpper().Equals(FUNC_STAUS_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myUbiquitousClient = FUNC_STAUS_ON
                Else
                    myUbiquitousClient = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Applies the same On/Off rule to UbiquitousStorage; its default "On" reads True.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUbiquitousStorage() As Boolean
            Get
                If Me.myUbiquitousStorage Is Nothing OrElse Me.myUbiquitousStorage.Length = 0 Then
                    Return False
                End If
                If Me.myUbiquitousStorage.ToUpper().Equals(FUNC_STAUS_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myUbiquitousStorage = FUNC_STAUS_ON
                Else
                    myUbiquitousStorage = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Through this property, UserControlCnt is a plain On/Off flag; any text other than "On"
        ''' in some letter case reads as False.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUserControlCnt() As Boolean
            Get
                If Me.myUserControlCnt Is Nothing OrElse Me.myUserControlCnt.Length = 0 Then
                    Return False
                End If
                If Me.myUserControlCnt.ToUpper().Equals(FUNC_STAUS_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myUserControlCnt = FUNC_STAUS_ON
                Else
                    myUserControlCnt = FUNC_STAUS_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
