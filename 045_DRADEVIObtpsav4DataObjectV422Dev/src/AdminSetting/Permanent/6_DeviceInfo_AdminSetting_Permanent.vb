' Holds the permanent administrator settings for fax, internet fax, image adjustment and network
' fax as four separate XML-serializable classes. Each class keeps its settings in private fields:
' sub-setting objects are created with New, and plain values are held as strings with defaults.
' Each class exposes those fields through read/write properties. Each class also has a Copy
' function that builds a fresh instance and fills it with Copy() of every sub-object plus the
' plain strings. It also has a typed Equals overload that compares the same members in declaration
' order and stops at the first mismatch. Boolean properties marked XmlIgnore translate the stored
' strings ("On"/"Off", or "True"/"False") to and from Boolean, so only the string form reaches the
' XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>[FAX]　情報項目</summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Fax")> _
    Public Class CPermanentFax
        ''' <summary>[Fax] ID</summary>
        Private myFaxID As New CFaxID

        ''' <summary>
        ''' Each sub-setting field is created with New when the instance is built, so a fresh
        ''' CPermanentFax already holds a default object for every section. A setter can replace
        ''' that object with any value, and Copy and Equals then call Copy() and Equals on whatever
        ''' is stored.
        ''' </summary>
        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal Value As CFaxID)
                myFaxID = Value
            End Set
        End Property

        ''' <summary>[Fax] 情報</summary>
        Private myInformation As New CInformation

        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal Value As CInformation)
                myInformation = Value
            End Set
        End Property

        ''' <summary>[Fax] 回線パラメータ</summary>
        Private myCircuitParameter As New CCircuitParameter

        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal Value As CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property

        ''' <summary>[Fax] 送受信モード</summary>
        Private mySendReceiveMode As New CSendReceiveMode

        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal Value As CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property

        ''' <summary>[Fax] PBX</summary>
        Private myPbx As New CPbx

        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal Value As CPbx)
                myPbx = Value
            End Set
        End Property

        ''' <summary>[Fax] レポート / リスト </summary>
        Private myReport As New CFaxPermanentReport

        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CFaxPermanentReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>[Fax] ファンクション</summary>
        Private myFunction As New CFaxPermanentFunction
        ''' <summary>
        ''' Function is a Visual Basic keyword, so the property keeps the name FunctionInfo while
        ''' this attribute makes it read and write the XML element "Function".
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Function")> _
        Public Property [FunctionInfo]() As CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal Value As CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property

        ''' <summary>[Fax] 転送機能</summary>
        Private myForwarding As New CForwarding

        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal Value As CForwarding)
                myForwarding = Value
            End Set
        End Property

        ''' <summary>[Fax] ダイアルイン設定</summary>
        Private myDialIn As New CDialIn

        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal Value As CDialIn)
                myDialIn = Value
            End Set
        End Property

        ''' <summary>[Fax] リモート受信開始番号</summary>
        Private myRemoteOn As New CRemoteOn

        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal Value As CRemoteOn)
                myRemoteOn = Value
            End Set
        End Property

        ''' <summary>[Fax] メモリー受信設定</summary>
        Private myMemoryReceive As New CMemoryReceive

        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal Value As CMemoryReceive)
                myMemoryReceive = Value
            End Set
        End Property

        ''' <summary>[Fax] 再送開始時間</summary>
        Private myResend As New CResend

        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(ByVal Value As CResend)
                myResend = Value
            End Set
        End Property

        ''' <summary>[Fax] コールクローズ</summary>
        Private myCloseReceive As New CCloseReceive

        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal Value As CCloseReceive)
                myCloseReceive = Value
            End Set
        End Property

        ''' <summary>[Fax] マルチライン設定</summary>
        Private myMultiLinesSetting As New CMultiLinesSetting

        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal Value As CMultiLinesSetting)
                myMultiLinesSetting = Value
            End Set
        End Property

        ''' <summary>[Fax] 深夜時間帯設定</summary>
        Private myNightTime As New CNightTime

        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal Value As CNightTime)
                myNightTime = Value
            End Set
        End Property

        ''' <summary>[Fax] Fax送信機能</summary>
        Private myFaxSender As New CFaxSender

        Public Property FaxSender() As CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal Value As CFaxSender)
                myFaxSender = Value
            End Set
        End Property

        ' LT2009-013 basic[34] non check support for [Copy Forward] -- Start
        Private myPCFaxSetting As New CPCFaxSetting

        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting = Value
            End Set
        End Property
        ' LT2009-013 basic[34] non check support for [Copy Forward] -- End

        Private myReceiveInfoApportion As String = COMMON_OFF

        ''' <summary>
        ''' Raw serialized form of the receive-side flag; it starts as COMMON_OFF ("Off"), and the
        ''' setter stores any string unchecked, which EnableReceiveInfoApportion then interprets.
        ''' </summary>
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal Value As String)
                myReceiveInfoApportion = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike myReceiveInfoApportion this field has no initializer, so it starts as Nothing;
        ''' EnableSenderInfoApportion reads Nothing as False, and Equals compares it with the shared
        ''' String.Equals so that Nothing values can be compared.
        ''' </summary>
        Private mySenderInfoApportion As String

        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal Value As String)
                mySenderInfoApportion = Value
            End Set
        End Property

        ''' <summary>
        ''' A second CForwarding kept independently of Forwarding; Copy and Equals handle the two
        ''' separately, so changing one never affects the other's comparison.
        ''' </summary>
        Private myForwarding2 As New CForwarding

        Public Property Forwarding2() As CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal Value As CForwarding)
                myForwarding2 = Value
            End Set
        End Property

        ''' <summary>
        ''' A second CPCFaxSetting, independent of PCFaxSetting and likewise copied and compared on
        ''' its own.
        ''' </summary>
        Private myPCFaxSetting2 As New CPCFaxSetting

        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting2 = Value
            End Set
        End Property

        Private myFaxImageQualitySetting As New CFaxImageQualitySetting

        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal Value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = Value
            End Set
        End Property

        ''' <summary>
        ''' COMMON_ON is the only stored value the Enable* getters treat as True; the check is an
        ''' ordinal, case-sensitive String.Equals, so "on" or "ON" read as False.
        ''' </summary>
        Private Const COMMON_ON As String = "On"

        ''' <summary>
        ''' COMMON_OFF is the default for myReceiveInfoApportion and the value the Enable* setters
        ''' write for False.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

        '2011/06/21 Reason: Issue No.3 Commit Start
        ''' <summary> コピー作成</summary>
        Public Function Copy() As CPermanentFax
            ' The new instance starts with its own default sub-objects, which the assignments
            ' below immediately replace with copies of this instance's.
            Dim copyInfo As New CPermanentFax
            With copyInfo
                .FaxID = Me.FaxID.Copy()
                .Information = Me.Information.Copy()
                .CircuitParameter = Me.CircuitParameter.Copy()
                .SendReceiveMode = Me.SendReceiveMode.Copy()
                .Pbx = Me.Pbx.Copy()
                .Report = Me.Report.Copy()
                .FunctionInfo = Me.FunctionInfo.Copy()
                .Forwarding = Me.Forwarding.Copy()
                .DialIn = Me.DialIn.Copy()
                .RemoteOn = Me.RemoteOn.Copy()
                .MemoryReceive = Me.MemoryReceive.Copy()
                .Resend = Me.Resend.Copy()
                .CloseReceive = Me.CloseReceive.Copy()
                .MultiLinesSetting = Me.MultiLinesSetting.Copy()
                .NightTime = Me.NightTime.Copy()
                .FaxSender = Me.FaxSender.Copy()
                .PCFaxSetting = Me.PCFaxSetting.Copy()
                ' The two string members are assigned directly rather than copied, because .NET
                ' strings are immutable and sharing them cannot leak changes between the copies.
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .SenderInfoApportion = Me.SenderInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy()
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy()
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy()
            End With
            ' Assigning to the function name sets the return value, with the same effect as Return
            ' copyInfo.
            Copy = copyInfo
        End Function

        '2011/06/21 Reason: Issue No.3 Commit End
        '2011/06/21 Reason: Issue No.3 Commit Start
        ''' <summary>
        ''' 等しいかどうか
        ''' </summary>
        ''' <param name="objInfo">比較されるオブジェクト</param>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' Overloads adds a typed overload beside Object.Equals instead of overriding it, so a
            ' call through an Object-typed reference still uses the inherited Equals, and
            ' GetHashCode is not changed. Members are compared in declaration order and the first
            ' difference returns False.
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

                'LT2009-013 basic[34] non check support for [Copy Forward] -- Start
                If Not Me.PCFaxSetting.Equals(.PCFaxSetting) Then
                    Return False
                End If
                'LT2009-013 basic[34] non check support for [Copy Forward] -- End

                If Not Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then
                    Return False
                End If

                ' The shared String.Equals is used here because mySenderInfoApportion can be
                ' Nothing. Two Nothing values compare as equal, and Nothing against text compares
                ' as not equal, without any member being called on Nothing.
                If Not String.Equals(Me.SenderInfoApportion, .SenderInfoApportion) Then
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
            End With

            ' Reached only when every member checked above matched.
            Return True
        End Function

        '2011/06/21 Reason: Issue No.3 Commit End

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing or empty is rejected first so the Equals call below is never made on
                ' Nothing; a freshly built instance has "Off" here and therefore reads False.
                If (myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0) Then
                    Return False
                End If

                ' Any text other than exactly "On" reads as False, e.g. "Off", "ON" or "1".
                If Not myReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return False
                End If

                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only one of the two constants, so setting the Boolean
                ' normalizes the stored string. For example, a raw "ON" reads as False, and after
                ' setting True it becomes "On".
                If Value Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        '2010/10/12 Reason: Issue No.001.1 Commit Start
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Because mySenderInfoApportion starts as Nothing, a fresh instance returns False
                ' from this branch while SenderInfoApportion itself stays Nothing until something
                ' is assigned.
                If (mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0) Then
                    Return False
                End If

                ' Same ordinal, case-sensitive match as the receive-side flag: only "On" yields
                ' True.
                If Not mySenderInfoApportion.Equals(COMMON_ON) Then
                    Return False
                End If

                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Like the receive-side setter, this replaces whatever string was stored with "On"
                ' or "Off", so a Nothing value becomes "Off" once False is set.
                If Value Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        '2010/10/12 Reason: Issue No.001.1 Commit End
    End Class

    ''' <summary>
    ''' [IFAX]　情報項目
    ''' </summary>
    ''' <remarks>2011/06/21 Reason: Issue No.3</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ifax")> _
    Public Class CPermanentIfax

        ''' <summary> [Ifax] Invalid </summary>
        Private myEnable As String = "False"

        ''' <summary>[Ifax] 文字セット</summary>
        Private myCharSet As String = CharSet_us_ascii

        ''' <summary>
        ''' Character-set values offered for CharSet; myCharSet defaults to the first one. Neither
        ''' the CharSet setter nor Equals checks that a stored value is one of these.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"

        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"

        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        ''' <summary> [Ifax] 最大解像度 </summary>
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine

        ''' <summary>
        ''' Resolution values offered for MaxResolutionSetting, which defaults to SuperFine; as with
        ''' CharSet, the setter accepts any string.
        ''' </summary>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"

        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>[Ifax] MDN/DSN</summary>
        Private myMdnDsn As New CMdnDsn

        ''' <summary> [Ifax] 添付ファイルサイズ制限 </summary>
        Private myFileSize As String = "0"

        ''' <summary>[Ifax] レポート／リスト</summary>
        Private myReport As New CIfaxPermanentReport

        ''' <summary>[Ifax] 受信可能スキャンモード</summary>
        Private myMachineReceptionAbility As New CIfaxModeCapability

        ''' <summary>追加可否</summary>
        Private myContentTypeAddition As String = COMMON_OFF

        ''' <summary>On</summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>Off</summary>
        Public Const COMMON_OFF As String = "Off"

        '2010/01/28 [1588] 障害対応 start
        ' [Ifax] Invalid 
        Public Property Enable() As String
            Get
                ' Enable holds the string that gets serialized and starts as "False"; IsEnable
                ' converts it to and from Boolean.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ' [Ifax] 文字セット 
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal Value As String)
                myCharSet = Value
            End Set
        End Property
        '2010/01/28 [1588] 障害対応 end

        ' [Ifax] 最大解像度 
        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal Value As String)
                myMaxResolutionSetting = Value
            End Set
        End Property
        '20081107 追加 設定項目の追加 start
        ''' <summary>[Ifax] MDN/DSN</summary>
        Public Property MdnDsn() As CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal Value As CMdnDsn)
                myMdnDsn = Value
            End Set
        End Property

        '20081107 追加 設定項目の追加 end

        ' [Ifax] 添付ファイルサイズ制限 
        Public Property FileSize() As String
            Get
                ' The size limit is kept as a string, starting as "0"; nothing in this class
                ' parses it, so any text set here is stored and compared verbatim.
                Return myFileSize
            End Get
            Set(ByVal Value As String)
                myFileSize = Value
            End Set
        End Property

        ''' <summary>[Ifax] レポート／リスト</summary>
        Public Property Report() As CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CIfaxPermanentReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>[Ifax] 受信可能スキャンモード</summary>
        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal Value As CIfaxModeCapability)
                myMachineReceptionAbility = Value
            End Set
        End Property

        ''' <summary>追加可否</summary>
        Public Property ContentTypeAddition() As String
            Get
                ' Raw string behind IsContentTypeAddition, starting as "Off"; the setter stores
                ' any string unchecked.
                Return myContentTypeAddition
            End Get
            Set(ByVal Value As String)
                myContentTypeAddition = Value
            End Set
        End Property


        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        Public Sub New()
        End Sub

        '2011/06/21 Reason: Issue No.3 Commit Start
        ''' <summary> コピー作成</summary>
        Public Function Copy() As CPermanentIfax
            ' Strings are assigned directly and the three sub-objects (MdnDsn, Report,
            ' MachineReceptionAbility) through their own Copy, mirroring CPermanentFax.Copy.
            Dim copyInfo As New CPermanentIfax
            With copyInfo
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy()
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy()
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy()
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Copy = copyInfo
        End Function

        '2011/06/21 Reason: Issue No.3 Commit End
        '2011/06/21 Reason: Issue No.3 Commit Start
        ''' <summary>
        ''' 等しいかどうか
        ''' </summary>
        ''' <param name="objInfo">比較されるオブジェクト</param>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            ' Checks run in declaration order and return False at the first difference. The string
            ' members are compared with instance String.Equals, which is ordinal and
            ' case-sensitive, so "False" and "false" count as different settings.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.CharSet.Equals(.CharSet) Then
                    Return False
                End If

                If Not Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) Then
                    Return False
                End If

                If Not Me.MdnDsn.Equals(.MdnDsn) Then
                    Return False
                End If

                If Not Me.FileSize.Equals(.FileSize) Then
                    Return False
                End If

                If Not Me.Report.Equals(.Report) Then
                    Return False
                End If

                If Not Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) Then
                    Return False
                End If

                If Not Me.ContentTypeAddition.Equals(.ContentTypeAddition) Then
                    Return False
                End If
            End With

            Return True
        End Function

        '2011/06/21 Reason: Issue No.3 Commit End

        '[Ifax] 操作禁止
