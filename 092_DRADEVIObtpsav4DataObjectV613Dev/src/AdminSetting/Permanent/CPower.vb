' Holds a group of power-related settings as a mutable object that XML serialization reads and
' writes through its public properties. Nested settings are Parameter objects, and the rest are
' strings meant to hold the constants declared below. The three Boolean Is* properties give an
' On/Off view of three of those strings, and the serializer ignores them. Copy builds a new
' instance field by field, and Equals walks the same nine fields. A caller can take a snapshot,
' let the settings be edited, and then compare to detect a change.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent
    ''' <summary>パワー設定</summary>
    <System.Xml.Serialization.XmlType(TypeName:="Power")> _
    Public Class CPower

        ''+++++++++++++++++++++++++++++++++++
        '' 定数定義
        ''+++++++++++++++++++++++++++++++++++
        '---- 省電力キー設定 ----
        ''' <summary>省電力キー設定：スーパースリープモード</summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        ''' <summary>省電力キー設定：スリープモード</summary>
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        '-------------------

        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' COMMON_ON and COMMON_OFF are the only two values the Is* setters below ever write, and
        ''' their getters return True only for an exact "On".
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        '---- 電源キーの機能 ----
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        ''' <summary>
        ''' PowerKeySwitch is meant to take one of these two values and starts at SubPowerOff.
        ''' </summary>
        Public Const PowerKeySwitch_Sleep As String = "Sleep"
        ''+++++++++++++++++++++++++++++++++++
        '' 定数定義終わり
        ''+++++++++++++++++++++++++++++++++++

#Region "メンバ変数"

        ''' <summary>
        ''' Nested settings are created up front because Copy and Equals call methods on each member
        ''' directly, so those members need a real instance.
        ''' </summary>
        Private myLowPower As New Parameter.CLowPower()             ''' <summary> ダミー </summary>
        Private mySleepMode As New Parameter.CSleepMode()           ''' <summary> ダミー </summary>
        ''' <summary>
        ''' SavePowerKey is meant to hold one of the two SavePowerKey constants and starts at
        ''' LowPower.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower    ''' <summary> 省電力キーの設定内容 </summary>
        ''' <summary>
        ''' FaxPowerSave, FaxScanPowerSave and ElectrostaticSensor start at Off. That is the same
        ''' value their Is* getters substitute for Nothing or an empty string, so a blank value and
        ''' the default read alike.
        ''' </summary>
        Private myFaxPowerSave As String = COMMON_OFF               ''' <summary> FAX使用時の省電力設定の有無 </summary>
        Private myAutoPowerOff As New Parameter.CAutoPowerOff()     ''' <summary> 電源自動オフタイマー時間 </summary>
        Private myFaxScanPowerSave As String = COMMON_OFF           ''' <summary> FAX/スキャン時の省電力復帰の有無 </summary>
        Private myPowerKeySwitch As String = PowerKeySwitch_SubPowerOff ''' <summary> 電源キーの機能 </summary>
        Private myDeepSleep As New Parameter.CDeepSleep() 'MFPよりデータ移行が出来ないため初期化は行っていない ''' <summary> ディープスリープ設定 </summary>
        Private myElectrostaticSensor As String = COMMON_OFF        ''' <summary> 静電センサー機能 </summary>

#End Region

#Region "プロパティ"
        ''' <summary> ダミー </summary>
        Public Property LowPower() As Parameter.CLowPower
            Set(ByVal value As Parameter.CLowPower)
                ' The setter stores the reference as given, without copying, so the caller and
                ' this object share it. Nothing is also accepted here, although Copy and Equals
                ' need a non-Nothing value.
                myLowPower = value
            End Set
            Get
                Return myLowPower
            End Get
        End Property

        ''' <summary> ダミー </summary>
        Public Property SleepMode() As Parameter.CSleepMode
            Set(ByVal value As Parameter.CSleepMode)
                mySleepMode = value
            End Set
            Get
                Return mySleepMode
            End Get
        End Property

        ''' <summary> 省電力キーの設定内容 </summary>
        Public Property SavePowerKey() As String
            Set(ByVal value As String)
                ' Any text is stored as given, and nothing checks it against the constants above.
                mySavePowerKey = value
            End Set
            Get
                Return mySavePowerKey
            End Get
        End Property

        ''' <summary> FAX使用時の省電力設定の有無 </summary>
        Public Property FaxPowerSave() As String
            Set(ByVal value As String)
                ' This property shares its field with IsFaxPowerSave, so setting either one
                ' changes what the other returns.
                myFaxPowerSave = value
            End Set
            Get
                Return myFaxPowerSave
            End Get
        End Property

        ''' <summary> 電源自動オフタイマー時間 </summary>
        Public Property AutoPowerOff() As Parameter.CAutoPowerOff
            Set(ByVal value As Parameter.CAutoPowerOff)
                myAutoPowerOff = value
            End Set
            Get
                Return myAutoPowerOff
            End Get
        End Property

        ''' <summary> FAX/スキャン時の省電力復帰の有無 </summary>
        Public Property FaxScanPowerSave() As String
            Set(ByVal value As String)
                myFaxScanPowerSave = value
            End Set
            Get
                Return myFaxScanPowerSave
            End Get
        End Property

        ''' <summary> 電源キーの機能 </summary>
        Public Property PowerKeySwitch() As String
            Set(ByVal value As String)
                myPowerKeySwitch = value
            End Set
            Get
                Return myPowerKeySwitch
            End Get
        End Property

        ''' <summary> ディープスリープ設定 </summary>
        Public Property DeepSleep() As Parameter.CDeepSleep
            Set(ByVal value As Parameter.CDeepSleep)
                myDeepSleep = value
            End Set
            Get
                Return myDeepSleep
            End Get
        End Property

        ''' <summary> 静電センサー機能 </summary>
        Public Property ElectrostaticSensor() As String
            Set(ByVal value As String)
                myElectrostaticSensor = value
            End Set
            Get
                Return myElectrostaticSensor
            End Get
        End Property


