' Stores six on/off application option switches as strings so they can be written to and read from
' XML, and exposes a Boolean view of each switch for callers that only need a yes/no answer. The
' XmlType attribute puts the type in its own XML namespace. The string properties are what gets
' serialized, while the Boolean properties are marked XmlIgnore and never appear in the XML. Each
' Boolean getter is computed from the same private field as its string property, and each Boolean
' setter writes that field. New supplies the defaults, Copy clones the six strings and Equals
' compares them.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

#Region "Device Info"

    ''' Class	 : CAppOption
    ''' 
    ''' <summary>
    ''' Application Option Info
    ''' </summary>
    <XmlType(NAMESPACE:="DataObjectV71.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption

        ''' <summary>
        ''' Each switch field holds free text as read from XML or set by callers; the only words
        ''' this class writes itself are the two constants below.
        ''' </summary>
        Private myBizhubRA As String
        Private mySearchLdap As String
        Private myFileTypeNoLicence As String 'Add 52956
        Private myUbiquitousClient As String 'Add 53386
        Private myUbiquitousStorage As String
        Private myUserControlCnt As String 'Add 53386

        ''' <summary>
        ''' FUNC_STAUS_ON is the only value that any Is... getter treats as enabled, matched without
        ''' regard to case; FUNC_STAUS_OFF is simply what the Boolean setters write for False.
        ''' </summary>
        Const FUNC_STAUS_ON As String = "On"
        Const FUNC_STAUS_OFF As String = "Off"

#Region "Fields accessor"

        ''' <summary>
        ''' BizhubRA
        ''' </summary>
        ''' <value>âuãÈâh</value>
        ''' <returns>âuãÈâh</returns>
        Public Property BizhubRA() As String
            Get
                Return myBizhubRA
            End Get
            Set(ByVal value As String)
                myBizhubRA = value
            End Set
        End Property

        ''' <summary>
        ''' SearchLdap
        ''' </summary>
        ''' <value>âuãÈâh</value>
        ''' <returns>âuãÈâh</returns>
        Public Property SearchLdap() As String
            Get
                Return mySearchLdap
            End Get
            Set(ByVal value As String)
                mySearchLdap = value
            End Set
        End Property

        ''' <summary>
        ''' Ubiquitous Content Client
        ''' </summary>
        ''' <value>âuãÈâh</value>
        ''' <returns>âuãÈâh</returns>
        Public Property UbiquitousClient() As String
            Get
                Return myUbiquitousClient
            End Get
            Set(ByVal value As String)
                myUbiquitousClient = value
            End Set
        End Property

        ''' <summary>
        ''' Ubiquitous Storage
        ''' </summary>
        ''' <value>âuãÈâh</value>
        ''' <returns>âuãÈâh</returns>
        Public Property UbiquitousStorage() As String
            Get
                Return myUbiquitousStorage
            End Get
            Set(ByVal value As String)
                myUbiquitousStorage = value
            End Set
        End Property

        ''' <summary>
        ''' Add 52956
        ''' </summary>
        ''' <value>âuãÈâh</value>
        ''' <returns>âuãÈâh</returns>
        Public Property FileTypeNoLicence() As String
            Get
                Return myFileTypeNoLicence
            End Get
            Set(ByVal value As String)
                myFileTypeNoLicence = value
            End Set
        End Property

        ''' <summary>
        ''' User Control Count
        ''' </summary>
        ''' <value>âuãÈâh</value>
        ''' <returns>âuãÈâh</returns>
        Public Property UserControlCnt() As String
            Get
                Return myUserControlCnt
            End Get
            Set(ByVal value As String)
                myUserControlCnt = value
            End Set
        End Property

#End Region

        ''' Class	 : CAppOption
        ''' 
        ''' <summary>
        ''' Initialize
        ''' </summary>
        Public Sub New()
            ' XmlSerializer creates objects through this parameterless constructor, so these
            ' defaults stand for any switch the XML leaves out: five switches start on and
            ' FileTypeNoLicence starts off.
            Me.BizhubRA = Me.FUNC_STAUS_ON
            Me.SearchLdap = Me.FUNC_STAUS_ON
            Me.FileTypeNoLicence = Me.FUNC_STAUS_OFF
            Me.UbiquitousClient = Me.FUNC_STAUS_ON
            Me.UbiquitousStorage = Me.FUNC_STAUS_ON
            Me.UserControlCnt = Me.FUNC_STAUS_ON
        End Sub

        ''' <summary>
        ''' Copy value of object CAppOption to new object
        ''' </summary>
        ''' <returns>CAppOption</returns>
        Public Function Copy() As CAppOption
            ' The new object starts with the constructor defaults, and every one of the six
            ' switches is then overwritten from Me, so no default survives in the clone. Strings
            ' are immutable, so the two objects cannot affect each other through the shared
            ' values.
            Dim oRet As New CAppOption
            oRet.myBizhubRA = Me.myBizhubRA
            oRet.mySearchLdap = Me.mySearchLdap
            oRet.myFileTypeNoLicence = Me.myFileTypeNoLicence
            oRet.mySearchLdap = Me.mySearchLdap
            oRet.UbiquitousClient = Me.UbiquitousClient
            oRet.UbiquitousStorage = Me.UbiquitousStorage
            oRet.UserControlCnt = Me.UserControlCnt
            Return oRet
        End Function

        ''' <summary>
        ''' Compares the raw strings with String.Equals, which is case-sensitive: "on" and "On"
        ''' differ here even though the Is... getters read both as True. It returns at the first
        ''' differing switch in declaration order.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAppOption) As Boolean
            With objInfo
                ' A switch that is Nothing on this object throws NullReferenceException at its
                ' check, while one that is Nothing only on objInfo just gives False; objInfo
                ' itself must not be Nothing.
                If Me.BizhubRA.Equals(.BizhubRA) Then
                Else
                    Return False
                End If
                If Me.SearchLdap.Equals(.SearchLdap) Then
                Else
                    Return False
                End If
                If Me.FileTypeNoLicence.Equals(.FileTypeNoLicence) Then
                Else
                    Return False
                End If
                If Me.UbiquitousClient.Equals(.UbiquitousClient) Then
                Else
                    Return False
                End If
                If Me.UbiquitousStorage.Equals(.UbiquitousStorage) Then
                Else
                    Return False
                End If
                If Me.UserControlCnt.Equals(.UserControlCnt) Then
                Else
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of serialization, so the switch is written only
        ''' once, as the BizhubRA string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean
            Get
                ' Nothing and the empty string both mean off, and this test runs first so ToUpper
                ' is never called on Nothing.
                If (Me.myBizhubRA Is Nothing OrElse Me.myBizhubRA.Length = 0) Then
                    Return False
                Else
                    ' Upper-casing both sides makes the match case-insensitive: "on", "ON" and
                    ' "On" give True, while "Off", "yes" or " On" with a leading space give False.
                    If Me.myBizhubRA.ToUpper.Equals(Me.FUNC_STAUS_ON.ToUpper()) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes "On" or "Off" exactly, so a value such as "ON" read
                ' from XML becomes "On" once it is set through here, which changes what Equals
                ' sees.
                If value Then
                    Me.myBizhubRA = Me.FUNC_STAUS_ON
                Else
                    Me.myBizhubRA = Me.FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSupportSearchLdap() As Boolean
            Get
                If (Me.mySearchLdap Is Nothing OrElse Me.mySearchLdap.Length = 0) Then
                    Return False
                Else
                    If Me.mySearchLdap.ToUpper.Equals(Me.FUNC_STAUS_ON.ToUpper()) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySearchLdap = Me.FUNC_STAUS_ON
                Else
                    Me.mySearchLdap = Me.FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rule as the other switches, but this one defaults to off in New, so a fresh object
        ''' reads False here while the other five Is... properties read True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFileTypeNoLicence() As Boolean
            Get
                If (Me.myFileTypeNoLicence Is Nothing OrElse Me.myFileTypeNoLicence.Length = 0) Then
                    Return False
                Else
                    If Me.myFileTypeNoLicence.ToUpper.Equals(Me.FUNC_STAUS_ON.ToUpper()) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myFileTypeNoLicence = Me.FUNC_STAUS_ON
                Else
                    Me.myFileTypeNoLicence = Me.FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSupportUbiquitousClient() As Boolean
            Get
                If (Me.myUbiquitousClient Is Nothing OrElse Me.myUbiquitousClient.Length = 0) Then
                    Return False
                Else
                    If Me.myUbiquitousClient.ToUpper.Equals(Me.FUNC_STAUS_ON.ToUpper()) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myUbiquitousClient = Me.FUNC_STAUS_ON
                Else
                    Me.myUbiquitousClient = Me.FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSupportUbiquitousStorage() As Boolean
            Get
                If (Me.myUbiquitousStorage Is Nothing OrElse Me.myUbiquitousStorage.Length = 0) Then
                    Return False
                Else
                    If Me.myUbiquitousStorage.ToUpper.Equals(Me.FUNC_STAUS_ON.ToUpper()) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myUbiquitousStorage = Me.FUNC_STAUS_ON
                Else
                    Me.myUbiquitousStorage = Me.FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' This is the last of the six Boolean views. A new switch needs a field, a string
        ''' property, a default in New, a line in Copy and Equals, and one of these XmlIgnore
        ''' properties.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUserControlCnt() As Boolean
            Get
                If (Me.myUserControlCnt Is Nothing OrElse Me.myUserControlCnt.Length = 0) Then
                    Return False
                Else
                    If Me.myUserControlCnt.ToUpper.Equals(Me.FUNC_STAUS_ON.ToUpper()) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myUserControlCnt = Me.FUNC_STAUS_ON
                Else
                    Me.myUserControlCnt = Me.FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class

#End Region

#Region "Product Info"


#End Region

End Namespace
