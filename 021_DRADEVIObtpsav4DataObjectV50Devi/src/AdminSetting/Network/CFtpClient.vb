' FTP client settings for XML serialization: an Enable flag, a nested CFtpClientProxy, and
' TimeOut, PassiveMode and PortNo kept as strings with no validation. Copy builds a new instance,
' duplicating the proxy through its own Copy and assigning the strings directly, which is enough
' because strings are immutable. Equals walks the same fields in the same order and returns False
' at the first difference. It uses ordinal string comparison and CFtpClientProxy.Equals. IsEnable
' converts Enable between its "True"/"False" text and a Boolean with CBool and CStr.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="FtpClient")> _
    Public Class CFtpClient

        ''' <summary>
        ''' Enable must stay text that CBool can parse for IsEnable to work. "False" gives False and
        ''' "1" gives True, while "" or "Off" throw InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' The proxy is created eagerly so Copy and Equals can dereference it. Assigning Nothing
        ''' makes both throw NullReferenceException.
        ''' </summary>
        Private myProxy As New CFtpClientProxy
        Public Property Proxy() As CFtpClientProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal Value As CFtpClientProxy)
                Me.myProxy = Value
            End Set
        End Property

        'Ver.4.2.2(V2.0L35 No7) 修正 AxRS422_FTP進捗_R07(2014年以降実施分)_1008 START
        Private myTimeOut As String = ""
        ''' <summary>
        ''' TimeOut is stored as free text with no range or number check here. Both "" and "abc" are
        ''' kept and compared exactly as written.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property
        'Ver.4.2.2(V2.0L35 No7) 修正 AxRS422_FTP進捗_R07(2014年以降実施分)_1008 END

        ' ---Add 2011/08/29 -------------------------------------------------------------------------------->>>>>
        Private myPassiveMode As String = ""
        ''' <summary>
        ''' PassiveMode is kept as a string that Equals compares ordinally, so "True" and "true"
        ''' count as different.
        ''' </summary>
        Public Property PassiveMode() As String
            Get
                Return Me.myPassiveMode
            End Get
            Set(ByVal Value As String)
                Me.myPassiveMode = Value
            End Set
        End Property
        ' ---Add 2011/08/29 --------------------------------------------------------------------------------<<<<<

        Private myPortNo As String = ""
        ''' <summary>
        ''' The port is held as text, so "21" and "021" are unequal under Equals even though they
        ''' name the same number.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        ''' <summary>CFtpClient</summary>
        Public Sub New()

        End Sub

#Region "Copy"
        ''' <summary>Copy</summary>
        Public Function Copy() As CFtpClient

            Dim objInfo As New CFtpClient()

            With objInfo

                .Enable = Me.Enable
                ' DirectCast requires CFtpClientProxy.Copy to return a CFtpClientProxy; otherwise
                ' it throws InvalidCastException.
                .Proxy = DirectCast(Me.Proxy.Copy(), CFtpClientProxy)

                'Ver.4.2.2(V2.0L35 No7) 修正 AxRS422_FTP進捗_R07(2014年以降実施分)_1008 START
                .TimeOut = Me.TimeOut
                'Ver.4.2.2(V2.0L35 No7) 修正 AxRS422_FTP進捗_R07(2014年以降実施分)_1008 END
                .PassiveMode = Me.PassiveMode
                .PortNo = Me.PortNo

            End With

            Copy = objInfo

            ' Only the local reference is cleared; the returned object is unaffected.
            objInfo = Nothing

        End Function
#End Region

#Region "Original Overloaded Functions"
        ''' <summary>Equals</summary>
        Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean

            ' A Nothing argument throws NullReferenceException at .Enable. The order of checks
            ' decides only which mismatch ends the comparison first.
            With objInfo

                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                'Proxy
                If Not Me.Proxy.Equals(.Proxy) Then
                    Return False
                End If

                'Ver.4.2.2(V2.0L35 No7) 修正 AxRS422_FTP進捗_R07(2014年以降実施分)_1008 START
                'TimeOut
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If

                'Ver.4.2.2(V2.0L35 No7) 修正 AxRS422_FTP進捗_R07(2014年以降実施分)_1008 END

                ' ---Add 2011/08/30 -------------------------------------------------------------------------------->>>>>
                'PassiveMode
                If Not Me.PassiveMode.Equals(.PassiveMode) Then
                    Return False
                End If
                ' ---Add 2011/08/30 --------------------------------------------------------------------------------<<<<<

                'PortNo
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If

            End With

            objInfo = Nothing

            Return True

        End Function
#End Region

#Region "Cast Methods"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", so setting IsEnable replaces any other accepted
                ' text such as "1".
                Me.myEnable = CStr(Value)
            End Set
        End Property
#End Region

    End Class

End Namespace
