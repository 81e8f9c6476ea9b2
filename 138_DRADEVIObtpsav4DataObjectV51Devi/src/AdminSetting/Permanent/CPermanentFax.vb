' Holds the fax section of the permanent admin settings as one XML-serializable object: twenty-one
' parameter objects plus two On/Off strings, each behind a plain read/write property. Every object
' field is created inline, so a new instance already has a default object in each of those slots.
' Copy builds a fresh instance and fills each slot from the source, calling each parameter
' object's own Copy and sharing the two strings. Equals walks the same slots in the same order and
' stops at the first mismatch. The two Enable* Boolean properties are XmlIgnore views that
' translate between True/False and the "On"/"Off" strings that are actually serialized.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>ファクスボタン情報クラス</summary>
    <XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax

#Region "Constructors"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'なにもしない(プロパティにてインスタンス生成してる為)
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' インスタンスをコピーする関数
        ''' </summary>
        ''' <returns>コピーした象</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentFax
            ' The new instance's fields already hold freshly built defaults, but every one of them
            ' is overwritten below, so those defaults are thrown away. A property added to the
            ' class must also be added here, or the copy keeps the default for it without any
            ' error.
            Dim objCopy As New CPermanentFax
            With objCopy
                ' Each object-valued slot is filled through that object's own Copy, so how deep
                ' the result goes depends on those classes. A slot that was set to Nothing on the
                ' source throws NullReferenceException here.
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
                .PCFaxSendSetting = Me.PCFaxSendSetting.Copy()
                .PCFaxSetting = Me.PCFaxSetting.Copy()
                ' Strings are immutable in .NET, so the two On/Off values can be shared rather
                ' than copied. A Nothing SenderInfoApportion stays Nothing on the copy.
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .SenderInfoApportion = Me.SenderInfoApportion
                ' Forwarding2 and PCFaxSetting2 reuse the CForwarding and CPCFaxSetting types as
                ' separate second slots, copied independently of Forwarding and PCFaxSetting.
                .Forwarding2 = Me.Forwarding2.Copy()
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy()
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy()
            End With
            ' The result is a standalone instance: setting a property on it replaces that slot on
            ' the copy without touching the source.
            Return objCopy
        End Function

        ''' <summary>
        ''' パラメータを比較する関数
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果（True：同値、False：非同値）</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' Compares slot by slot in the same order as Copy and returns False at the first
            ' difference, so later slots are not evaluated. objInfo must not be Nothing, because
            ' the first .FaxID access would throw. Every object slot on this instance must also be
            ' non-Nothing, because each test calls Equals on this instance's member.
            With objInfo
                If Me.FaxID.Equals(.FaxID) = False Then
                    Return False
                ElseIf Me.Information.Equals(.Information) = False Then
                    Return False
                ElseIf Me.CircuitParameter.Equals(.CircuitParameter) = False Then
                    Return False
                ElseIf Me.SendReceiveMode.Equals(.SendReceiveMode) = False Then
                    Return False
                ElseIf Me.Pbx.Equals(.Pbx) = False Then
                    Return False
                ElseIf Me.Report.Equals(.Report) = False Then
                    Return False
                ElseIf Me.FunctionInfo.Equals(.FunctionInfo) = False Then
                    Return False
                ElseIf Me.Forwarding.Equals(.Forwarding) = False Then
                    Return False
                ElseIf Me.DialIn.Equals(.DialIn) = False Then
                    Return False
                ElseIf Me.RemoteOn.Equals(.RemoteOn) = False Then
                    Return False
                ElseIf Me.MemoryReceive.Equals(.MemoryReceive) = False Then
                    Return False
                ElseIf Me.Resend.Equals(.Resend) = False Then
                    Return False
                ElseIf Me.CloseReceive.Equals(.CloseReceive) = False Then
                    Return False
                ElseIf Me.MultiLinesSetting.Equals(.MultiLinesSetting) = False Then
                    Return False
                ElseIf Me.NightTime.Equals(.NightTime) = False Then
                    Return False
                ElseIf Me.FaxSender.Equals(.FaxSender) = False Then
                    Return False
                ElseIf Me.PCFaxSendSetting.Equals(.PCFaxSendSetting) = False Then
                    Return False
                ElseIf Me.PCFaxSetting.Equals(.PCFaxSetting) = False Then
                    Return False
                ElseIf Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) = False Then
                    Return False
                ElseIf String.Equals(Me.SenderInfoApportion, .SenderInfoApportion) = False Then
                    Return False
                ElseIf Me.Forwarding2.Equals(.Forwarding2) = False Then
                    Return False
                ElseIf Me.PCFaxSetting2.Equals(.PCFaxSetting2) = False Then
                    Return False
                ElseIf Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting) = False Then
                    Return False
                End If
            End With
            ' Reached only when all twenty-three slots matched.
            Return True
        End Function

#End Region

