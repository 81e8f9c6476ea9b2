' Holds the device's permanent fax administration settings as one object tree that XmlSerializer
' reads and writes under the type name Fax. Most settings are sub-objects from the Parameter
' namespace, created with New as fields so none starts as Nothing. Four settings are plain strings
' that carry On or Off text. Copy builds a new tree by calling each part's own Copy, and Equals
' walks the same parts in nearly the same order, stopping at the first mismatch. Boolean wrapper
' properties, kept out of the XML, translate three of the string flags to and from True and False
' so callers need not compare text.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlType sets the serialized type name to Fax, so the XML form does not follow the class name
    ''' if the class is renamed.
    ''' </summary>
    <Xml.Serialization.XmlType("Fax")> Public Class CPermanentFax

#Region "member"
        '[メンバ変数]
        ''' <summary>FAX ID</summary>
        Private myFaxID As New CFaxID
        ''' <summary>情報登録</summary>
        Private myInformation As New CInformation
        ''' <summary>回線パラメータ</summary>
        Private myCircuitParameter As New CCircuitParameter
        ''' <summary>送受信モード切替</summary>
        Private mySendReceiveMode As New CSendReceiveMode
        ''' <summary>Pbx E_SET#_FAX_PBX_TYPE_M</summary>
        Private myPbx As New CPbx
        ''' <summary>レポート E_SET#_FAX_REPORT_M</summary>
        Private myReport As New CFaxPermanentReport
        ''' <summary>ファンクション</summary>
        Private myFunction As New CFaxPermanentFunction
        ''' <summary>転送機能</summary>
        Private myForwarding As New CForwarding
        ''' <summary>DialIn機能</summary>
        Private myDialIn As New CDialIn
        ''' <summary>リモートオン機能</summary>
        Private myRemoteOn As New CRemoteOn
        ''' <summary>受信原稿蓄積機能</summary>
        Private myMemoryReceive As New CMemoryReceive
        ''' <summary>再送信のルール</summary>
        Private myResend As New CResend
        ''' <summary>ノンリプライ受信</summary>
        Private myCloseReceive As New CCloseReceive
        ''' <summary>複数回線使用</summary>
        Private myMultiLinesSetting As New CMultiLinesSetting
        ''' <summary>ナイト通信</summary>
        Private myNightTime As New CNightTime

        ''' <summary>送信元管理</summary>
        Private myFaxSender As New CFaxSender

        ''' <summary>送信時内部処理</summary>
        Private myPCFaxSendSetting As New CPCFaxSendSetting
        ''' <summary>回線時送信機設定</summary>
        Private myFaxSendCircuitSetting As String = COMMON_OFF

        ''' <summary>受信時内部処理</summary>
        Private myPCFaxSetting As New CPCFaxSetting

        ''' <summary>受信情報通知設定</summary>
        Private myReceiveInfoApportion As String = COMMON_OFF

        ''' <summary>送信元情報</summary>
        Private mySenderInfoApportion As String

        ''' <summary>転送機能</summary>
        Private myForwarding2 As New CForwarding

        ''' <summary>受信時内部処理</summary>
        Private myPCFaxSetting2 As New CPCFaxSetting
        ''' <summary>画像調整</summary>
        Private myFaxImageQualitySetting As New CFaxImageQualitySetting

        ''' <summary>
        ''' This is the only text the flag getters accept as True. They compare against it with
        ''' String.Equals, which is ordinal and case-sensitive, so On reads as True while on or ON
        ''' reads as False.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' This is the starting value of FaxSendCircuitSetting and ReceiveInfoApportion through
        ''' their field initializers, and of SenderInfoApportion through the constructor, so a new
        ''' instance holds Off in all three.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"
        ''' <summary>FAX ID</summary>
        Public Property FaxID() As CFaxID
            Get
                Return (myFaxID)
            End Get
            Set(ByVal Value As CFaxID)
                ' Setters store the value given without a null check. Copy and Equals dereference
                ' every part and string, so none of these properties should be left as Nothing.
                myFaxID = Value
            End Set
        End Property
        ''' <summary>情報登録</summary>
        Public Property Information() As CInformation
            Get
                Return (myInformation)
            End Get
            Set(ByVal Value As CInformation)
                myInformation = Value
            End Set
        End Property
        ''' <summary>回線パラメータ</summary>
        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return (myCircuitParameter)
            End Get
            Set(ByVal Value As CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property
        ''' <summary>送受信モード切替</summary>
        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return (mySendReceiveMode)
            End Get
            Set(ByVal Value As CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property

        ''' <summary>Pbx</summary>
        Public Property Pbx() As CPbx
            Get
                Return (myPbx)
            End Get
            Set(ByVal Value As CPbx)
                myPbx = Value
            End Set
        End Property

        ''' <summary>レポート</summary>
        Public Property Report() As CFaxPermanentReport
            Get
                Return (myReport)
            End Get
            Set(ByVal Value As CFaxPermanentReport)
                myReport = Value
            End Set
        End Property
        ''' <summary>ファンクション</summary>
        <Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                ' The XmlElement attribute writes and reads this part under the element name
                ' Function, not FunctionInfo.
                Return (myFunction)
            End Get
            Set(ByVal Value As CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property
        ''' <summary>転送機能</summary>
        Public Property Forwarding() As CForwarding
            Get
                Return (myForwarding)
            End Get
            Set(ByVal Value As CForwarding)
                myForwarding = Value
            End Set
        End Property
        ''' <summary>DialIn機能</summary>
        Public Property DialIn() As CDialIn
            Get
                Return (myDialIn)
            End Get
            Set(ByVal Value As CDialIn)
                myDialIn = Value
            End Set
        End Property

        ''' <summary>リモートオン機能</summary>
        Public Property RemoteOn() As CRemoteOn
            Get
                Return (myRemoteOn)
            End Get
            Set(ByVal Value As CRemoteOn)
                myRemoteOn = Value
            End Set
        End Property

        ''' <summary>受信原稿蓄積機能</summary>
        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return (myMemoryReceive)
            End Get
            Set(ByVal Value As CMemoryReceive)
                myMemoryReceive = Value
            End Set
        End Property

        ''' <summary>再送信のルール</summary>
        Public Property Resend() As CResend
            Get
                Return (myResend)
            End Get
            Set(ByVal Value As CResend)
                myResend = Value
            End Set
        End Property

        ''' <summary>ノンリプライ受信</summary>
        Public Property CloseReceive() As CCloseReceive
            Get
                Return (myCloseReceive)
            End Get
            Set(ByVal Value As CCloseReceive)
                myCloseReceive = Value
            End Set
        End Property
        ''' <summary>複数回線使用</summary>
        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return (myMultiLinesSetting)
            End Get
            Set(ByVal value As CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property
        ''' <summary>ナイト通信</summary>
        Public Property NightTime() As CNightTime
            Get
                Return (myNightTime)
            End Get
            Set(ByVal value As CNightTime)
                myNightTime = value
            End Set
        End Property

        ''' <summary>送信元管理</summary>
        Public Property FaxSender() As CFaxSender
            Get
                Return (myFaxSender)
            End Get
            Set(ByVal Value As CFaxSender)
                myFaxSender = Value
            End Set
        End Property

        ''' <summary>送信時内部処理</summary>
        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return (myPCFaxSendSetting)
            End Get
            Set(ByVal Value As CPCFaxSendSetting)
                myPCFaxSendSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' This is the raw text that IsFaxSendCircuitSetting interprets. The XML carries it
        ''' unchanged, so a value other than On or Off survives serialization but reads as False.
        ''' </summary>
        Public Property FaxSendCircuitSetting() As String
            Get
                Return (myFaxSendCircuitSetting)
            End Get
            Set(ByVal Value As String)
                myFaxSendCircuitSetting = Value
            End Set
        End Property
        ''' <summary>受信時内部処理</summary>
        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return (myPCFaxSetting)
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting = Value
            End Set
        End Property
        ''' <summary>受信情報通知設定</summary>
        Public Property ReceiveInfoApportion() As String
            Get
                Return (myReceiveInfoApportion)
            End Get
            Set(ByVal Value As String)
                myReceiveInfoApportion = Value
            End Set
        End Property

        ''' <summary>送信元情報</summary>
        Public Property SenderInfoApportion() As String
            Get
                Return (mySenderInfoApportion)
            End Get
            Set(ByVal Value As String)
                mySenderInfoApportion = Value
            End Set
        End Property

        ''' <summary>転送機能</summary>
        Public Property Forwarding2() As CForwarding
            Get
                ' This is a second CForwarding instance, separate from Forwarding. Copy and Equals
                ' handle the two independently, so a change to one is never seen through the
                ' other.
                Return (myForwarding2)
            End Get
            Set(ByVal Value As CForwarding)
                myForwarding2 = Value
            End Set
        End Property

        ''' <summary>受信時内部処理</summary>
        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                ' This is likewise a second CPCFaxSetting instance, distinct from PCFaxSetting,
                ' and it is copied and compared on its own.
                Return (myPCFaxSetting2)
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting2 = Value
            End Set
        End Property
        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return (myFaxImageQualitySetting)
            End Get
            Set(ByVal Value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = Value
            End Set
        End Property
#End Region

#Region "method"
        ''' <summary>
        ''' Field initializers run before this body, so after it runs all three string flags hold
        ''' Off. XmlSerializer also calls this constructor before applying the elements it reads, so
        ''' a flag absent from the XML stays Off.
        ''' </summary>
        Public Sub New()
            mySenderInfoApportion = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Creates a fresh instance and overwrites each part it created with this object's part
        ''' passed through that part's own Copy. How deep the copy goes therefore depends on those
        ''' Copy methods. Strings are assigned directly, which is enough because .NET strings are
        ''' immutable. Any part that is Nothing raises a NullReferenceException here.
        ''' </summary>
        Public Function Copy() As CPermanentFax

            Dim NewPermanentFax As New CPermanentFax

            With NewPermanentFax
                .FaxID = Me.FaxID.Copy
                .Information = Me.Information.Copy
                .CircuitParameter = Me.CircuitParameter.Copy
                .SendReceiveMode = Me.SendReceiveMode.Copy
                .Pbx = Me.Pbx.Copy
                .Report = Me.Report.Copy
                .FunctionInfo = Me.FunctionInfo.Copy
                .Forwarding = Me.Forwarding.Copy
                .DialIn = Me.DialIn.Copy
                .RemoteOn = Me.RemoteOn.Copy
                .MemoryReceive = Me.MemoryReceive.Copy
                .Resend = Me.Resend.Copy
                .CloseReceive = Me.CloseReceive.Copy
                .MultiLinesSetting = Me.MultiLinesSetting.Copy
                .NightTime = Me.NightTime.Copy
                .FaxSender = Me.FaxSender.Copy

                .PCFaxSendSetting = Me.PCFaxSendSetting.Copy
                ' These plain string assignments bypass the Boolean helpers. An empty or unusual
                ' value is copied as it is rather than being normalized to Off.
                .FaxSendCircuitSetting = Me.FaxSendCircuitSetting
                .PCFaxSetting = Me.PCFaxSetting.Copy
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy

                ' SenderInfoApportion is assigned last, but the order has no effect because each
                ' setter only stores its value.
                .SenderInfoApportion = Me.SenderInfoApportion
            End With
            Return (NewPermanentFax)
        End Function

        ''' <summary>
        ''' Compares part by part in a fixed order and returns False at the first difference, so
        ''' later parts are never examined. It overloads rather than overrides Object.Equals. It
        ''' therefore runs only when the argument is typed CPermanentFax, and calls through Object
        ''' or default collection equality use reference comparison instead. objInfo and every part
        ''' on this side must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean

            With objInfo
                If Not Me.FaxID.Equals(.FaxID) Then
                    Return (False)
                End If
                If Not Me.Information.Equals(.Information) Then
                    Return (False)
                End If
                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then
                    Return (False)
                End If
                If Not Me.SendReceiveMode.Equals(.SendReceiveMode) Then
                    Return (False)
                End If
                If Not Me.Pbx.Equals(.Pbx) Then
                    Return (False)
                End If
                If Not Me.Report.Equals(.Report) Then
                    Return (False)
                End If

                If Not Me.FunctionInfo.Equals(.FunctionInfo) Then
                    Return (False)
                End If
                If Not Me.Forwarding.Equals(.Forwarding) Then
                    Return (False)
                End If

                If Not Me.DialIn.Equals(.DialIn) Then
                    Return (False)
                End If
                If Not Me.RemoteOn.Equals(.RemoteOn) Then
                    Return (False)
                End If
                If Not Me.MemoryReceive.Equals(.MemoryReceive) Then
                    Return (False)
                End If
                If Not Me.Resend.Equals(.Resend) Then
                    Return (False)
                End If
                If Not Me.CloseReceive.Equals(.CloseReceive) Then
                    Return (False)
                End If
                If Not Me.MultiLinesSetting.Equals(.MultiLinesSetting) Then
                    Return (False)
                End If
                If Not Me.NightTime.Equals(.NightTime) Then
                    Return (False)
                End If

                If Not Me.FaxSender.Equals(.FaxSender) Then
                    Return (False)
                End If

                If Not Me.PCFaxSendSetting.Equals(.PCFaxSendSetting) Then
                    Return (False)
                End If
                ' String.Equals is ordinal and case-sensitive, so On and on differ. If this side's
                ' string is Nothing the call throws, but Nothing on the other side only yields
                ' False.
                If Not Me.FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) Then
                    Return (False)
                End If
                If Not Me.PCFaxSetting.Equals(.PCFaxSetting) Then
                    Return (False)
                End If
                If Not Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then
                    Return (False)
                End If
                If Not Me.Forwarding2.Equals(.Forwarding2) Then
                    Return (False)
                End If
                If Not Me.PCFaxSetting2.Equals(.PCFaxSetting2) Then
                    Return (False)
                End If
                If Not Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting) Then
                    Return (False)
                End If

                If Not Me.SenderInfoApportion.Equals(.SenderInfoApportion) Then
                    Return (False)
                End If

            End With
            ' Reached only when every part and string compared equal.
            Return (True)
        End Function
#End Region


        ''' <summary>
        ''' Boolean view of ReceiveInfoApportion. It is excluded from the XML so the setting is
        ''' written once, in its string form.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing or empty reads as False and leaves the field untouched. Otherwise only
                ' exact On gives True: On gives True, while Off and on both give False.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                End If

                If myReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the canonical text, so after any set the string property holds exactly On
                ' or Off.
                If Value Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Applies the same mapping as EnableReceiveInfoApportion to SenderInfoApportion. Nothing
        ''' or empty reads as False without changing the field.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                End If

                If mySenderInfoApportion.Equals(COMMON_ON) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>回線時送信機設定</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Unlike the other two getters, this one writes Off into the field when it is
                ' Nothing or empty. Reading the property can therefore change
                ' FaxSendCircuitSetting: an empty value becomes Off after the first read, and
                ' later Copy and Equals calls see Off.
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) = True Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
                If myFaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True stores On and False stores Off, the same two strings the getter recognizes.
                If value Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
