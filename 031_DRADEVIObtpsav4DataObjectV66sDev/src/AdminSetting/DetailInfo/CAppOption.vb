' Stores six optional application features as "On"/"Off" strings for XML serialization and exposes
' each through a Boolean property that the serializer skips. The string properties carry the
' stored state; each Boolean getter reads its string and each Boolean setter writes back one of
' the two constants, so both views share one field. The constructor fixes the defaults, Copy
' duplicates the six strings, and Equals compares them exactly, which is stricter than the Boolean
' view.
Namespace AdminSetting.DetailInfo
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66s.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption

        ''' <summary>
        ''' The Boolean setters write only these two values, but other strings can still arrive
        ''' through the string properties, for example from XML.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>bizhub RA</summary>
        Private myBizhubRA As String
        ''' <summary>Search Ldap</summary>
        Private mySearchLdap As String
        ''' <summary>File Type No Licence</summary>
        Private myFileTypeNoLicence As String
        ''' <summary>Ubiquitous Client</summary>
        Private myUbiquitousClient As String
        ''' <summary>Ubiquitous Storage</summary>
        Private myUbiquitousStorage As String
        ''' <summary>User Control Cnt</summary>
        Private myUserControlCnt As String


        ''' <summary>
        ''' The raw string is what gets serialized; it accepts any value, including Nothing, without
        ''' checks.
        ''' </summary>
        Public Property BizhubRA() As String
            Get
                Return Me.myBizhubRA
            End Get
            Set(ByVal Value As String)
                Me.myBizhubRA = Value
            End Set
        End Property

        Public Property SearchLdap() As String
            Get
                Return Me.mySearchLdap
            End Get
            Set(ByVal Value As String)
                Me.mySearchLdap = Value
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

        ''' <summary>File Type No Licence</summary>
        Public Property FileTypeNoLicence() As String
            Get
                Return Me.myFileTypeNoLicence
            End Get
            Set(ByVal value As String)
                Me.myFileTypeNoLicence = value
            End Set
        End Property
        ''' <summary>User Control Cnt</summary>
        Public Property UserControlCnt() As String
            Get
                Return Me.myUserControlCnt
            End Get
            Set(ByVal value As String)
                Me.myUserControlCnt = value
            End Set
        End Property

        ''' <summary>
        ''' The fields have no initializers, so these assignments keep them from being Nothing; five
        ''' features start On and FileTypeNoLicence starts Off. XmlSerializer runs this constructor
        ''' before applying XML values, so elements missing from the XML keep these defaults.
        ''' </summary>
        Public Sub New()

            Me.BizhubRA = FUNC_STAUS_ON
            Me.SearchLdap = FUNC_STAUS_ON
            Me.FileTypeNoLicence = FUNC_STAUS_OFF
            Me.UbiquitousClient = FUNC_STAUS_ON
            Me.UbiquitousStorage = FUNC_STAUS_ON
            Me.UserControlCnt = FUNC_STAUS_ON

        End Sub
        ''' <summary>
        ''' The new instance first receives the constructor defaults, then each is overwritten with
        ''' this object's value through a mix of field and property assignments; all six end up
        ''' equal to the source.
        ''' </summary>
        Public Function Copy() As CAppOption
            Dim newAppOption As New CAppOption
            With newAppOption
                .myBizhubRA = Me.myBizhubRA
                .mySearchLdap = Me.mySearchLdap
                .myFileTypeNoLicence = Me.FileTypeNoLicence
                .mySearchLdap = Me.SearchLdap
                .UbiquitousClient = Me.UbiquitousClient
                .UbiquitousStorage = Me.UbiquitousStorage
                .UserControlCnt = UserControlCnt
            End With
            Return newAppOption

        End Function
        ''' <summary>
        ''' Compares ordinally and case-sensitively, so "on" and "On" count as different here even
        ''' though the Boolean properties read both as True. A Nothing argument or a Nothing field
        ''' raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAppOption) As Boolean
            With objInfo
                If Not Me.BizhubRA.Equals(.BizhubRA) Then Return False
                If Not Me.SearchLdap.Equals(.SearchLdap) Then Return False
                If Not Me.FileTypeNoLicence.Equals(.FileTypeNoLicence) Then Return False
                If Not Me.UbiquitousClient.Equals(.UbiquitousClient) Then Return False
                If Not Me.UbiquitousStorage.Equals(.UbiquitousStorage) Then Return False
                If Not Me.UserControlCnt.Equals(.UserControlCnt) Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML, leaving BizhubRA as the only serialized
        ''' form of the flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean
            Get
                ' Nothing or an empty string reads as False before ToUpper runs, since calling it
                ' on Nothing would throw.
                If Me.BizhubRA Is Nothing OrElse Me.BizhubRA.Length = 0 Then
                    Return False

                End If
                ' Both sides are upper-cased, so "on", "ON" and "On" all give True; any other
                ' text, such as "Off" or "yes", gives False.
                If Me.BizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical constant, so a stored "on" that reads as True becomes "On"
                ' once this setter is given that True.
                If value Then
                    BizhubRA = FUNC_STAUS_ON
                Else
                    BizhubRA = FUNC_STAUS_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' Same On/Off mapping as IsSupportBizhubRA, applied to SearchLdap.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsSupportSearchLdap() As Boolean
            Get
                If Me.SearchLdap Is Nothing OrElse Me.SearchLdap.Length = 0 Then
                    Return False

                End If
                If Me.SearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    SearchLdap = FUNC_STAUS_ON
                Else
                    SearchLdap = FUNC_STAUS_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' Unlike the other flags this one starts False, because the constructor sets
        ''' FileTypeNoLicence to Off.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsFileTypeNoLicence() As Boolean
            Get
                If Me.FileTypeNoLicence Is Nothing OrElse Me.FileTypeNoLicence.Length = 0 Then
                    Return False

                End If
                If Me.FileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.FileTypeNoLicence = FUNC_STAUS_ON
                Else
                    Me.FileTypeNoLicence = FUNC_STAUS_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' Same On/Off mapping as the other flags, applied to UbiquitousClient, which starts On.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsSupportUbiquitousClient() As Boolean
            Get
                If Me.UbiquitousClient Is Nothing OrElse Me.UbiquitousClient.Length = 0 Then
                    Return False

                End If
                If Me.UbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.UbiquitousClient = FUNC_STAUS_ON
                Else
                    Me.UbiquitousClient = FUNC_STAUS_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' Same On/Off mapping as the other flags, applied to UbiquitousStorage, which starts On.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsSupportUbiquitousStorage() As Boolean
            Get
                If Me.UbiquitousStorage Is Nothing OrElse Me.UbiquitousStorage.Length = 0 Then
                    Return False

                End If
                If Me.UbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.UbiquitousStorage = FUNC_STAUS_ON
                Else
                    Me.UbiquitousStorage = FUNC_STAUS_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' Same On/Off mapping as the other flags, applied to UserControlCnt, which starts On.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsUserControlCnt() As Boolean
            Get
                If Me.UserControlCnt Is Nothing OrElse Me.UserControlCnt.Length = 0 Then
                    Return False

                End If
                If Me.UserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.UserControlCnt = FUNC_STAUS_ON
                Else
                    Me.UserControlCnt = FUNC_STAUS_OFF
                End If

            End Set
        End Property
    End Class
End Namespace
