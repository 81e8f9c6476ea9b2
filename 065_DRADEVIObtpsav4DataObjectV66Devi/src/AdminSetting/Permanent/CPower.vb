' Holds the power-saving part of the permanent admin settings as one XML-serializable object. It
' combines nested parameter objects for low power, sleep, auto power off and deep sleep with
' string members that hold either "On"/"Off" or a mode key. Copy builds a new instance and asks
' each nested object to copy itself. Equals compares member by member and stops at the first
' difference. The Boolean Is* properties translate three of the strings to and from Boolean and
' carry XmlIgnore, so only the string forms reach the XML, which uses the type name "Power".
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 省エネクラス
    ''' </summary>
    <XmlType(TypeName:="Power")> _
    Public Class CPower

#Region "省電力"
        ''' <summary>
        ''' Created eagerly, so a new instance never holds Nothing here. Copy and Equals call
        ''' methods on this object directly, so assigning Nothing through the setter makes both
        ''' throw NullReferenceException.
        ''' </summary>
        Private myLowPower As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLowPower
        ''' <summary>
        ''' 省電力
        ''' </summary>
        Public Property LowPower() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLowPower)
                myLowPower = Value
            End Set
        End Property
#End Region

#Region "SleepMode"
        ''' <summary>
        ''' Same eager creation as LowPower. Copy and Equals call SleepMode.Copy and
        ''' SleepMode.Equals, so this must not be set to Nothing.
        ''' </summary>
        Private mySleepMode As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSleepMode
        Public Property SleepMode() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSleepMode)
                mySleepMode = Value
            End Set
        End Property
#End Region

#Region "省電力モードキー(SavePowerKey)"
        ''' <summary>省電力モードキー</summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        ''' <summary>スリープモード</summary>
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        ''' <summary>
        ''' Starts as "LowPower". The setter accepts any string, so the two constants above are the
        ''' expected values but nothing enforces them.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower
        ''' <summary>
        ''' 省電力モードキー
        ''' </summary>
        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal Value As String)
                mySavePowerKey = Value
            End Set
        End Property
#End Region

#Region "FAX省エネ移行"
        ''' <summary>ON項目名</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>OFF項目名</summary>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Stored as the text "On" or "Off" and starts as "Off". IsFaxPowerSave gives a Boolean
        ''' view of this same field.
        ''' </summary>
        Private myFaxPowerSave As String = COMMON_OFF
        ''' <summary>
        ''' FAX省エネ
        ''' </summary>
        Public Property FaxPowerSave() As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxPowerSave = Value
            End Set
        End Property
#End Region

#Region "オートパワーオフ"
        ''' <summary>
        ''' Created eagerly. Copy and Equals depend on it being non-Nothing.
        ''' </summary>
        Private myAutoPowerOff As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CAutoPowerOff
        ''' <summary>
        ''' オートパワーオフ
        ''' </summary>
        Public Property AutoPowerOff() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CAutoPowerOff
            Get
                Return myAutoPowerOff
            End Get

            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CAutoPowerOff)
                myAutoPowerOff = Value
            End Set
        End Property
#End Region

#Region "FAXスキャン省エネ移行"
        ''' <summary>
        ''' Follows the same "On"/"Off" text convention as FaxPowerSave and starts as "Off".
        ''' IsFaxScanPowerSave reads and writes it as a Boolean.
        ''' </summary>
        Private myFaxScanPowerSave As String = COMMON_OFF
        ''' <summary>
        ''' FAXスキャン省エネ移行
        ''' </summary>
        Public Property FaxScanPowerSave() As String
            Get
                Return myFaxScanPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxScanPowerSave = Value
            End Set
        End Property
#End Region

