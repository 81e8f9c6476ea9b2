' Holds the WebDAV client settings as an XML-serializable record: an On/Off text flag, a proxy
' object, a timeout text and a character-set choice, each with a default set by its field
' initializer. Copy builds a new instance and duplicates the proxy through the proxy's own Copy,
' so the clone shares no mutable child with the source. Equals compares the four values in
' declaration order and stops at the first difference. IsEnable is a Boolean view over the same
' field that Enable exposes. It is excluded from XML, so only the text form is written.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    '''WebDAV クライアント機能設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("WebDavSetting")> _
    Public Class CWebDavSetting
        ''' <summary>
        ''' These two texts are the only values IsEnable ever writes into the Enable field. When
        ''' reading, only the exact text "Off" counts as disabled.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        ''' <summary>
        ''' WebDAV クライアント機能設定（On／Off）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement("Enable")> _
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>
        ''' XmlSerializer builds the object through the parameterless constructor, so a document
        ''' without an Enable element keeps this value and IsEnable reads False.
        ''' </summary>
        Private myEnable As String = FUNC_STATUS_OFF

        ''' <summary>
        ''' プロキシ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement("Proxy")> _
        Public Property Proxy() As CWebDavProxy
            Set(ByVal Value As CWebDavProxy)
                myProxy = Value
            End Set
            Get
                Return myProxy
            End Get
        End Property
        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into Proxy on a new instance without a null
        ''' check. Assigning Nothing through the setter would make both of them throw
        ''' NullReferenceException.
        ''' </summary>
        Private myProxy As CWebDavProxy = New CWebDavProxy

        ''' <summary>
        ''' 通信時待ち時間
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement("TimeOut")> _
        Public Property TimeOut() As String
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
            Get
                Return myTimeOut
            End Get
        End Property
        ''' <summary>
        ''' Kept as text, so nothing here checks that the value is numeric or positive.
        ''' </summary>
        Private myTimeOut As String = "5"

        ''' <summary>
        '''PDF文字コードの変換 定数(Utf8) 
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        ''' <summary>
        '''PDF文字コードの変換 定数(Other) XMLのCertificationCharSet要素に設定するパラメータにあわせて定数定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

        ''' <summary>
        ''' PDF文字コードの変換
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement("CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Set(ByVal Value As String)
                myCertificationCharSet = Value
            End Set
            Get
                Return myCertificationCharSet
            End Get
        End Property
        ''' <summary>
        ''' Starts as the "Other" constant. The setter accepts any text, not only the two constants
        ''' declared above.
        ''' </summary>
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER

        ''' <summary>
        '''コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '初期値
            'WebDAV クライアント機能設定（On／Off）(初期値：Off)
            'プロキシ (初期値：新規オブジェクト)
            '通信時待ち時間 (初期値：5)
            'PDF文字コードの変換 (初期値：Other)
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavSetting
            ' The new instance's field initializers run first, and each assignment below then
            ' overwrites one of those defaults.
            Dim objNew As CWebDavSetting = New CWebDavSetting
            With objNew
                .Enable = Me.Enable
                ' The proxy is cloned rather than shared, so editing the copy's proxy leaves this
                ' object's proxy unchanged.
                .Proxy = Me.Proxy.Copy
                .TimeOut = Me.TimeOut
                .CertificationCharSet = Me.CertificationCharSet
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            ' objInfo must not be Nothing, because the first member read on it would raise
            ' NullReferenceException. Text comparisons are ordinal and case-sensitive, so "On" and
            ' "on" count as different.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Proxy.Equals(.Proxy) = False Then
                    Return False
                End If
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If
                If Me.CertificationCharSet.Equals(.CertificationCharSet) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' XML読み書き用 有効／無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' Maps True to "On" and False to "Off", so after any set the field holds exactly
                ' one of the two constants.
                If value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
            Get
                ' Any text other than exactly "Off" reads as enabled, so "On", "off" and "" all
                ' give True.
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property


    End Class
End Namespace
