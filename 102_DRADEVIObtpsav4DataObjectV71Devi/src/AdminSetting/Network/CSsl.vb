' Holds certificate-request settings as strings for XmlSerializer: a switch, the subject fields, a
' key length, a nested validity object and the resulting request text. The class sets an XML
' namespace rather than a type name, so it keeps its class name as the serialized type name within
' that namespace. There is no Boolean view of Enable, so callers read and write the "True"/"False"
' text directly. Copy and Equals let callers duplicate the settings and detect changes, including
' changes to the request text.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV71.Device.AdminSetting.Network")> _
    Public Class CSsl

        ' 返し値
        Private myEnable As String
        ' 秘密鍵作成設定 / 組織名
        Private myOrganization As String

        ' 秘密鍵作成設定 / 部門名
        Private myPost As String

        ' 秘密鍵作成設定 / 市区名/ 町村名
        Private myLocality As String

        ' 秘密鍵作成設定 / 都道府県名
        Private myState As String

        ' 秘密鍵作成設定 / 国名コード
        Private myCountry As String    ' ISO-3166型のJPをセット

        ' 秘密鍵作成設定 / 有効期限設定
        Private myValidity As Parameter.CValidity

        ' 秘密鍵作成設定 / 鍵長
        Private myEncryptionStrength As String   ' '512bit/‘1024bit’(Default)をセット

        ' 返し値(CSR要求文字列)
        Private myRequestString As String

        ''' <summary>
        ''' Every string starts as "", including the country code and key length, and Enable starts
        ''' as "False". Validity gets a new object so that Copy and Equals can call into it on a
        ''' fresh instance.
        ''' </summary>
        Sub New()
            myEnable = Boolean.FalseString
            myOrganization = ""
            myPost = ""
            myLocality = ""
            myState = ""
            myCountry = ""
            myValidity = New Parameter.CValidity
            myEncryptionStrength = ""
            myRequestString = ""
        End Sub

        Public Function Copy() As CSsl
            Dim objAns As New CSsl
            With objAns
                .Enable = Enable
                .Organization = Organization
                .Post = Post
                .Locality = Locality
                .State = State
                .Country = Country
                ' Validity is the only member that needs its own Copy, because strings are
                ' immutable. If Validity was set to Nothing, this throws NullReferenceException.
                .Validity = Validity.Copy
                .EncryptionStrength = EncryptionStrength
                .RequestString = RequestString
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' Members are compared in declaration order with ordinal String.Equals, and the first
        ''' difference returns False. RequestString is compared as well, so identical subject fields
        ''' with different stored request text still count as unequal. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If Organization.Equals(.Organization) = False Then Return False
                If Post.Equals(.Post) = False Then Return False
                If Locality.Equals(.Locality) = False Then Return False
                If State.Equals(.State) = False Then Return False
                If Country.Equals(.Country) = False Then Return False
                If Validity.Equals(.Validity) = False Then Return False
                If EncryptionStrength.Equals(.EncryptionStrength) = False Then Return False
                If RequestString.Equals(.RequestString) = False Then Return False
            End With
            Return True
        End Function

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

        ''' <summary>
        ''' Any text is stored as given. Nothing here enforces a two-letter code.
        ''' </summary>
        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property

        Public Property Validity() As Parameter.CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As Parameter.CValidity)
                myValidity = Value
            End Set
        End Property

        ''' <summary>
        ''' The key length is free text. The setter accepts any value, including "".
        ''' </summary>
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

    End Class

End Namespace
