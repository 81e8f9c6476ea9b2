' Holds the WebDav client settings: the "On"/"Off" enable and chunk-send switches, the proxy and
' remote-care proxy objects, a timeout, the authentication character set and the server
' verification strength. It is serialized under the "WebDavSetting" type name. Copy deep-copies
' the child objects and passes the strings over, and Equals checks the same members in the same
' order, returning False at the first difference. The XmlIgnore Is* properties map the switch
' strings to Boolean values. Their getters treat any text other than "Off" as on, while their
' setters write only the two constants.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ' *********************************************************************************
    '	WebDav設定オブジェクト定義クラス
    '
    '	機能：WebDav設定の情報を格納する
    '	補足：
    ' *********************************************************************************
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting

        '==================================================
        '定数定義
        Const FUNC_STATUS_ON As String = "On"
        ''' <summary>
        ''' The Is* setters write only these two texts. In the getters, only "Off" counts as off.
        ''' </summary>
        Const FUNC_STATUS_OFF As String = "Off"

        'WebDav認証文字コード定数
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"

        ''' <summary>
        ''' The public values for CertificationCharSet. The setter accepts any string, so nothing
        ''' here holds the property to these two values.
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

        '==================================================
        'メンバー変数定義
        'Bug885対応
        Private myEnable As String = FUNC_STATUS_OFF
        ''' <summary>
        ''' Created when the instance is created, because Copy and Equals call into them without
        ''' checking for Nothing.
        ''' </summary>
        Private myProxy As New CWebDavProxy
        Private myRemoteCareProxy As New CRemoteCareProxy

        ''' <summary>
        ''' The timeout is stored as text with a default of "5". No unit or range is enforced in
        ''' this class.
        ''' </summary>
        Private myTimeOut As String = "5"
        ''' <summary>
        ''' The character set defaults to the "Other" constant, not to "Utf8".
        ''' </summary>
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER

        'WebDavサーバー検証強度
        Private myVerificationStrength As New CVerificationStrength

        'GSF918
        Private myChunkSend As String = FUNC_STATUS_OFF

        '==================================================
        'プロパティ定義
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' The XML element names given here are the same as the property names, which is also what
        ''' the serializer would use with no attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Proxy")> _
        Public Property Proxy() As CWebDavProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As CWebDavProxy)
                myProxy = Value
            End Set
        End Property

        Public Property RemoteCareProxy() As CRemoteCareProxy
            Get
                Return myRemoteCareProxy
            End Get
            Set(ByVal value As CRemoteCareProxy)
                myRemoteCareProxy = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return myCertificationCharSet
            End Get
            Set(ByVal Value As String)
                myCertificationCharSet = Value
            End Set
        End Property

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        'GSF918
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                Return Me.myChunkSend
            End Get
            Set(ByVal Value As String)
                Me.myChunkSend = Value
            End Set
        End Property

        '==================================================
        'Function Name : Copy
        '
        '機能 : オブジェクトのコピーを行う
        '
        'Parameter : None
        'Return : CWebDavSetting objInfo
        '
        '機能説明 : 自身のコピーを行い値を返します
        '
        '備考 : 
        '==================================================
        Public Function Copy() As CWebDavSetting
            ' Produces an independent copy. The mutable child objects are copied through their own
            ' Copy, and the immutable strings are simply shared.
            Dim wkObj As New CWebDavSetting

            With wkObj
                .Enable = Enable
                ' Without this Copy call, both settings objects would point to one proxy object,
                ' and a change made through either would show in both.
                .Proxy = Proxy.Copy
                .RemoteCareProxy = RemoteCareProxy.Copy
                .TimeOut = TimeOut
                .CertificationCharSet = CertificationCharSet
                .VerificationStrength = VerificationStrength.Copy
                'GSF918
                .ChunkSend = ChunkSend
            End With

            Return wkObj

        End Function

        '==================================================
        'Function Name : Equals
        '
        '機能 : 比較を行う
        '
        'Parameter : None
        'Return : True    比較元と同値である
        '         False   比較元と異なる値が存在する
        '
        '機能説明 : 比較元と比較を行う
        '
        '備考 : 
        '==================================================
        Public Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            ' objInfo must not be Nothing. The strings are compared ordinally, so "On" and "on"
            ' differ here even though IsEnable reads both as True.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    ' Exit Function returns the Boolean default False, so every mismatch below
                    ' ends the comparison with False.
                    Exit Function
                End If

                If Proxy.Equals(.Proxy) = False Then
                    Exit Function
                End If

                If RemoteCareProxy.Equals(.RemoteCareProxy) = False Then
                    Exit Function
                End If

                If TimeOut.Equals(.TimeOut) = False Then
                    Exit Function
                End If

                If CertificationCharSet.Equals(.CertificationCharSet) = False Then
                    Exit Function
                End If

                If VerificationStrength.Equals(.VerificationStrength) = False Then
                    Exit Function
                End If

                'GSF918
                If Me.ChunkSend.Equals(.ChunkSend) = False Then
                    Exit Function
                End If
            End With

            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" reads as False. "On", "on" and even an empty string
                ' all read as True.
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' Normalizes the field to the exact constants, so reading and then writing the
                    ' flag back turns odd text such as "on" into "On".
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        'GSF918
        <XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' Uses the same rule as IsEnable: anything other than the exact "Off" means
                ' chunked sending is on.
                If Me.myChunkSend = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", which is the text that the ChunkSend property then
                ' serializes.
                If Value = True Then
                    Me.myChunkSend = FUNC_STATUS_ON
                Else
                    Me.myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
