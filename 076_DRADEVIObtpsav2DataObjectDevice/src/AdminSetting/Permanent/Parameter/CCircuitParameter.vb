' Holds the G3 line settings. Dial type and receive type are chosen from the string constants
' declared here. Ring count, redial count and redial interval are unparsed text, the two switches
' are "True"/"False" text, and two nested objects hold the outer telephone and the monitor sound.
' The constructor fills every member and creates both nested objects, so Copy and Equals can reach
' into them on a fresh instance. Copy copies the strings and takes each nested object's Copy, and
' Equals checks all nine members in one fixed order.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' G3情報を定義するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCircuitParameter
        ''' <summary>
        ''' ダイヤル種別「プッシュ回線」を表す定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DialType_Pb As String = "Pb"
        ''' <summary>
        ''' ダイヤル種別「10pps回線」を表す定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DialType_Pps10 As String = "Pps10"
        ''' <summary>
        ''' ダイヤル種別「20pps回線」を表す定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DialType_Pps20 As String = "Pps20"

        ''' <summary>
        ''' 受信タイプ「自動受信」を表す定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveType_Auto As String = "Auto"

        ''' <summary>
        ''' 受信タイプ「手動受信」を表す定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveType_Manual As String = "Manual"

        ''' <summary>
        ''' ダイヤル種別
        ''' </summary>
        ''' <remarks></remarks>
        Dim myDialType As String
        ''' <summary>
        ''' Defaults to DialType_Pb. The setter accepts any string, so keeping it to "Pb", "Pps10"
        ''' or "Pps20" is up to the caller.
        ''' </summary>
        Public Property DialType() As String
            Get
                Return myDialType
            End Get
            Set(ByVal Value As String)
                myDialType = Value
            End Set
        End Property

        ''' <summary>
        ''' 受信タイプ
        ''' </summary>
        ''' <remarks></remarks>
        Dim myReceiveType As String
        ''' <summary>
        ''' Defaults to ReceiveType_Auto. Like DialType, any string is stored as given.
        ''' </summary>
        Public Property ReceiveType() As String
            Get
                Return myReceiveType
            End Get
            Set(ByVal Value As String)
                myReceiveType = Value
            End Set
        End Property

        ''' <summary>
        ''' 着信回数
        ''' </summary>
        ''' <remarks></remarks>
        Dim myNumberOfReceive As String
        ''' <summary>
        ''' The ring count, redial count and redial interval are kept as text and start empty.
        ''' Nothing in this class converts or range-checks them.
        ''' </summary>
        Public Property NumberOfReceive() As String
            Get
                Return myNumberOfReceive
            End Get
            Set(ByVal Value As String)
                myNumberOfReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' 再ダイアル回数
        ''' </summary>
        ''' <remarks></remarks>
        Dim myNumberOfReDial As String
        Public Property NumberOfReDial() As String
            Get
                Return myNumberOfReDial
            End Get
            Set(ByVal Value As String)
                myNumberOfReDial = Value
            End Set
        End Property

        ''' <summary>
        ''' 再ダイアル間隔
        ''' </summary>
        ''' <remarks></remarks>
        Dim myIntervalOfReDial As String
        ''' <summary>
        ''' Equals compares this text exactly, so "3" and "03" count as different.
        ''' </summary>
        Public Property IntervalOfReDial() As String
            Get
                Return myIntervalOfReDial
            End Get
            Set(ByVal Value As String)
                myIntervalOfReDial = Value
            End Set
        End Property

        ''' <summary>
        ''' 回線一括設定
        ''' </summary>
        ''' <remarks></remarks>
        Dim myAutoCircuitChange As String
        ''' <summary>
        ''' Holds "True"/"False" text that IsAutoCircuitChange reads through CBool.
        ''' </summary>
        Public Property AutoCircuitChange() As String
            Get
                Return myAutoCircuitChange
            End Get
            Set(ByVal Value As String)
                myAutoCircuitChange = Value
            End Set
        End Property

        ''' <summary>
        ''' スルーCPT置局ダイヤル
        ''' </summary>
        ''' <remarks></remarks>
        Dim myOuterTelephone As COuterTelephone
        ''' <summary>
        ''' Nested object created by the constructor. Copy and Equals call its members directly, so
        ''' assigning Nothing makes both throw.
        ''' </summary>
        Public Property OuterTelephone() As COuterTelephone
            Get
                Return myOuterTelephone
            End Get
            Set(ByVal Value As COuterTelephone)
                myOuterTelephone = Value
            End Set
        End Property

        ''' <summary>
        ''' 留守番電話
        ''' </summary>
        ''' <remarks></remarks>
        Dim myAnsweringDevice As String
        Public Property AnsweringDevice() As String
            Get
                Return myAnsweringDevice
            End Get
            Set(ByVal Value As String)
                myAnsweringDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' 回線モニター音量
        ''' </summary>
        ''' <remarks></remarks>
        Dim myCircuitMonitorSound As CCircuitMonitorSound
        ''' <summary>
        ''' Created by the constructor with Enable "False" and Volume "". Copy and Equals depend on
        ''' it being non-Nothing.
        ''' </summary>
        Public Property CircuitMonitorSound() As CCircuitMonitorSound
            Get
                Return myCircuitMonitorSound
            End Get
            Set(ByVal Value As CCircuitMonitorSound)
                myCircuitMonitorSound = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myDialType = DialType_Pb
            myReceiveType = ReceiveType_Auto
            myNumberOfReceive = ""
            myNumberOfReDial = ""
            myIntervalOfReDial = ""
            ' CStr(False) gives "False", the same text IsAutoCircuitChange and IsAnsweringDevice
            ' later parse with CBool.
            myAutoCircuitChange = CStr(False)
            myOuterTelephone = New COuterTelephone()
            myAnsweringDevice = CStr(False)
            myCircuitMonitorSound = New CCircuitMonitorSound()
        End Sub

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCircuitParameter
            Dim objInfo As New CCircuitParameter()
            With objInfo
                .DialType = DialType
                .ReceiveType = ReceiveType
                .NumberOfReceive = NumberOfReceive
                .NumberOfReDial = NumberOfReDial
                .IntervalOfReDial = IntervalOfReDial
                .AutoCircuitChange = AutoCircuitChange
                ' Takes the result of the nested Copy rather than the reference held here. For
                ' CircuitMonitorSound that result is a new instance, so changes to the copy's
                ' monitor sound settings do not reach this one.
                .OuterTelephone = OuterTelephone.Copy()
                .AnsweringDevice = AnsweringDevice
                .CircuitMonitorSound = CircuitMonitorSound.Copy()
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CCircuitParameter) As Boolean
            ' Checks members in declaration order and returns False at the first mismatch, and
            ' objInfo must not be Nothing. For example, two instances that differ only in
            ' AnsweringDevice, "True" versus "False", pass the first seven checks and fail at the
            ' eighth.
            With objInfo
                If Me.DialType.Equals(.DialType) = False Then
                    Return (False)
                End If

                If Me.ReceiveType.Equals(.ReceiveType) = False Then
                    Return (False)
                End If

                If Me.NumberOfReceive.Equals(.NumberOfReceive) = False Then
                    Return (False)
                End If

                If Me.NumberOfReDial.Equals(.NumberOfReDial) = False Then
                    Return (False)
                End If

                If Me.IntervalOfReDial.Equals(.IntervalOfReDial) = False Then
                    Return (False)
                End If

                If Me.AutoCircuitChange.Equals(.AutoCircuitChange) = False Then
                    Return (False)
                End If

                ' Whether the outer telephone settings match is decided by that object's own
                ' Equals.
                If Me.OuterTelephone.Equals(.OuterTelephone) = False Then
                    Return (False)
                End If

                If Me.AnsweringDevice.Equals(.AnsweringDevice) = False Then
                    Return (False)
                End If

                ' Compares the monitor sound's Enable and Volume as case-sensitive text.
                If Me.CircuitMonitorSound.Equals(.CircuitMonitorSound) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoCircuitChange() As Boolean
            Get
                ' With the default "False" this returns False. Text CBool cannot convert, such as
                ' an empty string, throws InvalidCastException.
                Return (CBool(myAutoCircuitChange))
            End Get
            Set(ByVal Value As Boolean)
                myAutoCircuitChange = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAnsweringDevice() As Boolean
            Get
                Return (CBool(myAnsweringDevice))
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", which keeps the stored form consistent with the
                ' constructor default.
                myAnsweringDevice = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
