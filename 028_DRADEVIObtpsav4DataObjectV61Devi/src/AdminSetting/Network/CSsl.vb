' Holds one SSL certificate setting as plain values for XML serialization: an enable flag kept as
' text, the certificate subject fields, a nested CValidity, an encryption strength and a request
' string. The constructor gives every field a value other than Nothing. Copy builds a clone by
' assigning the strings and calling CValidity.Copy. Equals walks the same fields in the same order
' and stops at the first difference. Copy and Equals both read every property without checking for
' Nothing, so code that deserializes or assigns into this class must keep every property set.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' SSL
    ''' </summary>
    <XmlType(Namespace:="DataObjectV61.Device.AdminSetting.Network")> _
    Public Class CSsl

#Region "変数"
        ''' <summary>SSL設定が有効であるか示す文字列</summary>
        Private myEnable As String
        ''' <summary>組織名称</summary>
        Private myOrganization As String
        ''' <summary>部署</summary>
        Private myPost As String
        ''' <summary>地域名</summary>
        Private myLocality As String
        ''' <summary>都道府県</summary>
        Private myState As String
        ''' <summary>国名</summary>
        Private myCountry As String
        ''' <summary>有効期間オブジェクト</summary>
        Private myValidity As CValidity
        ''' <summary>暗号強度</summary>
        Private myEncryptionStrength As String
        ''' <summary>要求文字列</summary>
        Private myRequestString As String
#End Region


#Region "プロパティ"
        ''' <summary>SSL設定が有効であるか示す文字列</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                ' Enable is stored as text rather than Boolean, and its constructor default is
                ' "False". Equals compares it with an ordinal, case-sensitive String.Equals, so
                ' "false" and "False" count as different.
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>組織名称</summary>
        Public Property Organization() As String
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
            Get
                Return myOrganization
            End Get
        End Property

        ''' <summary>部署</summary>
        Public Property Post() As String
            Set(ByVal Value As String)
                myPost = Value
            End Set
            Get
                Return myPost
            End Get
        End Property

        ''' <summary>地域名</summary>
        Public Property Locality() As String
            Set(ByVal Value As String)
                myLocality = Value
            End Set
            Get
                Return myLocality
            End Get
        End Property

        ''' <summary>都道府県</summary>
        Public Property State() As String
            Set(ByVal Value As String)
                myState = Value
            End Set
            Get
                Return myState
            End Get
        End Property

        ''' <summary>国名</summary>
        Public Property Country() As String
            Set(ByVal Value As String)
                myCountry = Value
            End Set
            Get
                Return myCountry
            End Get
        End Property

        ''' <summary>有効期間オブジェクト</summary>
        Public Property Validity() As CValidity
            Set(ByVal Value As CValidity)
                myValidity = Value
            End Set
            Get
                Return myValidity
            End Get
        End Property

        ''' <summary>暗号強度</summary>
        Public Property EncryptionStrength() As String
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
            Get
                Return myEncryptionStrength
            End Get
        End Property

        ''' <summary>要求文字列</summary>
        Public Property RequestString() As String
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
            Get
                Return myRequestString
            End Get
        End Property
#End Region
        ''' <summary>コンストラクタ</summary>
        Sub New()
            ' Every field gets a value because Equals calls .Equals on each of this object's
            ' properties. Setting any property to Nothing later makes Equals throw when it reaches
            ' that field. XmlSerializer also needs this public parameterless constructor.
            myEnable = "False"
            myOrganization = ""
            myPost = ""
            myLocality = ""
            myState = ""
            myCountry = ""
            myValidity = New CValidity()
            myEncryptionStrength = ""
            myRequestString = ""
        End Sub

        ''' <summary>クローン作成メソッド</summary>
        ''' <returns>コピーされた自身のクローン</returns>
        Public Function Copy() As CSsl
            ' The copy starts from a freshly constructed instance and every field is overwritten.
            ' Strings can be assigned directly because .NET strings are immutable. Validity is
            ' taken through CValidity.Copy rather than by sharing this object's reference.
            Dim tmp As CSsl = New CSsl()
            With tmp
                .Enable = Me.Enable            ' SSL設定が有効であるか示す文字列
                .Organization = Me.Organization        ' 組織名称
                .Post = Me.Post             ' 部署
                .Locality = Me.Locality         ' 地域名
                .State = Me.State            ' 都道府県
                .Country = Me.Country          ' 国名
                .Validity = Me.Validity.Copy()         ' 有効期間オブジェクト
                .EncryptionStrength = Me.EncryptionStrength   ' 暗号強度
                .RequestString = Me.RequestString   ' 要求文字列
            End With
            Return tmp
        End Function

        ''' <summary>同値比較メソッド</summary>
        ''' <param name="objInfo">設定情報格納クラスオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Overloads Function Equals(ByVal objInfo As CSsl) As Boolean
            ' The argument is read without a Nothing check, so callers must pass an instance. Each
            ' string comparison is ordinal and case-sensitive; for example, Country "JP" against
            ' "jp" returns False. Validity is decided by CValidity's own Equals.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False                     ' SSL設定が有効であるか示す文字列
                If Me.Organization.Equals(.Organization) = False Then Return False        ' 組織名称
                If Me.Post.Equals(.Post) = False Then Return False              ' 部署
                If Me.Locality.Equals(.Locality) = False Then Return False         ' 地域名
                If Me.State.Equals(.State) = False Then Return False           ' 都道府県
                If Me.Country.Equals(.Country) = False Then Return False          ' 国名
                If Me.Validity.Equals(.Validity) = False Then Return False      ' 有効期間オブジェクト
                If Me.EncryptionStrength.Equals(.EncryptionStrength) = False Then Return False      ' 暗号強度
                If Me.RequestString.Equals(.RequestString) = False Then Return False      ' 要求文字列
            End With

            Return True
        End Function

    End Class '  CSSL
End Namespace
