Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
  ''' <summary>
  ''' XmlType fixes the serialized type name as WeeklyTimer, so renaming the class leaves the XML
  ''' unchanged.
  ''' </summary>
  <XmlType(TypeName:="WeeklyTimer")> _
  Public Class CWeeklyTimer

    '**********************************
    '****Member                        *
    '**********************************
    ''' <summary>
    ''' [ID:] It's whether to use weekly timer.
    ''' </summary>
    Private myEnable As String = "False"
    ''' <summary>
    ''' [ID:] It's week list to set weekly setting.
    ''' </summary>
    Private myWeeklyTimerSettingList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection
    ''' <summary>
    ''' [ID:] The mode when off power of weekly timer.
    ''' </summary>
    Private myOffPowerMode As String = "ErPAutoPowerOff"
    ''' <summary>
    ''' [ID:] LunchTime Information.
    ''' </summary>
    Private myLunchTime As CLunchTime = New CLunchTime
    ''' <summary>
    ''' [ID:] OverTime Information
    ''' </summary>
    Private myOverTime As COverTime = New COverTime
    ''' <summary>
    ''' [ID:] Permission Information
    ''' </summary>
    Private myPermission As CPermission = New CPermission
    ''' <summary>
    ''' [ID:] learning setting.
    ''' </summary>
    Private myLearningSetting As CLearningSetting = New CLearningSetting

    '**********************************
    '****Property                      *
    '**********************************
    ''' <summary>
    ''' [ID:] It's whether to use weekly timer.
    ''' </summary>
    ''' <remarks>True:Use  False:UnUse</remarks>
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal Value As String)
        myEnable = Value
      End Set
    End Property

    ''' <summary>
    ''' [ID:] It's week list to set weekly setting.
    ''' </summary>
    Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
      Get
        Return myWeeklyTimerSettingList
      End Get
      Set(ByVal Value As CWeeklyTimerSettingCollection)
        myWeeklyTimerSettingList = Value
      End Set
    End Property

    ''' <summary>
    ''' [ID:] The mode when off power of weekly timer.
    ''' </summary>
    Public Property OffPowerMode() As String
      Get
        Return myOffPowerMode
      End Get
      Set(ByVal Value As String)
        ' The default "ErPAutoPowerOff" is the first text GetOffpowerMode recognises.
        myOffPowerMode = Value
      End Set
    End Property

    ''' <summary>
    ''' [ID:] LunchTime Information.
    ''' </summary>
    Public Property LunchTime() As CLunchTime
      Get
        Return myLunchTime
      End Get
      Set(ByVal Value As CLunchTime)
        myLunchTime = Value
      End Set
    End Property

    ''' <summary>
    ''' [ID:] OverTime Information
    ''' </summary>
    Public Property OverTime() As COverTime
      Get
        Return myOverTime
      End Get
      Set(ByVal Value As COverTime)
        myOverTime = Value
      End Set
    End Property

    ''' <summary>
    ''' [ID:] Permission Information
    ''' </summary>
    Public Property Permission() As CPermission
      Get
        Return myPermission
      End Get
      Set(ByVal Value As CPermission)
        myPermission = Value
      End Set
    End Property

    ''' <summary>
    ''' [ID:] learning setting.
    ''' </summary>
    Public Property LearningSetting() As CLearningSetting
      Get
        Return myLearningSetting
      End Get
      Set(ByVal Value As CLearningSetting)
        myLearningSetting = Value
      End Set
    End Property

    '**********************************
    '****Operation                        *
    '**********************************
    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Enable and OffPowerMode are strings and are assigned directly. Each nested setting goes
    ''' through its own Copy, so every one of them must be non-Nothing.
    ''' </summary>
    Public Function Copy() As CWeeklyTimer    'ver1.1
      Dim objInfo As New CWeeklyTimer
      With objInfo
        .Enable = Me.Enable
        .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy
        .OffPowerMode = Me.OffPowerMode
        .LunchTime = Me.LunchTime.Copy
        .OverTime = Me.OverTime.Copy
        .Permission = Me.Permission.Copy
        .LearningSetting = Me.LearningSetting.Copy
      End With
      Return objInfo
    End Function

    ''' <remarks>True:matched False:unmatched</remarks>
    Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean     'ver1.1
      ' This is an overload, not an override. objInfo and all seven members must be non-Nothing.
      ' Strings compare ordinally, and the first mismatch returns False.
      With objInfo
        If Not (Me.Enable.Equals(.Enable)) Then
          Return False
        End If     'ver1.1
        If Not (Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList)) Then
          Return False
        End If     'ver1.1
        If Not (Me.OffPowerMode.Equals(.OffPowerMode)) Then
          Return False
        End If
        If Not (Me.LunchTime.Equals(.LunchTime)) Then
          Return False
        End If
        If Not (Me.OverTime.Equals(.OverTime)) Then
          Return False
        End If
        If Not (Me.Permission.Equals(.Permission)) Then
          Return False
        End If
        If Not (Me.LearningSetting.Equals(.LearningSetting)) Then
          Return False
        End If     'ver1.1
      End With

      Return True
    End Function

#Region " XmlSerializable property "
    ''' <summary>
    ''' [ID:] It's whether to use weekly timer.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean        'ver1.1
      Get
        ' CBool accepts "True" or "False" in any case, plus numeric text. Any other text, such as
        ' an empty string, raises InvalidCastException.
        Return CBool(myEnable)
      End Get
      Set(ByVal Value As Boolean)
        ' CStr writes "True" or "False", the same form as the field's default.
        myEnable = CStr(Value)
      End Set
    End Property

    ''' <summary>
    ''' Get specific type by providing key.
    ''' </summary>
    Public Function GetOffpowerMode() As OffPowerModeEnum  'ver1.1
      ' The literal comes first, so a Nothing OffPowerMode yields Unknown instead of throwing.
      ' Matching is exact and case-sensitive.
      If ("ErPAutoPowerOff".Equals(OffPowerMode)) Then
        Return OffPowerModeEnum.ErPAutoPowerOff
      ElseIf ("Sleep".Equals(OffPowerMode)) Then
        Return OffPowerModeEnum.Sleep
      Else
        Return OffPowerModeEnum.Unknown
      End If
    End Function

    ''' <summary>
    ''' Unknown covers every stored text other than the two recognised modes.
    ''' </summary>
    Public Enum OffPowerModeEnum
      ErPAutoPowerOff
      Sleep
      Unknown
    End Enum
#End Region

  End Class
End Namespace
