' Holds the SSL/TLS switch, the certificate subject fields (organization, post, locality, state,
' country), a nested validity period, the encryption strength and a request string, all as
' XML-serializable properties. The constructor sets the switch to "False", every text field to an
' empty string and creates a CValidity, so a fresh instance has no Nothing members. Copy
' duplicates the nested CValidity through its own Copy, and Equals compares each member in turn.
' This class has no Boolean view of Enable.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' SSL設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.Network")>
    Public Class CSsl
#Region "Constructor/Destructor"

        ''' <summary>
        ''' コンストラクタ（初期値を含む）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ''' SSL
            ''' 　SSL通信をする
            ''' bool = String: default="False"
            Me.myEnable = Boolean.FalseString

            ''' Organization
            ''' 必須のとき、1文字以上（Min=-1）で　Default=""
            Me.myOrganization = ""

            ''' Post
            ''' 必須のとき、1文字以上（Min=-1）で　Default=""
            Me.myPost = ""

            ''' Locality
            ''' 必須のとき、1文字以上（Min=-1）で　Default=""
            Me.myLocality = ""

            ''' State
            ''' 必須のとき、1文字以上（Min=-1）で　Default=""
            Me.myState = ""

            ''' Country
            ''' 必須のとき、1文字以上（Min=-1）で　Default=""
            Me.myCountry = ""

            ''' 有効期間
            Me.myValidity = New Parameter.CValidity

            ''' Encryption Strength
            ''' 　必須のとき、1文字以上（Min=-1）で　Default=""
            Me.myEncryptionStrength = ""

            ''' RequestString
            ''' 　必須のとき、1文字以上（Min=-1）で　Default=""
            Me.myRequestString = ""


        End Sub

#End Region

#Region "Member Variables"
        ''' <summary>
        ''' SSL通信をするか
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' Organization
        ''' </summary>
        Private myOrganization As String

        ''' <summary>
        ''' Post
        ''' </summary>
        Private myPost As String

        ''' <summary>
        ''' Locality
        ''' </summary>
        Private myLocality As String

        ''' <summary>
        ''' State
        ''' </summary>
        Private myState As String

        ''' <summary>
        ''' Country
        ''' </summary>
        Private myCountry As String

        ''' <summary>
        ''' 有効期間
        ''' </summary>
        Private myValidity As Parameter.CValidity

        ''' <summary>
        ''' Encryption Strength
        ''' </summary>
        Private myEncryptionStrength As String

        ''' <summary>
        ''' RequestString
        ''' </summary>
        Private myRequestString As String
#End Region

#Region "Public Property"

        ''' <summary>
        ''' SSL通信をするか
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Stored as "True" or "False" text; callers convert it themselves, since this
                ' class offers no Boolean property.
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property


        ''' <summary>
        ''' Organization
        ''' </summary>
        Public Property Organization() As String
            Get
                ' The subject text fields start empty and get no length or character check when
                ' set.
                Return Me.myOrganization
            End Get
            Set(ByVal value As String)
                Me.myOrganization = value
            End Set
        End Property

        ''' <summary>
        ''' Post
        ''' </summary>
        Public Property Post() As String
            Get
                Return Me.myPost
            End Get
            Set(ByVal value As String)
                Me.myPost = value
            End Set
        End Property

        ''' <summary>
        ''' Locality
        ''' </summary>
        Public Property Locality() As String
            Get
                Return Me.myLocality
            End Get
            Set(ByVal value As String)
                Me.myLocality = value
            End Set
        End Property

        ''' <summary>
        ''' State
        ''' </summary>
        Public Property State() As String
            Get
                Return Me.myState
            End Get
            Set(ByVal value As String)
                Me.myState = value
            End Set
        End Property

        ''' <summary>
        ''' Country
        ''' </summary>
        Public Property Country() As String
            Get
                Return Me.myCountry
            End Get
            Set(ByVal value As String)
                Me.myCountry = value
            End Set
        End Property

        ''' <summary>
        ''' 有効期間
        ''' </summary>
        Public Property Validity() As Parameter.CValidity
            Get
                ' The getter returns the live CValidity, so changes made through it modify this
                ' object. Setting it to Nothing makes Copy and Equals throw.
                Return Me.myValidity
            End Get
            Set(ByVal value As Parameter.CValidity)
                Me.myValidity = value
            End Set
        End Property

        ''' <summary>
        ''' Encryption Strength
        ''' </summary>
        Public Property EncryptionStrength() As String
            Get
                ' Kept as free text, empty by default; no list of allowed strengths is defined
                ' here.
                Return Me.myEncryptionStrength
            End Get
            Set(ByVal value As String)
                Me.myEncryptionStrength = value
            End Set
        End Property

        ''' <summary>
        ''' RequestString
        ''' </summary>
        Public Property RequestString() As String
            Get
                Return Me.myRequestString
            End Get
            Set(ByVal value As String)
                Me.myRequestString = value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' Returns a new CSsl with the same strings and a separate CValidity from Validity.Copy, so
        ''' editing the copy's validity period leaves this object untouched.
        ''' </summary>
        Public Function Copy() As CSsl
            Return New CSsl() With {
                .Enable = Me.Enable,
                .Organization = Me.Organization,
                .Post = Me.Post,
                .Locality = Me.Locality,
                .State = Me.State,
                .Country = Me.Country,
                .Validity = Me.Validity.Copy,
                .EncryptionStrength = Me.EncryptionStrength,
                .RequestString = Me.RequestString
            }
        End Function

        ''' <summary>
        ''' Checks the nine members in declaration order with ordinal, case-sensitive String.Equals
        ''' and returns False at the first difference; for example, Country "JP" compared with "jp"
        ''' fails. objInfo and every member of this instance must be non-Nothing, while a Nothing
        ''' string on objInfo's side just gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSsl) As Boolean
            With objInfo
                ' Enable is compared as text, so "False" and "false" count as different even
                ' though both mean off.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Organization.Equals(.Organization) Then Return False
                If Not Me.Post.Equals(.Post) Then Return False
                If Not Me.Locality.Equals(.Locality) Then Return False
                If Not Me.State.Equals(.State) Then Return False
                If Not Me.Country.Equals(.Country) Then Return False
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then Return False
                If Not Me.RequestString.Equals(.RequestString) Then Return False
            End With
            ' All nine members matched.
            Return True
        End Function

    End Class
End Namespace
