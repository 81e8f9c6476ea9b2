' Holds the administrator settings data classes for fax display options, fax line detection mode,
' file and header/footer stamps, ICC profiles, network fax and OpenAPI applications. Each class
' follows the same pattern. The constructor fills every member with a default. Copy builds a fresh
' instance and overwrites each member, handing nested objects to their own Copy. Equals compares
' members in declaration order and returns False at the first mismatch. No state is shared between
' instances. Copy and Equals call methods on the members, so members must stay non-Nothing and
' Equals needs a non-Nothing argument.
Namespace AdminSetting.Permanent

#Region " CFaxDisplaySetting "

    ''' <summary>
    ''' ファックス利用設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFaxDisplaySetting

#Region " event/class/structure "

#Region " private variable "
        ''' <summary>
        ''' Each of these eight fields holds the text form of one on/off option. The constructor
        ''' sets every one to COM_OFF, but the string properties let any text, including Nothing, be
        ''' stored here unchanged.
        ''' </summary>
        Private myClosedAreaRX As String
        Private myForcedMemoryReceived As String
        Private myRejectCalls As String
        Private myRelay As String
        Private myReTransmission As String
        Private myDialIn As String
        Private myRemoteRX As String
        Private myNumberDisplay As String
#End Region ' private variable

#Region " constant "
        ''' <summary>
        ''' COM_ON and COM_OFF are the only values the Is* setters ever write. The Is* getters
        ''' compare against COM_ON after upper-casing both sides, so "on" or "ON" also reads as
        ''' True, while any other text, such as "1", reads as False.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"
#End Region ' constant

#End Region ' event/class/structure

#Region " function "

#Region " public property "
        ''' <summary>
        ''' 限定エリア受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ClosedAreaRX() As String
            Get
                ' The string properties return and store the raw field text with no check or
                ' normalising, so serialized values keep their exact spelling. The Is* properties
                ' further down give the checked boolean view of the same fields.
                Return (myClosedAreaRX)
            End Get
            Set(ByVal Value As String)
                ' Assigning Nothing is allowed here. IsClosedAreaRX will later turn it into
                ' COM_OFF when read, but until then Copy passes the Nothing on and Equals sees it
                ' as it is.
                myClosedAreaRX = Value
            End Set
        End Property
        ''' <summary>
        ''' 強制メモリー受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ForcedMemoryReceived() As String
            Get
                ' Raw pass-through like ClosedAreaRX; IsForcedMemoryReceived reads and writes the
                ' same field as a Boolean.
                Return (myForcedMemoryReceived)
            End Get
            Set(ByVal Value As String)
                myForcedMemoryReceived = Value
            End Set
        End Property
        ''' <summary>
        ''' 着信拒否
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RejectCalls() As String
            Get
                ' Raw pass-through; IsRejectCalls is the boolean view of this field.
                Return (myRejectCalls)
            End Get
            Set(ByVal Value As String)
                myRejectCalls = Value
            End Set
        End Property
        ''' <summary>
        ''' 中継機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Relay() As String
            Get
                ' Raw pass-through; IsRelay is the boolean view of this field.
                Return (myRelay)
            End Get
            Set(ByVal Value As String)
                myRelay = Value
            End Set
        End Property
        ''' <summary>
        ''' 再送信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReTransmission() As String
            Get
                ' Raw pass-through; IsReTransmission is the boolean view of this field.
                Return (myReTransmission)
            End Get
            Set(ByVal Value As String)
                myReTransmission = Value
            End Set
        End Property
        ''' <summary>
        ''' ダイヤルイン機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DialIn() As String
            Get
                ' Raw pass-through; IsDialIn is the boolean view of this field.
                Return (myDialIn)
            End Get
            Set(ByVal Value As String)
                myDialIn = Value
            End Set
        End Property
        ''' <summary>
        ''' 遠隔受信（外線発信）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RemoteRX() As String
            Get
                ' Raw pass-through; IsRemoteRX is the boolean view of this field.
                Return (myRemoteRX)
            End Get
            Set(ByVal Value As String)
                myRemoteRX = Value
            End Set
        End Property
        ''' <summary>
        ''' 車両電話対応（相手先表示番号）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberDisplay() As String
            Get
                ' Raw pass-through; IsNumberDisplay is the boolean view of this field.
                Return (myNumberDisplay)
            End Get
            Set(ByVal Value As String)
                myNumberDisplay = Value
            End Set
        End Property
#End Region ' public property

#Region " public function "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '----- 値を設定 -----
            myClosedAreaRX = COM_OFF
            ' Every option starts as COM_OFF. A newly built instance therefore reads False from
            ' all eight Is* properties, and two new instances are Equal.
            myForcedMemoryReceived = COM_OFF
            myRejectCalls = COM_OFF
            myRelay = COM_OFF
            myReTransmission = COM_OFF
            myDialIn = COM_OFF
            myRemoteRX = COM_OFF
            myNumberDisplay = COM_OFF
        End Sub
        ''' <summary>
        ''' コピー関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxDisplaySetting
            'オブジェクトを作成
            Dim objInfo As New CFaxDisplaySetting
            ' The new instance already holds COM_OFF everywhere from its constructor. Each value
            ' is then overwritten through the string properties, so the copy keeps the source's
            ' exact text, including lower-case "on" or Nothing, rather than a normalised form.
            ' .NET strings are immutable, so sharing the same string objects keeps the two
            ' instances independent.
            With objInfo
                .ClosedAreaRX = ClosedAreaRX
                .ForcedMemoryReceived = ForcedMemoryReceived
                .RejectCalls = RejectCalls
                .Relay = Relay
                .ReTransmission = ReTransmission
                .DialIn = DialIn
                .RemoteRX = RemoteRX
                .NumberDisplay = NumberDisplay
            End With
            'オブジェクトを返す
            Return (objInfo)
        End Function
        ''' <summary>
        ''' 対象インスタンス比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
            ' Fields are compared in declaration order with String.Equals, which is ordinal and
            ' case-sensitive. For example, "On" against "on" gives False even though both Is*
            ' getters read True. objInfo must not be Nothing. A Nothing field on this instance
            ' raises NullReferenceException, while a Nothing only on objInfo's side just yields
            ' False.
            With objInfo
                If Not (ClosedAreaRX.Equals(.ClosedAreaRX)) Then Return (False)
                If Not (ForcedMemoryReceived.Equals(.ForcedMemoryReceived)) Then Return (False)
                If Not (RejectCalls.Equals(.RejectCalls)) Then Return (False)
                If Not (Relay.Equals(.Relay)) Then Return (False)
                If Not (ReTransmission.Equals(.ReTransmission)) Then Return (False)
                If Not (DialIn.Equals(.DialIn)) Then Return (False)
                If Not (RemoteRX.Equals(.RemoteRX)) Then Return (False)
                If Not (NumberDisplay.Equals(.NumberDisplay)) Then Return (False)
            End With
            ' Reached only when all eight strings matched exactly.
            Return (True)
        End Function
#End Region ' public function

#Region " property (for internal use) "
        ''' <summary>
        ''' 限定エリア受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsClosedAreaRX() As Boolean
            Get
                ' This getter writes COM_OFF back into the field when the field is Nothing or
                ' empty. Reading the property can therefore change what ClosedAreaRX, Copy and
                ' Equals see afterwards. For example, with the field Nothing, the read returns
                ' False and leaves "Off" stored.
                If (myClosedAreaRX Is Nothing) OrElse (myClosedAreaRX.Length = 0) Then myClosedAreaRX = COM_OFF
                ' Upper-casing both sides makes the test case-insensitive: "on" becomes "ON" and
                ' matches, while "Off" or "Yes" does not.
                Return (myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper))
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores only the exact constants, so a round trip through this
                ' property replaces any other spelling with "On" or "Off".
                If (Value) Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' 強制メモリー受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' These boolean views carry XmlIgnore, so XmlSerializer writes only the string
                ' properties and the On/Off text is the persisted form. As in IsClosedAreaRX,
                ' Nothing or empty is first rewritten to COM_OFF.
                If (myForcedMemoryReceived Is Nothing) OrElse (myForcedMemoryReceived.Length = 0) Then myForcedMemoryReceived = COM_OFF
                ' Case-insensitive match against COM_ON; any text other than some casing of "On"
                ' gives False.
                Return (myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper))
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    myForcedMemoryReceived = COM_ON
                Else
                    myForcedMemoryReceived = COM_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' 着信拒否
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsRejectCalls() As Boolean
            Get
                ' Same normalise-then-compare steps: reading may rewrite myRejectCalls from
                ' Nothing or empty to "Off" before testing.
                If (myRejectCalls Is Nothing) OrElse (myRejectCalls.Length = 0) Then myRejectCalls = COM_OFF
                Return (myRejectCalls.ToUpper.Equals(COM_ON.ToUpper))
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    ' Writes the exact constant, discarding whatever spelling was stored before.
                    myRejectCalls = COM_ON
                Else
                    myRejectCalls = COM_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' 再送信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsReTransmission() As Boolean
            Get
                ' Reading may rewrite myReTransmission to COM_OFF when it was Nothing or empty, so
                ' a later Equals can change its result after this getter runs.
                If (myReTransmission Is Nothing) OrElse (myReTransmission.Length = 0) Then myReTransmission = COM_OFF
                Return (myReTransmission.ToUpper.Equals(COM_ON.ToUpper))
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    myReTransmission = COM_ON
                Else
                    myReTransmission = COM_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' 中継機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsRelay() As Boolean
            Get
                ' Same pattern for myRelay: an empty field becomes "Off" and reads False, and
                ' "ON", "on" or "On" read True.
                If (myRelay Is Nothing) OrElse (myRelay.Length = 0) Then myRelay = COM_OFF
                Return (myRelay.ToUpper.Equals(COM_ON.ToUpper))
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    myRelay = COM_ON
                Else
                    myRelay = COM_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' ダイヤルイン機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsDialIn() As Boolean
            Get
                ' Same pattern for myDialIn; the write-back happens on a read, not only when the
                ' setter is used.
                If (myDialIn Is Nothing) OrElse (myDialIn.Length = 0) Then myDialIn = COM_OFF
                Return (myDialIn.ToUpper.Equals(COM_ON.ToUpper))
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    myDialIn = COM_ON
                Else
                    myDialIn = COM_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' 遠隔受信（外線発信）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsRemoteRX() As Boolean
            Get
                ' Same pattern for myRemoteRX: Nothing or empty is stored as COM_OFF, then
                ' compared case-insensitively with COM_ON.
                If (myRemoteRX Is Nothing) OrElse (myRemoteRX.Length = 0) Then myRemoteRX = COM_OFF
                Return (myRemoteRX.ToUpper.Equals(COM_ON.ToUpper))
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    myRemoteRX = COM_ON
                Else
                    myRemoteRX = COM_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' 車両電話対応（相手先表示番号）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsNumberDisplay() As Boolean
            Get
                ' Same pattern for myNumberDisplay; after this getter runs, the field is never
                ' Nothing or empty.
                If (myNumberDisplay Is Nothing) OrElse (myNumberDisplay.Length = 0) Then myNumberDisplay = COM_OFF
                Return (myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper))
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    myNumberDisplay = COM_ON
                Else
                    myNumberDisplay = COM_OFF
                End If
            End Set
        End Property
#End Region ' property (for internal use)

#End Region ' function

    End Class

#End Region

#Region " CFaxLineNetworkSetting "

    ''' <summary>
    ''' ネットワーク回線設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFaxLineNetworkSetting

#Region " event/class/structure "

#Region " private variable "
        ''' <summary>
        ''' Holds the detection mode as text. The constructor sets SignalDetectionMode_Number, but
        ''' the setter accepts any string, not only the two public constants.
        ''' </summary>
        Private mySignalDetectionMode As String
#End Region ' private variable

#Region " constant "
        ''' <summary>
        ''' Public so callers can set or test the mode by constant. Because Equals compares
        ''' case-sensitively, a stored "number" is not equal to SignalDetectionMode_Number.
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"
#End Region ' constant

