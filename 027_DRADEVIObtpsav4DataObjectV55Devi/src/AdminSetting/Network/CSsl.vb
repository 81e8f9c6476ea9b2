' Holds SSL/TLS settings for XML serialization: an enable switch, the subject-name fields of a
' certificate, a nested validity object, an encryption strength and a request string. Everything
' except the validity is plain text with no checking. The constructor sets Enable to "False", the
' other strings to "", and creates the validity object. Copy and Equals handle strings directly
' and pass the validity to its own Copy and Equals. The XmlType attribute sets only the namespace,
' so the class name stays the XML type name.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
    ''' <summary>
    ''' Sslオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV55.Device.AdminSetting.Network")> _
    Public Class CSsl
        ' Properties
#Region "プロパティ"

        ''' <summary>
        ''' SSL/TLS機能設定のON/OFF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Text with a "False" default. This class provides no Boolean view of it, and Equals
        ''' compares it case-sensitively.
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' 組織
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property
        Private myOrganization As String

        ''' <summary>
        ''' 課/部門
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Post() As String
            Get
                Return myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property
        Private myPost As String

        ''' <summary>
        ''' 市区町村
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Locality() As String
            Get
                Return myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property
        Private myLocality As String

        ''' <summary>
        ''' 都道府県
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        Private myState As String

        ''' <summary>
        ''' 国名コード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property
        ''' <summary>
        ''' Stored as given; no length or format check is made here.
        ''' </summary>
        Private myCountry As String

        ''' <summary>
        ''' 有効期間
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Validity() As CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As CValidity)
                myValidity = Value
            End Set
        End Property
        ''' <summary>
        ''' Created in the constructor. Setting it to Nothing makes Copy and Equals raise
        ''' NullReferenceException, because both call methods on it.
        ''' </summary>
        Private myValidity As CValidity

        ''' <summary>
        ''' 暗号強度
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property
        ''' <summary>
        ''' Free text. This class defines no constants for its values, unlike CSmimeSetting's
        ''' Encryption.
        ''' </summary>
        Private myEncryptionStrength As String

        ''' <summary>
        ''' 証明書
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property
        Private myRequestString As String


#End Region

        ' Constructors
#Region "コンストラクタ"
        ''' <summary>
        ''' Every string gets a non-Nothing value and Validity gets an instance, which Copy and
        ''' Equals need since they call methods on each field.
        ''' </summary>
        Public Sub New()
            'プロパティ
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
#End Region

        ' Functions
#Region "機能"

        ''' <summary>
        ''' メンバの値をコピーする
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSsl
            '変数宣言
            Dim objValue As CSsl

            'オブジェクトのインスタンス生成
            objValue = New CSsl

            ' Strings are assigned directly since they are immutable. Validity goes through its
            ' own Copy so the clone does not share this instance's reference, and the validity
            ' object New created is discarded.
            With objValue
                '全てのメンバの値をコピーする
                .Enable = Enable
                .Organization = Organization
                .Post = Post
                .Locality = Locality
                .State = State
                .Country = Country
                .Validity = Validity.Copy
                .EncryptionStrength = EncryptionStrength
                .RequestString = RequestString

            End With

            Return objValue
        End Function

        ''' <summary>
        ''' パラメータオブジェクト比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSsl) As Boolean
            ' objInfo must not be Nothing. Fields are compared in declaration order with ordinal,
            ' case-sensitive String.Equals; for example, Country "JP" against "jp" returns False.
            ' Validity is compared through its own Equals, and the first mismatch returns False.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Organization.Equals(.Organization) = False Then
                    Return False
                End If
                If Me.Post.Equals(.Post) = False Then
                    Return False
                End If
                If Me.Locality.Equals(.Locality) = False Then
                    Return False
                End If
                If Me.State.Equals(.State) = False Then
                    Return False
                End If
                If Me.Country.Equals(.Country) = False Then
                    Return False
                End If
                If Me.Validity.Equals(.Validity) = False Then
                    Return False
                End If
                If Me.EncryptionStrength.Equals(.EncryptionStrength) = False Then
                    Return False
                End If
                If Me.RequestString.Equals(.RequestString) = False Then
                    Return False
                End If
            End With
            ' Reached only when all nine fields matched.
            Return True
        End Function

#End Region

    End Class

End Namespace
