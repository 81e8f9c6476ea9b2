' Holds the SSL/TLS settings as strings plus a nested validity object: an enable flag, certificate
' subject fields (organization, post, locality, state, country), encryption strength and a request
' string. The XmlType attribute sets only a namespace, so the serialized type name comes from the
' class name. Copy and Equals go through the same nine values in the same order and hand Validity
' to its own Copy and Equals. Unlike the sibling classes, there is no Boolean wrapper for Enable.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
''' <summary>
''' 機能：SSL/TLSトランスポート 設定項目クラス
''' 備考：
''' </summary>
<XmlType(Namespace:="DataObjectV345.Device.AdminSetting.Network")> _
Public Class CSsl

#Region " Property宣言"
    ''' <summary>
    ''' 使用する
    ''' </summary>
    Private myEnable As String = "False"

    ''' <summary> 
    ''' 組織名称 
    ''' </summary>
    Private myOrganization As String = ""

    ''' <summary>  
    ''' 部門名称 
    ''' </summary>
    Private myPost As String = ""

    ''' <summary>  
    ''' 市区町村名，番地 
    ''' </summary>
    Private myLocality As String = ""

    ''' <summary>  
    ''' 都道府県 
    ''' </summary>
    Private myState As String = ""

    ''' <summary>  
    ''' 国家 
    ''' </summary>
    Private myCountry As String = ""

    ''' <summary>  
    ''' 有効期間 
    ''' </summary>
    Private myValidity As New CValidity

    ''' <summary>  
    ''' 暗号強度
    ''' </summary>
    Private myEncryptionStrength As String = ""

    ''' <summary>  
    ''' 要求文字列 
    ''' </summary>
    Private myRequestString As String = ""

#End Region

#Region " プロパティ"

    ''' <summary>  
    ''' 使用する
    ''' </summary>
    Public Property Enable() As String
        Get
            ' Defaults to "False" text; no Is* property converts it in this class, so callers read
            ' the string directly.
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary> 
    ''' 組織名称
    ''' </summary>
    Public Property Organization() As String
        Get
            Return myOrganization
        End Get
        Set(ByVal Value As String)
            myOrganization = Value
        End Set
    End Property

    ''' <summary> 
    ''' 部門名称
    ''' </summary>
    Public Property Post() As String
        Get
            Return myPost
        End Get
        Set(ByVal Value As String)
            myPost = Value
        End Set
    End Property

    ''' <summary> 
    ''' 市区町村名，番地
    ''' </summary>
    Public Property Locality() As String
        Get
            Return myLocality
        End Get
        Set(ByVal Value As String)
            myLocality = Value
        End Set
    End Property

    ''' <summary> 
    ''' 都道府県
    ''' </summary>
    Public Property State() As String
        Get
            Return myState
        End Get
        Set(ByVal Value As String)
            myState = Value
        End Set
    End Property

    ''' <summary> 
    ''' 国家
    ''' </summary>
    Public Property Country() As String
        Get
            Return myCountry
        End Get
        Set(ByVal Value As String)
            myCountry = Value
        End Set
    End Property

    ''' <summary> 
    ''' 有効期間  
    ''' </summary>
    Public Property Validity() As CValidity
        Get
            ' Returns the live CValidity object, so edits through it change this instance.
            Return myValidity
        End Get
        Set(ByVal Value As CValidity)
            ' Nothing is accepted, but Copy and Equals then throw NullReferenceException at
            ' Validity.
            myValidity = Value
        End Set
    End Property

    ''' <summary> 
    ''' 暗号強度 
    ''' </summary>
    Public Property EncryptionStrength() As String
        Get
            ' Empty by default; this class defines no list of allowed strengths, so any text is
            ' stored.
            Return myEncryptionStrength
        End Get
        Set(ByVal Value As String)
            myEncryptionStrength = Value
        End Set
    End Property

    ''' <summary> 
    ''' 要求文字列  
    ''' </summary>
    Public Property RequestString() As String
        Get
            Return myRequestString
        End Get
        Set(ByVal Value As String)
            myRequestString = Value
        End Set
    End Property

#End Region

#Region " Method"

    ''' <summary>
    ''' インスタンスをコピーする。
    ''' </summary>
    ''' <returns>コピー元のクローンインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSsl

        ' String fields are assigned directly, while Validity is passed through CValidity.Copy
        ' instead of being assigned by reference.
        Dim Clone As New CSsl
        With Clone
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

        Copy = Clone

    End Function

    ''' <summary>
    ''' 設定情報の比較を行う。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致、False:不一致</returns>
    ''' <remarks></remarks>
    Public Shadows Function Equals(ByVal objInfo As CSsl) As Boolean

        ' Uses Shadows, not Overrides, so it is reached only with a CSsl-typed argument, and
        ' Nothing throws at the first member access. The comparison is ordinal and case-sensitive
        ' and stops at the first mismatch.
        With objInfo

            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Organization.Equals(.Organization) Then Return False
            If Not Me.Post.Equals(.Post) Then Return False
            If Not Me.Locality.Equals(.Locality) Then Return False
            If Not Me.State.Equals(.State) Then Return False
            If Not Me.Country.Equals(.Country) Then Return False
            ' Validity is compared by CValidity's own Equals, only after the six preceding strings
            ' matched.
            If Not Me.Validity.Equals(.Validity) Then Return False
            If Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then Return False
            If Not Me.RequestString.Equals(.RequestString) Then Return False

        End With

        ' Reached only when all nine values matched.
        Return True

    End Function

#End Region


End Class
End Namespace