#End Region ' event/class/structure

#Region " function "

#Region " public property "
        ''' <summary>
        ''' 信号検出モード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SignalDetectionMode() As String
            Get
                ' Returns the stored text as is, with no check against the two constants.
                Return (mySignalDetectionMode)
            End Get
            Set(ByVal Value As String)
                mySignalDetectionMode = Value
            End Set
        End Property
#End Region ' public property

#Region " public function "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '----- 値を設定 -----
            SignalDetectionMode = SignalDetectionMode_Number
        End Sub
        ''' <summary>
        ''' コピー関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineNetworkSetting
            'オブジェクトを作成
            Dim objInfo As New CFaxLineNetworkSetting
            ' The constructor already set SignalDetectionMode_Number. It is overwritten here with
            ' the source's value, so the copy carries whatever text was stored, even one outside
            ' the constants.
            With objInfo
                .SignalDetectionMode = SignalDetectionMode
            End With
            'オブジェクトを返す
            Return (objInfo)
        End Function
        ''' <summary>
        ''' 対象インスタンス比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            ' Ordinal, case-sensitive comparison. A Nothing objInfo, or a Nothing mode on this
            ' instance, raises NullReferenceException; a Nothing mode only on objInfo's side gives
            ' False.
            With objInfo
                If Not (SignalDetectionMode.Equals(.SignalDetectionMode)) Then Return (False)
            End With
            Return (True)
        End Function