#Region "Fields"
        ''' <summary>
        ''' Because these fields are created inline, the constructor can be empty. A new instance,
        ''' including one built by XmlSerializer before it reads elements, already has a default
        ''' object in each slot, and elements absent from the XML leave those defaults in place.
        ''' </summary>
        Private myFaxID As New CFaxID
        Private myInformation As New CInformation
        Private myCircuitParameter As New CCircuitParameter
        Private mySendReceiveMode As New CSendReceiveMode
        Private myPbx As New CPbx
        Private myReport As New CFaxPermanentReport
        Private myFunction As New CFaxPermanentFunction
        Private myForwarding As New CForwarding
        Private myDialIn As New CDialIn
        Private myRemoteOn As New CRemoteOn
        Private myMemoryReceive As New CMemoryReceive
        Private myResend As New CResend
        Private myCloseReceive As New CCloseReceive
        Private myMultiLinesSetting As New CMultiLinesSetting
        Private myNightTime As New CNightTime
        Private myFaxSender As New CFaxSender
        Private myPCFaxSendSetting As New CPCFaxSendSetting
        Private myPCFaxSetting As New CPCFaxSetting
        ''' <summary>
        ''' ReceiveInfoApportion defaults to "Off", so it serializes as Off and reads as False until
        ''' set.
        ''' </summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' With no initializer, SenderInfoApportion stays Nothing until assigned. XmlSerializer
        ''' omits a Nothing string element, while EnableSenderInfoApportion still reports False.
        ''' </summary>
        Private mySenderInfoApportion As String
        Private myForwarding2 As New CForwarding
        Private myPCFaxSetting2 As New CPCFaxSetting
        Private myFaxImageQualitySetting As New CFaxImageQualitySetting
#End Region

#Region "Constant"
        ''' <summary>
        ''' These are the only values the Enable* properties write. Callers setting the string
        ''' properties directly must use the same exact spelling for the Boolean views to read True.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"

        ''' <summary>FaxID情報のプロパティ</summary>
        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal value As CFaxID)
                ' Setters store the given reference as is, with no copy and no Nothing check.
                ' After a slot is set to Nothing, Copy and Equals throw when they reach it.
                myFaxID = value
            End Set
        End Property

        ''' <summary>Information情報のプロパティ</summary>
        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal value As CInformation)
                myInformation = value
            End Set
        End Property

        ''' <summary>回線情報のプロパティ</summary>
        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        ''' <summary>Fax送受信モードのプロパティ</summary>
        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal value As CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        ''' <summary>Pbxのプロパティ</summary>
        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal value As CPbx)
                myPbx = value
            End Set
        End Property

        ''' <summary>Fax送信レポート、送信レポートのプロパティ</summary>
        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>Fax機能情報のプロパティ</summary>
        <XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                ' Backed by myFunction and serialized under the element name Function rather than
                ' FunctionInfo, so XML read or written for this class uses Function.
                Return myFunction
            End Get
            Set(ByVal value As CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property

        ''' <summary>転送機能のプロパティ</summary>
        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As CForwarding)
                myForwarding = value
            End Set
        End Property

        ''' <summary>ダイヤルインのプロパティ</summary>
        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As CDialIn)
                myDialIn = value
            End Set
        End Property

        ''' <summary>リモート指定のプロパティ</summary>
        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        ''' <summary>メモリ受信のプロパティ</summary>
        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        ''' <summary>再送情報のプロパティ</summary>
        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As CResend)
                myResend = value
            End Set
        End Property

        ''' <summary>クローズ受信のプロパティ</summary>
        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        ''' <summary>複数回線設定のプロパティ</summary>
        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        ''' <summary>夜間電話情報のプロパティ</summary>
        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As CNightTime)
                myNightTime = value
            End Set
        End Property

        ''' <summary>Fax送信モードのプロパティ</summary>
        Public Property FaxSender() As CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal value As CFaxSender)
                myFaxSender = value
            End Set
        End Property

        ''' <summary>PCFaxボタン送信のプロパティ</summary>
        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal value As CPCFaxSendSetting)
                myPCFaxSendSetting = value
            End Set
        End Property

        ''' <summary>PCFaxボタン削除のプロパティ</summary>
        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal value As CPCFaxSetting)
                myPCFaxSetting = value
            End Set
        End Property

        ''' <summary>受信情報按分のプロパティ</summary>
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal value As String)
                ' Any string is accepted here unchecked, but only exactly "On" makes
                ' EnableReceiveInfoApportion True.
                myReceiveInfoApportion = value
            End Set
        End Property

        ''' <summary>送信情報按分のプロパティ</summary>
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal value As String)
                mySenderInfoApportion = value
            End Set
        End Property

        ''' <summary>転送機能のプロパティ</summary>
        Public Property Forwarding2() As CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal value As CForwarding)
                myForwarding2 = value
            End Set
        End Property

        ''' <summary>PCFax03追加分のプロパティ</summary>
        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal value As CPCFaxSetting)
                myPCFaxSetting2 = value
            End Set
        End Property

        ''' <summary>ファクス送信画質設定のプロパティ</summary>
        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property

#End Region

#Region "XML Property"
        ''' <summary>各ボタンに対する「受信兼用のおす」情報のプロパティ</summary>
        <XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing and empty map to False, and exactly "On" (ordinal, case-sensitive) maps
                ' to True. Any other text, including "Off" or "on", maps to False.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                ElseIf myReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Writing True or False always stores one of the two constants. A round trip
                    ' through the Boolean therefore normalizes any other text to "On" or "Off".
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>各ボタンに対する「送信兼用のおす」情報のプロパティ</summary>
        <XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Uses the same mapping as the receive flag, which reads the Nothing default as
                ' False without the caller needing a null check.
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                ElseIf mySenderInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Assigning False stores "Off" and replaces the initial Nothing. Equals then
                    ' treats this instance as different from one whose value is still Nothing.
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
