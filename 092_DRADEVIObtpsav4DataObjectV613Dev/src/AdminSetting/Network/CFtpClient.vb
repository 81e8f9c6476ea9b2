' Keeps FTP client settings for XML serialization under the name FtpClient. Enable is stored as
' "True"/"False" text, timeout, passive mode and port are free strings, and the proxy is a nested
' CFtpClientProxy. IsEnable gives a Boolean view of Enable that the serializer skips. Copy clones
' the proxy through its own Copy, and Equals compares the same five properties.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' FtpClient
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="FtpClient")> _
    Public Class CFtpClient

#Region "Property"
        ''' <summary>
        ''' Ftp Client 有効無効設定
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        ''' <remarks>Enable/Disable</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Defaulting to "False" keeps IsEnable readable on a new instance. CBool throws
        ''' InvalidCastException for text that is not "True", "False" or numeric, such as "On".
        ''' </summary>
        Dim myEnable As String = "False"

        ''' <summary>
        ''' Proxy設定
        ''' </summary>
        ''' <value>CFtpClientProxy</value>
        ''' <returns>CFtpClientProxy</returns>
        Public Property Proxy() As CFtpClientProxy
            Get
                Return myProxy
            End Get
            Set(ByVal value As CFtpClientProxy)
                myProxy = value
            End Set
        End Property
        ''' <summary>
        ''' Created eagerly so Copy and Equals can call Proxy members on a new instance. Assigning
        ''' Nothing makes both throw NullReferenceException.
        ''' </summary>
        Private myProxy As New CFtpClientProxy

        ''' <summary>
        ''' TimeOut設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' TimeOut, PassiveMode and PortNo all start empty and are never parsed or range-checked in
        ''' this class.
        ''' </summary>
        Private myTimeOut As String = ""

        ''' <summary>
        ''' PassiveMode設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property PassiveMode() As String
            Get
                Return myPassiveMode
            End Get
            Set(ByVal value As String)
                myPassiveMode = value
            End Set
        End Property
        Private myPassiveMode As String = ""

        ''' <summary>
        ''' Port設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        Private myPortNo As String = ""

#End Region


#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

        ''' <summary>
        ''' マシン情報をディープコピーする
        ''' </summary>
        Public Function Copy() As CFtpClient
            Dim objInfo As New CFtpClient

            objInfo.Enable = Me.Enable
            ' The clone holds the object CFtpClientProxy.Copy returns, not the source's proxy
            ' reference.
            objInfo.Proxy = Me.Proxy.Copy()
            objInfo.TimeOut = Me.TimeOut
            objInfo.PassiveMode = Me.PassiveMode
            objInfo.PortNo = Me.PortNo

            Return objInfo
        End Function

        ''' <summary>
        ''' 自身と指定されたオブジェクトが等しいかどうか評価する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean
            ' objInfo and each string field on this side must be non-Nothing. Comparisons are
            ' ordinal and stop at the first mismatch.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Proxy.Equals(.Proxy) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.PassiveMode.Equals(.PassiveMode) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
            End With
            Return True
        End Function

#Region "Property"
        ''' <summary>
        ''' Ftp Client 有効無効
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        ''' <remarks>IsEnable</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' For example, "False" gives False and "1" gives True. Reading never writes a
                ' normalized value back into the field.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Stores CStr of the Boolean, which is "True" or "False", so the setter's output
                ' always converts back in the getter.
                myEnable = CStr(value)
            End Set
        End Property
#End Region

    End Class
End Namespace