#End Region ' public function

#End Region ' function

    End Class

#End Region

#Region " CFaxLineSetting "

    ''' <summary>
    ''' 回線設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFaxLineSetting

#Region " event/class/structure "

#Region " private variable "
        ''' <summary>
        ''' Owned nested setting created by the constructor. It becomes Nothing only if a caller
        ''' assigns Nothing through NetworkSetting, after which Copy and Equals raise
        ''' NullReferenceException.
        ''' </summary>
        Private myNetworkSetting As CFaxLineNetworkSetting
#End Region ' private variable

#End Region ' event/class/structure

#Region " function "

#Region " public property "
        ''' <summary>
        ''' ネットワーク回線設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                ' Returns the held instance itself, not a copy, so changes made through the
                ' returned object alter this setting directly.
                Return (myNetworkSetting)
            End Get
            Set(ByVal Value As CFaxLineNetworkSetting)
                ' The assigned object is kept by reference, so later changes the caller makes to
                ' it show up here too.
                myNetworkSetting = Value
            End Set
        End Property
#End Region ' public property

#Region " public function "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '----- 値を設定 -----
            myNetworkSetting = New CFaxLineNetworkSetting
        End Sub
        ''' <summary>
        ''' コピー関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineSetting
            'オブジェクトを作成
            Dim objInfo As New CFaxLineSetting
            ' NetworkSetting.Copy gives the new owner its own CFaxLineNetworkSetting in place of
            ' the default one its constructor made. Editing the copy's mode therefore leaves the
            ' source unchanged.
            With objInfo
                .NetworkSetting = NetworkSetting.Copy()
            End With
            'オブジェクトを返す
            Return (objInfo)
        End Function
        ''' <summary>
        ''' 対象インスタンス比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            With objInfo
                ' Delegates to CFaxLineNetworkSetting.Equals, so the result is exactly the
                ' case-sensitive mode comparison.
                If Not (NetworkSetting.Equals(.NetworkSetting)) Then Return (False)
            End With
            Return (True)
        End Function
#End Region ' public function

#End Region ' function

    End Class

#End Region

#Region " CFileListStamp "

    ''' <summary>
    ''' ファイル置合せスタンプ（管理者設定）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFileListStamp

#Region " event/class/structure "

#Region " private variable "
        ''' <summary>
        ''' Created by the constructor. Copy and Equals call methods on it, so it must not be set to
        ''' Nothing.
        ''' </summary>
        Private myRegistFileStampList As Parameter.CRegistFileStampList
#End Region ' private variable

#Region " constant "
#End Region ' constant

#End Region ' event/class/structure

#Region " function "

#Region " public property "
        ''' <summary>
        ''' Register File Stampデータリスト
        ''' </summary>
        ''' <value>ファイル置合せスタンプ（管理者設定）</value>
        ''' <remarks></remarks>
        Public Property RegistFileStampList() As Parameter.CRegistFileStampList
            Get
                ' Returns the held list object itself; edits through it change this instance.
                Return (myRegistFileStampList)
            End Get
            Set(ByVal Value As Parameter.CRegistFileStampList)
                myRegistFileStampList = Value
            End Set
        End Property
