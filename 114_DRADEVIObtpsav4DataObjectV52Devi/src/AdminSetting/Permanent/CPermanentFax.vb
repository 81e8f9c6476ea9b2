' Holds the permanent fax settings as a set of Parameter objects plus two On/Off string flags,
' laid out for XML serialization under the type name Fax. Each setting sits in a private field
' that starts as a new default object, so a fresh instance has no Nothing members apart from
' SenderInfoApportion. Copy builds a deep copy by calling each sub-object's own Copy and assigning
' the two strings directly. Equals walks the same 23 members in the same order and returns False
' at the first mismatch. Two Boolean views, hidden from XML, read and write the same string fields
' as On or Off, so the string and Boolean forms hold no separate state.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlType sets the serialized type name to Fax, so XML read or written for this class uses
    ''' that name instead of the class name, and changing it changes the XML format.
    ''' </summary>
    <XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax

#Region "Properies"

        ''' <summary>FaxID</summary>
        Private myFaxID As New Parameter.CFaxID
        ''' <summary>FaxID</summary>
        Public Property FaxID() As Parameter.CFaxID
            Get
                ' Assigning to the property name sets the Get result, which VB returns at End Get;
                ' the getters below follow the same pattern.
                FaxID = myFaxID
            End Get
            Set(ByVal Value As Parameter.CFaxID)
                myFaxID = Value
            End Set
        End Property

        ''' <summary>情報保護</summary>
        Private myInformation As New Parameter.CInformation
        ''' <summary>情報保護</summary>
        Public Property Information() As Parameter.CInformation
            Get
                Information = myInformation
            End Get
            Set(ByVal Value As Parameter.CInformation)
                myInformation = Value
            End Set
        End Property

        ''' <summary>回線制御</summary>
        Private myCircuitParameter As New Parameter.CCircuitParameter
        ''' <summary>回線制御</summary>
        Public Property CircuitParameter() As Parameter.CCircuitParameter
            Get
                CircuitParameter = myCircuitParameter
            End Get
            Set(ByVal Value As Parameter.CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property

        ''' <summary>送受信モード</summary>
        Private mySendReceiveMode As New Parameter.CSendReceiveMode
        ''' <summary>送受信モード</summary>
        Public Property SendReceiveMode() As Parameter.CSendReceiveMode
            Get
                SendReceiveMode = mySendReceiveMode
            End Get
            Set(ByVal Value As Parameter.CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property

        ''' <summary>機種依存内部設定(PBX)</summary>
        Private myPbx As New Parameter.CPbx
        ''' <summary>機種依存内部設定(PBX)</summary>
        Public Property Pbx() As Parameter.CPbx
            Get
                Pbx = myPbx
            End Get
            Set(ByVal Value As Parameter.CPbx)
                myPbx = Value
            End Set
        End Property

        ''' <summary>レポート</summary>
        Private myReport As New Parameter.CFaxPermanentReport
        ''' <summary>レポート</summary>
        Public Property Report() As Parameter.CFaxPermanentReport
            Get
                Report = myReport
            End Get
            Set(ByVal Value As Parameter.CFaxPermanentReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>機能</summary>
        Private myFunction As New Parameter.CFaxPermanentFunction
        ''' <summary>機能</summary>
        <XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As Parameter.CFaxPermanentFunction
            Get
                FunctionInfo = myFunction
            End Get
            Set(ByVal Value As Parameter.CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property

        ''' <summary>転送</summary>
        Private myForwarding As New Parameter.CForwarding
        ''' <summary>転送</summary>
        Public Property Forwarding() As Parameter.CForwarding
            Get
                Forwarding = myForwarding
            End Get
            Set(ByVal Value As Parameter.CForwarding)
                myForwarding = Value
            End Set
        End Property

        ''' <summary>ダイアルイン/ダイアルアウト</summary>
        Private myDialIn As New Parameter.CDialIn
        ''' <summary>ダイアルイン/ダイアルアウト</summary>
        Public Property DialIn() As Parameter.CDialIn
            Get
                DialIn = myDialIn
            End Get
            Set(ByVal Value As Parameter.CDialIn)
                myDialIn = Value
            End Set
        End Property

        ''' <summary>リモート受信</summary>
        Private myRemoteOn As New Parameter.CRemoteOn
        ''' <summary>リモート受信</summary>
        Public Property RemoteOn() As Parameter.CRemoteOn
            Get
                RemoteOn = myRemoteOn
            End Get
            Set(ByVal Value As Parameter.CRemoteOn)
                myRemoteOn = Value
            End Set
        End Property

        ''' <summary>メモリー受信</summary>
        Private myMemoryReceive As New Parameter.CMemoryReceive
        ''' <summary>メモリー受信</summary>
        Public Property MemoryReceive() As Parameter.CMemoryReceive
            Get
                MemoryReceive = myMemoryReceive
            End Get
            Set(ByVal Value As Parameter.CMemoryReceive)
                myMemoryReceive = Value
            End Set
        End Property

        ''' <summary>自動再送信</summary>
        Private myResend As New Parameter.CResend
        ''' <summary>自動再送信</summary>
        Public Property Resend() As Parameter.CResend
            Get
                Resend = myResend
            End Get
            Set(ByVal Value As Parameter.CResend)
                myResend = Value
            End Set
        End Property

        ''' <summary>クローズ回線受信</summary>
        Private myCloseReceive As New Parameter.CCloseReceive
        ''' <summary>クローズ回線受信</summary>
        Public Property CloseReceive() As Parameter.CCloseReceive
            Get
                CloseReceive = myCloseReceive
            End Get
            Set(ByVal Value As Parameter.CCloseReceive)
                myCloseReceive = Value
            End Set
        End Property

        ''' <summary>マルチライン設定</summary>
        Private myMultiLinesSetting As New Parameter.CMultiLinesSetting
        ''' <summary>マルチライン設定</summary>
        Public Property MultiLinesSetting() As Parameter.CMultiLinesSetting
            Get
                MultiLinesSetting = myMultiLinesSetting
            End Get
            Set(ByVal Value As Parameter.CMultiLinesSetting)
                myMultiLinesSetting = Value
            End Set
        End Property

        ''' <summary>夜間時間帯設定</summary>
        Private myNightTime As New Parameter.CNightTime
        ''' <summary>夜間時間帯設定</summary>
        Public Property NightTime() As Parameter.CNightTime
            Get
                NightTime = myNightTime
            End Get
            Set(ByVal value As Parameter.CNightTime)
                myNightTime = value
            End Set
        End Property

        ''' <summary>送信元表示</summary>
        Private myFaxSender As New Parameter.CFaxSender
        ''' <summary>送信元表示</summary>
        Public Property FaxSender() As Parameter.CFaxSender
            Get
                FaxSender = myFaxSender
            End Get
            Set(ByVal Value As Parameter.CFaxSender)
                myFaxSender = Value
            End Set
        End Property

#Region "Private属性"

        ''' <summary>PCファクス機能(送信)設定</summary>
        Private myPCFaxSendSetting As New Parameter.CPCFaxSendSetting
        ''' <summary>PCファクス機能(送信)設定</summary>
        Public Property PCFaxSendSetting() As Parameter.CPCFaxSendSetting
            Get
                PCFaxSendSetting = myPCFaxSendSetting
            End Get
            Set(ByVal Value As Parameter.CPCFaxSendSetting)
                myPCFaxSendSetting = Value
            End Set
        End Property

        ''' <summary>PCファクス機能(受信)設定</summary>
        Private myPCFaxSetting As New Parameter.CPCFaxSetting
        ''' <summary>PCファクス機能(受信)設定</summary>
        Public Property PCFaxSetting() As Parameter.CPCFaxSetting
            Get
                PCFaxSetting = myPCFaxSetting
            End Get
            Set(ByVal Value As Parameter.CPCFaxSetting)
                myPCFaxSetting = Value
            End Set
        End Property

        ''' <summary>受信情報の振り分け</summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        ''' <summary>受信情報の振り分け</summary>
        Public Property ReceiveInfoApportion() As String
            Get
                ' Returns the raw stored string, which may be any value the setter or the XML gave
                ' it, not only On or Off.
                Return myReceiveInfoApportion
            End Get
            Set(ByVal value As String)
                myReceiveInfoApportion = value
            End Set
        End Property

        ''' <summary>送信情報の振り分け</summary>
        Private mySenderInfoApportion As String
        ''' <summary>送信情報の振り分け</summary>
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal value As String)
                mySenderInfoApportion = value
            End Set
        End Property

        ''' <summary>転送２</summary>
        Private myForwarding2 As New Parameter.CForwarding
        ''' <summary>転送２</summary>
        Public Property Forwarding2() As Parameter.CForwarding
            Get
                Forwarding2 = myForwarding2
            End Get
            Set(ByVal Value As Parameter.CForwarding)
                myForwarding2 = Value
            End Set
        End Property

        ''' <summary>PCファクス機能(受信)設定２</summary>
        Private myPCFaxSetting2 As New Parameter.CPCFaxSetting
        ''' <summary>PCファクス機能(受信)設定２</summary>
        Public Property PCFaxSetting2() As Parameter.CPCFaxSetting
            Get
                PCFaxSetting2 = myPCFaxSetting2
            End Get
            Set(ByVal Value As Parameter.CPCFaxSetting)
                myPCFaxSetting2 = Value
            End Set
        End Property

#End Region

        ''' <summary>画質詳細設定</summary>
        Private myFaxImageQualitySetting As New Parameter.CFaxImageQualitySetting
        ''' <summary>画質詳細設定</summary>
        Public Property FaxImageQualitySetting() As Parameter.CFaxImageQualitySetting
            Get
                FaxImageQualitySetting = myFaxImageQualitySetting
            End Get
            Set(ByVal Value As Parameter.CFaxImageQualitySetting)
                myFaxImageQualitySetting = Value
            End Set
        End Property

#End Region

#Region "Property(hidden)"

        ''' <summary>
        ''' Constants without an access modifier are Private in a VB class. They serve as the field
        ''' default above and as the only strings the Boolean views write. Comparison against
        ''' COMMON_ON is ordinal and case-sensitive, so on or ON read as False.
        ''' </summary>
        Const COMMON_ON As String = "On"
        Const COMMON_OFF As String = "Off"

        ''' <summary>受信情報の振り分け</summary>
        <XmlIgnore()> _
          Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing or an empty string counts as disabled; this check runs first so the
                ' Equals call below never runs on Nothing.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then Return False
                ' Only the exact string On returns True; Off, on or any other value returns False.
                ' Example: a deserialized value of ON reads as False.
                If myReceiveInfoApportion.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two constants, so a later read returns
                ' exactly the Boolean that was set.
                If value Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>送信情報の振り分け</summary>
        <XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Same reading rule as EnableReceiveInfoApportion; here it also covers the
                ' starting Nothing value of mySenderInfoApportion.
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then Return False
                If mySenderInfoApportion.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    ' Writing False turns a Nothing field into Off, which changes Equals. An
                    ' instance left at Nothing and one set to False both read False here, yet
                    ' Equals returns False when comparing them.
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region "Method"


        ''' <summary>コピー</summary>
        Public Function Copy() As CPermanentFax
            ' The new instance's constructor already creates default sub-objects; each is then
            ' replaced by a copy of this instance's member, so those defaults are discarded.
            Dim objNewClass As New CPermanentFax
            With objNewClass
                ' Each Parameter member is copied through its own Copy, so how far the result is
                ' independent of this instance depends on those Copy methods.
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
                .PCFaxSetting = Me.PCFaxSetting.Copy
                ' Strings are immutable in .NET, so assigning the reference is enough; the hidden
                ' Boolean properties need no copying because they read these fields.
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .SenderInfoApportion = Me.SenderInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy
            End With
            Return objNewClass
        End Function

        ''' <summary>比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' objInfo must not be Nothing, because the With block reads its members with no check.
            ' Members are compared in declaration order, and the first mismatch returns False
            ' without checking the rest.
            With objInfo
                ' Each Parameter comparison uses that type's own Equals, so the depth of the
                ' comparison depends on those methods.
                If Not Me.FaxID.Equals(.FaxID) Then Return False
                If Not Me.Information.Equals(.Information) Then Return False
                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then Return False
                If Not Me.SendReceiveMode.Equals(.SendReceiveMode) Then Return False
                If Not Me.Pbx.Equals(.Pbx) Then Return False
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.FunctionInfo.Equals(.FunctionInfo) Then Return False
                If Not Me.Forwarding.Equals(.Forwarding) Then Return False
                If Not Me.DialIn.Equals(.DialIn) Then Return False
                If Not Me.RemoteOn.Equals(.RemoteOn) Then Return False
                If Not Me.MemoryReceive.Equals(.MemoryReceive) Then Return False
                If Not Me.Resend.Equals(.Resend) Then Return False
                If Not Me.CloseReceive.Equals(.CloseReceive) Then Return False
                If Not Me.MultiLinesSetting.Equals(.MultiLinesSetting) Then Return False
                If Not Me.NightTime.Equals(.NightTime) Then Return False
                If Not Me.FaxSender.Equals(.FaxSender) Then Return False
                If Not Me.PCFaxSendSetting.Equals(.PCFaxSendSetting) Then Return False
                If Not Me.PCFaxSetting.Equals(.PCFaxSetting) Then Return False
                ' Instance String.Equals is ordinal and needs this instance's value to be
                ' non-Nothing, which holds from the Off default unless a setter stored Nothing.
                If Not Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then Return False
                ' The shared String.Equals accepts Nothing on either side: two Nothing values are
                ' equal, and Nothing against Off is not. This matters because SenderInfoApportion
                ' starts as Nothing.
                If Not String.Equals(Me.SenderInfoApportion, .SenderInfoApportion) Then Return False
                If Not Me.Forwarding2.Equals(.Forwarding2) Then Return False
                If Not Me.PCFaxSetting2.Equals(.PCFaxSetting2) Then Return False
                If Not Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting) Then Return False
            End With
            ' Reached only when all 23 members matched.
            Return True
        End Function
#End Region


    End Class
End Namespace
