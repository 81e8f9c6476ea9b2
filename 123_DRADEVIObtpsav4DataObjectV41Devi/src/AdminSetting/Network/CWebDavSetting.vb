' Holds WebDAV settings as XML-serializable strings plus two child objects, with Boolean views
' over the On/Off switches. The constructor fills every field with a default, so Copy and Equals
' can use a fresh instance; both dereference each member without Nothing checks. Copy takes the
' strings directly and gets the proxy and verification-strength children from their own Copy.
' Equals compares the same six members in the same order and stops at the first difference.
' IsEnable and IsChunkSendEnable are XmlIgnore, so only the string forms Enable and ChunkSend
' reach the XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' WEBDAV設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting
        ''' <summary>
        ''' Text form of the enable switch. The IsEnable setter writes "On" or "Off", while the
        ''' Enable property accepts any string.
        ''' </summary>
        Private myEnable As String
        Private myProxy As CWebDavProxy
        ''' <summary>
        ''' Timeout is kept as text and defaults to "5"; nothing here checks that it is numeric.
        ''' </summary>
        Private myTimeOut As String
        Private myCertificationCharSet As String
        Private myVerificationStrength As CVerificationStrength
        ''' <summary>
        ''' Uses the same On/Off text convention as myEnable and is read and written through
        ''' IsChunkSendEnable.
        ''' </summary>
        Private myChunkSend As String

        ''' <summary>
        ''' The Boolean setters write these values, but the getters test only against
        ''' FUNC_STATUS_OFF.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        ''' <summary>
        ''' Public so that callers can set or test CertificationCharSet against the same literals;
        ''' the constructor picks DEF_CERTIFICATIONCHARSET_OTHER.
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

        ''' <summary>
        ''' 有効プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Proxyプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As CWebDavProxy
            Get
                Return (myProxy)
            End Get
            Set(ByVal Value As CWebDavProxy)
                myProxy = Value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウトプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証文字セットプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return (myCertificationCharSet)
            End Get
            Set(ByVal Value As String)
                myCertificationCharSet = Value
            End Set
        End Property


        ''' <summary>
        ''' 認証強度(要ユーザー確認)プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return (myVerificationStrength)
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' ChunkSendプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                Return (myChunkSend)
            End Get
            Set(ByVal Value As String)
                myChunkSend = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト生成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' A new object starts disabled, with a new proxy, timeout "5", charset "Other", a new
            ' verification strength and chunk send off.
            myEnable = FUNC_STATUS_OFF
            myProxy = New CWebDavProxy()
            myTimeOut = "5"
            myCertificationCharSet = DEF_CERTIFICATIONCHARSET_OTHER
            myVerificationStrength = New CVerificationStrength()
            myChunkSend = FUNC_STATUS_OFF
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>生成オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavSetting
            Dim objInfo As CWebDavSetting = New CWebDavSetting()

            With objInfo
                .Enable = Me.Enable
                ' The two child objects come from their own Copy rather than being shared by
                ' reference. The strings are immutable, so assigning them directly is enough.
                .Proxy = Me.Proxy.Copy()
                .TimeOut = Me.TimeOut
                .CertificationCharSet = Me.CertificationCharSet
                .VerificationStrength = Me.VerificationStrength.Copy()
                .ChunkSend = Me.ChunkSend
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' オブジェクト比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果(True:等しい,False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            ' objInfo must not be Nothing because every check dereferences it. The string members
            ' use String.Equals, which is ordinal and case-sensitive, so "On" and "on" differ
            ' here.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                ' Child objects are compared through their own Equals.
                If Not Me.Proxy.Equals(.Proxy) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not Me.CertificationCharSet.Equals(.CertificationCharSet) Then
                    Return False
                End If
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If
                If Not Me.ChunkSend.Equals(.ChunkSend) Then
                    Return False
                End If
            End With

            Return (True)
        End Function


        ''' <summary>
        ''' Enableプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値(True:有効, False:無効)</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Any text other than exactly "Off" reads as enabled, so "On", "" and "off" all
                ' give True.
                If Me.myEnable = FUNC_STATUS_OFF Then
                    Return (False)
                Else
                    Return (True)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", so setting a Boolean replaces whatever text was
                ' stored before.
                If Value = True Then
                    Me.myEnable = FUNC_STATUS_ON
                Else
                    Me.myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Chunk送信プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値(True:有効, False:無効)</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' Follows the same rule as IsEnable: only exactly "Off" gives False.
                If Me.myChunkSend = FUNC_STATUS_OFF Then
                    Return (False)
                Else
                    Return (True)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myChunkSend = FUNC_STATUS_ON
                Else
                    Me.myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