#End Region ' public property

#Region " public function "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '----- 値を設定 -----
            myRegistFileStampList = New Parameter.CRegistFileStampList
        End Sub
        ''' <summary>
        ''' コピー関数
        ''' </summary>
        ''' <returns>ファイル置合せスタンプ（管理者設定）</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFileListStamp
            'オブジェクトを作成
            Dim oInfo As New CFileListStamp
            ' How deep the copy goes is decided by CRegistFileStampList.Copy. This class only
            ' swaps in what that call returns, replacing the list the new instance's constructor
            ' created.
            With oInfo
                .RegistFileStampList = RegistFileStampList.Copy()    'Register File Stampデータリスト
            End With
            'オブジェクトを返す
            Return (oInfo)
        End Function
        ''' <summary>
        ''' 対象インスタンス比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果(true:同じ、false:異なる)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            With objInfo
                ' The result rests entirely on the list type's Equals for the two lists; objInfo
                ' must not be Nothing.
                If Not (RegistFileStampList.Equals(.RegistFileStampList)) Then Return (False) 'Register File Stampデータリスト
            End With
            Return (True)
        End Function
#End Region ' public function

#End Region ' function

    End Class

#End Region

#Region " CHeaderFooterInf "

    ''' <summary>
    ''' ヘッダーフッター（管理者設定）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CHeaderFooterInf