#Region "電源キースイッチ"
        ''' <summary>SubPowerOff</summary>
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        ''' <summary>Sleep</summary>
        Public Const PowerKeySwitch_Sleep As String = "Sleep"
        ''' <summary>
        ''' Starts as "SubPowerOff". Like SavePowerKey, the setter does not check the value against
        ''' the two constants.
        ''' </summary>
        Private myPowerKeySwitch As String = PowerKeySwitch_SubPowerOff
        ''' <summary>
        ''' 電源キースイッチ
        ''' </summary>
        Public Property PowerKeySwitch() As String
            Get
                Return myPowerKeySwitch
            End Get
            Set(ByVal Value As String)
                myPowerKeySwitch = Value
            End Set
        End Property
#End Region

#Region "DeepSleep"
        ''' <summary>
        ''' Created eagerly. Copy and Equals call DeepSleep.Copy and DeepSleep.Equals.
        ''' </summary>
        Private myDeepSleep As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CDeepSleep
        Public Property DeepSleep() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CDeepSleep
            Get
                Return myDeepSleep
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CDeepSleep)
                myDeepSleep = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Uses the "On"/"Off" convention and starts as "Off". IsElectrostaticSensor is its Boolean
        ''' view.
        ''' </summary>
        Private myElectrostaticSensor As String = COMMON_OFF
        Public Property ElectrostaticSensor() As String
            Get
                Return myElectrostaticSensor
            End Get
            Set(ByVal Value As String)
                myElectrostaticSensor = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ 
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 内容をコピーする処理
        ''' </summary>
        Public Function Copy() As CPower

            ' Every property of the new instance is overwritten below, so the result does not
            ' depend on the constructor's defaults.
            Dim objInfo As New CPower

#Region "各クラスにコピーを依頼"
            With objInfo
                ' Nested objects are cloned through their own Copy, so the result does not share
                ' them with this instance. String members are assigned directly, which is enough
                ' because .NET strings are immutable.
                .LowPower = LowPower.Copy()
                .SleepMode = SleepMode.Copy()
                .SavePowerKey = SavePowerKey
                .FaxPowerSave = FaxPowerSave
                .AutoPowerOff = AutoPowerOff.Copy()
                .FaxScanPowerSave = FaxScanPowerSave
                .PowerKeySwitch = PowerKeySwitch
                .DeepSleep = DeepSleep.Copy()
                .ElectrostaticSensor = ElectrostaticSensor
            End With
#End Region

            Return objInfo
        End Function

        ''' <summary>
        ''' 2つのオブジェクトを比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>objInfoに値がある場合のみ比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean

#Region "各クラスに比較を依頼"

            ' This is an Overloads that takes a CPower, not an override of Object.Equals, so a
            ' call made through an Object-typed reference still uses Object.Equals. objInfo must
            ' not be Nothing, because each member access on it inside With would throw
            ' NullReferenceException.
            With objInfo

                ' The checks run in declaration order and return False at the first mismatch, so
                ' later members are not examined.
                If LowPower.Equals(.LowPower) = False Then
                    Return False
                End If
                If SleepMode.Equals(.SleepMode) = False Then
                    Return False
                End If
                ' String.Equals is ordinal and case-sensitive, so "lowpower" does not match
                ' "LowPower". If this side's string is Nothing the call throws; if only objInfo's
                ' string is Nothing the result is False.
                If SavePowerKey.Equals(.SavePowerKey) = False Then
                    Return False
                End If
                If FaxPowerSave.Equals(.FaxPowerSave) = False Then
                    Return False
                End If
                If AutoPowerOff.Equals(.AutoPowerOff) = False Then
                    Return False
                End If

                If FaxScanPowerSave.Equals(.FaxScanPowerSave) = False Then
                    Return False
                End If

                If PowerKeySwitch.Equals(.PowerKeySwitch) = False Then
                    Return False
                End If

                If DeepSleep.Equals(.DeepSleep) = False Then
                    Return False
                End If
                If ElectrostaticSensor.Equals(.ElectrostaticSensor) = False Then
                    Return False
                End If
            End With

#End Region

            ' Reached only when all nine members match.
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML, so the setting is serialized only once,
        ''' through FaxPowerSave.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                '値がない場合を考慮
                If (myFaxPowerSave Is Nothing OrElse _
                myFaxPowerSave.Length = 0) Then
                    ' Reading normalizes Nothing or "" to "Off" in the field itself. After a read,
                    ' FaxPowerSave, Copy and Equals all see "Off" instead of the empty value.
                    myFaxPowerSave = COMMON_OFF
                End If

                'On判断
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                End If
                ' Reached for any text other than exactly "On", because the comparison is
                ' case-sensitive. For example, "on" or "Yes" read as False, and unlike an empty
                ' value they are not rewritten.
                Return False
            End Get

            Set(ByVal value As Boolean)
                ' The setter only ever stores the canonical constants "On" or "Off".
                If (value) Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Mirrors IsFaxPowerSave for FaxScanPowerSave. The getter rewrites an empty or Nothing
        ''' field to "Off", and only the exact text "On" reads as True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                '値がない場合を考慮
                If (myFaxScanPowerSave Is Nothing OrElse _
                myFaxScanPowerSave.Length = 0) Then
                    myFaxScanPowerSave = COMMON_OFF
                End If

                'On判断
                If myFaxScanPowerSave.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get

            Set(ByVal value As Boolean)
                If (value) Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same pattern for ElectrostaticSensor: it is excluded from the XML, the getter normalizes
        ''' an empty value to "Off", and the setter writes "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                '値がない場合を考慮
                If (myElectrostaticSensor Is Nothing OrElse _
                myElectrostaticSensor.Length = 0) Then
                    myElectrostaticSensor = COMMON_OFF
                End If

                'On判断
                If myElectrostaticSensor.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get

            Set(ByVal value As Boolean)
                If (value) Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
