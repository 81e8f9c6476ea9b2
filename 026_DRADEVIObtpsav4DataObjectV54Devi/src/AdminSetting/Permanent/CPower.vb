' Holds the permanent power-saving settings, serialized as the Power XML type, as nested parameter
' objects plus On/Off-style strings. Property initializers give every member a default, so an
' object made by the empty constructor or only partly deserialized is still complete. Copy and
' Equals walk the same nine properties and hand nested objects to their own Copy and Equals. The
' XML-ignored Is* properties present three of the strings as Booleans.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
  <XmlType(TypeName:="Power")> _
  Public Class CPower
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Nested objects get new instances through their own Copy, while strings are assigned directly
    ''' because .NET strings are immutable. A new property must be added both here and in Equals, or
    ''' it will not be carried over or compared.
    ''' </summary>
    Public Function Copy() As CPower
      Dim obj As New CPower
      With obj
        .LowPower = Me.LowPower.Copy()
        .SleepMode = Me.SleepMode.Copy()
        .SavePowerKey = Me.SavePowerKey
        .FaxPowerSave = Me.FaxPowerSave
        .AutoPowerOff = Me.AutoPowerOff.Copy()
        .FaxScanPowerSave = Me.FaxScanPowerSave
        .PowerKeySwitch = Me.PowerKeySwitch
        .DeepSleep = Me.DeepSleep.Copy()
        .ElectrostaticSensor = Me.ElectrostaticSensor
      End With
      Return obj
    End Function

    Public Const SavePowerKey_LowPower As String = "LowPower"
    Public Const SavePowerKey_SleepMode As String = "SleepMode"
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    Property LowPower As Parameter.CLowPower = New Parameter.CLowPower
    Property SleepMode As Parameter.CSleepMode = New Parameter.CSleepMode
    Property SavePowerKey As String = SavePowerKey_LowPower
    Property FaxPowerSave As String = COMMON_OFF
    Property AutoPowerOff As Parameter.CAutoPowerOff = New Parameter.CAutoPowerOff
    Property FaxScanPowerSave As String = COMMON_OFF

    Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
    Public Const PowerKeySwitch_Sleep As String = "Sleep"

    Property PowerKeySwitch As String = PowerKeySwitch_SubPowerOff
    Property DeepSleep As Parameter.CDeepSleep = New Parameter.CDeepSleep
    Property ElectrostaticSensor As String = COMMON_OFF

    ''' <summary>
    ''' Returns False at the first mismatch. String tests are ordinal and case-sensitive, so "on"
    ''' differs from "On". This overloads Object.Equals rather than overriding it, so it runs only
    ''' when the argument is typed as CPower.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
      With objInfo
        If Me.LowPower.Equals(.LowPower) = False Then Return False
        If Me.SleepMode.Equals(.SleepMode) = False Then Return False
        If Me.SavePowerKey.Equals(.SavePowerKey) = False Then Return False
        If Me.FaxPowerSave.Equals(.FaxPowerSave) = False Then Return False
        If Me.AutoPowerOff.Equals(.AutoPowerOff) = False Then Return False
        If Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) = False Then Return False
        If Me.PowerKeySwitch.Equals(.PowerKeySwitch) = False Then Return False
        If Me.DeepSleep.Equals(.DeepSleep) = False Then Return False
        If Me.ElectrostaticSensor.Equals(.ElectrostaticSensor) = False Then Return False
      End With
      Return True
    End Function

    ''' <summary>
    ''' Kept out of XML so that only the FaxPowerSave string is stored. Reading it has a side
    ''' effect: a null or empty FaxPowerSave is first rewritten to "Off". So "" against "Off"
    ''' compares unequal in Equals before this getter runs and equal after it.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsFaxPowerSave As Boolean
      Get
        If String.IsNullOrEmpty(FaxPowerSave) Then
          FaxPowerSave = COMMON_OFF
        End If
        If Me.FaxPowerSave.Equals(COMMON_ON) Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        If value Then
          Me.FaxPowerSave = COMMON_ON
        Else
          Me.FaxPowerSave = COMMON_OFF
        End If
      End Set
    End Property

    ''' <summary>
    ''' Only the exact text "On" reads as True. "ON" or any other text reads as False and is left
    ''' unchanged.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsFaxScanPowerSave As Boolean
      Get
        If String.IsNullOrEmpty(FaxScanPowerSave) Then
          FaxScanPowerSave = COMMON_OFF
        End If
        If FaxScanPowerSave.Equals(COMMON_ON) Then Return True
        Return False
      End Get
      Set(ByVal value As Boolean)
        If value Then
          FaxScanPowerSave = COMMON_ON
        Else
          FaxScanPowerSave = COMMON_OFF
        End If
      End Set
    End Property

    <XmlIgnore()> _
    Public Property IsElectrostaticSensor As Boolean
      Get
        If String.IsNullOrEmpty(Me.ElectrostaticSensor) Then
          Me.ElectrostaticSensor = COMMON_OFF
        End If
        If Me.ElectrostaticSensor.Equals(COMMON_ON) Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        If value Then
          Me.ElectrostaticSensor = COMMON_ON
        Else
          Me.ElectrostaticSensor = COMMON_OFF
        End If
      End Set
    End Property
  End Class
End Namespace
