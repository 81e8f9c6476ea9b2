' Holds an administrator's power-saving settings as a mutable set of string choices and nested
' parameter objects, serialized by XmlSerializer under the XML type name Power. Every field starts
' with a non-Nothing default, so a newly built instance can be copied, compared and serialized at
' once. Copy and Equals walk the same nine members. Nested objects go through their own Copy and
' Equals, and strings are handled directly. The Is-prefixed Boolean properties are XmlIgnore views
' over the On/Off string fields, so only the string form reaches the XML, and each view shares its
' backing field with its string property.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 省電力設定用クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Power")> _
    Public Class CPower

#Region " Fields "

        ''' <summary>
        ''' The nested objects are created here rather than left Nothing because Copy and Equals
        ''' call members on them without a check. Setting one of these properties to Nothing later
        ''' makes both methods throw.
        ''' </summary>
        Private myLowPower As New Parameter.CLowPower
        Private mySleepMode As New Parameter.CSleepMode
        ''' <summary>
        ''' String choices default to the class constants: SavePowerKey to LowPower, the three
        ''' On/Off flags to Off and PowerKeySwitch to SubPowerOff. XmlSerializer builds the object
        ''' with New and sets only the elements present, so a document that omits one keeps that
        ''' default.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower
        Private myFaxPowerSave As String = COMMON_OFF
        Private myAutoPowerOff As New Parameter.CAutoPowerOff
        Private myFaxScanPowerSave As String = COMMON_OFF
        Private myPowerKeySwitch As String = PowerKeySwitch_SubPowerOff
        Private myDeepSleep As New Parameter.CDeepSleep
        Private myElectrostaticSensor As String = COMMON_OFF
#End Region

#Region "Enum"

        ''' <summary>
        ''' 節電キーの入力設定用定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SavePowerKey_LowPower As String = "LowPower"

        ''' <summary>
        ''' 節電キーの入力設定用定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        ''' <summary>
        ''' Fax動作時省電力設定/スキャナー動作時省電力設定用定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' Fax動作時省電力設定/スキャナー動作時省電力設定用定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' 節電キー休止機能設定用定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"

        ''' <summary>
        ''' 節電キー休止機能設定用定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PowerKeySwitch_Sleep As String = "Sleep"

#End Region

