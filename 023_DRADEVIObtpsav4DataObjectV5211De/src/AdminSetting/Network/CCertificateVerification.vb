' Holds certificate verification settings as text (a flag, a timeout and a service address) plus a
' nested CProxy, with a copy and a field comparison. IsEnable, which is left out of XML, maps the
' flag to a Boolean and writes only COMMON_ON or COMMON_OFF. When IsEnable is read while the flag
' is empty or Nothing, it first stores COMMON_OFF in it. Reading IsEnable can therefore change
' what Enable returns, what Equals sees and what gets serialized.
Namespace AdminSetting.Network
''' <summary>
''' 証明書検証設定オブジェクトクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
Public Class CCertificateVerification
    ''' <summary>
    ''' オン
    ''' </summary>
    ''' <remarks></remarks>
    Public Const COMMON_ON As String = "On"
    ''' <summary>
    ''' オフ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const COMMON_OFF As String = "Off"
    ''' <summary>
    ''' 証明書検証を有効にするか
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnable As String = ""
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    '''  通信タイムアウト
    ''' </summary>
    ''' <remarks></remarks>
    Private myTimeOut As String = ""
    Public Property TimeOut() As String
        Get
            Return Me.myTimeOut
        End Get
        Set(ByVal value As String)
            myTimeOut = value
        End Set
    End Property

    ''' <summary>
    ''' 各種サービス利用アドレス 
    ''' </summary>
    ''' <remarks></remarks>
    Private myServiceAddress As String = ""
    Public Property ServiceAddress() As String
        Get
            Return Me.myServiceAddress
        End Get
        Set(ByVal value As String)
            myServiceAddress = value
        End Set
    End Property

    ''' <summary>
    ''' プロキシ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myProxy As New Parameter.CProxy
    ''' <summary>
    ''' Returns the held CProxy itself, so changes made through it affect this instance.
    ''' </summary>
    Public Property Proxy() As Parameter.CProxy
        Get
            Return Me.myProxy
        End Get
        Set(ByVal value As Parameter.CProxy)
            myProxy = value
        End Set
    End Property

    ''' <summary>
    ''' Copyメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Copy() As CCertificateVerification
        ' Strings are copied by assignment; only the nested proxy goes through its own Copy, which
        ' throws if Proxy was set to Nothing.
        Dim newObj As New CCertificateVerification
        With newObj
            .Enable = Me.Enable
            .TimeOut = Me.TimeOut
            .ServiceAddress = Me.ServiceAddress
            .Proxy = Me.Proxy.Copy
        End With
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
        With objInfo
            ' Compares Enable, TimeOut, ServiceAddress, then Proxy, stopping at the first
            ' difference. The text fields use ordinal, case-sensitive comparison, so an empty
            ' Enable on one side and "Off" on the other differ until IsEnable has been read on the
            ' empty side.
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            ElseIf Not Me.TimeOut.Equals(.TimeOut) Then
                Return False
            ElseIf Not Me.ServiceAddress.Equals(.ServiceAddress) Then
                Return False
            ElseIf Not Me.Proxy.Equals(.Proxy) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' 証明書検証を有効にするかの設定内容
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Normalises an unset flag: an Enable of "" becomes "Off", and the getter then returns
            ' False.
            If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                myEnable = COMMON_OFF
            End If

            ' An exact, case-sensitive match is required, so "on" or "True" read as False.
            If myEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myEnable = COMMON_ON
            Else
                myEnable = COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
