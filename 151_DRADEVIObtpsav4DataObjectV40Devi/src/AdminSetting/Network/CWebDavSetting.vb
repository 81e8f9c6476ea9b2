' Holds WebDAV settings as strings so XmlSerializer can read and write them under the
' WebDavSetting type name with fixed element names, plus a nested proxy object from the Parameter
' namespace. The constructor fills every field with a default, so none starts as Nothing. Copy
' builds an independent instance by copying the strings and asking the proxy for its own copy.
' Equals compares the fields one at a time and stops at the first difference. IsEnable is an
' XmlIgnore Boolean view over the serialized Enable string, translating True and False to the "On"
' and "Off" literals.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>WebDAVの情報を格納する</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting
#Region "Member"
        ''' <summary>WebDAVの有効設定</summary>
        Private myEnable As String
        ''' <summary>プロキシ設定</summary>
        Private myProxy As Parameter.CWebDavProxy
        ''' <summary>タイムアウト(分)</summary>
        Private myTimeOut As String
        ''' <summary>認証文字コード</summary>
        Private myCertificationCharSet As String

        'ON、OFFステータス保存
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>
        ''' IsEnable writes only these two literals, but the Enable setter stores any string as
        ''' given, so loaded XML may hold other text.
        ''' </summary>
        Private Const FUNC_STATUS_OFF As String = "Off"
        '認証文字コード(UTF-8)
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        '認証文字コード(OTHER)
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

#End Region

#Region "Property"
        ''' <summary>WebDAVの有効設定</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>プロキシ設定</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As Parameter.CWebDavProxy
            Get
                Return myProxy
            End Get
            Set(ByVal value As Parameter.CWebDavProxy)
                myProxy = value
            End Set
        End Property

        ''' <summary>タイムアウト(分)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>認証文字コード</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return myCertificationCharSet
            End Get
            Set(ByVal value As String)
                myCertificationCharSet = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults are disabled, a fresh proxy object, a timeout of "5" and the Other charset;
            ' non-Nothing fields let Copy and Equals dereference each one without checks.
            Me.myEnable = FUNC_STATUS_OFF
            Me.myProxy = New Parameter.CWebDavProxy
            Me.myTimeOut = "5"
            Me.myCertificationCharSet = DEF_CERTIFICATIONCHARSET_OTHER
        End Sub

#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavSetting
            ' The defaults set by New are overwritten at once; the proxy is replaced by the result
            ' of its own Copy rather than by the same reference.
            Dim objNew As New CWebDavSetting

            With objNew
                .Enable = Me.Enable
                .Proxy = Me.Proxy.Copy()
                .TimeOut = Me.TimeOut
                .CertificationCharSet = Me.CertificationCharSet
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            ' objInfo must not be Nothing, or reading .Enable raises NullReferenceException, and
            ' each field of this instance must be non-Nothing too. Strings use ordinal
            ' String.Equals, so a TimeOut of "5" and one of "05" count as different.
            With objInfo
                If (Not (Me.Enable.Equals(.Enable))) Then
                    Return False
                End If
                If (Not (Me.Proxy.Equals(.Proxy))) Then
                    Return False
                End If
                If (Not (Me.TimeOut.Equals(.TimeOut))) Then
                    Return False
                End If
                If (Not (Me.CertificationCharSet.Equals(.CertificationCharSet))) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' WebDAVの有効設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Only a value equal to "Off" maps to False; any other text, such as "On" or an
                ' unexpected "Enabled" from loaded XML, reads as enabled.
                If (Me.myEnable = FUNC_STATUS_OFF) Then
                    Return False
                End If
                Return True
            End Get

            Set(ByVal value As Boolean)
                ' Setting always normalises Enable to one of the two literals, so after IsEnable =
                ' True the serialized Enable element reads "On".
                If (value) Then
                    Me.myEnable = FUNC_STATUS_ON
                    Return
                End If
                Me.myEnable = FUNC_STATUS_OFF
            End Set
        End Property

#End Region
    End Class

End Namespace
