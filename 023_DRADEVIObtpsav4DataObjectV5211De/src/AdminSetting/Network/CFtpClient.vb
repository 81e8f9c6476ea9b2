' Holds the FTP client settings as strings plus a nested proxy object, so that XmlSerializer can
' write and read them under the network namespace. Copy and Equals walk the same five members in
' declaration order and hand the proxy to its own Copy and Equals. IsEnable is a Boolean view over
' the same Enable text and is excluded from XML, so only the string form is stored.
Namespace AdminSetting.Network
''' <summary>
''' FTPクライアント設定オブジェクトクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
Public Class CFtpClient

    ''' <summary>
    ''' FTPクライアントが利用可能
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnable As String = "False"
    ''' <summary>
    ''' Starts as "False" so IsEnable can convert it. Text read from XML is stored here unchecked,
    ''' and text that Boolean conversion rejects, such as an empty string, makes IsEnable throw.
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' プロキシ
    ''' </summary>
    ''' <remarks></remarks>
    Private myProxy As New Parameter.CFtpClientProxy
    Public Property Proxy() As Parameter.CFtpClientProxy
        Get
            Return Me.myProxy
        End Get
        Set(ByVal value As Parameter.CFtpClientProxy)
            myProxy = value
        End Set
    End Property

    ''' <summary>
    ''' タイムアウト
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
    ''' PASV応答時にPrinter内部アドレスでなく指定のサーバアドレスを返す
    ''' </summary>
    ''' <remarks></remarks>
    Private myPassiveMode As String = ""
    Public Property PassiveMode() As String
        Get
            Return Me.myPassiveMode
        End Get
        Set(ByVal value As String)
            myPassiveMode = value
        End Set
    End Property

    ''' <summary>
    ''' ポート番号
    ''' </summary>
    ''' <remarks></remarks>
    Private myPortNo As String = ""
    Public Property PortNo() As String
        Get
            Return Me.myPortNo
        End Get
        Set(ByVal value As String)
            myPortNo = value
        End Set
    End Property

    ''' <summary>
    ''' Copyメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CFtpClient
        ' Strings are immutable, so sharing them between the two objects is harmless. The proxy
        ' goes through its own Copy instead of passing over the same reference.
        Dim newObj As New CFtpClient
        With newObj
            .Enable = Me.Enable
            .Proxy = Me.Proxy.Copy
            .TimeOut = Me.TimeOut
            .PassiveMode = Me.PassiveMode
            .PortNo = Me.PortNo
        End With
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CFtpClient) As Boolean
        ' Compares with String.Equals, which is ordinal and case-sensitive, so "True" and "true"
        ' differ. It returns at the first mismatch. A Nothing argument, or a Nothing string on
        ' this side, raises NullReferenceException. This overloads Object.Equals rather than
        ' overriding it, so it is chosen only when the argument is typed CFtpClient.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            ElseIf Not Me.Proxy.Equals(.Proxy) Then
                Return False
            ElseIf Not Me.TimeOut.Equals(.TimeOut) Then
                Return False
            ElseIf Not Me.PassiveMode.Equals(.PassiveMode) Then
                Return False
            ElseIf Not Me.PortNo.Equals(.PortNo) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' FTPクライアント有効無効判定（bool型）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Visual Basic's string-to-Boolean conversion accepts "True" or "False" in any case
            ' and numeric text ("0" gives False, "1" gives True). It throws InvalidCastException
            ' for other text, including "".
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Writes back "True" or "False". A round trip through IsEnable can therefore turn "1"
            ' into "True", and Equals then reports a difference from an object still holding "1".
            myEnable = CType(Value, String)
        End Set
    End Property

End Class
End Namespace