#Region "Ifax Enabled"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML; only the Enable string is written and
        ''' read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on a string accepts "True" or "False" in any letter case and numeric text
                ' such as "1" (True) or "0" (False); other text, including an empty string, raises
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so a round trip through IsEnable
                ' normalizes the stored text, e.g. "1" becomes "True".
                myEnable = CStr(Value)
            End Set
        End Property
#End Region
        '[Ifax] 操作禁止
#Region "Ifax ContentTypeAddition"
        ''' <summary>
        ''' Also excluded from XML; only ContentTypeAddition is serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                'デフォルト
                If (myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0) Then
                    ' The getter has a side effect: an empty or Nothing value is replaced in the
                    ' field by "Off", so reading this property changes what ContentTypeAddition
                    ' returns afterwards and what would be serialized.
                    myContentTypeAddition = COMMON_OFF
                End If

                ' Only the exact, case-sensitive "On" gives True; any other text gives False but
                ' is left unchanged in the field.
                If myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always stores one of the two constants, normalizing the field just as
                ' the Fax flag setters do.
                If (Value = True) Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' [ProcessDataIn ProcessDataInfraredRay]　情報項目
    ''' </summary>
    ''' <remarks>2011/06/21 Reason: Issue No.3</remarks>
    Public Class CPermanentImageAdjust

        '2010/07/14 add for [ProcessDataInfraredRay]  #10 プロセスコントロール CV60(285_1575) start
        ''' <summary> [ProcessDataIn] 高圧出力 </summary>
        Private myDensityShift As New CDensityShift
        '2010/07/14 add for [ProcessDataInfraredRay]  #10 プロセスコントロール CV60(285_1575) end

        '2010/08/06  add for [ProcessDataInfraredRay] #36 AE設定「背景色除去レベル」設定対応 cv60_1629 start
        ''' <summary> [ProcessDataInfraredRay] レベル種別</summary>
        Private myLevelType As String = ""
        ''' <summary> [ProcessDataInfraredRay] AEレベル</summary>
        Private myAeLevel As String = ""

        ''' <summary> [ProcessDataInfraredRay] ACSレベル</summary>
        Private myAcsLevel As String = ""
        '2010/08/06  add for [ProcessDataInfraredRay] #36 AE設定「背景色除去レベル」設定対応 cv60_1629 end

        '2010/07/14 add for [ProcessDataInfraredRay]  #10 プロセスコントロール CV60(285_1575) start
        ''' <summary> [ProcessDataIn] 高圧出力 </summary>
        Public Property DensityShift() As CDensityShift
            Get
                ' The density-shift settings start as a new CDensityShift, so Copy and Equals have
                ' an object to call even before anything is assigned.
                Return myDensityShift
            End Get
            Set(ByVal Value As CDensityShift)
                myDensityShift = Value
            End Set
        End Property
        '2010/07/14 add for [ProcessDataInfraredRay]  #10 プロセスコントロール CV60(285_1575) end


        '2010/08/06  add for [ProcessDataInfraredRay] #36 AE設定「背景色除去レベル」設定対応 cv60_1629 start
        ''' <summary> [ProcessDataInfraredRay] レベル種別</summary>
        Public Property LevelType() As String
            Get
                ' LevelType, AeLevel and AcsLevel start as empty strings rather than Nothing, so
                ' the instance Equals calls in this class's Equals can run on a freshly built
                ' object.
                Return myLevelType
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property

        ''' <summary> [ProcessDataInfraredRay] AEレベル</summary>
        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property

        ''' <summary> [ProcessDataInfraredRay] ACSレベル</summary>
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property

        'コンストラクター
        Public Sub New()
            ' MyBase.New() calls the Object constructor explicitly; this has the same effect as
            ' the implicit constructor call.
            MyBase.New()
        End Sub

        '2011/06/21 Reason: Issue No.3 Commit Start
        ''' <summary> コピー作成</summary>
        Public Function Copy() As CPermanentImageAdjust
            ' The single sub-object is copied through CDensityShift.Copy, and the three level
            ' strings are assigned directly because they are immutable.
            Dim copyInfo As New CPermanentImageAdjust
            With copyInfo
                .DensityShift = Me.DensityShift.Copy()
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Copy = copyInfo
        End Function

        '2011/06/21 Reason: Issue No.3 Commit End
        '2011/06/21 Reason: Issue No.3 Commit Start
        ''' <summary>
        ''' 等しいかどうか
        ''' </summary>
        ''' <param name="objInfo">比較されるオブジェクト</param>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            ' DensityShift is compared first and then the three level strings, each with an
            ' ordinal, case-sensitive comparison; the first difference returns False.
            With objInfo
                If Not Me.DensityShift.Equals(.DensityShift) Then
                    Return False
                End If

                If Not Me.LevelType.Equals(.LevelType) Then
                    Return False
                End If

                If Not Me.AeLevel.Equals(.AeLevel) Then
                    Return False
                End If

                If Not Me.AcsLevel.Equals(.AcsLevel) Then
                    Return False
                End If
            End With

            ' True only when the density shift and all three level strings matched.
            Return True
        End Function
        '2011/06/21 Reason: Issue No.3 Commit End
    End Class

    ''' <summary> [Network Fax ]　情報項目 </summary>
    Public Class CPermanentNetworkFax

        ''' <summary> [Network Fax] レポート関連</summary>
        Private myNetworkFaxReport As New CNetworkFaxReport

        ''' <summary>
        ''' Both network-fax sections start as new objects, following the same pattern as the other
        ''' classes so Copy and Equals can call into them on a fresh instance.
        ''' </summary>
        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                myNetworkFaxReport = Value
            End Set
        End Property

        ''' <summary> [Network Fax] 設定項目 </summary>
        Private myNetworkFaxSetting As New CNetworkFaxSetting

        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        Public Sub New()
        End Sub

        '2011/06/21 Reason: Issue No.3 Commit Start
        ''' <summary> コピー作成</summary>
        Public Function Copy() As CPermanentNetworkFax
            ' The report and setting sections are each duplicated with their own Copy, so the
            ' result holds no reference to this instance's section objects.
            Dim copyInfo As New CPermanentNetworkFax
            With copyInfo
                .NetworkFaxReport = Me.NetworkFaxReport.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Copy = copyInfo
        End Function

        '2011/06/21 Reason: Issue No.3 Commit End
        '2011/06/21 Reason: Issue No.3 Commit Start
        ''' <summary>
        ''' 等しいかどうか
        ''' </summary>
        ''' <param name="objInfo">比較されるオブジェクト</param>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            ' The report section is compared before the setting section; a mismatch in either
            ' returns False.
            With objInfo
                If Not Me.NetworkFaxReport.Equals(.NetworkFaxReport) Then
                    Return False
                End If

                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then
                    Return False
                End If
            End With

            ' Reached only when both network-fax sections matched.
            Return True
        End Function
        '2011/06/21 Reason: Issue No.3 Commit End
    End Class
End Namespace
