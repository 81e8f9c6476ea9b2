' Holds SSL settings: a use switch, certificate subject fields (organization, department,
' locality, state, country), a nested validity object, an encryption strength and request text.
' All values except the validity are unchecked strings. The constructor gives them "" and the
' switch "False", and the validity gets a new object. Copy and Equals go through the same nine
' fields, delegating the validity to its own Copy and Equals. No Boolean view of Enable is
' provided, so callers read and write its text directly.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' ＳＳＬ設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminSetting.Network")> _
    Public Class CSsl

#Region "Member"

        ''' <summary>
        ''' Starts as the text "False". Nothing in this class interprets it, so the texts it accepts
        ''' are decided by the code that reads it.
        ''' </summary>
        Private myEnable As String                  'ＳＳＬの利用
        Private myOrganization As String            '組織
        Private myPost As String                    '部署
        Private myLocality As String                '町域
        Private myState As String                   '州・県
        Private myCountry As String                 '国名
        ''' <summary>
        ''' The only non-string member. Copy and Equals delegate to CValidity, so it must stay
        ''' non-Nothing.
        ''' </summary>
        Private myValidity As CValidity             '有効期限
        Private myEncryptionStrength As String      '暗号強度
        Private myRequestString As String           'リクエスト文字列

#End Region

#Region "Properties"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property

        Public Property Post() As String
            Get
                Return myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property

        Public Property Locality() As String
            Get
                Return myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property

        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property

        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property

        Public Property Validity() As CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As CValidity)
                myValidity = Value
            End Set
        End Property

        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property

        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Every string starts as "" and not Nothing, which Equals needs because it calls .Equals
        ''' on this object's fields.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myOrganization = ""
            myPost = ""
            myLocality = ""
            myState = ""
            myCountry = ""
            myValidity = New CValidity
            myEncryptionStrength = ""
            myRequestString = ""
        End Sub

        ''' <summary>
        ''' Strings are assigned directly. The validity is taken from its own Copy rather than
        ''' shared by reference.
        ''' </summary>
        Public Function Copy() As CSsl

            Dim objInfo As New CSsl

            With objInfo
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

            Return objInfo

        End Function

        ''' <summary>
        ''' Stops at the first field whose case-sensitive text differs; for example, two objects
        ''' differing only in Country "JP" versus "jp" compare unequal. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSsl) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Organization.Equals(.Organization) = False Then Return False
                If Me.Post.Equals(.Post) = False Then Return False
                If Me.Locality.Equals(.Locality) = False Then Return False
                If Me.State.Equals(.State) = False Then Return False
                If Me.Country.Equals(.Country) = False Then Return False
                If Me.Validity.Equals(.Validity) = False Then Return False
                If Me.EncryptionStrength.Equals(.EncryptionStrength) = False Then Return False
                If Me.RequestString.Equals(.RequestString) = False Then Return False
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
