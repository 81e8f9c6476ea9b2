' Holds a device's permanent power settings as one XML-serializable object under the type name
' Power. It has four nested parameter objects and five string switches. The constructor gives all
' nine members a non-null default, and Copy and Equals rely on that because they dereference every
' member without checks. Copy and Equals walk the same nine members, handing nested objects to
' their own Copy and Equals. The three Is... helpers are Boolean views over string fields and are
' kept out of the XML, so only the strings are written.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 電源
    ''' </summary>
    <XmlType(TypeName:="Power")> _
    Public Class CPower
        ''' <summary>
        ''' Nested parameter object that Copy and Equals call into directly, so it must not be set
        ''' to Nothing before either runs; the same holds for SleepMode, AutoPowerOff and DeepSleep.
        ''' </summary>
        Private myLowPower As Parameter.CLowPower
        Public Property LowPower() As Parameter.CLowPower
            Get
                Return Me.myLowPower
            End Get
            Set(ByVal value As Parameter.CLowPower)
                Me.myLowPower = value
            End Set
        End Property
        Private mySleepMode As Parameter.CSleepMode
        Public Property SleepMode() As Parameter.CSleepMode
            Get
                Return Me.mySleepMode
            End Get
            Set(ByVal value As Parameter.CSleepMode)
                Me.mySleepMode = value
            End Set
        End Property

        ''' <summary>
        ''' The constructor sets SavePowerKey_LowPower, and SavePowerKey_SleepMode is the only other
        ''' value declared here; the setter stores any string without checking it.
        ''' </summary>
        Private mySavePowerKey As String
        Public Property SavePowerKey() As String
            Get
                Return Me.mySavePowerKey
            End Get
            Set(ByVal value As String)
                Me.mySavePowerKey = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as the text COMMON_ON or COMMON_OFF; IsFaxPowerSave reads and writes the same
        ''' field as a Boolean.
        ''' </summary>
        Private myFaxPowerSave As String
        Public Property FaxPowerSave() As String
            Get
                Return Me.myFaxPowerSave
            End Get
            Set(ByVal value As String)
                Me.myFaxPowerSave = value
            End Set
        End Property

        Private myAutoPowerOff As Parameter.CAutoPowerOff
        Public Property AutoPowerOff() As Parameter.CAutoPowerOff
            Get
                Return Me.myAutoPowerOff
            End Get
            Set(ByVal value As Parameter.CAutoPowerOff)
                Me.myAutoPowerOff = value
            End Set
        End Property

        Private myFaxScanPowerSave As String
        Public Property FaxScanPowerSave() As String
            Get
                Return Me.myFaxScanPowerSave
            End Get
            Set(ByVal value As String)
                Me.myFaxScanPowerSave = value
            End Set
        End Property

        ''' <summary>
        ''' Declared values are PowerKeySwitch_SubPowerOff, the constructor default, and
        ''' PowerKeySwitch_Sleep; nothing restricts the setter to them.
        ''' </summary>
        Private myPowerKeySwitch As String
        Public Property PowerKeySwitch() As String
            Get
                Return Me.myPowerKeySwitch
            End Get
            Set(ByVal value As String)
                Me.myPowerKeySwitch = value
            End Set
        End Property

        Private myDeepSleep As Parameter.CDeepSleep
        Public Property DeepSleep() As Parameter.CDeepSleep
            Get
                Return Me.myDeepSleep
            End Get
            Set(ByVal value As Parameter.CDeepSleep)
                Me.myDeepSleep = value
            End Set
        End Property

        Private myElectrostaticSensor As String
        Public Property ElectrostaticSensor() As String
            Get
                Return Me.myElectrostaticSensor
            End Get
            Set(ByVal value As String)
                Me.myElectrostaticSensor = value
            End Set
        End Property

        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        ''' <summary>
        ''' Shared On/Off texts for FaxPowerSave, FaxScanPowerSave and ElectrostaticSensor. They are
        ''' compared with ordinal, case-sensitive String.Equals, so "on" never matches COMMON_ON.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every member gets a non-null default here; the strings start as LowPower, Off, Off,
            ' SubPowerOff and Off.
            Me.myLowPower = New Parameter.CLowPower
            Me.mySleepMode = New Parameter.CSleepMode
            Me.mySavePowerKey = SavePowerKey_LowPower
            Me.myFaxPowerSave = COMMON_OFF
            Me.myAutoPowerOff = New Parameter.CAutoPowerOff
            Me.myFaxScanPowerSave = COMMON_OFF
            Me.myPowerKeySwitch = PowerKeySwitch_SubPowerOff
            Me.myDeepSleep = New Parameter.CDeepSleep
            Me.myElectrostaticSensor = COMMON_OFF
        End Sub
        ''' <summary>
        ''' オブジェクトの複製を生成。
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        Public Function Copy() As CPower
            ' The new instance is first built with its own defaults and then has every member
            ' overwritten. A member added to the class but left out here keeps the constructor
            ' default in the copy.
            Dim objNewPower As New CPower
            With objNewPower
                ' Nested objects are replaced by the result of their own Copy instead of sharing
                ' the reference. Strings are immutable, so assigning them directly is enough.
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
            Return objNewPower
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:オブジェクトのデータ内容は等しい / False:オブジェクトのデータ内容は異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
            ' Overloads, not Overrides: this only runs when the argument is statically typed as
            ' CPower, while calls through Object, such as in collections or hashing, still compare
            ' references. objInfo and every member on both sides must be non-null, and the first
            ' differing member returns False without checking the rest.
            With objInfo
                If Not Me.LowPower.Equals(.LowPower) Then
                    Return False
                End If
                If Not Me.SleepMode.Equals(.SleepMode) Then
                    Return False
                End If
                ' Ordinal and case-sensitive, so "Off" and "off" count as different.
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

#Region "ヘルパープロパティ"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of serialization; the value travels through
        ''' FaxPowerSave.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' Reading turns a Nothing or empty FaxPowerSave into Off and stores that back, so
                ' a read can change what Equals and serialization see later. For example, after
                ' FaxPowerSave is set to Nothing, a read returns False and FaxPowerSave becomes
                ' "Off".
                If Me.myFaxPowerSave Is Nothing OrElse Me.myFaxPowerSave.Length = 0 Then
                    Me.myFaxPowerSave = COMMON_OFF
                End If
                ' Only the exact text On gives True; any other stored value, such as "ON", reads
                ' as False and is left unchanged.
                If Me.myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writing always stores one of the two canonical texts.
                If value = True Then
                    Me.myFaxPowerSave = COMMON_ON
                Else
                    Me.myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                ' Same normalization as IsFaxPowerSave: Nothing or empty becomes Off and is
                ' written back before the comparison.
                If Me.myFaxScanPowerSave Is Nothing OrElse Me.myFaxScanPowerSave.Length = 0 Then
                    Me.myFaxScanPowerSave = COMMON_OFF
                End If
                If Me.myFaxScanPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myFaxScanPowerSave = COMMON_ON
                Else
                    Me.myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                ' Same pattern again; an unrecognised value reads as False and stays in the field
                ' unchanged.
                If Me.myElectrostaticSensor Is Nothing OrElse Me.myElectrostaticSensor.Length = 0 Then
                    Me.myElectrostaticSensor = COMMON_OFF
                End If
                If Me.myElectrostaticSensor.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myElectrostaticSensor = COMMON_ON
                Else
                    Me.myElectrostaticSensor = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
