' Holds the fax section of the permanent admin settings as a tree of nested setting objects plus
' three On/Off text flags, shaped for XmlSerializer under the type name Fax. Every nested object
' is created by its field initializer and every flag starts as "Off", so a new instance is fully
' populated. Copy and Equals walk the same members in the same order and hand each member to its
' own Copy or Equals. A new member must be added to both, or copies drop it and comparisons ignore
' it.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>Copalis Permanentデータ</summary>
    ''' <remarks>インスタンスを生成する</remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax

#Region "プロパティ"
        ''' <summary>ファクスID</summary>
        ''' <value>ファクスIDを設定します。</value>
        ''' <returns>ファクスIDを返します。</returns>
        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal Value As CFaxID)
                myFaxID = Value
            End Set
        End Property
        ''' <summary>
        ''' Created here so FaxID is never Nothing on a new instance. The same holds for every
        ''' object-typed field below. Copy and Equals dereference these fields without checking, so
        ''' assigning Nothing through a setter makes both of them throw.
        ''' </summary>
        Private myFaxID As New CFaxID

        ''' <summary>情報</summary>
        ''' <value>情報を設定します。</value>
        ''' <returns>情報を返します。</returns>
        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal Value As CInformation)
                myInformation = Value
            End Set
        End Property
        Private myInformation As New CInformation

        ''' <summary>回線パラメータ</summary>
        ''' <value>回線パラメータを設定します。</value>
        ''' <returns>回線パラメータを返します。</returns>
        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal Value As CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property
        Private myCircuitParameter As New CCircuitParameter

        ''' <summary>送受信モード</summary>
        ''' <value>送受信モードを設定します。</value>
        ''' <returns>送受信モードを返します。</returns>
        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal Value As CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property
        Private mySendReceiveMode As New CSendReceiveMode

        ''' <summary>PBX</summary>
        ''' <value>PBXを設定します。</value>
        ''' <returns>PBXを返します。</returns>
        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal Value As CPbx)
                myPbx = Value
            End Set
        End Property
        Private myPbx As New CPbx

        ''' <summary>レポート</summary>
        ''' <value>レポートを設定します。</value>
        ''' <returns>レポートを返します。</returns>
        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CFaxPermanentReport)
                myReport = Value
            End Set
        End Property
        Private myReport As New CFaxPermanentReport

        ''' <summary>ファンクション</summary>
        ''' <value>ファンクションを設定します。</value>
        ''' <returns>ファンクションを返します。</returns>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                ' The XmlElement attribute maps this property to an element named Function.
                ' Function is a reserved word in Visual Basic, so the property itself carries the
                ' name FunctionInfo.
                Return myFunction
            End Get
            Set(ByVal Value As CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property
        Private myFunction As New CFaxPermanentFunction

        ''' <summary>転送条件</summary>
        ''' <value>転送条件を設定します。</value>
        ''' <returns>転送条件を返します。</returns>
        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal Value As CForwarding)
                myForwarding = Value
            End Set
        End Property
        Private myForwarding As New CForwarding

        ''' <summary>拡張機能</summary>
        ''' <value>拡張機能を設定します。</value>
        ''' <returns>拡張機能を返します。</returns>
        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal Value As CDialIn)
                myDialIn = Value
            End Set
        End Property
        Private myDialIn As New CDialIn

        ''' <summary>リモート操作</summary>
        ''' <value>リモート操作を設定します。</value>
        ''' <returns>リモート操作を返します。</returns>
        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal Value As CRemoteOn)
                myRemoteOn = Value
            End Set
        End Property
        Private myRemoteOn As New CRemoteOn


        ''' <summary>メモリ受信</summary>
        ''' <value>メモリ受信を設定します。</value>
        ''' <returns>メモリ受信を返します。</returns>
        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal Value As CMemoryReceive)
                myMemoryReceive = Value
            End Set
        End Property
        Private myMemoryReceive As New CMemoryReceive

        ''' <summary>ジョブ再送</summary>
        ''' <value>ジョブ再送を設定します。</value>
        ''' <returns>ジョブ再送を返します。</returns>
        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(ByVal Value As CResend)
                myResend = Value
            End Set
        End Property
        Private myResend As New CResend

        ''' <summary>クローズ受信 </summary>
        ''' <value>クローズ受信を設定します。</value>
        ''' <returns>クローズ受信を返します。</returns>
        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal Value As CCloseReceive)
                myCloseReceive = Value
            End Set
        End Property
        Private myCloseReceive As New CCloseReceive

        ''' <summary>多回線設定</summary>
        ''' <value>多回線設定を設定します。</value>
        ''' <returns>多回線設定を返します。</returns>
        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal Value As CMultiLinesSetting)
                myMultiLinesSetting = Value
            End Set
        End Property
        Private myMultiLinesSetting As New CMultiLinesSetting

        ''' <summary>夜間時刻</summary>
        ''' <value>夜間時刻を設定します。</value>
        ''' <returns>夜間時刻を返します。</returns>
        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal Value As CNightTime)
                myNightTime = Value
            End Set
        End Property
        Private myNightTime As New CNightTime

        ''' <summary>おもての送信元</summary>
        ''' <value>おもての送信元を設定します。</value>
        ''' <returns>おもての送信元を返します。</returns>
        Public Property FaxSender() As CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal Value As CFaxSender)
                myFaxSender = Value
            End Set
        End Property
        Private myFaxSender As New CFaxSender

        ''' <summary>パソコンを用いたファクス送信 </summary>
        ''' <value>パソコンを用いたファクス送信を設定します。</value>
        ''' <returns>パソコンを用いたファクス送信を返します。</returns>
        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal Value As CPCFaxSendSetting)
                myPCFaxSendSetting = Value
            End Set
        End Property
        Private myPCFaxSendSetting As New CPCFaxSendSetting

        ''' <summary>パソコンを用いたファクス送信ジョブ設定有無</summary>
        ''' <value>パソコンを用いたファクス送信ジョブ設定有無を設定します。</value>
        ''' <returns>パソコンを用いたファクス送信ジョブ設定有無を返します。</returns>
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal Value As String)
                myFaxSendCircuitSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Stored and serialized as text and read as a Boolean through IsFaxSendCircuitSetting. It
        ''' starts as "Off", so a fresh instance compares and reads as False.
        ''' </summary>
        Private myFaxSendCircuitSetting As String = Me.COMMON_OFF

        ''' <summary>パソコンを用いたファクス受信</summary>
        ''' <value>パソコンを用いたファクス受信を設定します。</value>
        ''' <returns>パソコンを用いたファクス受信を返します。</returns>
        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting = Value
            End Set
        End Property
        Private myPCFaxSetting As New CPCFaxSetting

        ''' <summary>アドレス帳情報受信配布</summary>
        ''' <value>アドレス帳情報受信配布を設定します。</value>
        ''' <returns>アドレス帳情報受信配布を返します。</returns>
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal Value As String)
                myReceiveInfoApportion = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "Off". EnableReceiveInfoApportion turns this text into a Boolean, and only the
        ''' text itself goes into the XML.
        ''' </summary>
        Private myReceiveInfoApportion As String = Me.COMMON_OFF

        ''' <summary>発信元情報配布</summary>
        ''' <value>発信元情報配布を設定します。</value>
        ''' <returns>発信元情報配布を返します。</returns>
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal Value As String)
                mySenderInfoApportion = Value
            End Set
        End Property

#Region "未実装"
        ''' <summary>転送条件（2つめ）</summary>
        ''' <value>転送条件を設定します。</value>
        ''' <returns>転送条件を返します。</returns>
        Public Property Forwarding2() As CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal Value As CForwarding)
                myForwarding2 = Value
            End Set
        End Property
        ''' <summary>
        ''' A second, independent CForwarding. Copy duplicates it apart from Forwarding, and Equals
        ''' compares it on its own, so the two may hold different values.
        ''' </summary>
        Private myForwarding2 As New CForwarding


        ''' <summary>パソコンを用いたファクス送受信（2つめ）</summary>
        ''' <value>パソコンを用いたファクス送受信を設定します。</value>
        ''' <returns>パソコンを用いたファクス送受信を返します。</returns>
        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting2 = Value
            End Set
        End Property
        ''' <summary>
        ''' A second, independent CPCFaxSetting. Like Forwarding2, it is created at construction and
        ''' then copied and compared separately from PCFaxSetting.
        ''' </summary>
        Private myPCFaxSetting2 As New CPCFaxSetting
#End Region
#End Region

#Region "追加項目"
        ''' <summary>送信基本設定（ケータイ）</summary>
        ''' <value>送信基本設定（ケータイ）を設定します。</value>
        ''' <returns>送信基本設定（ケータイ）を返します。</returns>
        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal Value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Created at construction like the other nested objects. Copy and Equals handle it after
        ''' PCFaxSetting2.
        ''' </summary>
        Private myFaxImageQualitySetting As New CFaxImageQualitySetting

        ''' <summary>
        ''' This is the backing field of the SenderInfoApportion property declared earlier. It sits
        ''' in this region but still starts as "Off", like the other two flags.
        ''' </summary>
        Private mySenderInfoApportion As String = Me.COMMON_OFF

