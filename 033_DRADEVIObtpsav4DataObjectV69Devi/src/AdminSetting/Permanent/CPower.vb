' Holds the permanent power settings as one object that can be serialized to XML. It contains
' nested parameter objects for low power, sleep mode, auto power off and deep sleep, plus several
' plain string settings whose accepted texts are the public constants declared beside them. Copy
' builds a new instance by calling Copy on each nested object and assigning each string. Equals
' walks the same members and stops at the first mismatch. Three of the strings also have Boolean
' views marked XmlIgnore, so XML holds only the "On"/"Off" text while callers can toggle them as
' flags.
Imports System
Imports System.Xml.Serialization
Imports DataObjects.DataObjectInterface

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' (PowerGroupに対応)
    ''' </summary>
    <XmlType("Power")> _
    Public Class CPower
        ''' <summary>
        ''' 省エネ設定
        ''' </summary>
        Public Property LowPower As Parameter.CLowPower = New Parameter.CLowPower

        ''' <summary>
        ''' スリープモード -- スリープモード開始時間
        ''' </summary>
        Public Property SleepMode As Parameter.CSleepMode = New Parameter.CSleepMode

        ''' <summary>
        ''' These are the key texts for SavePowerKey, which starts at the LowPower key; nothing in
        ''' the class rejects other strings.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        ''' <summary>
        ''' These are the shared on/off texts. The Boolean views below test for COMMON_ON exactly,
        ''' so "on" or "ON" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' 真ん中にある節電に入る時間
        ''' </summary>
        Public Property SavePowerKey As String = SavePowerKey_LowPower


        ''' <summary>
        ''' Backing field for FaxPowerSave, starting as "Off". IsFaxPowerSave reads and rewrites
        ''' this field directly, bypassing the string property.
        ''' </summary>
        Private myFaxPowerSave As String = COMMON_OFF
        ''' <summary>
        ''' Fax 省エネ活用
        ''' </summary>
        Public Property FaxPowerSave As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal value As String)
                myFaxPowerSave = value
            End Set
        End Property

        ''' <summary>
        ''' 自動電源OFF
        ''' </summary>
        Public Property AutoPowerOff As Parameter.CAutoPowerOff = New Parameter.CAutoPowerOff

        Private myFaxScanPowerSave As String = COMMON_OFF
        ''' <summary>
        ''' Fax/スキャン省エネ活用
        ''' </summary>
        Public Property FaxScanPowerSave As String
            Get
                Return myFaxScanPowerSave
            End Get
            Set(ByVal value As String)
                myFaxScanPowerSave = value
            End Set
        End Property

        ''' <summary>
        ''' These are the accepted texts for PowerKeySwitch, which defaults to SubPowerOff.
        ''' </summary>
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"

        ''' <summary>
        ''' 切り替え操作/電源キーの設定
        ''' </summary>
        Public Property PowerKeySwitch As String = PowerKeySwitch_SubPowerOff

        ''' <summary>
        ''' ディープスリープ
        ''' </summary>
        Public Property DeepSleep As New Parameter.CDeepSleep

        Private myElectrostaticSensor As String = COMMON_OFF
        ''' <summary>
        ''' 静電センサーの設定
        ''' </summary>
        Public Property ElectrostaticSensor As String
            Get
                Return myElectrostaticSensor
            End Get
            Set(ByVal value As String)
                myElectrostaticSensor = value
            End Set
        End Property

#Region "ダウンロード処理"
        ''' <summary>
        ''' Returns an independent copy. Each nested parameter object is duplicated through its own
        ''' Copy, while strings are simply assigned, which is enough because .NET strings are
        ''' immutable. A property added to the class must also be added here and to Equals, or the
        ''' copy keeps its default value.
        ''' </summary>
        Public Function Copy() As CPower
            Dim objInfo As New CPower
            With objInfo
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
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares member by member and returns False at the first difference. String members use
        ''' String.Equals, which is ordinal and case-sensitive, so "On" and "on" differ. This
        ''' overloads rather than overrides Object.Equals, so it is picked only when the argument is
        ''' typed as CPower.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            With objInfo
                If Not Me.LowPower.Equals(.LowPower) Then
                    Return False
                End If
                If Not Me.SleepMode.Equals(.SleepMode) Then
                    Return False
                End If
                If Not Me.SavePowerKey.Equals(.SavePowerKey) Then
                    Return False
                End If
                If Not Me.FaxPowerSave.Equals(.FaxPowerSave) Then
                    Return False
                End If
                If Not Me.AutoPowerOff.Equals(.AutoPowerOff) Then
                    Return False
                End If
                If Not Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) Then
                    Return False
                End If
                If Not Me.PowerKeySwitch.Equals(.PowerKeySwitch) Then
                    Return False
                End If
                If Not Me.DeepSleep.Equals(.DeepSleep) Then
                    Return False
                End If

                If Not Me.ElectrostaticSensor.Equals(.ElectrostaticSensor) Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' Boolean view of FaxPowerSave that the serializer skips, so only the string form reaches
        ''' XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' Reading has a side effect: a null or empty value is stored back as "Off". After
                ' that, FaxPowerSave also returns "Off" and Equals compares that text.
                If (myFaxPowerSave Is Nothing) OrElse (myFaxPowerSave.Length = 0) Then
                    myFaxPowerSave = COMMON_OFF
                End If
                ' Only the exact text "On" gives True. "Sleep" or "on" both give False.
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same pattern as IsFaxPowerSave, applied to the FaxScanPowerSave string, including the
        ''' rewrite of null or empty to "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                If (myFaxScanPowerSave Is Nothing) OrElse (myFaxScanPowerSave.Length = 0) Then
                    myFaxScanPowerSave = COMMON_OFF
                End If
                If myFaxScanPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property
#End Region
#Region "アップロード処理"
        ''' <summary>
        ''' Same pattern again for the electrostatic sensor setting: null or empty becomes "Off" on
        ''' read, and only "On" reads as True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                If (myElectrostaticSensor Is Nothing) OrElse (myElectrostaticSensor.Length = 0) Then
                    myElectrostaticSensor = COMMON_OFF
                End If
                If myElectrostaticSensor.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
