' Groups the power-management settings: the low-power, sleep, auto power-off and deep-sleep
' sub-objects, plus several flags kept as the text "On" or "Off". The XmlIgnore'd Is* properties
' give a Boolean view over those same string fields. Copy builds a new instance, calling Copy on
' each sub-object and assigning the strings. Equals compares the fields in declaration order and
' returns False at the first difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
  ''' <summary>
  ''' Serialized under the XML type name Power instead of the class name.
  ''' </summary>
  <XmlType(TypeName:="Power")> _
  Public Class CPower

    Private myLowPower As New Parameter.CLowPower
    Private mySleepMode As New Parameter.CSleepMode
    ''' <summary>
    ''' The power-save key starts on the low-power choice, the power-key switch on sub-power-off,
    ''' and the fax, fax-scan and sensor flags on Off.
    ''' </summary>
    Private mySavePowerKey As String = SavePowerKey_LowPower
    Private myFaxPowerSave As String = COMMON_OFF
    Private myAutoPowerOff As New Parameter.CAutoPowerOff
    Private myFaxScanPowerSave As String = COMMON_OFF
    Private myPowerKeySwitch As String = PowerKeySwitch_SubPowerOff
    Private myDeepSleep As New Parameter.CDeepSleep
    Private myElectrostaticSensor As String = COMMON_OFF

    ''' <summary>
    ''' These are the values the code defines for SavePowerKey and PowerKeySwitch. The setters
    ''' accept any string, so nothing here limits the fields to them.
    ''' </summary>
    Public Const SavePowerKey_LowPower As String = "LowPower"
    Public Const SavePowerKey_SleepMode As String = "SleepMode"
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
    Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
    Public Const PowerKeySwitch_Sleep As String = "Sleep"

    Public Property LowPower() As Parameter.CLowPower
      Get
        Return myLowPower
      End Get
      Set(ByVal value As Parameter.CLowPower)
        myLowPower = value
      End Set
    End Property

    Public Property SleepMode() As Parameter.CSleepMode
      Get
        Return mySleepMode
      End Get
      Set(ByVal value As Parameter.CSleepMode)
        mySleepMode = value
      End Set
    End Property

    Public Property SavePowerKey() As String
      Get
        Return mySavePowerKey
      End Get
      Set(ByVal value As String)
        mySavePowerKey = value
      End Set
    End Property

    Public Property FaxPowerSave() As String
      Get
        Return myFaxPowerSave
      End Get
      Set(ByVal value As String)
        myFaxPowerSave = value
      End Set
    End Property

    Public Property AutoPowerOff() As Parameter.CAutoPowerOff
      Get
        Return myAutoPowerOff
      End Get
      Set(ByVal value As Parameter.CAutoPowerOff)
        myAutoPowerOff = value
      End Set
    End Property

    Public Property FaxScanPowerSave() As String
      Get
        Return myFaxScanPowerSave
      End Get
      Set(ByVal value As String)
        myFaxScanPowerSave = value
      End Set
    End Property

    Public Property PowerKeySwitch() As String
      Get
        Return myPowerKeySwitch
      End Get
      Set(ByVal value As String)
        myPowerKeySwitch = value
      End Set
    End Property

    Public Property DeepSleep() As Parameter.CDeepSleep
      Get
        Return myDeepSleep
      End Get
      Set(ByVal value As Parameter.CDeepSleep)
        myDeepSleep = value
      End Set
    End Property

    Public Property ElectrostaticSensor() As String
      Get
        Return myElectrostaticSensor
      End Get
      Set(ByVal value As String)
        myElectrostaticSensor = value
      End Set
    End Property


    Public Function Copy() As CPower
      Dim tmp As New CPower
      With tmp
        .LowPower = LowPower.Copy
        .SleepMode = SleepMode.Copy
        ' Strings are assigned directly, which is enough because .NET strings are immutable and an
        ' edit to one object cannot change the other.
        .SavePowerKey = SavePowerKey
        .FaxPowerSave = FaxPowerSave
        .AutoPowerOff = AutoPowerOff.Copy
        .FaxScanPowerSave = FaxScanPowerSave
        .PowerKeySwitch = PowerKeySwitch
        .DeepSleep = DeepSleep.Copy
        .ElectrostaticSensor = ElectrostaticSensor
      End With
      Return tmp
    End Function


    ''' <summary>
    ''' This overloads Object.Equals without overriding it. objInfo must not be Nothing, and neither
    ''' may any string field on this side, because its instance Equals is called. The comparison is
    ''' ordinal and case-sensitive, so "on" differs from "On".
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
      With objInfo
        If (Not LowPower.Equals(.LowPower)) Then Return False
        If (Not SleepMode.Equals(.SleepMode)) Then Return False
        If (Not SavePowerKey.Equals(.SavePowerKey)) Then Return False
        If (Not FaxPowerSave.Equals(.FaxPowerSave)) Then Return False
        If (Not AutoPowerOff.Equals(.AutoPowerOff)) Then Return False
        If (Not FaxScanPowerSave.Equals(.FaxScanPowerSave)) Then Return False
        If (Not PowerKeySwitch.Equals(.PowerKeySwitch)) Then Return False
        If (Not DeepSleep.Equals(.DeepSleep)) Then Return False
        If (Not ElectrostaticSensor.Equals(.ElectrostaticSensor)) Then Return False
      End With
      Return True
    End Function


    <XmlIgnore()> _
    Public Property IsFaxPowerSave() As Boolean
      Get
        ' The getter repairs a Nothing or empty field to Off before testing it, so reading the
        ' flag can change FaxPowerSave and later XML output. For example, with FaxPowerSave = "",
        ' IsFaxPowerSave gives False and FaxPowerSave becomes "Off".
        If (myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0) Then
          myFaxPowerSave = COMMON_OFF
        End If
        ' Only the exact text "On" counts as True; "on", "ON" or any other value reads False.
        If (myFaxPowerSave.Equals(COMMON_ON)) Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        ' The setter writes one of the two constants, so setting through the Boolean normalizes
        ' the stored text.
        If (value) Then
          myFaxPowerSave = COMMON_ON
        Else
          myFaxPowerSave = COMMON_OFF
        End If
      End Set
    End Property

    <XmlIgnore()> _
    Public Property IsFaxScanPowerSave() As Boolean
      Get
        ' Same repair-then-test rule as IsFaxPowerSave, applied to the fax-scan flag.
        If (myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0) Then
          myFaxScanPowerSave = COMMON_OFF
        End If
        If (myFaxScanPowerSave.Equals(COMMON_ON)) Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        If (value) Then
          myFaxScanPowerSave = COMMON_ON
        Else
          myFaxScanPowerSave = COMMON_OFF
        End If
      End Set
    End Property

    <XmlIgnore()> _
    Public Property IsElectrostaticSensor() As Boolean
      Get
        ' Same rule for the sensor flag: Nothing or empty becomes Off, and only "On" reads True.
        If (myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0) Then
          myElectrostaticSensor = COMMON_OFF
        End If
        If (myElectrostaticSensor.Equals(COMMON_ON)) Then
          Return True
        Else
          Return False
        End If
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
