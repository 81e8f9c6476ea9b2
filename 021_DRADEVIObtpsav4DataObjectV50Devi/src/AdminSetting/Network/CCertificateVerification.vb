' Certificate verification settings are stored as strings plus a nested CProxy, for XML
' serialization. Copy duplicates the proxy through its own Copy, so the two instances share no
' CProxy. Equals compares the strings ordinally and leaves the proxy to CProxy.Equals, returning
' at the first difference. IsEnable maps Enable between "On"/"Off" and a Boolean. Its getter also
' writes "Off" into an empty Enable, so merely reading it can change what Equals and the
' serialized XML see.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification

        Public Const COMMON_ON As String = "On" ' Specify the value when On.
        Public Const COMMON_OFF As String = "Off" ' Specify the value when Off.

        ''' <summary>
        ''' Enable starts empty rather than "Off". The IsEnable getter replaces an empty or Nothing
        ''' value with "Off" the first time it is read.
        ''' </summary>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        Private myTimeOut As String = ""
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property
        Private myServiceAddress As String = ""
        Public Property ServiceAddress() As String
            Get
                Return Me.myServiceAddress
            End Get
            Set(ByVal Value As String)
                Me.myServiceAddress = Value
            End Set
        End Property
        ''' <summary>
        ''' The proxy is created eagerly so Copy and Equals can call into it. If the setter is given
        ''' Nothing, both of those calls throw NullReferenceException.
        ''' </summary>
        Private myProxy As New CProxy
        Public Property Proxy() As CProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal Value As CProxy)
                Me.myProxy = Value
            End Set
        End Property
        ''' <summary>CCertificateVerification</summary>
        Public Sub New()

        End Sub


#Region "Copy"
        ''' <summary>Copy</summary>
        Public Function Copy() As CCertificateVerification

            Dim objInfo As New CCertificateVerification

            With objInfo
                .Enable = Me.Enable
                .TimeOut = Me.TimeOut
                .ServiceAddress = Me.ServiceAddress
                ' DirectCast throws InvalidCastException unless CProxy.Copy returns a CProxy.
                .Proxy = DirectCast(Me.Proxy.Copy(), CProxy)
            End With

            Copy = objInfo

            objInfo = Nothing

        End Function
#End Region

#Region "Original Overloaded Functions"
        ''' <summary>Equals</summary>
        Public Overloads Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            ' Fields are compared in declaration order, and the first mismatch returns False. A
            ' Nothing argument throws at .Enable.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not Me.ServiceAddress.Equals(.ServiceAddress) Then
                    Return False
                End If
                If Not Me.Proxy.Equals(.Proxy) Then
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
                ' This step writes back to the field. After one read on a fresh instance, Enable
                ' is "Off", so Equals against another fresh instance, still holding "", returns
                ' False.
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
                    Me.myEnable = COMMON_OFF
                End If
                ' The comparison is ordinal, so only exactly "On" reads as true; "on", "True" and
                ' "1" all read as False.
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If

            End Set
        End Property
#End Region

    End Class
End Namespace
