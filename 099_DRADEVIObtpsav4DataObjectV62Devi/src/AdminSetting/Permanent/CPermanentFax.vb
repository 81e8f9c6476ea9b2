' Holds the persistent fax, internet fax, image adjustment and network fax administrator settings
' as XML-serializable classes. Each class keeps its values in private fields, nearly all preset to
' non-null defaults, and exposes them through plain properties that XmlSerializer reads and
' writes. Copy builds a new instance, copying nested objects through their own Copy and carrying
' strings over as they are. Equals walks the same members in the same order and returns at the
' first difference. Properties marked XmlIgnore give Boolean views of "On"/"Off" strings, so only
' the string form is stored in the XML.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' FAX設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax
        ''' <summary>
        ''' Every nested setting object is created here. A fresh instance can therefore be copied,
        ''' compared or serialized without any member being Nothing, which Copy and Equals need
        ''' because they call methods on each member directly.
        ''' </summary>
        Dim myFaxID As New Parameter.CFaxID
        Dim myInformation As New Parameter.CInformation
        Dim myCircuitParameter As New Parameter.CCircuitParameter
        Dim mySendReceiveMode As New Parameter.CSendReceiveMode
        Dim myPbx As New Parameter.CPbx
        Dim myReport As New Parameter.CFaxPermanentReport
        Dim myFunction As New Parameter.CFaxPermanentFunction
        Dim myForwarding As New Parameter.CForwarding
        Dim myDialIn As New Parameter.CDialIn
        Dim myRemoteOn As New Parameter.CRemoteOn
        Dim myMemoryReceive As New Parameter.CMemoryReceive
        Dim myResend As New Parameter.CResend
        Dim myCloseReceive As New Parameter.CCloseReceive
        Dim myMultiLinesSetting As New Parameter.CMultiLinesSetting
        Dim myNightTime As New Parameter.CNightTime
        Dim myFaxSender As New Parameter.CFaxSender
        Dim myPCFaxSendSetting As New Parameter.CPCFaxSendSetting
        ''' <summary>
        ''' Stored as the text "On" or "Off" so that it serializes as a plain string element.
        ''' IsFaxSendCircuitSetting is the Boolean view of this field.
        ''' </summary>
        Dim myFaxSendCircuitSetting As String = COMMON_OFF
        Dim myPCFaxSetting As New Parameter.CPCFaxSetting
        ''' <summary>
        ''' These two flags start as "Off". EnableReceiveInfoApportion and EnableSenderInfoApportion
        ''' read them as True only when the text is exactly "On".
        ''' </summary>
        Dim myReceiveInfoApportion As String = COMMON_OFF
        Dim mySenderInfoApportion As String = COMMON_OFF

        ''' <summary>
        ''' Forwarding2 and PCFaxSetting2 use the same types as Forwarding and PCFaxSetting but are
        ''' separate instances. Each pair serializes under its own property name, and Copy and
        ''' Equals treat the two members independently.
        ''' </summary>
        Dim myForwarding2 As New Parameter.CForwarding
        Dim myPCFaxSetting2 As New Parameter.CPCFaxSetting
        Dim myFaxImageQualitySetting As New Parameter.CFaxImageQualitySetting

        ''' <summary>
        ''' タグ：Fax ID
        ''' </summary>
        Public Property FaxID() As Parameter.CFaxID
            Set(ByVal Value As Parameter.CFaxID)
                myFaxID = Value
            End Set
            Get
                Return myFaxID
            End Get
        End Property

        ''' <summary>
        ''' タグ：Information
        ''' </summary>
        Public Property Information() As Parameter.CInformation
            Set(ByVal Value As Parameter.CInformation)
                myInformation = Value
            End Set
            Get
                Return myInformation
            End Get
        End Property

        ''' <summary>
        ''' タグ：Circuit Parameter
        ''' </summary>
        Public Property CircuitParameter() As Parameter.CCircuitParameter
            Set(ByVal Value As Parameter.CCircuitParameter)
                myCircuitParameter = Value
            End Set
            Get
                Return myCircuitParameter
            End Get
        End Property

        ''' <summary>
        '''タグ：送信／受信モード
        ''' </summary>
        Public Property SendReceiveMode() As Parameter.CSendReceiveMode
            Set(ByVal Value As Parameter.CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
            Get
                Return mySendReceiveMode
            End Get
        End Property

        ''' <summary>
        ''' タグ：PBX
        ''' </summary>
        Public Property Pbx() As Parameter.CPbx
            Set(ByVal Value As Parameter.CPbx)
                myPbx = Value
            End Set
            Get
                Return myPbx
            End Get
        End Property

        ''' <summary>
        ''' タグ：レポート
        ''' </summary>
        Public Property Report() As Parameter.CFaxPermanentReport
            Set(ByVal Value As Parameter.CFaxPermanentReport)
                myReport = Value
            End Set
            Get
                Return myReport
            End Get
        End Property

        ''' <summary>
        ''' タグ：ファンクション
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As Parameter.CFaxPermanentFunction
            Set(ByVal Value As Parameter.CFaxPermanentFunction)
                ' Because of the XmlElement attribute, XmlSerializer writes and reads this member
                ' as an element named "Function", not "FunctionInfo".
                myFunction = Value
            End Set
            Get
                Return myFunction
            End Get
        End Property

        ''' <summary>
        ''' タグ：転送設定(旧)
        ''' </summary>
        Public Property Forwarding() As Parameter.CForwarding
            Set(ByVal Value As Parameter.CForwarding)
                myForwarding = Value
            End Set
            Get
                Return myForwarding
            End Get
        End Property

        ''' <summary>
        ''' タグ：ダイヤルイン
        ''' </summary>
        Public Property DialIn() As Parameter.CDialIn
            Set(ByVal Value As Parameter.CDialIn)
                myDialIn = Value
            End Set
            Get
                Return myDialIn
            End Get
        End Property

        ''' <summary>
        ''' タグ：リモートON（リモートイネーブル）
        ''' </summary>
        Public Property RemoteOn() As Parameter.CRemoteOn
            Set(ByVal Value As Parameter.CRemoteOn)
                myRemoteOn = Value
            End Set
            Get
                Return myRemoteOn
            End Get
        End Property

        ''' <summary>
        ''' タグ：メモリー受信
        ''' </summary>
        Public Property MemoryReceive() As Parameter.CMemoryReceive
            Set(ByVal Value As Parameter.CMemoryReceive)
                myMemoryReceive = Value
            End Set
            Get
                Return myMemoryReceive
            End Get
        End Property

        ''' <summary>
        ''' タグ：再送
        ''' </summary>
        Public Property Resend() As Parameter.CResend
            Set(ByVal Value As Parameter.CResend)
                myResend = Value
            End Set
            Get
                Return myResend
            End Get
        End Property

        ''' <summary>
        ''' タグ：クローズドレシーブ
        ''' </summary>
        Public Property CloseReceive() As Parameter.CCloseReceive
            Set(ByVal Value As Parameter.CCloseReceive)
                myCloseReceive = Value
            End Set
            Get
                Return myCloseReceive
            End Get
        End Property

        ''' <summary>
        ''' タグ：多回線設定
        ''' </summary>
        Public Property MultiLinesSetting() As Parameter.CMultiLinesSetting
            Set(ByVal Value As Parameter.CMultiLinesSetting)
                myMultiLinesSetting = Value
            End Set
            Get
                Return myMultiLinesSetting
            End Get
        End Property

        ''' <summary>
        ''' タグ：夜間時間帯
        ''' </summary>
        Public Property NightTime() As Parameter.CNightTime
            Set(ByVal Value As Parameter.CNightTime)
                myNightTime = Value
            End Set
            Get
                Return myNightTime
            End Get
        End Property

        ''' <summary>
        ''' タグ：送信者表示環境(旧)
        ''' </summary>
        Public Property FaxSender() As Parameter.CFaxSender
            Set(ByVal Value As Parameter.CFaxSender)
                myFaxSender = Value
            End Set
            Get
                Return myFaxSender
            End Get
        End Property

        ''' <summary>
        ''' タグ：PC送信ファクス設定
        ''' </summary>
        Public Property PCFaxSendSetting() As Parameter.CPCFaxSendSetting
            Set(ByVal Value As Parameter.CPCFaxSendSetting)
                myPCFaxSendSetting = Value
            End Set
            Get
                Return myPCFaxSendSetting
            End Get
        End Property

        ''' <summary>
        ''' タグ：送信時に種別毎に回線の指定を有効にする
        ''' </summary>
        Public Property FaxSendCircuitSetting() As String
            Set(ByVal Value As String)
                ' Any string is accepted here, including Nothing or text other than "On"/"Off".
                ' The Boolean view treats anything except exactly "On" as False.
                myFaxSendCircuitSetting = Value
            End Set
            Get
                Return myFaxSendCircuitSetting
            End Get
        End Property

        ''' <summary>
        ''' タグ：PCファクス設定
        ''' </summary>
        Public Property PCFaxSetting() As Parameter.CPCFaxSetting
            Set(ByVal Value As Parameter.CPCFaxSetting)
                myPCFaxSetting = Value
            End Set
            Get
                Return myPCFaxSetting
            End Get
        End Property

        ''' <summary>
        ''' タグ：受信情報割付への文字列出力(旧)
        ''' </summary>
        Public Property ReceiveInfoApportion() As String
            Set(ByVal Value As String)
                ' Accepts any text without checking it. EnableReceiveInfoApportion returns True
                ' only for exactly "On", so "on" or "ON" read as False.
                myReceiveInfoApportion = Value
            End Set
            Get
                Return myReceiveInfoApportion
            End Get
        End Property
        ''' <summary>
        ''' タグ：送信者表示環境
        ''' </summary>
        Public Property SenderInfoApportion() As String
            Set(ByVal Value As String)
                mySenderInfoApportion = Value
            End Set
            Get
                Return mySenderInfoApportion
            End Get
        End Property

        ''' <summary>
        ''' タグ：転送設定
        ''' </summary>
        Public Property Forwarding2() As Parameter.CForwarding
            Set(ByVal Value As Parameter.CForwarding)
                myForwarding2 = Value
            End Set
            Get
                Return myForwarding2
            End Get
        End Property
        ''' <summary>
        ''' タグ：PCファクス設定
        ''' </summary>
        Public Property PCFaxSetting2() As Parameter.CPCFaxSetting
            Set(ByVal Value As Parameter.CPCFaxSetting)
                myPCFaxSetting2 = Value
            End Set
            Get
                Return myPCFaxSetting2
            End Get
        End Property

        ''' <summary>
        ''' タグ：ファクス受信画質優先設定
        ''' </summary>
        Public Property FaxImageQualitySetting() As Parameter.CFaxImageQualitySetting
            Set(ByVal Value As Parameter.CFaxImageQualitySetting)
                myFaxImageQualitySetting = Value
            End Set
            Get
                Return myFaxImageQualitySetting
            End Get
        End Property

        ''' <summary>
        ''' These values are case-sensitive markers. The Boolean properties write exactly these
        ''' strings and compare against them with ordinal String.Equals.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        '''コンストラクター
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成します。
        ''' </summary>
        Public Function Copy() As CPermanentFax

            ' The new instance starts with its own default sub-objects, and every one of them is
            ' replaced below. The copy therefore shares no nested object with the source. Each
            ' source member must be non-null, because its Copy is called directly.
            Dim objCopy As New CPermanentFax

            With objCopy
                .FaxID = FaxID.Copy()
                .Information = Information.Copy()
                .CircuitParameter = CircuitParameter.Copy()
                .SendReceiveMode = SendReceiveMode.Copy()
                .Pbx = Pbx.Copy()
                .Report = Report.Copy()
                .FunctionInfo = FunctionInfo.Copy()
                .Forwarding = Forwarding.Copy()
                .DialIn = DialIn.Copy()
                .RemoteOn = RemoteOn.Copy()
                .MemoryReceive = MemoryReceive.Copy()
                .Resend = Resend.Copy()
                .CloseReceive = CloseReceive.Copy()
                .MultiLinesSetting = MultiLinesSetting.Copy()
                .NightTime = NightTime.Copy()
                .FaxSender = FaxSender.Copy()
                .PCFaxSendSetting = PCFaxSendSetting.Copy()
                ' Strings are immutable, so assigning the reference gives an independent value.
                ' Only the nested setting objects need an explicit Copy.
                .FaxSendCircuitSetting = FaxSendCircuitSetting
                .PCFaxSetting = PCFaxSetting.Copy()
                .ReceiveInfoApportion = ReceiveInfoApportion
                .Forwarding2 = Forwarding2.Copy()
                .PCFaxSetting2 = PCFaxSetting2.Copy()
                .FaxImageQualitySetting = FaxImageQualitySetting.Copy()
                .SenderInfoApportion = SenderInfoApportion
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' Compares this instance with objInfo member by member and returns False at the first
        ''' mismatch, so later members are not examined. objInfo and each member on this side must
        ''' be non-null. String members use ordinal, case-sensitive String.Equals, so "On" and "on"
        ''' differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean

            ' Each left-hand member is this instance's own property, and each dotted member
            ' belongs to objInfo. For example, FaxID.Equals(.FaxID) compares this FaxID with
            ' objInfo.FaxID.
            With objInfo
                If FaxID.Equals(.FaxID) = False Then
                    Return False
                End If
                If Information.Equals(.Information) = False Then
                    Return False
                End If
                If CircuitParameter.Equals(.CircuitParameter) = False Then
                    Return False
                End If
                If SendReceiveMode.Equals(.SendReceiveMode) = False Then
                    Return False
                End If
                If Pbx.Equals(.Pbx) = False Then
                    Return False
                End If
                If Report.Equals(.Report) = False Then
                    Return False
                End If
                If FunctionInfo.Equals(.FunctionInfo) = False Then
                    Return False
                End If
                If Forwarding.Equals(.Forwarding) = False Then
                    Return False
                End If
                If DialIn.Equals(.DialIn) = False Then
                    Return False
                End If
                If RemoteOn.Equals(.RemoteOn) = False Then
                    Return False
                End If
                If MemoryReceive.Equals(.MemoryReceive) = False Then
                    Return False
                End If
                If Resend.Equals(.Resend) = False Then
                    Return False
                End If
                If CloseReceive.Equals(.CloseReceive) = False Then
                    Return False
                End If
                If MultiLinesSetting.Equals(.MultiLinesSetting) = False Then
                    Return False
                End If
                If NightTime.Equals(.NightTime) = False Then
                    Return False
                End If
                If FaxSender.Equals(.FaxSender) = False Then
                    Return False
                End If
                If PCFaxSendSetting.Equals(.PCFaxSendSetting) = False Then
                    Return False
                End If
                ' This is a plain string comparison. A value set through the Boolean view ("On")
                ' and one set directly as "On" compare equal, while "Off" and an empty string do
                ' not.
                If FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) = False Then
                    Return False
                End If
                If PCFaxSetting.Equals(.PCFaxSetting) = False Then
                    Return False
                End If
                If ReceiveInfoApportion.Equals(.ReceiveInfoApportion) = False Then
                    Return False
                End If
                If Forwarding2.Equals(.Forwarding2) = False Then
                    Return False
                End If
                If PCFaxSetting2.Equals(.PCFaxSetting2) = False Then
                    Return False
                End If
                If FaxImageQualitySetting.Equals(.FaxImageQualitySetting) = False Then
                    Return False
                End If
                If SenderInfoApportion.Equals(.SenderInfoApportion) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' Boolean view over ReceiveInfoApportion. It is excluded from XML, so the serialized
        ''' document carries only the string and is not written twice.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
       Public Property EnableReceiveInfoApportion() As Boolean
            Set(ByVal value As Boolean)
                ' True is stored as "On" and False as "Off". Any other text previously held is
                ' overwritten.
                If (value = True) Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
            Get
                ' Nothing or an empty string reads as False. The field is left unchanged, so
                ' ReceiveInfoApportion still returns the empty value.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                End If

                ' Only an exact, case-sensitive "On" yields True. For example, "On" gives True,
                ' while "on" or "Off" give False.
                If myReceiveInfoApportion.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' Boolean view over SenderInfoApportion, hidden from XML. Setting it writes "On" or "Off"
        ''' into the same field that SenderInfoApportion exposes.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
       Public Property EnableSenderInfoApportion() As Boolean
            Set(ByVal value As Boolean)
                If (value = True) Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
            Get
                ' Like the receive-info view, Nothing or empty reads as False without changing the
                ' stored string.
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                End If

                If mySenderInfoApportion.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' Boolean view over FaxSendCircuitSetting, excluded from serialization. Unlike the other
        ''' two views, its getter also normalizes the stored value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
            Get
                ' A Nothing or empty field is rewritten to "Off" before the comparison. Reading
                ' this property can therefore change what FaxSendCircuitSetting later returns and
                ' what Equals compares, for example turning "" into "Off".
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If

                ' Only exact "On" gives True. Any other non-empty text gives False and is left as
                ' it is.
                If myFaxSendCircuitSetting.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' IFAX設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ifax")> _
                Public Class CPermanentIfax
        ''' <summary>
        ''' Enable is kept as the text "False" or "True", not "On"/"Off". The IsEnable property
        ''' converts between this text and a Boolean.
        ''' </summary>
        Dim myEnable As String = "False"
        ''' <summary>
        ''' CharSet and MaxResolutionSetting default to the first constant of their groups below.
        ''' The setters do not check values against these constants.
        ''' </summary>
        Dim myCharSet As String = CharSet_us_ascii
        Dim myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Dim myMdnDsn As New Parameter.CMdnDsn
        ''' <summary>
        ''' FileSize is held as text starting at "0" and is copied and compared as a string, never
        ''' as a number. For example, "0" and "00" are not equal.
        ''' </summary>
        Dim myFileSize As String = "0"
        Dim myReport As New Parameter.CIfaxPermanentReport
        Dim myMachineReceptionAbility As New Parameter.CIfaxModeCapability
        ''' <summary>
        ''' ContentTypeAddition uses the "On"/"Off" convention that IsContentTypeAddition reads and
        ''' writes.
        ''' </summary>
        Dim myContentTypeAddition As String = COMMON_OFF

        ' 文字セット定数
        Public Const CharSet_us_ascii As String = "us_ascii"
        ''' <summary>
        ''' These constants are the allowed text values for CharSet and MaxResolutionSetting. They
        ''' are public so callers can assign and compare against the same strings.
        ''' </summary>
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        ' 最大解像度定数
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' タグ：使用設定
        ''' </summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>
        ''' タグ：文字セット
        ''' </summary>
        Public Property CharSet() As String
            Set(ByVal Value As String)
                myCharSet = Value
            End Set
            Get
                Return myCharSet
            End Get
        End Property

        ''' <summary>
        ''' タグ：最大解像度
        ''' </summary>
        Public Property MaxResolutionSetting() As String
            Set(ByVal Value As String)
                myMaxResolutionSetting = Value
            End Set
            Get
                Return myMaxResolutionSetting
            End Get
        End Property
        ''' <summary>
        ''' タグ：MDNメッセージ
        ''' </summary>
        Public Property MdnDsn() As Parameter.CMdnDsn
            Set(ByVal Value As Parameter.CMdnDsn)
                myMdnDsn = Value
            End Set
            Get
                Return myMdnDsn
            End Get
        End Property
        ''' <summary>
        ''' タグ：最大サイズ
        ''' </summary>
        Public Property FileSize() As String
            Set(ByVal Value As String)
                myFileSize = Value
            End Set
            Get
                Return myFileSize
            End Get
        End Property
        ''' <summary>
        ''' タグ：レポート
        ''' </summary>
        Public Property Report() As Parameter.CIfaxPermanentReport
            Set(ByVal Value As Parameter.CIfaxPermanentReport)
                myReport = Value
            End Set
            Get
                Return myReport
            End Get
        End Property
        ''' <summary>
        ''' タグ：機器受信能力
        ''' </summary>
        Public Property MachineReceptionAbility() As Parameter.CIfaxModeCapability
            Set(ByVal Value As Parameter.CIfaxModeCapability)
                myMachineReceptionAbility = Value
            End Set
            Get
                Return myMachineReceptionAbility
            End Get
        End Property

        ''' <summary>
        ''' タグ：Content-Type の追加と設定
        ''' </summary>
        Public Property ContentTypeAddition() As String
            Set(ByVal Value As String)
                myContentTypeAddition = Value
            End Set
            Get
                Return myContentTypeAddition
            End Get
        End Property


        ''' <summary>
        ''' These are public here, unlike the private pair in CPermanentFax, so callers can compare
        ''' ContentTypeAddition with the same markers.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        '''コンストラクター
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成します。
        ''' </summary>
        Public Function Copy() As CPermanentIfax

            ' The three nested objects are copied through their own Copy methods. All other
            ' members are strings and are carried over by reference.
            Dim objCopy As New CPermanentIfax

            With objCopy
                .Enable = Enable
                .CharSet = CharSet
                .MaxResolutionSetting = MaxResolutionSetting
                .MdnDsn = MdnDsn.Copy()
                .FileSize = FileSize
                .Report = Report.Copy()
                .MachineReceptionAbility = MachineReceptionAbility.Copy()
                .ContentTypeAddition = ContentTypeAddition
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' Returns False at the first differing member, comparing strings ordinally and
        ''' case-sensitively. objInfo and every member on this side must be non-null.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If CharSet.Equals(.CharSet) = False Then
                    Return False
                End If
                If MaxResolutionSetting.Equals(.MaxResolutionSetting) = False Then
                    Return False
                End If
                If MdnDsn.Equals(.MdnDsn) = False Then
                    Return False
                End If
                If FileSize.Equals(.FileSize) = False Then
                    Return False
                End If
                If Report.Equals(.Report) = False Then
                    Return False
                End If
                If MachineReceptionAbility.Equals(.MachineReceptionAbility) = False Then
                    Return False
                End If
                If ContentTypeAddition.Equals(.ContentTypeAddition) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

#Region " Booleanプロパティ "
        ''' <summary>
        ''' Boolean view of Enable, hidden from XML. It relies on Visual Basic's implicit conversion
        ''' between Boolean and String rather than the "On"/"Off" markers.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the string field stores its text form, "True" or "False".
                ' Enable then returns that text and serializes it.
                myEnable = value
            End Set
            Get
                ' The stored text is converted back to Boolean. The default "False" and the
                ' "True"/"False" written by the setter convert; the getter depends on the field
                ' holding text of that kind.
                Return myEnable
            End Get
        End Property

        ''' <summary>
        ''' Boolean view over ContentTypeAddition, kept out of the XML so that only the string form
        ''' is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
            Get
                ' Nothing or empty is normalized to "Off" in the field itself. Reading the
                ' property can therefore change what ContentTypeAddition returns afterwards.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If

                If myContentTypeAddition.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region

    End Class

    ''' <summary>
    ''' 画調整設定
    ''' </summary>
    Public Class CPermanentImageAdjust
        ''' <summary>
        ''' The three level strings start empty rather than Nothing. This keeps Equals, which calls
        ''' String.Equals on them, from failing on a freshly built instance.
        ''' </summary>
        Dim myDensityShift As New Parameter.CDensityShift
        ''' <summary>
        ''' LevelType, AeLevel and AcsLevel are free-form text with no checking. An empty string is
        ''' their unset state and compares equal only to another empty string.
        ''' </summary>
        Dim myLevelType As String = ""
        Dim myAeLevel As String = ""
        Dim myAcsLevel As String = ""

        ''' <summary>
        ''' タグ：濃度シフト
        ''' </summary>
        Public Property DensityShift() As Parameter.CDensityShift
            Set(ByVal Value As Parameter.CDensityShift)
                myDensityShift = Value
            End Set
            Get
                Return myDensityShift
            End Get
        End Property

        ''' <summary>
        ''' タグ：レベル設定種別
        ''' </summary>
        Public Property LevelType() As String
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
            Get
                Return myLevelType
            End Get
        End Property

        ''' <summary>
        ''' タグ：AE動作レベル
        ''' </summary>
        Public Property AeLevel() As String
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
            Get
                Return myAeLevel
            End Get
        End Property

        ''' <summary>
        ''' タグ：ACS動作レベル
        ''' </summary>
        Public Property AcsLevel() As String
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
            Get
                Return myAcsLevel
            End Get
        End Property

        ''' <summary>
        '''コンストラクター
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成します。
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust

            ' DensityShift is copied through its own Copy, so the new instance does not share it
            ' with the source. The strings are assigned directly.
            Dim objCopy As New CPermanentImageAdjust

            With objCopy
                .DensityShift = DensityShift.Copy()
                .LevelType = LevelType
                .AeLevel = AeLevel
                .AcsLevel = AcsLevel
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' Compares DensityShift first and then the three strings in order, returning False at the
        ''' first mismatch. objInfo and this instance's members must be non-null.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean

            With objInfo
                If DensityShift.Equals(.DensityShift) = False Then
                    Return False
                End If
                ' String comparison is ordinal and case-sensitive, so levels that differ only in
                ' case count as different.
                If LevelType.Equals(.LevelType) = False Then
                    Return False
                End If
                If AeLevel.Equals(.AeLevel) = False Then
                    Return False
                End If
                If AcsLevel.Equals(.AcsLevel) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class


    ''' <summary>
    ''' NetworkFax設定
    ''' </summary>
    Public Class CPermanentNetworkFax
        ''' <summary>
        ''' Both nested objects are created up front so that Copy and Equals, which call into them
        ''' directly, work on a fresh instance.
        ''' </summary>
        Dim myNetworkFaxReport As New Parameter.CNetworkFaxReport
        Dim myNetworkFaxSetting As New Parameter.CNetworkFaxSetting

        ''' <summary>
        ''' タグ：ディフォルトレポート印刷設定
        ''' </summary>
        Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
            Set(ByVal Value As Parameter.CNetworkFaxReport)
                myNetworkFaxReport = Value
            End Set
            Get
                Return myNetworkFaxReport
            End Get
        End Property

        ''' <summary>
        ''' タグ：ネットワークFAXサービス用のFAX設定
        ''' </summary>
        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Set(ByVal Value As Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
            Get
                Return myNetworkFaxSetting
            End Get
        End Property

        ''' <summary>
        '''コンストラクター
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成します。
        ''' </summary>
        Public Function Copy() As CPermanentNetworkFax

            ' Builds a new instance and replaces both of its default members with copies of this
            ' instance's members, so the result shares neither object with the source.
            Dim objCopy As New CPermanentNetworkFax

            With objCopy
                .NetworkFaxReport = NetworkFaxReport.Copy()
                .NetworkFaxSetting = NetworkFaxSetting.Copy()
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' True only when both the report and the setting objects report equality. The report is
        ''' checked first and a mismatch there returns at once. objInfo must be non-null.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean

            With objInfo
                If NetworkFaxReport.Equals(.NetworkFaxReport) = False Then
                    Return False
                End If
                If NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class

End Namespace
