' Holds the WebDAV client settings: on/off texts for the function and for chunked sending, a
' timeout text, a certification character set, and nested proxy, remote-care proxy and
' verification-strength objects. The on/off texts have Boolean views that are kept out of XML.
' XmlElement names pin most element names. Copy and Equals walk the strings and the nested
' objects, and the nested ones go through their own Copy and Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="WebDavSetting")> _
  Public Class CWebDavSetting

#Region "Constructors"
        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the object when reading
        ''' XML.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

        ''' <summary>
        ''' These two texts are the only values the Boolean setters below ever store.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        ''' <summary>
        ''' These are public so callers can assign or compare CertificationCharSet without repeating
        ''' the text. The setter does not limit the value to these two.
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

        Private myEnable As String = FUNC_STATUS_OFF
        ''' <summary>
        ''' XmlElement fixes the element name, so renaming the property would not change the XML.
        ''' </summary>
        <XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the object so Copy and Equals can call into it without a Nothing check.
        ''' Replacing it with Nothing makes both raise NullReferenceException, and the same holds
        ''' for RemoteCareProxy and VerificationStrength.
        ''' </summary>
        Private myProxy As New Parameter.CWebDavProxy
        <XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As Parameter.CWebDavProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As Parameter.CWebDavProxy)
                myProxy = Value
            End Set
        End Property

        Private myRemoteCareProxy As New Parameter.CRemoteCareProxy
        ''' <summary>
        ''' This property has no XmlElement attribute, so XmlSerializer uses the property name as
        ''' the element name.
        ''' </summary>
        Public Property RemoteCareProxy() As Parameter.CRemoteCareProxy
            Get
                Return myRemoteCareProxy
            End Get
            Set(ByVal Value As Parameter.CRemoteCareProxy)
                myRemoteCareProxy = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds the timeout as text with default "5"; no unit or range is checked here.
        ''' </summary>
        Private myTimeOut As String = "5"
        <XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "Other", so the charset is not UTF-8 until it is set.
        ''' </summary>
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER
        <XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return myCertificationCharSet
            End Get
            Set(ByVal Value As String)
                myCertificationCharSet = Value
            End Set
        End Property

        Private myVerificationStrength As New Parameter.CVerificationStrength
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        Private myChunkSend As String = FUNC_STATUS_OFF
        <XmlElement(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                Return myChunkSend
            End Get
            Set(ByVal Value As String)
                myChunkSend = Value
            End Set
        End Property

#Region " 共通関数 "
        ''' <summary>
        ''' オブジェクトのインスタンスを生成
        ''' </summary>
        ''' <returns>生成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavSetting
            Dim objNew As CWebDavSetting
            objNew = New CWebDavSetting
            With objNew
                .Enable = Enable
                ' Calls each nested object's own Copy instead of assigning the reference, so the
                ' copy does not share these parts; the string values can be shared because strings
                ' are immutable.
                .Proxy = Proxy.Copy()
                .RemoteCareProxy = RemoteCareProxy.Copy()
                .TimeOut = TimeOut
                .CertificationCharSet = CertificationCharSet
                .VerificationStrength = VerificationStrength.Copy()
                .ChunkSend = ChunkSend
            End With
            Copy = objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を自身と比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同じ/False=異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            With objInfo
                ' Compares strings ordinally and delegates the nested objects to their Equals,
                ' stopping at the first difference. A Nothing argument raises
                ' NullReferenceException.
                If Not Enable.Equals(.Enable) Then Return False
                If Not Proxy.Equals(.Proxy) Then Return False
                If Not RemoteCareProxy.Equals(.RemoteCareProxy) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not CertificationCharSet.Equals(.CertificationCharSet) Then Return False
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not ChunkSend.Equals(.ChunkSend) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Enable's Func"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The test is for "Off" rather than "On", so every other text reads as True. For
                ' example, "On", "Yes", and also an empty or Nothing value give True, because a
                ' Nothing string compares equal to "" and not to "Off".
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal bln As Boolean)
                ' The setter stores only "On" or "Off", so values set through it always read back
                ' as set.
                If bln Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

#Region "ChunkSend's Func"
        <XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' Follows the same rule as IsEnable: only the text "Off" reads as False, and
                ' anything else, including empty, reads as True.
                If myChunkSend = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal bln As Boolean)
                If bln Then
                    myChunkSend = FUNC_STATUS_ON
                Else
                    myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