#Region " event/class/structure "

#Region " private variable "
        ''' <summary>
        ''' Created by the constructor. Copy and Equals call methods on it, so it must stay
        ''' non-Nothing.
        ''' </summary>
        Private myHeaderFooterStampList As Parameter.CHeaderFooterStampList
#End Region ' private variable

#Region " constant "

#End Region ' constant

#End Region ' event/class/structure

#Region " function "

#Region " public property "
        ''' <summary>
        ''' Register Stampデータリスト
        ''' </summary>
        ''' <value>Register Stampデータリスト</value>
        ''' <remarks></remarks>
        Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
            Get
                ' Returns the held list object itself, so callers edit this instance's data in
                ' place.
                Return (myHeaderFooterStampList)
            End Get
            Set(ByVal Value As Parameter.CHeaderFooterStampList)
                myHeaderFooterStampList = Value
            End Set
        End Property

#End Region ' public property

#Region " public function "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '----- 値を設定 -----
            myHeaderFooterStampList = New Parameter.CHeaderFooterStampList
        End Sub
        ''' <summary>
        ''' コピー関数
        ''' </summary>
        ''' <returns>ヘッダーフッター（管理者設定）</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHeaderFooterInf
            'オブジェクトを作成
            Dim oInfo As New CHeaderFooterInf
            ' Replaces the list made by the new instance's constructor with the result of
            ' CHeaderFooterStampList.Copy, whose depth that type decides.
            With oInfo
                .HeaderFooterStampList = HeaderFooterStampList.Copy()    'Register Stampデータリスト
            End With
            'オブジェクトを返す
            Return (oInfo)
        End Function
        ''' <summary>
        ''' 対象インスタンス比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果(true:同じ、false:異なる)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
            With objInfo
                ' The outcome is whatever the list type's Equals returns; a Nothing objInfo raises
                ' NullReferenceException at the member access.
                If Not (HeaderFooterStampList.Equals(.HeaderFooterStampList)) Then Return (False)    'Register Stampデータリスト
            End With
            Return (True)
        End Function
#End Region ' public function

#End Region ' function

    End Class

#End Region

#Region " CIccProfile "

    ''' <summary>
    ''' ICCプロファイル（管理者設定）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIccProfile

#Region " event/class/structure "

#Region " private variable "
        ''' <summary>
        ''' All three profiles are created in the constructor, and each is copied and compared
        ''' through its own type's Copy and Equals.
        ''' </summary>
        Private myInputProfile As Parameter.CInputProfile
        Private myOutputProfile As Parameter.COutputProfile
        Private mySimulationProfile As Parameter.CSimulationProfile
#End Region ' private variable

#Region " constant "

#End Region ' constant

#End Region ' event/class/structure

#Region " function "

#Region " public property "
        ''' <summary>
        ''' 入力プロファイル
        ''' </summary>
        ''' <value>入力プロファイル</value>
        ''' <remarks></remarks>
        Public Property InputProfile() As Parameter.CInputProfile
            Get
                ' Returns the held profile object itself, not a copy.
                Return (myInputProfile)
            End Get
            Set(ByVal Value As Parameter.CInputProfile)
                myInputProfile = Value
            End Set
        End Property
        ''' <summary>
        ''' 出力プロファイル
        ''' </summary>
        ''' <value>出力プロファイル</value>
        ''' <remarks></remarks>
        Public Property OutputProfile() As Parameter.COutputProfile
            Get
                Return (myOutputProfile)
            End Get
            Set(ByVal Value As Parameter.COutputProfile)
                myOutputProfile = Value
            End Set
        End Property
        ''' <summary>
        ''' プルーフプロファイル
        ''' </summary>
        ''' <value>プルーフプロファイル</value>
        ''' <remarks></remarks>
        Public Property SimulationProfile() As Parameter.CSimulationProfile
            Get
                Return (mySimulationProfile)
            End Get
            Set(ByVal Value As Parameter.CSimulationProfile)
                mySimulationProfile = Value
            End Set
        End Property