#Region "Prototype"

        ''' <summary>
        ''' 省電力[時間設定]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LowPower() As Parameter.CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As Parameter.CLowPower)
                myLowPower = Value
            End Set
        End Property

        ''' <summary>
        ''' スリープ[時間設定]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SleepMode() As Parameter.CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal Value As Parameter.CSleepMode)
                mySleepMode = Value
            End Set
        End Property

        ''' <summary>
        '''  節電キーの入力設定[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal Value As String)
                ' No setter in the class checks its value against the constants, so any string is
                ' stored as given. A Nothing string makes Equals throw when the comparison reaches
                ' that field.
                mySavePowerKey = Value
            End Set
        End Property

        ''' <summary>
        ''' Fax動作時省電力設定[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxPowerSave() As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxPowerSave = Value
            End Set
        End Property

        ''' <summary>
        ''' 自動電源OFF[時間設定]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoPowerOff() As Parameter.CAutoPowerOff
            Get
                Return myAutoPowerOff
            End Get
            Set(ByVal Value As Parameter.CAutoPowerOff)
                myAutoPowerOff = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャナー動作時省電力設定[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxScanPowerSave() As String
            Get
                Return myFaxScanPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxScanPowerSave = Value
            End Set
        End Property

        ''' <summary>
        ''' 節電キー休止機能設定[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PowerKeySwitch() As String
            Get
                Return myPowerKeySwitch
            End Get
            Set(ByVal Value As String)
                myPowerKeySwitch = Value
            End Set
        End Property

        ''' <summary>
        ''' スリープ時待機消費電力設定[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeepSleep() As Parameter.CDeepSleep
            Get
                Return myDeepSleep
            End Get
            Set(ByVal Value As Parameter.CDeepSleep)
                myDeepSleep = Value
            End Set
        End Property

        ''' <summary>
        ''' 静電センサー[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ElectrostaticSensor() As String
            Get
                Return myElectrostaticSensor
            End Get
            Set(ByVal Value As String)
                myElectrostaticSensor = Value
            End Set
        End Property


#End Region

#Region "Function"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Do Nothing

        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>CPowerのコピーオブジェクト</returns>
        ''' <remarks>CPowerのコピーオブジェクトを生成</remarks>
        Public Function Copy() As CPower
            ' The new instance starts with its own default nested objects, and each one is then
            ' replaced below.
            Dim objCopy As New CPower
            With objCopy
                ' Nested objects are taken through their own Copy rather than assigned, so the
                ' result holds the instances those methods return. The string fields are assigned
                ' directly, which is enough because .NET strings are immutable.
                .LowPower = Me.LowPower.Copy
                .SleepMode = Me.SleepMode.Copy
                .SavePowerKey = Me.SavePowerKey
                .FaxPowerSave = Me.FaxPowerSave
                .AutoPowerOff = Me.AutoPowerOff.Copy
                .FaxScanPowerSave = Me.FaxScanPowerSave
                .PowerKeySwitch = Me.PowerKeySwitch
                .DeepSleep = Me.DeepSleep.Copy
                .ElectrostaticSensor = Me.ElectrostaticSensor
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">CPowerオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks>CPowerオブジェクト同士の内容を比較</remarks>
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            ' objInfo must not be Nothing, and no compared member on either side may be Nothing,
            ' because each check calls Equals on it directly. Checks run in field order and stop
            ' at the first mismatch. Strings use String.Equals, which is ordinal and
            ' case-sensitive, so a FaxPowerSave of "on" against "On" returns False.
            With objInfo
                'LowPower
                If Not Me.LowPower.Equals(.LowPower) Then Return False
                'SleepMode
                If Not Me.SleepMode.Equals(.SleepMode) Then Return False
                'SavePowerKey
                If Not Me.SavePowerKey.Equals(.SavePowerKey) Then Return False
                '[Fax動作時省電力]
                If Not Me.FaxPowerSave.Equals(.FaxPowerSave) Then Return False
                'AutoPowerOff
                If Not Me.AutoPowerOff.Equals(.AutoPowerOff) Then Return False
                '[スキャナー動作時省電力]
                If Not Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) Then Return False
                '[節電キー休止時設定]
                If Not Me.PowerKeySwitch.Equals(.PowerKeySwitch) Then Return False
                'DeepSleep
                If Not Me.DeepSleep.Equals(.DeepSleep) Then Return False
                '[静電センサー]
                If Not Me.ElectrostaticSensor.Equals(.ElectrostaticSensor) Then Return False

            End With
            '全項目が一致する場合はTrueを戻す
            Return True
        End Function

        ''' <summary>
        ''' BooleanとCommon_Off, Common_Onの変換
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' Reading this property writes Off back into a Nothing or empty field. As a
                ' result, a getter call changes what Equals and serialization see later: an empty
                ' FaxPowerSave becomes "Off" after one read.
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    myFaxPowerSave = COMMON_OFF
                End If
                ' Only the exact string On maps to True. Any other stored value, such as "on" or
                ' an unknown word, reads as False and is left unchanged in the field.
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes one of the two constants, so setting a value through
                ' this property replaces any odd stored string with On or Off.
                If Value = True Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' BooleanとCommon_Off, Common_Onの変換
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                ' This applies the same normalization as IsFaxPowerSave to FaxScanPowerSave:
                ' Nothing or empty is written back as Off before the test, and only an exact "On"
                ' gives True.
                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    myFaxScanPowerSave = COMMON_OFF
                End If
                If myFaxScanPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' BooleanとCommon_Off, Common_Onの変換
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                ' This uses the same On/Off mapping for ElectrostaticSensor. A read with an empty
                ' field stores Off and returns False.
                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then
                    myElectrostaticSensor = COMMON_OFF
                End If
                If myElectrostaticSensor.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
