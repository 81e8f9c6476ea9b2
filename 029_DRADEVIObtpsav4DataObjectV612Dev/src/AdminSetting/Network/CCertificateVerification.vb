' Keeps an enable flag, a timeout and a service address as strings plus a nested CProxy, for
' XmlSerializer under the type name CertificateVerification. IsEnable, left out of the XML, maps
' the flag between a Boolean and the texts "On" and "Off". Copy copies the strings and obtains the
' proxy through CProxy.Copy; Equals compares the same four members in order and returns False at
' the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification

#Region "定数"
        ''' <summary>
        ''' 共通：有効/無効
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These are the only two texts the IsEnable setter writes; any other stored text reads as
        ''' False.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "変数"
        Private myEnable As String
        Private myTimeOut As String
        Private myServiceAddress As String
        ''' <summary>
        ''' Created in the constructor; Copy and Equals call into it, so it must not be Nothing.
        ''' </summary>
        Private myProxy As Parameter.CProxy
#End Region

#Region "プロパティ"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property
        Public Property ServiceAddress() As String
            Get
                Return Me.myServiceAddress
            End Get
            Set(ByVal value As String)
                Me.myServiceAddress = value
            End Set
        End Property
        Public Property Proxy() As Parameter.CProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal value As Parameter.CProxy)
                Me.myProxy = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        Public Sub New()
            ' Empty rather than "Off", so a new instance's Enable stays "" until IsEnable is read
            ' or set.
            Me.myEnable = ""
            Me.myTimeOut = ""
            Me.myServiceAddress = ""
            Me.myProxy = New Parameter.CProxy()
        End Sub
#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CCertificateVerification
            Dim obj As New CCertificateVerification
            With obj
                .Enable = Me.Enable
                .TimeOut = Me.TimeOut
                .ServiceAddress = Me.ServiceAddress
                .Proxy = Me.Proxy.Copy()
            End With
            Return obj
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            ' Strings are matched ordinally and case-sensitively; objInfo must not be Nothing, and
            ' a Nothing string on Me throws, whereas Nothing only in objInfo makes that member
            ' unequal.
            With objInfo
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'TimeOut
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                'ServiceAddress
                If Not Me.ServiceAddress.Equals(.ServiceAddress) Then
                    Return False
                End If
                'Proxy
                If Not Me.Proxy.Equals(.Proxy) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "追加プロパティ"

        ''' <summary>
        ''' XmlIgnore stops this Boolean view from being serialized next to Enable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A read rewrites an empty or Nothing flag to "Off" in the field itself: two new
                ' instances compare equal, but once IsEnable is read on one, its Enable is "Off"
                ' and Equals against the other returns False.
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
                    Me.myEnable = COMMON_OFF
                End If

                ' Only the exact text "On" gives True; "on" or "True" both give False.
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    'On
                    Me.myEnable = COMMON_ON
                Else
                    'Off
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
