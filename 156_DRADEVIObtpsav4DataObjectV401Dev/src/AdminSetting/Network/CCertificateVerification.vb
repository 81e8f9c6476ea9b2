' Holds certificate verification settings: Enable, TimeOut and ServiceAddress as strings, plus a
' nested CProxy. The AppleTalk and Bonjour classes store "True" or "False", but Enable here uses
' the COMMON_ON and COMMON_OFF words, which the XmlIgnore IsEnable property translates to Boolean.
' Copy and Equals use the raw Enable text and hand Proxy to CProxy's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network


Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification

#Region "Members"
        ''' <summary>
        ''' Enable starts with no text; the IsEnable getter replaces that with COMMON_OFF the first
        ''' time it is read.
        ''' </summary>
        Private myEnable As String = ""
        Private myTimeOut As String = ""
        Private myServiceAddress As String = ""
        ''' <summary>
        ''' Proxy is created up front because Copy and Equals dereference it without a Nothing
        ''' check.
        ''' </summary>
        Private myProxy As New CProxy
#End Region

#Region "Const"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        Public Property ServiceAddress() As String
            Get
                Return (myServiceAddress)
            End Get
            Set(ByVal Value As String)
                myServiceAddress = Value
            End Set
        End Property
        Public Property Proxy() As CProxy
            Get
                Return (myProxy)
            End Get
            Set(ByVal Value As CProxy)
                myProxy = Value
            End Set
        End Property
#End Region

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Public Function"

        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CCertificateVerification
            Dim myCopy As New CCertificateVerification
            With myCopy
                .Enable = Me.Enable
                .TimeOut = Me.TimeOut
                .ServiceAddress = Me.ServiceAddress
                ' Proxy is replaced by the result of CProxy.Copy rather than shared with the
                ' original.
                .Proxy = Me.Proxy.Copy()
            End With
            Return (myCopy)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            ' objInfo must not be Nothing. Enable is compared as stored text, so an instance whose
            ' IsEnable has been read (Enable now "Off") differs from an untouched one whose Enable
            ' is still unset.
            With objInfo
                If (Not Me.Enable.Equals(.Enable)) Then
                    Return (False)
                End If
                If (Not Me.TimeOut.Equals(.TimeOut)) Then
                    Return (False)
                End If
                If (Not Me.ServiceAddress.Equals(.ServiceAddress)) Then
                    Return (False)
                End If
                If (Not Me.Proxy.Equals(.Proxy)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

#Region "Property Enable"
        <XmlIgnore()> _
         Public Property IsEnable() As Boolean
            Get
                ' When the field is Nothing or has no characters, reading IsEnable writes
                ' COMMON_OFF back into it, so the getter changes the state that Enable, Copy and
                ' Equals see.
                If (myEnable Is Nothing) OrElse (myEnable.Length = 0) Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact, case-sensitive text "On" counts as enabled; "on", "True" or any
                ' other value reads as False.
                If (myEnable.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
