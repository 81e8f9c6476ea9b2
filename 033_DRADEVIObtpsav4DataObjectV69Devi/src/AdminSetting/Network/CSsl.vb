' Holds SSL settings for XML serialization: an enable flag kept as text, certificate subject
' fields (organization, post, locality, state, country), a nested validity object, an
' encryption-strength value and a request string. Every member except validity is a string.
' XmlType sets only a namespace, so the serialized type name stays the class name. Copy and Equals
' walk the same nine members in the same order, and a member added to one should be added to the
' other. No Boolean wrapper exists here, so callers read Enable as the text it holds, starting as
' "False".
Namespace AdminSetting.Network
    ' <summary>
    ' SSL (v1041変更)
    ' </summary>
    ' <remarks></remarks>

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.AdminSetting.Network")> _
    Public Class CSsl

#Region " # Variable # "
        'SSL有効
        Private myEnable As String = "False"
        'Organization（組織名）
        Private myOrganization As String = ""
        'Post
        Private myPost As String = ""
        'Locality 
        Private myLocality As String = ""
        'State
        Private myState As String = ""
        'Country
        Private myCountry As String = ""
        '有効期限
        Private myValidity As New Parameter.CValidity

        '暗号強度(v1041)
        Private myEncryptionStrength As String = ""

        'Request String[07/04/06]
        Private myRequestString As String = ""
#End Region

#Region " # Constructor # "

        Public Sub New()
        End Sub

#End Region

#Region " # Public Function # "
        ''' <summary>
        ''' Strings are assigned as they are, since they are immutable. Validity goes through its
        ''' own Copy instead of handing over this instance's reference, and throws
        ''' NullReferenceException if Validity was set to Nothing.
        ''' </summary>
        Public Function Copy() As CSsl
            Dim cResult As New CSsl
            With cResult
                .Enable = Me.Enable
                .Organization = Me.Organization
                .Post = Me.Post
                .Locality = Me.Locality
                .State = Me.State
                .Country = Me.Country
                .Validity = Me.Validity.Copy
                .EncryptionStrength = Me.EncryptionStrength
                .RequestString = Me.RequestString
            End With
            Return cResult
        End Function

        ''' <summary>
        ''' Overloads, not Overrides, so only calls typed as CSsl reach it. objInfo must not be
        ''' Nothing, each string check is ordinal and case-sensitive, and the first difference
        ''' returns False. Example: two objects equal except Country "JP" against "jp" return False
        ''' at the Country check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Organization.Equals(.Organization) Then Return False
                If Not Me.Post.Equals(.Post) Then Return False
                If Not Me.Locality.Equals(.Locality) Then Return False
                If Not Me.State.Equals(.State) Then Return False
                If Not Me.Country.Equals(.Country) Then Return False
                ' Validity comparison is handed to that type's Equals.
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then Return False
                If Not Me.RequestString.Equals(.RequestString) Then Return False
            End With
            Return True
        End Function

#End Region

#Region " # Properties # "
        'SSL
        Public Property Enable() As String
            Get
                ' Enable holds whatever text is assigned; nothing here restricts it to "True" or
                ' "False".
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        'Organization（組織名）
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property
        'Post
        Public Property Post() As String
            Get
                Return myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property

        'Locality 
        Public Property Locality() As String
            Get
                Return myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property
        'State
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property

        'Country
        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property
        '有効期限
        Public Property Validity() As Parameter.CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As Parameter.CValidity)
                ' The setter accepts Nothing, which Copy and Equals would then dereference.
                myValidity = Value
            End Set
        End Property
        '暗号強度
        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property

        'Request String[07/04/06]
        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property
#End Region

    End Class

End Namespace
