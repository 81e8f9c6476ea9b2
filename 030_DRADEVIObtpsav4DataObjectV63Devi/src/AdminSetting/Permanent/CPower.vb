' Holds the device's power settings as one XML-serializable object: four nested settings objects
' and five strings. Each string starts at one of the constants declared below. XmlSerializer
' builds an instance through the parameterless constructor and sets only the elements it finds, so
' an element missing from the input keeps the field's initial value. Copy and Equals visit all
' nine properties in the same order, handing nested objects to their own Copy and Equals and
' treating strings directly. The XmlIgnore Boolean properties at the end read and write the same
' backing fields as FaxPowerSave, FaxScanPowerSave and ElectrostaticSensor, so both views always
' show one stored value.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary>電源に関する設定情報を表すクラス </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Power")> _
    Public Class CPower

#Region "Field"
        ''' <summary>省電力設定 </summary>
        Private myLowPower As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLowPower
        ''' <summary>スリープモード設定 </summary>
        Private mySleepMode As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSleepMode
        ''' <summary>節電キー設定 </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower
        ''' <summary>Fax受信省電力設定 </summary>
        Private myFaxPowerSave As String = COMMON_OFF
        ''' <summary>自動電源OFF設定 </summary>
        Private myAutoPowerOff As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CAutoPowerOff
        ''' <summary>Fax/スキャナーデータ送信時省電力設定 </summary>
        Private myFaxScanPowerSave As String = COMMON_OFF
        ''' <summary>電源キー動作設定 </summary>
        Private myPowerKeySwitch As String = PowerKeySwitch_SubPowerOff
        ''' <summary>ディープスリープ設定 </summary>
        Private myDeepSleep As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CDeepSleep
        ''' <summary>静電センサーのオン/オフ設定 </summary>
        Private myElectrostaticSensor As String = COMMON_OFF
#End Region

#Region "Const"
        ''' <summary>節電キー設定(省電力)</summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        ''' <summary>節電キー設定(スリープ）</summary>
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        ''' <summary>共通設定（オン) </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>共通設定（オフ) </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>電源キー動作設定（電源オフ) </summary>
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        ''' <summary>電源キー動作設定（スリープ）</summary>
        Public Const PowerKeySwitch_Sleep As String = "Sleep"
#End Region

#Region "Property"
        ''' <summary> 省電力設定を設定、取得します </summary>
        ''' <value>CLowPower</value>
        ''' <returns>CLowPower</returns>
        ''' <remarks></remarks>
        Public Property LowPower() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLowPower
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLowPower)
                ' Stores the reference as given, so the caller and this object share the same
                ' CLowPower afterwards. A Nothing value is accepted here, but Copy and Equals
                ' later call LowPower.Copy and LowPower.Equals, which then throw
                ' NullReferenceException.
                myLowPower = Value
            End Set
            Get
                Return myLowPower
            End Get
        End Property
        ''' <summary>スリープモード設定を設定、取得します</summary>
        ''' <value>CSleepMode</value>
        ''' <returns>CSleepMode</returns>
        ''' <remarks></remarks>
        Public Property SleepMode() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSleepMode
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSleepMode)
                ' Shares the reference like LowPower; a Nothing value makes Copy and Equals throw
                ' when they reach SleepMode.
                mySleepMode = Value
            End Set
            Get
                Return mySleepMode
            End Get
        End Property

        ''' <summary>節電キー設定を設定、取得します </summary>
        ''' <value>string（SavePowerKey_LowPower,SavePowerKey_SleepMode)</value>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        Public Property SavePowerKey() As String
            Set(ByVal Value As String)
                ' Any string is stored without checks. The doc comment lists SavePowerKey_LowPower
                ' and SavePowerKey_SleepMode as the expected texts, and a new instance starts at
                ' "LowPower".
                mySavePowerKey = Value
            End Set
            Get
                Return mySavePowerKey
            End Get
        End Property

        ''' <summary>Fax受信省電力設定を設定、取得します </summary>
        ''' <value> On/Off </value>
        ''' <returns>string（On/Off</returns>
        Public Property FaxPowerSave() As String
            Set(ByVal Value As String)
                ' Writes the same field that IsFaxPowerSave reads, so text set here decides that
                ' Boolean. Only the exact, case-sensitive "On" reads as True there.
                myFaxPowerSave = Value
            End Set
            Get
                Return myFaxPowerSave
            End Get
        End Property


        ''' <summary>自動電源OFF設定を取得、設定します</summary>
        ''' <value>CAutoPowerOff</value>
        ''' <returns>CAutoPowerOff</returns>
        ''' <remarks></remarks>
        Public Property AutoPowerOff() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CAutoPowerOff
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CAutoPowerOff)
                ' Shares the reference like the other nested objects; Copy and Equals both
                ' dereference it.
                myAutoPowerOff = Value
            End Set
            Get
                Return myAutoPowerOff
            End Get
        End Property

        ''' <summary>Fax / スキャナーデータ送信時省電力設定を設定、取得します</summary>
        ''' <value>On / Off</value>
        Public Property FaxScanPowerSave() As String
            Set(ByVal Value As String)
                ' Writes the same field that IsFaxScanPowerSave reads. The initial value is
                ' COMMON_OFF, so a new instance reports False there.
                myFaxScanPowerSave = Value
            End Set
            Get
                Return myFaxScanPowerSave
            End Get
        End Property

        ''' <summary>電源キー動作設定を設定、取得します</summary>
        ''' <value>string（PowerKeySwitch_SubPowerOff,PowerKeySwitch_Sleep)</value>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        Public Property PowerKeySwitch() As String
            Set(ByVal Value As String)
                ' Stored without checks. The expected texts are PowerKeySwitch_SubPowerOff, which
                ' is the initial value, and PowerKeySwitch_Sleep.
                myPowerKeySwitch = Value
            End Set
            Get
                Return myPowerKeySwitch
            End Get
        End Property

        ''' <summary>ディープスリープ設定を設定、取得します</summary>
        ''' <value>CDeepSleep</value>
        ''' <returns>CDeepSleep</returns>
        ''' <remarks></remarks>
        Public Property DeepSleep() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CDeepSleep
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CDeepSleep)
                ' Shares the reference like the other nested objects; Copy and Equals both
                ' dereference it.
                myDeepSleep = Value
            End Set
            Get
                Return myDeepSleep
            End Get
        End Property

        ''' <summary>静電センサーのオン/オフ設定を設定、取得します</summary>
        ''' <returns>On / Off</returns>
        ''' <remarks></remarks>
        Public Property ElectrostaticSensor() As String
            Set(ByVal Value As String)
                ' Writes the same field that IsElectrostaticSensor reads. Lower-case "on" stored
                ' here reads as False there, because that comparison is ordinal.
                myElectrostaticSensor = Value
            End Set
            Get
                Return myElectrostaticSensor
            End Get
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary> コンストラクタ </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region

#Region "Copy,Equals"
        ''' <summary>
        ''' このオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPower
            ' The fresh instance's default field values are all overwritten below, nine
            ' assignments for nine properties, so no default survives into the copy.
            Dim objNew As New CPower

            With objNew
                ' Nested settings objects are duplicated through their own Copy methods rather
                ' than by assigning the reference. A Nothing nested object on this side raises
                ' NullReferenceException here.
                .LowPower = LowPower.Copy
                .SleepMode = SleepMode.Copy
                ' Strings are assigned directly. .NET strings are immutable, so sharing the
                ' instance cannot carry a later change from one object to the other.
                .SavePowerKey = SavePowerKey
                .FaxPowerSave = FaxPowerSave
                .AutoPowerOff = AutoPowerOff.Copy
                .FaxScanPowerSave = FaxScanPowerSave
                .PowerKeySwitch = PowerKeySwitch
                .DeepSleep = DeepSleep.Copy
                .ElectrostaticSensor = ElectrostaticSensor
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' obj と現在のオブジェクトが等しいかどうかを確認します。 
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns> 指定された Object が現在の Object と等しい場合は true、それ以外の場合は false </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            ' objInfo must not be Nothing, or the first access to .LowPower throws. Properties are
            ' compared in the same order as Copy, and the method returns False at the first
            ' mismatch, skipping the remaining comparisons.
            With objInfo
                'LowPower
                If LowPower.Equals(.LowPower) = False Then
                    Return False
                End If
                'SleepMode 
                If SleepMode.Equals(.SleepMode) = False Then
                    Return False
                End If
                'SavePowerKey 
                If SavePowerKey.Equals(.SavePowerKey) = False Then
                    ' Reached when the two strings differ under String.Equals, which is ordinal
                    ' and case-sensitive, so "LowPower" and "lowpower" count as different. A
                    ' Nothing SavePowerKey on this side throws before this point instead.
                    Return False
                End If
                'FaxPowerSave 
                If FaxPowerSave.Equals(.FaxPowerSave) = False Then
                    Return False
                End If
                'AutoPowerOff 
                If AutoPowerOff.Equals(.AutoPowerOff) = False Then
                    Return False
                End If
                'FaxScanPowerSave 
                If FaxScanPowerSave.Equals(.FaxScanPowerSave) = False Then
                    Return False
                End If
                'PowerKeySwitch 
                If PowerKeySwitch.Equals(.PowerKeySwitch) = False Then
                    Return False
                End If
                'DeepSleep 
                If DeepSleep.Equals(.DeepSleep) = False Then
                    Return False
                End If
                'ElectrostaticSensor 
                If ElectrostaticSensor.Equals(.ElectrostaticSensor) = False Then
                    Return False
                End If
            End With
            ' Reached only when all nine properties matched.
            Return True
        End Function
#End Region

#Region "メディナログに使用する為、付与した"
        ''' <summary>Fax受信省電力設定を設定、取得します </summary>
        ''' <value>True / False </value>
        ''' <returns>True / False </returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Set(ByVal Value As Boolean)
                ' Maps True to COMMON_ON and False to COMMON_OFF, so this path only ever stores
                ' one of those two texts.
                If Value = True Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
            Get
                ' A Nothing or empty field is rewritten to "Off" in the field itself. Reading this
                ' property can therefore change what FaxPowerSave and Equals see afterwards: ""
                ' becomes "Off".
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    myFaxPowerSave = COMMON_OFF
                End If
                ' Only an exact match with "On" gives True. Any other text, such as "ON" or
                ' "SubPowerOff", falls through to False.
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False

            End Get
        End Property

        ''' <summary>Fax / スキャナーデータ送信時省電力設定を設定、取得します</summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        <XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Set(ByVal Value As Boolean)
                ' Same mapping as IsFaxPowerSave, applied to myFaxScanPowerSave.
                If Value = True Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
            Get
                ' Normalises Nothing or empty to "Off" and writes it back, so the getter can
                ' change stored state.
                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    myFaxScanPowerSave = COMMON_OFF
                End If
                If myFaxScanPowerSave.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False

            End Get
        End Property

        ''' <summary>静電センサーのオン/オフ設定を設定、取得します（メディナログ専用）</summary>
        ''' <module>メディナログチェックリスト生成モジュール</module>
        ''' <returns>On / Off</returns>
        <XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Set(ByVal Value As Boolean)
                ' Same True/False to "On"/"Off" mapping, applied to the electrostatic sensor
                ' field.
                If Value = True Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If
            End Set
            Get
                ' Nothing or empty becomes "Off" in the field before the comparison, so the
                ' following Equals call never runs on Nothing.
                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then
                    myElectrostaticSensor = COMMON_OFF
                End If
                If myElectrostaticSensor.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
        End Property
#End Region

    End Class
End Namespace
