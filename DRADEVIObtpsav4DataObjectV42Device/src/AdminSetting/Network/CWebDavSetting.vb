' Holds the WebDAV settings as text values plus two nested parameter objects so that XmlSerializer
' can write and read them. It uses the element names set by the XmlElement attributes, and the
' property name for VerificationStrength. Enable and ChunkSend keep the serialized text "On" or
' "Off". IsEnable and IsChunkSendEnable, which the serializer skips, translate that text to and
' from Boolean for code that wants a flag. Copy builds a new instance and fills it member by
' member, asking Proxy and VerificationStrength for their own copies, and Equals walks the same
' six members in the same order, returning False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' WebDAV設定を保持するクラス
    ''' </summary>
    <XmlType(TypeName:="WebDavSetting")> _
Public Class CWebDavSetting

#Region " Enumerated and Const Values "

        '機能ステータス
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>
        ''' The Boolean views treat only this exact text as disabled, so any other stored value,
        ''' including an empty string or "True", reads as enabled.
        ''' </summary>
        Private Const FUNC_STATUS_OFF As String = "Off"

#End Region

#Region " Property "

        '証明書の文字コード(Utf8)
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"

        '証明書の文字コード(その他)
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

        ''' <summary>
        ''' WebDAV設定使用有無
        ''' </summary>
        Private myEnable As String = FUNC_STATUS_OFF
        ''' <summary>
        ''' WebDAV設定使用有無
        ''' </summary>
        <XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                ' Stores the text unchanged; since IsEnable reads everything but "Off" as on,
                ' assigning "False" here still gives IsEnable = True.
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' プロキシー
        ''' </summary>
        Private myProxy As New Network.Parameter.CWebDavProxy
        ''' <summary>
        ''' プロキシー
        ''' </summary>
        <XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As Network.Parameter.CWebDavProxy
            Get
                Proxy = myProxy
            End Get
            Set(ByVal Value As Network.Parameter.CWebDavProxy)
                ' Replaces the reference, so the object passed in is shared with the caller; Copy
                ' avoids that by storing Proxy.Copy instead.
                myProxy = Value
            End Set
        End Property
        ''' <summary>
        ''' タイムアウト
        ''' </summary>
        Private myTimeOut As String = "5"
        ''' <summary>
        ''' タイムアウト
        ''' </summary>
        <XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                ' Defaults to "5" and is kept as text; Equals compares the text, so "5" and "05"
                ' count as different timeouts.
                TimeOut = myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' 証明書の文字コード
        ''' </summary>
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER
        ''' <summary>
        ''' 証明書の文字コード
        ''' </summary>
        <XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                CertificationCharSet = myCertificationCharSet
            End Get
            Set(ByVal Value As String)
                ' Defaults to "Other" and stores any text; the two public constants give the
                ' spellings to compare against, and String.Equals in Equals treats "utf8" and
                ' "Utf8" as different.
                myCertificationCharSet = Value
            End Set
        End Property

        ''' <summary>
        ''' 検証強度
        ''' </summary>
        Private myVerificationStrength As New Network.Parameter.CVerificationStrength
        ''' <summary>
        ''' 検証強度
        ''' </summary>
        Public Property VerificationStrength() As Network.Parameter.CVerificationStrength
            Get
                ' Without an XmlElement attribute the serializer still writes this property, using
                ' its own name as the element name.
                VerificationStrength = myVerificationStrength
            End Get
            Set(ByVal Value As Network.Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' チャンク送信
        ''' </summary>
        Private myChunkSend As String = FUNC_STATUS_OFF
        ''' <summary>
        ''' チャンク送信
        ''' </summary>
        <XmlElement(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                ChunkSend = myChunkSend
            End Get
            Set(ByVal Value As String)
                myChunkSend = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            '何もしない
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        Public Function Copy() As CWebDavSetting

            ' The new instance's field initialisers first create a default proxy and verification
            ' strength; the assignments below replace them.
            Dim cpy As New CWebDavSetting

            With cpy
                .Enable = Enable
                ' Nested objects go through their own Copy rather than being assigned by
                ' reference, while strings can be assigned directly because .NET strings are
                ' immutable.
                .Proxy = Proxy.Copy
                .TimeOut = TimeOut
                .CertificationCharSet = CertificationCharSet
                .VerificationStrength = VerificationStrength.Copy
                .ChunkSend = ChunkSend
            End With

            Copy = cpy

        End Function

        ''' <summary>
        ''' 指定されたクラスの内容と等価であるかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWebDavSetting) As Boolean

            ' objInfo must not be Nothing, since the first .Enable read on it throws
            ' NullReferenceException. String members are compared with String.Equals, which is
            ' ordinal and case-sensitive, so "on" and "On" differ.
            With objInfo

                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

                ' Which comparison runs here is decided by the Equals members of the proxy type;
                ' the same holds for VerificationStrength below.
                If Proxy.Equals(.Proxy) = False Then
                    Return False
                End If

                If TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If

                If CertificationCharSet.Equals(.CertificationCharSet) = False Then
                    Return False
                End If

                If VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If

                If ChunkSend.Equals(.ChunkSend) = False Then
                    Return False
                End If

            End With

            ' Reached only when all six members matched.
            Return True

        End Function

#End Region

#Region " Properties Using In Sharp "

        ''' <summary>
        ''' WebDAV設定使用フラグ(True:使用)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Any value not equal to "Off" returns True; with the default "Off" a new instance
                ' reads as disabled.
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", so this setter normalises Enable: setting True where
                ' Enable held "True" stores "On", and Equals against the old state then returns
                ' False.
                If Value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' チャンク送信有効フラグ(True:有効)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' Same rule as IsEnable: only "Off" reads as disabled, and the default "Off" makes
                ' chunked sending start disabled.
                If myChunkSend = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Like the IsEnable setter, this replaces whatever text ChunkSend held with "On"
                ' or "Off".
                If Value Then
                    myChunkSend = FUNC_STATUS_ON
                Else
                    myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property

#End Region

End Class
End Namespace