#End Region

#Region "定数"
        ''' <summary>
        ''' These are the only two values the Boolean wrappers write, and the wrappers compare them
        ''' exactly, so case matters. They are private. CPermanentIfax declares its own public pair
        ''' with the same text.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub
#End Region

#Region "機能"
        ''' <summary>コピー</summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks>他のインスタンスと同じ値を持つ、新しいインスタンスを生成します</remarks>
        Public Function Copy() As CPermanentFax
            ' The new instance's field initializers first build default children. Each assignment
            ' in the With block then replaces one of those defaults, so the defaults are
            ' discarded.
            Dim objPermanentFax As New CPermanentFax
            With objPermanentFax
                ' Nested objects are duplicated through their own Copy, so how deep the duplicate
                ' goes depends on each of those types.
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
                ' Strings are assigned directly. .NET strings are immutable, so the copy and the
                ' source sharing one string cannot affect each other.
                .FaxSendCircuitSetting = Me.FaxSendCircuitSetting
                .PCFaxSetting = Me.PCFaxSetting.Copy
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy
                .SenderInfoApportion = Me.SenderInfoApportion
            End With
            Return objPermanentFax
        End Function

        ''' <summary>等値比較</summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>等値判定結果</returns>
        ''' <remarks>全てのプロパティが等値である場合にTrueを返します。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' objInfo must not be Nothing, because the first check already dereferences it. The
            ' checks run in declaration order and return False at the first difference. This is an
            ' Overloads method, so it binds only when the argument is typed as CPermanentFax; an
            ' argument typed as Object goes to the inherited Equals(Object).
            With objInfo
                If Not Me.FaxID.Equals(.FaxID) Then
                    Return False
                End If

                If Not Me.Information.Equals(.Information) Then
                    Return False
                End If

                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then
                    Return False
                End If

                If Not Me.SendReceiveMode.Equals(.SendReceiveMode) Then
                    Return False
                End If

                If Not Me.Pbx.Equals(.Pbx) Then
                    Return False
                End If

                If Not Me.Report.Equals(.Report) Then
                    Return False
                End If

                If Not Me.FunctionInfo.Equals(.FunctionInfo) Then
                    Return False
                End If

                If Not Me.Forwarding.Equals(.Forwarding) Then
                    Return False
                End If

                If Not Me.DialIn.Equals(.DialIn) Then
                    Return False
                End If

                If Not Me.RemoteOn.Equals(.RemoteOn) Then
                    Return False
                End If

                If Not Me.MemoryReceive.Equals(.MemoryReceive) Then
                    Return False
                End If

                If Not Me.Resend.Equals(.Resend) Then
                    Return False
                End If

                If Not Me.CloseReceive.Equals(.CloseReceive) Then
                    Return False
                End If

                If Not Me.MultiLinesSetting.Equals(.MultiLinesSetting) Then
                    Return False
                End If

                If Not Me.NightTime.Equals(.NightTime) Then
                    Return False
                End If

                If Not Me.FaxSender.Equals(.FaxSender) Then
                    Return False
                End If

                If Not Me.PCFaxSendSetting.Equals(.PCFaxSendSetting) Then
                    Return False
                End If

                ' String comparison here is ordinal and case-sensitive, so "On" and "on" count as
                ' different. If this instance's value is Nothing the call throws, while Nothing on
                ' the other side only yields False.
                If Not Me.FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) Then
                    Return False
                End If

                If Not Me.PCFaxSetting.Equals(.PCFaxSetting) Then
                    Return False
                End If

                ' Compares the raw text, not the Boolean view. For example, "" and "Off" both read
                ' as False through EnableReceiveInfoApportion, yet this check treats them as
                ' different.
                If Not Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then
                    Return False
                End If

                If Not Me.Forwarding2.Equals(.Forwarding2) Then
                    Return False
                End If

                If Not Me.PCFaxSetting2.Equals(.PCFaxSetting2) Then
                    Return False
                End If
                If Not Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting) Then
                    Return False
                End If

                If Not Me.SenderInfoApportion.Equals(.SenderInfoApportion) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "アドレス帳情報受信配布"

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML, so only the string property
        ''' ReceiveInfoApportion is written and read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing or empty text reads as False, and the stored value is left unchanged.
                If Me.ReceiveInfoApportion Is Nothing OrElse Me.ReceiveInfoApportion.Length = 0 Then Return False
                ' Only the exact text "On" gives True. "ON", "on" or any other text reads as
                ' False.
                If Me.ReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes one of the two constants, so a round trip normalizes
                ' odd text. For example, stored "ON" reads as False, and setting False then stores
                ' "Off".
                If Value Then
                    Me.ReceiveInfoApportion = COMMON_ON
                Else
                    Me.ReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region "発信元情報配布"

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Follows the same rules as EnableReceiveInfoApportion: Nothing or empty reads as
                ' False without being changed, and only exact "On" reads as True.
                If Me.SenderInfoApportion Is Nothing OrElse Me.SenderInfoApportion.Length = 0 Then Return False
                If Me.SenderInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.SenderInfoApportion = COMMON_ON
                Else
                    Me.SenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property
#End Region

        ''' <summary>FAXジョブ設定についてのstring型をBool型へ変換用プロパティ</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Unlike the other two getters, this one repairs Nothing or empty text by writing
                ' "Off" back, so reading it changes the state. Once it has been read, this side of
                ' Equals no longer finds Nothing in FaxSendCircuitSetting.
                If String.IsNullOrEmpty(Me.FaxSendCircuitSetting) = True Then
                    Me.FaxSendCircuitSetting = Me.COMMON_OFF
                End If
                If Me.FaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes exactly "On" or "Off", which are the same values the getter tests
                ' against.
                If Value Then
                    Me.FaxSendCircuitSetting = COMMON_ON
                Else
                    Me.FaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
