' Holds certificate-verification settings as three strings and a nested proxy object, serialized
' under the type name CertificateVerification. Enable uses the COMMON_ON/COMMON_OFF texts, and
' IsEnable maps them to a Boolean that is excluded from the XML. The constructor creates the
' proxy, which Copy clones and Equals compares. Both of those methods need every field to be
' non-null.
Option Explicit On
Option Strict On

Namespace AdminSetting.Network

    ''' <summary>
    ''' CertificateVerificationコントロールハンドル
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

#Region "Public Property"

        ''' <summary>
        ''' Starts as "", which is neither On nor Off, until IsEnable is read or set.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' 証明書の有効性確認
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Timeout kept as text with a default of "".
        ''' </summary>
        Private myTimeOut As String
        ''' <summary>
        ''' タイムアウト時間
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as free text with a default of "".
        ''' </summary>
        Private myServiceAddress As String
        ''' <summary>
        ''' サービスアドレス
        ''' </summary>
        Public Property ServiceAddress() As String
            Get
                Return myServiceAddress
            End Get
            Set(ByVal Value As String)
                myServiceAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' Created by the constructor. If it is replaced with Nothing, Copy and Equals throw.
        ''' </summary>
        Private myProxy As Parameter.CProxy
        ''' <summary>
        ''' プロキシ
        ''' </summary>
        Public Property Proxy() As Parameter.CProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As Parameter.CProxy)
                myProxy = Value
            End Set
        End Property

#End Region

#Region "Public function"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' Empty strings keep Equals from calling a method on Nothing in a new instance.
            myEnable = ""
            myTimeOut = ""
            myServiceAddress = ""
            myProxy = New Parameter.CProxy()
        End Sub
        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CCertificateVerification
            Copy = New CCertificateVerification
            With Copy
                .Enable = Me.Enable
                .TimeOut = Me.TimeOut
                .ServiceAddress = Me.ServiceAddress
                ' The proxy is cloned through its own Copy rather than shared.
                .Proxy = Me.Proxy.Copy
            End With
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較元</param>
        Public Overloads Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            ' objInfo must not be Nothing. The four properties are compared ordinally in order,
            ' stopping at the first mismatch.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.ServiceAddress.Equals(.ServiceAddress) = False Then Return False
                If Me.Proxy.Equals(.Proxy) = False Then Return False
            End With
            ' True only when all four properties matched.
            Return True
        End Function

        ''' <summary>
        ''' [Only for compatibility]Booleanとして取り扱うために追加
        ''' </summary>
        ''' <remarks>Compatible</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading turns Nothing or "" into Off and stores it. After IsEnable is read,
                ' Enable serializes as Off instead of staying empty.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then myEnable = COMMON_OFF
                ' An exact, case-sensitive match on "On" is required; "ON" reads as False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Assigning False stores COMMON_OFF rather than clearing the field.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region


    End Class

End Namespace
