' Holds the permanent device settings for fax, Internet fax and image adjustment as three
' XML-serializable classes. Each class builds every member in its constructor, so a new instance
' has no Nothing references. Copy builds a new instance and fills it with per-member Copy results.
' Equals compares members in a fixed order and stops at the first difference. Settings stored as
' text are paired with XmlIgnore Boolean properties, so only the text form reaches the XML.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' #26328
    ''' クラス名：CPermanentFax
    ''' クラス説明：Device Permanent パーミッション設定（Setting）を保持する
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax
        ''' <summary>
        ''' Text values stored in FaxSendCircuitSetting, ReceiveInfoApportion and
        ''' SenderInfoApportion; the Boolean properties below test only for COMMON_ON, and the
        ''' comparison is case-sensitive.
        ''' </summary>
        Const COMMON_ON As String = "On"
        Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Each property below is a plain field wrapper with no validation, so a setter can store
        ''' Nothing; Copy and Equals call methods on every member and would then raise a
        ''' NullReferenceException.
        ''' </summary>
        Private myFaxID As Parameter.CFaxID
        Public Property FaxID() As Parameter.CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal value As Parameter.CFaxID)
                myFaxID = value
            End Set
        End Property

        Private myInformation As Parameter.CInformation
        Public Property Information() As Parameter.CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal value As Parameter.CInformation)
                myInformation = value
            End Set
        End Property

        Private myCircuitParameter As Parameter.CCircuitParameter
        Public Property CircuitParameter() As Parameter.CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As Parameter.CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        Private mySendReceiveMode As Parameter.CSendReceiveMode
        Public Property SendReceiveMode() As Parameter.CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal value As Parameter.CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        Private myPbx As Parameter.CPbx
        Public Property Pbx() As Parameter.CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal value As Parameter.CPbx)
                myPbx = value
            End Set
        End Property

        Private myReport As Parameter.CFaxPermanentReport
        Public Property Report() As Parameter.CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        Private myFunction As Parameter.CFaxPermanentFunction
        ''' <summary>
        ''' Keeps the XML element name "Function" while the property is called FunctionInfo, so the
        ''' serialized form does not depend on the property name.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As Parameter.CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal value As Parameter.CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property

        Private myForwarding As Parameter.CForwarding
        Public Property Forwarding() As Parameter.CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As Parameter.CForwarding)
                myForwarding = value
            End Set
        End Property

        Private myDialIn As Parameter.CDialIn
        Public Property DialIn() As Parameter.CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As Parameter.CDialIn)
                myDialIn = value
            End Set
        End Property

        Private myRemoteOn As Parameter.CRemoteOn
        Public Property RemoteOn() As Parameter.CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As Parameter.CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        Private myMemoryReceive As Parameter.CMemoryReceive
        Public Property MemoryReceive() As Parameter.CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As Parameter.CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        Private myResend As Parameter.CResend
        Public Property Resend() As Parameter.CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As Parameter.CResend)
                myResend = value
            End Set
        End Property

        Private myCloseReceive As Parameter.CCloseReceive
        Public Property CloseReceive() As Parameter.CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As Parameter.CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        Private myMultiLinesSetting As Parameter.CMultiLinesSetting
        Public Property MultiLinesSetting() As Parameter.CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As Parameter.CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        Private myNightTime As Parameter.CNightTime
        Public Property NightTime() As Parameter.CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As Parameter.CNightTime)
                myNightTime = value
            End Set
        End Property

        Private myFaxSender As Parameter.CFaxSender
        Public Property FaxSender() As Parameter.CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal value As Parameter.CFaxSender)
                myFaxSender = value
            End Set
        End Property

        Private myPCFaxSendSetting As Parameter.CPCFaxSendSetting
        Public Property PCFaxSendSetting() As Parameter.CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal value As Parameter.CPCFaxSendSetting)
                myPCFaxSendSetting = value
            End Set
        End Property

        'IsFaxSendCircuitSetting属性に対応する変数
        Private myFaxSendCircuitSetting As String
        ''' <summary>
        ''' Public, so XmlSerializer writes this text value; IsFaxSendCircuitSetting is its
        ''' XmlIgnore Boolean view and shares the same field.
        ''' </summary>
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal value As String)
                myFaxSendCircuitSetting = value
            End Set
        End Property

        Private myPCFaxSetting As Parameter.CPCFaxSetting
        Public Property PCFaxSetting() As Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal value As Parameter.CPCFaxSetting)
                myPCFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Like FaxSendCircuitSetting, this text is what gets serialized;
        ''' EnableReceiveInfoApportion reads and writes the same field as a Boolean.
        ''' </summary>
        Private myReceiveInfoApportion As String
        'EnableReceiveInfoApportion属性に対応する変数
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal value As String)
                myReceiveInfoApportion = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized text behind EnableSenderInfoApportion; the constructor sets it to "Off", so a
        ''' fresh object reads as False.
        ''' </summary>
        Private mySenderInfoApportion As String
        'EnableSenderInfoApportion属性に対応する変数
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal value As String)
                mySenderInfoApportion = value
            End Set
        End Property

        ''' <summary>
        ''' A second, independent CForwarding instance; Copy and Equals handle it separately from
        ''' Forwarding, so changing one never affects the other.
        ''' </summary>
        Private myForwarding2 As Parameter.CForwarding
        Public Property Forwarding2() As Parameter.CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal value As Parameter.CForwarding)
                myForwarding2 = value
            End Set
        End Property

        ''' <summary>
        ''' A second, independent CPCFaxSetting instance, copied and compared apart from
        ''' PCFaxSetting.
        ''' </summary>
        Private myPCFaxSetting2 As Parameter.CPCFaxSetting
        Public Property PCFaxSetting2() As Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal value As Parameter.CPCFaxSetting)
                myPCFaxSetting2 = value
            End Set
        End Property
        Private myFaxImageQualitySetting As Parameter.CFaxImageQualitySetting
        Public Property FaxImageQualitySetting() As Parameter.CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal value As Parameter.CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property
        ''' <summary>
        ''' 情報を初期化する
        ''' </summary>
        Public Sub New()
            ' Every object member gets its own new instance, so Copy and Equals can call members
            ' straight away without null checks.
            myFaxID = New Parameter.CFaxID
            myInformation = New Parameter.CInformation
            myCircuitParameter = New Parameter.CCircuitParameter
            mySendReceiveMode = New Parameter.CSendReceiveMode
            myPbx = New Parameter.CPbx
            myReport = New Parameter.CFaxPermanentReport
            myFunction = New Parameter.CFaxPermanentFunction
            myForwarding = New Parameter.CForwarding
            myDialIn = New Parameter.CDialIn
            myRemoteOn = New Parameter.CRemoteOn
            myMemoryReceive = New Parameter.CMemoryReceive
            myResend = New Parameter.CResend
            myCloseReceive = New Parameter.CCloseReceive
            myMultiLinesSetting = New Parameter.CMultiLinesSetting
            myNightTime = New Parameter.CNightTime
            myFaxSender = New Parameter.CFaxSender
            myPCFaxSendSetting = New Parameter.CPCFaxSendSetting
            ' The three text settings start as "Off", so their Boolean views read False until a
            ' setter or deserialized XML changes them.
            myFaxSendCircuitSetting = COMMON_OFF
            myPCFaxSetting = New Parameter.CPCFaxSetting
            myReceiveInfoApportion = COMMON_OFF
            myForwarding2 = New Parameter.CForwarding
            myPCFaxSetting2 = New Parameter.CPCFaxSetting
            myFaxImageQualitySetting = New Parameter.CFaxImageQualitySetting
            mySenderInfoApportion = COMMON_OFF
        End Sub
        ''' <summary>
        ''' コピーする
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CPermanentFax
            ' Builds a fresh CPermanentFax and then overwrites the defaults that its constructor
            ' created with copies of this object's members.
            Dim objInfo As New CPermanentFax
            With objInfo
                ' Each member's Copy result is cast back to the member's type; CType raises
                ' InvalidCastException if a Copy returns an object of some other type.
                .FaxID = CType(FaxID.Copy, Parameter.CFaxID)
                .Information = CType(Information.Copy, Parameter.CInformation)
                .CircuitParameter = CType(CircuitParameter.Copy, Parameter.CCircuitParameter)
                .SendReceiveMode = CType(SendReceiveMode.Copy, Parameter.CSendReceiveMode)
                .Pbx = CType(Pbx.Copy, Parameter.CPbx)
                .Report = CType(Report.Copy, Parameter.CFaxPermanentReport)
                .FunctionInfo = CType(FunctionInfo.Copy, Parameter.CFaxPermanentFunction)
                .Forwarding = CType(Forwarding.Copy, Parameter.CForwarding)
                .DialIn = CType(DialIn.Copy, Parameter.CDialIn)
                .RemoteOn = CType(RemoteOn.Copy, Parameter.CRemoteOn)
                .MemoryReceive = CType(MemoryReceive.Copy, Parameter.CMemoryReceive)
                .Resend = CType(Resend.Copy, Parameter.CResend)
                .CloseReceive = CType(CloseReceive.Copy, Parameter.CCloseReceive)
                .MultiLinesSetting = CType(MultiLinesSetting.Copy, Parameter.CMultiLinesSetting)
                .NightTime = CType(NightTime.Copy, Parameter.CNightTime)
                .FaxSender = CType(FaxSender.Copy, Parameter.CFaxSender)
                .PCFaxSendSetting = CType(PCFaxSendSetting.Copy, Parameter.CPCFaxSendSetting)
                ' Strings are assigned rather than copied because .NET strings are immutable, so
                ' sharing the reference cannot leak a later change between the two objects.
                .FaxSendCircuitSetting = FaxSendCircuitSetting
                .PCFaxSetting = CType(PCFaxSetting.Copy, Parameter.CPCFaxSetting)
                .ReceiveInfoApportion = ReceiveInfoApportion
                .Forwarding2 = CType(Forwarding2.Copy, Parameter.CForwarding)
                .PCFaxSetting2 = CType(PCFaxSetting2.Copy, Parameter.CPCFaxSetting)
                .FaxImageQualitySetting = CType(FaxImageQualitySetting.Copy, Parameter.CFaxImageQualitySetting)
                .SenderInfoApportion = SenderInfoApportion
            End With

            Return objInfo
        End Function
        ''' <summary>
        ''' 自分と指定されたCPermanentFaxオブジェクトのすべてのプロパティを比較
        ''' </summary>
        ''' <param name="objInfo">CPermanentFaxオブジェクト</param>
        ''' <returns>同等の場合、True</returns>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' objInfo must not be Nothing, because the first member access through With would
            ' raise a NullReferenceException. This method is an Overloads, not an Overrides, so a
            ' call through an Object-typed reference still runs the inherited Object.Equals.
            With objInfo
                ' Members are checked in declaration order and the first mismatch returns False,
                ' so members later in the list are not compared at all.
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
                ' String.Equals is ordinal and case-sensitive, so "off" and "Off" count as
                ' different even though both read False through IsFaxSendCircuitSetting.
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

                ' Reached only after all 24 members, the same set that the constructor and Copy
                ' handle, have matched.
                Return True
            End With
        End Function

        '#26386 ファクス：「On」/「Off」の属性追加に伴う対応 start
        '未定義要素やNULL値が設定されていた場合Offとして扱う
        ''' <summary>
        ''' ReceiveInfoApportion
        ''' </summary>
        ''' <returns>
        ''' True = On
        ''' False = Off、Other(未定義要素 or NULLが設定されていた場合)
        ''' </returns>
        <Xml.Serialization.XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing and "" both read as False, and the field is left unchanged, so Equals
                ' and serialization still see the original value.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                End If

                ' Only the exact text "On" gives True; "on", "ON" or "Yes" fall through to False,
                ' as does "Off".
                If myReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    '"On" 以外(Off、その他の定義外文字)は False(Off)として扱う
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two canonical texts, so after any set the serialized
                ' value is either "On" or "Off".
                If value Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Same rule as EnableReceiveInfoApportion: Nothing or "" reads False without
                ' writing to the field.
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                End If

                ' Exact, case-sensitive match with "On"; any other text reads False.
                If mySenderInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    '"On" 以外(Off、その他の定義外文字)は False(Off)として扱う
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores "On" for True and "Off" for False, so a stored value that was not
                ' recognized becomes canonical after the first set.
                If value Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        'EnableReceiveInfoApportion、EnableSenderInfoApportionと同じ処理をする
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Unlike the two Apportion getters, this getter writes "Off" into the field when
                ' it is Nothing or "". Reading the property therefore changes what Equals compares
                ' and what FaxSendCircuitSetting returns; for example, Nothing becomes "Off" after
                ' one read.
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) = True Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If

                ' After the fill above the field is never Nothing here, so Equals can be called on
                ' it safely; only the exact text "On" yields True.
                If myFaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes canonical "On" or "Off", which also replaces any text that was not
                ' recognized.
                If value Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property
        '#26386 ファクス: 「On」/「Off」の属性追加に伴う対応 end
    End Class
    '****************************************************************************************************
    'クラス名：CPermanentIfax
    'クラス説明：Ifax Permanent パーミッション設定（Setting）を保持する
    '****************************************************************************************************
    <Xml.Serialization.XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax

        ''' <summary>
        ''' Enable uses Boolean text ("True"/"False"), while ContentTypeAddition uses
        ''' COMMON_ON/COMMON_OFF. The two text pairs are not interchangeable, because IsEnable and
        ''' IsContentTypeAddition parse them differently.
        ''' </summary>
        Private myEnable As String
        Private myCharSet As String
        Private myMaxResolutionSetting As String
        Private myMdnDsn As Parameter.CMdnDsn
        Private myFileSize As String
        Private myReport As Parameter.CIfaxPermanentReport

        Private myMachineReceptionAbility As Parameter.CIfaxModeCapability

        ''' <summary>
        ''' Serialized text behind IsContentTypeAddition; the constructor starts it as "Off".
        ''' </summary>
        Private myContentTypeAddition As String

        ''' <summary>
        ''' CharSet_us_ascii
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CharSet_us_ascii As String = "us_ascii"
        ''' <summary>
        ''' CharSet_iso_2022_jp
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        ''' <summary>
        ''' CharSet_iso_8859_1
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        ''' <summary>
        ''' MaxResolutionSetting_SuperFine
        ''' </summary>
        ''' <remarks></remarks>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        ''' <summary>
        ''' MaxResolutionSetting_UltraSuperFine
        ''' </summary>
        ''' <remarks></remarks>
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        ''' <summary>
        ''' Public here, unlike the private pair in CPermanentFax, so other code can compare
        ''' ContentTypeAddition against them.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' CharSet
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal value As String)
                myCharSet = value
            End Set
        End Property

        ''' <summary>
        ''' MaxResolutionSetting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal value As String)
                myMaxResolutionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' MDN/DSN
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MdnDsn() As Parameter.CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal value As Parameter.CMdnDsn)
                myMdnDsn = value
            End Set
        End Property

        ''' <summary>
        ''' FileSize
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal value As String)
                myFileSize = value
            End Set
        End Property

        ''' <summary>
        ''' Report
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Report() As Parameter.CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' MachineReceptionAbility
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MachineReceptionAbility() As Parameter.CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal value As Parameter.CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

        ''' <summary>
        ''' ContentTypeAddition
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal value As String)
                myContentTypeAddition = value
            End Set
        End Property

        ''' <summary>
        ''' 情報を初期化する
        ''' </summary>
        Public Sub New()
            ' "False" is the text that CStr(False) produces, so IsEnable can parse the default
            ' with CBool and reads False.
            myEnable = "False"
            myCharSet = CharSet_us_ascii
            myMaxResolutionSetting = MaxResolutionSetting_SuperFine
            myMdnDsn = New Parameter.CMdnDsn
            ' FileSize is kept as text, so Equals compares it character by character: "0" and "00"
            ' are different values.
            myFileSize = "0"
            myReport = New Parameter.CIfaxPermanentReport
            myMachineReceptionAbility = New Parameter.CIfaxModeCapability
            ' Starts as "Off", so IsContentTypeAddition reads False on a new object.
            myContentTypeAddition = COMMON_OFF
        End Sub

        ''' <summary>
        ''' コピーする
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CPermanentIfax
            ' Builds a fresh CPermanentIfax. The four text members are shared by reference, and
            ' the three object members get their own copies through each member's Copy and a CType
            ' cast.
            Dim objInfo As New CPermanentIfax
            With objInfo
                .Enable = Enable
                .CharSet = CharSet
                .MaxResolutionSetting = MaxResolutionSetting
                .MdnDsn = CType(MdnDsn.Copy, Parameter.CMdnDsn)
                .FileSize = FileSize
                .Report = CType(Report.Copy, Parameter.CIfaxPermanentReport)
                .MachineReceptionAbility = CType(MachineReceptionAbility.Copy, Parameter.CIfaxModeCapability)
                .ContentTypeAddition = ContentTypeAddition
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 自分と指定されたCPermanentIfaxオブジェクトのすべてのプロパティを比較
        ''' </summary>
        ''' <param name="objInfo">CPermanentIfaxオブジェクト</param>
        ''' <returns>同等の場合、True</returns>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                ' Compares in declaration order and returns False at the first difference; objInfo
                ' and every member must be non-Nothing, or the call raises a
                ' NullReferenceException. Text comparison is ordinal, so "True" and "true" differ
                ' here even though CBool reads both as True.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not CharSet.Equals(.CharSet) Then
                    Return False
                End If
                If Not MaxResolutionSetting.Equals(.MaxResolutionSetting) Then
                    Return False
                End If
                If Not MdnDsn.Equals(.MdnDsn) Then
                    Return False
                End If
                If Not FileSize.Equals(.FileSize) Then
                    Return False
                End If
                If Not Report.Equals(.Report) Then
                    Return False
                End If
                If Not MachineReceptionAbility.Equals(.MachineReceptionAbility) Then
                    Return False
                End If
                If Not ContentTypeAddition.Equals(.ContentTypeAddition) Then
                    Return False
                End If
                ' Reached only when all eight members match.
                Return True
            End With
        End Function

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case and numeric text, so "1" reads True and
                ' "0" reads False. Text such as "On" cannot be converted and raises
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", so a value set through IsEnable always parses
                ' back with CBool.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' ContentTypeAddition
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Like IsFaxSendCircuitSetting, this getter writes "Off" into the field when it is
                ' Nothing or "", so a read can change the serialized text and the result of
                ' Equals.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If

                ' Only the exact, case-sensitive text "On" gives True.
                If myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    '"On" 以外(Off、その他の定義外文字)は False(Off)として扱う
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores canonical "On" or "Off".
                If value Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

    End Class
    ''' <summary>
    ''' #26328
    ''' Device Permanent パーミッション設定（Settings.Permanent.ImageAdjust）に対応するオブジェクト
    ''' </summary>
    Public Class CPermanentImageAdjust

        ''' <summary>
        ''' This class has no XmlType attribute, so XmlSerializer uses the class name as its XML
        ''' type name, unlike the "Fax" and "Ifax" names above.
        ''' </summary>
        Private myDensityShift As Parameter.CDensityShift
        Public Property DensityShift() As Parameter.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal value As Parameter.CDensityShift)
                myDensityShift = value
            End Set
        End Property

        ''' <summary>
        ''' LevelType, AeLevel and AcsLevel are unvalidated text; nothing in this class relates them
        ''' to one another.
        ''' </summary>
        Private myLevelType As String
        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal value As String)
                myLevelType = value
            End Set
        End Property

        Private myAeLevel As String
        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal value As String)
                myAeLevel = value
            End Set
        End Property

        Private myAcsLevel As String
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal value As String)
                myAcsLevel = value
            End Set
        End Property

        ''' <summary>
        ''' 情報を初期化する
        ''' </summary>
        Public Sub New()
            ' The text members start as empty strings rather than Nothing, so the String.Equals
            ' calls in Equals have an instance to run on.
            myDensityShift = New Parameter.CDensityShift
            myLevelType = ""
            myAeLevel = ""
            myAcsLevel = ""
        End Sub
        ''' <summary>
        ''' コピーする
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CPermanentImageAdjust
            ' Copies DensityShift through its own Copy and shares the three immutable strings with
            ' the new object.
            Dim objInfo As New CPermanentImageAdjust
            With objInfo
                .DensityShift = CType(DensityShift.Copy, Parameter.CDensityShift)
                .LevelType = LevelType
                .AeLevel = AeLevel
                .AcsLevel = AcsLevel
            End With

            Return objInfo
        End Function
        ''' <summary>
        ''' 自分と指定されたCPermanentImageAdjustオブジェクトのすべてのプロパティを比較
        ''' </summary>
        ''' <param name="objInfo">CPermanentImageAdjustオブジェクト</param>
        ''' <returns>同等の場合、True</returns>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            ' objInfo and DensityShift must not be Nothing. The three strings are compared
            ' ordinally and case-sensitively, and the method returns False at the first mismatch.
            With objInfo
                If DensityShift.Equals(.DensityShift) = False Then
                    Return False
                End If
                If LevelType.Equals(.LevelType) = False Then
                    Return False
                End If
                If AeLevel.Equals(.AeLevel) = False Then
                    Return False
                End If
                If AcsLevel.Equals(.AcsLevel) = False Then
                    Return False
                End If

                ' True only when DensityShift and all three level strings match.
                Return True
            End With
        End Function

    End Class

End Namespace