#End Region ' public property

#Region " public function "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '----- 値を設定 -----
            myInputProfile = New Parameter.CInputProfile
            ' Every profile is created here, so a new instance can be copied or compared without
            ' any setup.
            myOutputProfile = New Parameter.COutputProfile
            mySimulationProfile = New Parameter.CSimulationProfile
        End Sub
        ''' <summary>
        ''' コピー関数
        ''' </summary>
        ''' <returns>ICCプロファイル（管理者設定）</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccProfile
            'オブジェクトを作成
            Dim oInfo As New CIccProfile
            With oInfo
                ' Copy without parentheses is still a method call in Visual Basic. Each profile in
                ' the new instance is whatever that profile type's Copy returns, replacing the
                ' ones the constructor made.
                .InputProfile = InputProfile.Copy	'入力プロファイル
                .OutputProfile = OutputProfile.Copy	'出力プロファイル
                .SimulationProfile = SimulationProfile.Copy	'プルーフプロファイル
            End With
            'オブジェクトを返す
            Return (oInfo)
        End Function
        ''' <summary>
        ''' 対象インスタンス比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果(true:同じ、false:異なる)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
            With objInfo
                ' Checked in order input, output, simulation. The first profile that differs ends
                ' the comparison with False, and the rest are not examined.
                If Not (InputProfile.Equals(.InputProfile)) Then Return (False)    '入力プロファイル
                If Not (OutputProfile.Equals(.OutputProfile)) Then Return (False)    '出力プロファイル
                If Not (SimulationProfile.Equals(.SimulationProfile)) Then Return (False)    'プルーフプロファイル
            End With
            Return (True)
        End Function
#End Region ' public function

#End Region ' function

    End Class

#End Region

#Region " CNetworkFaxPermanentInf "

    ''' <summary>
    ''' ファックス機能（管理者設定）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CNetworkFaxPermanentInf

#Region " event/class/structure "

#Region " private variable "
        ''' <summary>
        ''' Both members are created by the constructor and passed to their own Copy and Equals;
        ''' neither may be set to Nothing.
        ''' </summary>
        Private myReport As Parameter.CNetworkFaxReport
        Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting
#End Region ' private variable

#Region " constant "

#End Region ' constant

#End Region ' event/class/structure

#Region " function "

#Region " public property "
        ''' <summary>
        ''' 受信結果や送信結果のレポート設定
        ''' </summary>
        ''' <value>受信結果や送信結果のレポート設定</value>
        ''' <remarks></remarks>
        Public Property Report() As Parameter.CNetworkFaxReport
            Get
                ' Returns the held report object itself; changes through it alter this instance.
                Return (myReport)
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxReport)
                myReport = Value
            End Set
        End Property
        ''' <summary>
        ''' ネットワークファックス機能設定
        ''' </summary>
        ''' <value>ネットワークファックス機能設定</value>
        ''' <remarks></remarks>
        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return (myNetworkFaxSetting)
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property
#End Region ' public property

#Region " public function "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '----- 値を設定 -----
            myReport = New Parameter.CNetworkFaxReport
            ' With both members created here, a new instance is ready for Copy and Equals
            ' immediately.
            myNetworkFaxSetting = New Parameter.CNetworkFaxSetting
        End Sub
        ''' <summary>
        ''' コピー関数
        ''' </summary>
        ''' <returns>ファックス機能（管理者設定）</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNetworkFaxPermanentInf
            'オブジェクトを作成
            Dim oInfo As New CNetworkFaxPermanentInf
            With oInfo
                ' Each member is replaced by its own type's Copy result, in place of the objects
                ' the new instance's constructor made.
                .Report = Report.Copy()	'受信結果や送信結果のレポート設定
                .NetworkFaxSetting = NetworkFaxSetting.Copy()	'ネットワークファックス機能設定
            End With
            'オブジェクトを返す
            Return (oInfo)
        End Function
        ''' <summary>
        ''' 対象インスタンス比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果(true:同じ、false:異なる)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            With objInfo
                ' Report is compared first, and a mismatch there returns False before
                ' NetworkFaxSetting is looked at.
                If Not (Report.Equals(.Report)) Then Return (False)    '受信結果や送信結果のレポート設定
                If Not (NetworkFaxSetting.Equals(.NetworkFaxSetting)) Then Return (False)    'ネットワークファックス機能設定
            End With
            Return (True)
        End Function