#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Copy メソッド"
        ''' <summary>
        ''' Builds an independent instance: nested settings are duplicated through their own Copy
        ''' methods, and strings are assigned directly because .NET strings are immutable. Every
        ''' nested member of this instance must be non-Nothing, or the Copy call on it throws. A
        ''' field added to the class has to be added here and in Equals, or snapshots will not carry
        ''' it.
        ''' </summary>
        Public Function Copy() As CPower
            Dim objBackup As New CPower
            objBackup.LowPower = Me.LowPower.Copy()
            objBackup.SleepMode = Me.SleepMode.Copy()
            objBackup.SavePowerKey = Me.SavePowerKey
            objBackup.FaxPowerSave = Me.FaxPowerSave
            objBackup.AutoPowerOff = Me.AutoPowerOff.Copy()
            objBackup.FaxScanPowerSave = Me.FaxScanPowerSave
            objBackup.PowerKeySwitch = Me.PowerKeySwitch
            objBackup.DeepSleep = Me.DeepSleep.Copy()
            objBackup.ElectrostaticSensor = Me.ElectrostaticSensor
            Return objBackup
        End Function

        ''' <summary>
        ''' Compares field by field in the same order as Copy and returns False at the first
        ''' difference, so later fields are not evaluated. objInfo and every member on this side
        ''' must be non-Nothing, because each check calls Equals on the local value. A Nothing
        ''' string on the objInfo side just yields False. Strings compare by exact ordinal match, so
        ''' "on" and "On" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            With objInfo
                If Not LowPower.Equals(.LowPower) Then Return False
                If Not SleepMode.Equals(.SleepMode) Then Return False
                If Not SavePowerKey.Equals(.SavePowerKey) Then Return False
                If Not FaxPowerSave.Equals(.FaxPowerSave) Then Return False
                If Not AutoPowerOff.Equals(.AutoPowerOff) Then Return False
                If Not FaxScanPowerSave.Equals(.FaxScanPowerSave) Then Return False
                If Not PowerKeySwitch.Equals(.PowerKeySwitch) Then Return False
                If Not DeepSleep.Equals(.DeepSleep) Then Return False
                If Not ElectrostaticSensor.Equals(.ElectrostaticSensor) Then Return False
            End With
            ' This line is reached only when all nine fields matched.
            Return True
        End Function
#End Region

        ''' <summary>FAX使用時の省電力設定の有無が社内インタフェース向けに変換された値を返す</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' The getter normalizes as a side effect: a Nothing or empty field is rewritten to
                ' Off before the test. Reading this property can therefore change what
                ' FaxPowerSave later returns and serializes. For example, a field holding ""
                ' becomes "Off" and the result is False.
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then myFaxPowerSave = COMMON_OFF
                ' Only an exact "On" gives True. Any other stored text, such as "Auto", reads as
                ' False but stays in the field unchanged.
                Return myFaxPowerSave.Equals(COMMON_ON)
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only the two constants, so passing a value through this
                ' property collapses any other string to On or Off.
                If value Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>FAX/スキャン時の省電力復帰の有無が社内インタフェース向けに変換された値を返す</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                ' This getter normalizes the same way as IsFaxPowerSave: a Nothing or empty field
                ' becomes Off in the field itself, and then only an exact "On" returns True.
                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then myFaxScanPowerSave = COMMON_OFF
                Return myFaxScanPowerSave.Equals(COMMON_ON)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>静電センサー機能の有無が社内インタフェース向けに変換された値を返す</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                ' This getter applies the same normalization: a blank ElectrostaticSensor is
                ' rewritten to Off and reads as False, and only an exact "On" reads as True.
                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then myElectrostaticSensor = COMMON_OFF
                Return myElectrostaticSensor.Equals(COMMON_ON)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
