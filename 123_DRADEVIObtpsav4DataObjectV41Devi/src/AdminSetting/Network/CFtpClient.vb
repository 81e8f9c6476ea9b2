' Holds FTP client settings: an enable flag, a nested proxy object, and a timeout, passive mode
' and port number kept as text, serialized under the type name FtpClient. Copy builds a new
' instance and takes the proxy from its own Copy. Equals compares the same five members in
' declaration order and delegates the proxy to its own Equals. IsEnable gives a Boolean view of
' the enable text and is not written to XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="FtpClient")> _
    Public Class CFtpClient

#Region "メンバー変数"

        ''' <summary>
        ''' The default "False" is text CBool accepts. Replacing it with text such as "On" or an
        ''' empty string makes IsEnable throw InvalidCastException when read.
        ''' </summary>
        Private myEnable As String = "False"                  '有効
        Private myProxy As CFtpClientProxy = New CFtpClientProxy    '代理サーバー設定
        ''' <summary>
        ''' TimeOut, PassiveMode and PortNo start empty and accept any text. Unlike Enable, none of
        ''' them has a Boolean view.
        ''' </summary>
        Private myTimeOut As String = ""
        Private myPassiveMode As String = ""
        Private myPortNo As String = ""

#End Region

#Region "プロパティ"

        ''' --- 有効 ---
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' --- 代理サーバー設定 ---
        Public Property Proxy() As CFtpClientProxy
            Get
                Return myProxy
            End Get
            Set(ByVal value As CFtpClientProxy)
                myProxy = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Public Property PassiveMode() As String
            Get
                Return myPassiveMode
            End Get
            Set(ByVal value As String)
                myPassiveMode = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary> 
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

#End Region

#Region "機能"

        ''' <summary>
        ''' CFtpClient クラスのインスタンスと同じ情報をもつ、別のCFtpClientクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CFtpClient クラスのインスタンス</returns>
        Public Function Copy() As CFtpClient

            Dim objInstance As New CFtpClient
            With objInstance
                '==== 情報を取得 ====
                .Enable = Enable
                ' The proxy is taken from the result of its own Copy, not from this instance's
                ' reference. It must not be Nothing at this point.
                .Proxy = Proxy.Copy()
                .TimeOut = TimeOut
                .PassiveMode = PassiveMode
                .PortNo = PortNo
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCFtpClientクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCFtpClientクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CFtpClient) As Boolean

            ' objInfo must not be Nothing, and neither may any member of this instance. The proxy
            ' is checked second, so an Enable mismatch returns False before the proxy's Equals
            ' runs.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Proxy.Equals(.Proxy) Then
                    Return False
                End If
                If Not TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not PassiveMode.Equals(.PassiveMode) Then
                    Return False
                End If
                ' Port numbers are compared as text, so "21" and "021" differ.
                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "プロパティ(Ignore)"

        ''' <summary>
        ''' CStr(True) stores "True" and CBool("True") reads True, so setting and then getting gives
        ''' back the same value. Numeric text such as "0" also reads, as False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

#End Region

    End Class
End Namespace