#End Region ' public function

#End Region ' function

    End Class

#End Region

#Region " COpenapiAppSetting "

    ''' <summary>
    ''' OpenAPIアプリケーション設定（管理者設定）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COpenapiAppSetting

#Region " event/class/structure "

#Region " private variable "
        ''' <summary>
        ''' The app list is not left as constructed: the constructor adds one default
        ''' Parameter.COpenapiApp to it. The group list gets no additions.
        ''' </summary>
        Private myOpenapiAppList As COpenapiAppList
        Private myOpenapiAppGroupList As COpenapiAppGroupList
#End Region ' private variable

#Region " constant "


#End Region ' constant

#End Region ' event/class/structure

#Region " function "


#Region " public property "
        ''' <summary>
        ''' OpenAPIアプリケーション情報（リスト）
        ''' </summary>
        ''' <value>OpenAPIアプリケーション情報（リスト）</value>
        ''' <remarks></remarks>
        Public Property OpenapiAppList() As COpenapiAppList
            Get
                ' Returns the held list object itself, so additions made through it change this
                ' instance.
                Return (myOpenapiAppList)
            End Get
            Set(ByVal Value As COpenapiAppList)
                myOpenapiAppList = Value
            End Set
        End Property
        ''' <summary>
        ''' OpenAPIアプリケーショングループ情報（リスト）
        ''' </summary>
        ''' <value>OpenAPIアプリケーショングループ情報（リスト）</value>
        ''' <remarks></remarks>
        Public Property OpenapiAppGroupList() As COpenapiAppGroupList
            Get
                Return (myOpenapiAppGroupList)
            End Get
            Set(ByVal Value As COpenapiAppGroupList)
                myOpenapiAppGroupList = Value
            End Set
        End Property
#End Region ' public property

#Region " public function "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '----- 値を設定 -----
            myOpenapiAppList = New COpenapiAppList
            ' A new instance therefore carries one default app entry beyond whatever
            ' COpenapiAppList holds after its own construction. Code reading a fresh setting will
            ' find that entry.
            Dim openapiApp As New Parameter.COpenapiApp
            myOpenapiAppList.Add(openapiApp)
            myOpenapiAppGroupList = New COpenapiAppGroupList
        End Sub
        ''' <summary>
        ''' コピー関数
        ''' </summary>
        ''' <returns>OpenAPIアプリケーション設定（管理者設定）</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenapiAppSetting
            'オブジェクトを作成
            Dim oInfo As New COpenapiAppSetting
            With oInfo
                ' The new instance's constructor already put a default app in its list. Assigning
                ' OpenapiAppList.Copy() replaces that whole list, so the copy holds only what the
                ' source list's Copy returns, with no extra default entry.
                .OpenapiAppList = OpenapiAppList.Copy()	'OpenAPIアプリケーション情報（リスト）
                .OpenapiAppGroupList = OpenapiAppGroupList.Copy()	'OpenAPIアプリケーショングループ情報（リスト）
            End With
            'オブジェクトを返す
            Return (oInfo)
        End Function
        ''' <summary>
        ''' 対象インスタンス比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果(true:同じ、false:異なる)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
            With objInfo
                ' Both results rest on the list types' Equals. Apps are compared before groups,
                ' and the first difference returns False.
                If Not (OpenapiAppList.Equals(.OpenapiAppList)) Then Return (False)    'OpenAPIアプリケーション情報（リスト）
                If Not (OpenapiAppGroupList.Equals(.OpenapiAppGroupList)) Then Return (False)    'OpenAPIアプリケーショングループ情報（リスト）
            End With
            ' Reached only when both lists compared equal.
            Return (True)
        End Function
#End Region ' public function

#End Region ' function

    End Class

#End Region

End Namespace
