' Holds the power-saving settings as one XML-serializable object whose XML type name is Power. It
' combines nested setting objects for low power, sleep, auto power-off and deep sleep with string
' switches whose allowed values are the constants declared beside them. Copy builds a new instance
' member by member, and Equals walks the same members in the same order, so a member added to one
' must be added to the other. The Boolean Is… properties are XML-ignored views over the private
' string fields, so only the string form is serialized while callers can work with a Boolean.
Imports System
Imports System.Xml.Serialization

Imports Microsoft.VisualBasic


Namespace AdminSetting.Permanent

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   Power設定を格納するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''   2011/12/26 Created. No.MM0605_00012_045_Action_新規機能追加（日本）＃11
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(TypeName:="Power")> _
    Public Class CPower
#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>
        '''  Power設定を格納するクラス
        ''' </remarks>
        Public Sub New()

        End Sub

#End Region

#Region "公開プロパティ"
        ''' <summary>節電情報</summary>
        ''' <remarks></remarks>
        Public Property LowPower() As New Parameter.CLowPower

        ''' <summary>スリープ情報</summary>
        ''' <remarks></remarks>
        Public Property SleepMode() As New Parameter.CSleepMode

        ''' <summary>節電設定する際の設定情報</summary>
        ''' <remarks></remarks>
        Public Property SavePowerKey() As String = SavePowerKey_LowPower
        ''' <summary>
        ''' Allowed values for SavePowerKey; the property starts as SavePowerKey_LowPower, so a new
        ''' instance selects the low-power key.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        ''' <summary>
        ''' Shared On/Off strings for the switches below; every test against them is an exact,
        ''' case-sensitive match, so on or ON is not treated as On.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>節電設定(ファクス)</summary>
        ''' <remarks></remarks>
        Private myFaxPowerSave As String = COMMON_OFF
        ''' <summary>
        ''' Serialized string form of the fax power-save switch; the setter stores any text as
        ''' given, and IsFaxPowerSave reads and rewrites the same backing field, which starts as
        ''' Off.
        ''' </summary>
        Public Property FaxPowerSave() As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal value As String)
                myFaxPowerSave = value
            End Set
        End Property

        ''' <summary>自動電源OFF</summary>
        ''' <remarks></remarks>
        Public Property AutoPowerOff() As New Parameter.CAutoPowerOff

        ''' <summary>節電設定(ファクス/スキャン)</summary>
        ''' <remarks></remarks>
        Private myFaxScanPowerSave As String = COMMON_OFF
        ''' <summary>
        ''' Same pattern for the fax/scan switch: string form for XML, default Off, backing field
        ''' shared with IsFaxScanPowerSave.
        ''' </summary>
        Public Property FaxScanPowerSave() As String
            Get
                Return myFaxScanPowerSave
            End Get
            Set(ByVal value As String)
                myFaxScanPowerSave = value
            End Set
        End Property

        ''' <summary>主電源スイッチ</summary>
        ''' <remarks></remarks>
        Public Property PowerKeySwitch() As String = PowerKeySwitch_SubPowerOff
        ''' <summary>
        ''' Allowed values for PowerKeySwitch, which defaults to SubPowerOff.
        ''' </summary>
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"

        ''' <summary>ディープスリープ</summary>
        ''' <remarks></remarks>
        '''  2014/07/02 Created. No.MF0812_00288_045_NotA_ディープスリープ機能対応
        Public Property DeepSleep() As New Parameter.CDeepSleep

        ''' <summary>静電センサー</summary>
        ''' <remarks></remarks>
        '''  2014/10/07 Created. No.MF0812_00288_045_NotA_静電センサー機能対応
        Private myElectrostaticSensor As String = COMMON_OFF
        ''' <summary>
        ''' String form of the sensor switch, default Off, sharing myElectrostaticSensor with
        ''' IsElectrostaticSensor.
        ''' </summary>
        Public Property ElectrostaticSensor As String
            Get
                Return myElectrostaticSensor
            End Get
            Set(ByVal value As String)
                myElectrostaticSensor = value
            End Set
        End Property
#End Region

#Region "公開メソッド"
        '''--------------------------------------------------------------------------
        ''' <summary>
        '''   コピーを作成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Function Copy() As CPower
            ' Nested setting objects go through their own Copy rather than being assigned by
            ' reference, while string members are assigned directly, which suffices because .NET
            ' strings are immutable.
            Dim _objInfo As New CPower
            With _objInfo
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
            Return _objInfo
        End Function

        '''--------------------------------------------------------------------------
        ''' <summary>
        '''   オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>False:異なる,True:一致</returns>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            ' objInfo must not be Nothing, and neither may any member on this side, because Equals
            ' is called on each. The first mismatch returns False, and strings compare ordinally,
            ' so On and on differ. Since the parameter is typed CPower, a call made through an
            ' Object reference still uses Object.Equals.
            With objInfo
                If Not (Me.LowPower.Equals(.LowPower)) Then Return False
                If Not (Me.SleepMode.Equals(.SleepMode)) Then Return False
                If Not (Me.SavePowerKey.Equals(.SavePowerKey)) Then Return False
                If Not (Me.FaxPowerSave.Equals(.FaxPowerSave)) Then Return False
                If Not (Me.AutoPowerOff.Equals(.AutoPowerOff)) Then Return False
                If Not (Me.FaxScanPowerSave.Equals(.FaxScanPowerSave)) Then Return False
                If Not (Me.PowerKeySwitch.Equals(.PowerKeySwitch)) Then Return False
                If Not (Me.DeepSleep.Equals(.DeepSleep)) Then Return False
                If Not (Me.ElectrostaticSensor.Equals(.ElectrostaticSensor)) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "非公開メンバー変数"
        ''' <summary>ファクス設定仮想プロパティ用変数</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' A Nothing or empty field is replaced with Off and written back, so after this
                ' getter runs the serialized FaxPowerSave also reads Off instead of an empty
                ' value.
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    myFaxPowerSave = COMMON_OFF
                End If

                ' Only the exact text On yields True; Off or any other text yields False.
                If myFaxPowerSave.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constants, so setting this property replaces any
                ' non-standard stored text with On or Off.
                If value = True Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>ファクス/スキャン設定仮想プロパティ用変数</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                ' Same normalisation as IsFaxPowerSave: Nothing or empty becomes Off in the
                ' backing field before the test.
                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    myFaxScanPowerSave = COMMON_OFF
                End If

                If myFaxScanPowerSave.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        '''  2014/10/07 Created. No.MF0812_00288_045_NotA_静電センサー機能対応
        <XmlIgnore()>
        Public Property IsElectrostaticSensor() As Boolean
            Get
                ' Same rule for the sensor: a missing value is stored as Off, and only an exact On
                ' reads as True.
                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then
                    myElectrostaticSensor = COMMON_OFF
                End If

                If myElectrostaticSensor.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If

            End Set
        End Property
#End Region

    End Class
End Namespace
