' Defines the settings records for several admin areas and the parameter records they contain, all
' following one pattern. Fields are initialized at declaration so a new instance has no Nothing
' member, and get/set properties expose those fields. Copy fills a new instance through the
' setters with the text values and with each nested object's own Copy. Equals walks the same
' members in the same order and returns False at the first difference, comparing text ordinally
' and case-sensitively through String.Equals. Several records add an XmlIgnore Boolean view over a
' text flag, and the spellings differ: "True"/"False" in CWeeklyTimer, "On"/"Off" in CAutoPowerOff
' and CBiometricAuthSetting.
Namespace AdminSetting.Permanent
    Public Class CUbiquitousPrintSetting


        ''' <summary>
        ''' The three nested settings are created here rather than in the empty constructor. That is
        ''' what lets Copy and Equals call into them on a new instance.
        ''' </summary>
        Private myStorageFuncSetting As New Parameter.CStorageFuncSetting
        Private myClientFuncSetting As New Parameter.CClientFuncSetting
        Private myGroupSetting As New Parameter.CGroupSetting
        ''' <summary>
        ''' ストレージシステム設定
        ''' </summary>
        Public Property StorageFuncSetting() As Parameter.CStorageFuncSetting
            Get
                Return myStorageFuncSetting
            End Get
            Set(ByVal value As Parameter.CStorageFuncSetting)
                myStorageFuncSetting = value
            End Set
        End Property
        ''' <summary>
        ''' クライアント機能設定
        ''' </summary>
        Public Property ClientFuncSetting() As Parameter.CClientFuncSetting
            Get
                Return myClientFuncSetting
            End Get
            Set(ByVal value As Parameter.CClientFuncSetting)
                myClientFuncSetting = value
            End Set
        End Property
        ''' <summary>
        ''' グループ設定
        ''' </summary>
        Public Property GroupSetting() As Parameter.CGroupSetting
            Get
                Return myGroupSetting
            End Get
            Set(ByVal value As Parameter.CGroupSetting)
                myGroupSetting = value
            End Set
        End Property

        Public Sub New()

        End Sub
        ''' <summary>
        ''' Each nested setting is replaced by its own Copy, so the duplicate holds no reference to
        ''' this instance's nested objects.
        ''' </summary>
        Public Function Copy() As CUbiquitousPrintSetting
            Dim objCopy As New CUbiquitousPrintSetting()
            With objCopy
                .StorageFuncSetting = Me.StorageFuncSetting.Copy()
                .ClientFuncSetting = Me.ClientFuncSetting.Copy()
                .GroupSetting = Me.GroupSetting.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The storage, client and group settings are compared in that
        ''' order through their own Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUbiquitousPrintSetting) As Boolean
            With objInfo
                If Not Me.StorageFuncSetting.Equals(.StorageFuncSetting) Then Return False
                If Not Me.ClientFuncSetting.Equals(.ClientFuncSetting) Then Return False
                If Not Me.GroupSetting.Equals(.GroupSetting) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlType makes XmlSerializer use "WeeklyTimer" as the type name instead of the class name.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="WeeklyTimer")> _
    Public Class CWeeklyTimer


        ''' <summary>
        ''' This is the result type of GetOffpowerMode. ErPAutoPowerOff is 0, so by implicit
        ''' numbering Sleep is 1 and Unknown is 2. Unknown is what any unrecognized OffPowerMode
        ''' text maps to.
        ''' </summary>
        Public Enum OffPowerModeEnum
            ''' <summary> ErPエコモードにする  </summary>
            ErPAutoPowerOff = 0
            ''' <summary> スリープモードにする </summary>
            Sleep
            ''' <summary> 未定義 </summary>
            Unknown
        End Enum


        ''' <summary>
        ''' Stored as text but read as a Boolean through IsEnable, so it must hold text that CBool
        ''' accepts. The default "False" does.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The list and the four nested settings below are created here, so Copy and Equals can
        ''' call into them on a new instance.
        ''' </summary>
        Private myWeeklyTimerSettingList As New Parameter.CWeeklyTimerSettingCollection
        ''' <summary>
        ''' The default text matches the spelling GetOffpowerMode tests for, so a new timer maps to
        ''' OffPowerModeEnum.ErPAutoPowerOff.
        ''' </summary>
        Private myOffPowerMode As String = "ErPAutoPowerOff"
        Private myLunchTime As New Parameter.CLunchTime
        Private myOverTime As New Parameter.COverTime
        Private myPermission As New Parameter.CPermission
        Private myLearningSetting As New Parameter.CLearningSetting

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property WeeklyTimerSettingList() As Parameter.CWeeklyTimerSettingCollection
            Get
                Return Me.myWeeklyTimerSettingList
            End Get
            Set(ByVal value As Parameter.CWeeklyTimerSettingCollection)
                Me.myWeeklyTimerSettingList = value
            End Set
        End Property

        Public Property OffPowerMode() As String
            Get
                Return Me.myOffPowerMode
            End Get
            Set(ByVal value As String)
                Me.myOffPowerMode = value
            End Set
        End Property

        Public Property LunchTime() As Parameter.CLunchTime
            Get
                Return Me.myLunchTime
            End Get
            Set(ByVal Value As Parameter.CLunchTime)
                Me.myLunchTime = Value
            End Set
        End Property

        Public Property OverTime() As Parameter.COverTime
            Get
                Return Me.myOverTime
            End Get
            Set(ByVal Value As Parameter.COverTime)
                Me.myOverTime = Value
            End Set
        End Property

        Public Property Permission() As Parameter.CPermission
            Get
                Return Me.myPermission
            End Get
            Set(ByVal Value As Parameter.CPermission)
                Me.myPermission = Value
            End Set
        End Property

        Public Property LearningSetting() As Parameter.CLearningSetting
            Get
                Return Me.myLearningSetting
            End Get
            Set(ByVal Value As Parameter.CLearningSetting)
                Me.myLearningSetting = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The Enable and OffPowerMode text values are assigned directly. The five nested objects
        ''' are each replaced by their own Copy.
        ''' </summary>
        Public Function Copy() As CWeeklyTimer
            Dim objCopy As New CWeeklyTimer()

            With objCopy
                .Enable = Me.Enable
                .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
                .OffPowerMode = Me.OffPowerMode
                .LunchTime = Me.LunchTime.Copy()
                .OverTime = Me.OverTime.Copy()
                .Permission = Me.Permission.Copy()
                .LearningSetting = Me.LearningSetting.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Comparison follows the field order, so a difference in
        ''' Enable returns False before the timer settings list is compared.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) Then Return False
                If Not Me.OffPowerMode.Equals(.OffPowerMode) Then Return False
                If Not Me.LunchTime.Equals(.LunchTime) Then Return False
                If Not Me.OverTime.Equals(.OverTime) Then Return False
                If Not Me.Permission.Equals(.Permission) Then Return False
                If Not Me.LearningSetting.Equals(.LearningSetting) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of XmlSerializer output, so only Enable carries
        ''' the value. The getter uses CBool, which accepts "True" or "False" in any case and
        ''' numeric text such as "0". So "false" reads as False, while an empty string raises
        ''' InvalidCastException. The setter stores CStr of the Boolean, which is "True" or "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Matches by exact, case-sensitive text: "Sleep" gives Sleep, while "sleep", "" and
        ''' Nothing all fall through to Unknown. Calling Equals on the literal means a Nothing
        ''' OffPowerMode returns False instead of failing.
        ''' </summary>
        Public Function GetOffpowerMode() As OffPowerModeEnum
            If "ErPAutoPowerOff".Equals(Me.OffPowerMode) Then
                Return OffPowerModeEnum.ErPAutoPowerOff
            ElseIf "Sleep".Equals(Me.OffPowerMode) Then
                Return OffPowerModeEnum.Sleep
            Else
                Return OffPowerModeEnum.Unknown
            End If
        End Function

    End Class
End Namespace

Namespace AdminSetting.Permanent
    Public Class CWorkingDaySetting
        ''' <summary>
        ''' Year and Month start as empty strings and are compared as text, so "3" and "03" count as
        ''' different months.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        ''' <summary>
        ''' Created here so Copy and Equals find the working-day list set on a new instance.
        ''' </summary>
        Private myWorkingDaySettingList As New Parameter.CWorkingDaySettingCollection

        Public Property Year() As String
            Get
                Return Me.myYear
            End Get
            Set(ByVal Value As String)
                Me.myYear = Value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal Value As String)
                Me.myMonth = Value
            End Set
        End Property

        Public Property WorkingDaySettingList() As Parameter.CWorkingDaySettingCollection
            Get
                Return Me.myWorkingDaySettingList
            End Get
            Set(ByVal Value As Parameter.CWorkingDaySettingCollection)
                Me.myWorkingDaySettingList = Value
            End Set
        End Property

        Public Sub New()

        End Sub


        ''' <summary>
        ''' Year and Month are copied as text, and the working-day list through its own Copy.
        ''' </summary>
        Public Function Copy() As CWorkingDaySetting
            Dim objCopy As New CWorkingDaySetting()

            With objCopy
                .Year = Me.Year
                .Month = Me.Month
                .WorkingDaySettingList = Me.WorkingDaySettingList.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Year is compared first, then Month, then the working-day
        ''' list.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Platen and Adf hold one text value each. These are the values that CCopySetting.AmsSelect
    ''' copies and compares.
    ''' </summary>
    Public Class CAmsSelect


        Private myPlaten As String = ""
        Private myAdf As String = ""

        Public Property Platen() As String
            Get
                Return Me.myPlaten
            End Get
            Set(ByVal Value As String)
                Me.myPlaten = Value
            End Set
        End Property

        Public Property Adf() As String
            Get
                Return Me.myAdf
            End Get
            Set(ByVal Value As String)
                Me.myAdf = Value
            End Set
        End Property

        Public Sub New()

        End Sub


        ''' <summary>
        ''' Both members are text, so assigning them gives an independent duplicate.
        ''' </summary>
        Public Function Copy() As CAmsSelect
            Dim objCopy As New CAmsSelect()

            With objCopy
                .Platen = Me.Platen
                .Adf = Me.Adf
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Both values are compared ordinally, so empty text equals
        ''' only empty text.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            With objInfo
                If Not Me.Platen.Equals(.Platen) Then Return False
                If Not Me.Adf.Equals(.Adf) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlSerializer uses "ApplicationKey" as the type name.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="ApplicationKey")> _
    Public Class CApplicationKey


        ''' <summary>
        ''' These are text values for the Key properties. The setters accept any text, and within
        ''' this class only the defaults of Key1 to Key3 use these constants.
        ''' </summary>
        Public Const ApplicationKey_Copy As String = "Copy"
        Public Const ApplicationKey_FaxScan As String = "FaxScan"
        Public Const ApplicationKey_Box As String = "Box"
        Public Const ApplicationKey_ImageDealer As String = "ImageDealer"
        Public Const ApplicationKey_Menu As String = "Menu"
        Public Const ApplicationKey_Browser As String = "Browser"
        Public Const ApplicationKey_OpenApiApplication As String = "OpenApiApplication"
        Public Const ApplicationKey_TenKey As String = "TenKey"
        Public Const ApplicationKey_EnlargeDisplay As String = "EnlargeDisplay"   'e-Manualの虫眼鏡(IS2035)
        Public Const ApplicationKey_Help As String = "Help"                       'Eco診断(Help)
        Public Const ApplicationKey_VoiceGuidance As String = "VoiceGuidance"     'e-Manualの音声ガイド(IS2035)
        Public Const ApplicationKey_Menu2 As String = "Menu2"                     'Menu2(IS2045)
        Public Const ApplicationKey_AccessKey As String = "AccessKey"                     'Access Key 
        Public Const ApplicationKey_OpenapiAppliAndIws As String = "OpenapiAppliAndIws"      'OpenApiアプリ(GS1086)
        Public Const ApplicationKey_UbiquitousPrint As String = "UbiquitousPrint"      'UbiquitousPrint(GS1086)

        ''' <summary>
        ''' A new instance starts with the keys Copy, FaxScan and Box and with empty application
        ''' IDs.
        ''' </summary>
        Private myKey1 As String = ApplicationKey_Copy
        Private myKey2 As String = ApplicationKey_FaxScan
        Private myKey3 As String = ApplicationKey_Box
        Private myApplicationId1 As String = ""
        Private myApplicationId2 As String = ""
        Private myApplicationId3 As String = ""

        Public Property Key1() As String
            Get
                Return Me.myKey1
            End Get
            Set(ByVal Value As String)
                Me.myKey1 = Value
            End Set
        End Property

        Public Property Key2() As String
            Get
                Return Me.myKey2
            End Get
            Set(ByVal Value As String)
                Me.myKey2 = Value
            End Set
        End Property

        Public Property Key3() As String
            Get
                Return Me.myKey3
            End Get
            Set(ByVal Value As String)
                Me.myKey3 = Value
            End Set
        End Property

        Public Property ApplicationId1() As String
            Get
                Return Me.myApplicationId1
            End Get
            Set(ByVal Value As String)
                Me.myApplicationId1 = Value
            End Set
        End Property

        Public Property ApplicationId2() As String
            Get
                Return Me.myApplicationId2
            End Get
            Set(ByVal Value As String)
                Me.myApplicationId2 = Value
            End Set
        End Property

        Public Property ApplicationId3() As String
            Get
                Return Me.myApplicationId3
            End Get
            Set(ByVal Value As String)
                Me.myApplicationId3 = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' All six members are text, so direct assignment yields an independent duplicate.
        ''' </summary>
        Public Function Copy() As CApplicationKey
            Dim objCopy As New CApplicationKey()

            With objCopy
                .Key1 = Me.Key1
                .Key2 = Me.Key2
                .Key3 = Me.Key3
                .ApplicationId1 = Me.ApplicationId1
                .ApplicationId2 = Me.ApplicationId2
                .ApplicationId3 = Me.ApplicationId3
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The three keys are compared before the three application
        ''' IDs, each ordinally.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CApplicationKey) As Boolean
            With objInfo
                If Not Me.Key1.Equals(.Key1) Then Return False
                If Not Me.Key2.Equals(.Key2) Then Return False
                If Not Me.Key3.Equals(.Key3) Then Return False
                If Not Me.ApplicationId1.Equals(.ApplicationId1) Then Return False
                If Not Me.ApplicationId2.Equals(.ApplicationId2) Then Return False
                If Not Me.ApplicationId3.Equals(.ApplicationId3) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace

Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoErase


        ''' <summary>
        ''' Enable holds text with the default "False". This class has no Boolean view over it, so
        ''' callers read and write the text directly.
        ''' </summary>
        Private myEnable As String = "False"
        Private myType As String = ""
        Private myDensity As String = ""

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Density() As String
            Get
                Return Me.myDensity
            End Get
            Set(ByVal Value As String)
                Me.myDensity = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' All three members are text, so direct assignment yields an independent duplicate.
        ''' </summary>
        Public Function Copy() As CAutoErase
            Dim objCopy As New CAutoErase()

            With objCopy
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Enable, Type and Density are compared in that order.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoErase) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Density.Equals(.Density) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlSerializer uses "AutoPowerOff" as the type name.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="AutoPowerOff")> _
    Public Class CAutoPowerOff


        ''' <summary>
        ''' These are the only two spellings the IsEnable setter writes. Enable itself accepts any
        ''' text.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Defaults to "Off", so a new instance reads as disabled through IsEnable.
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        ''' <summary>
        ''' Created here so Copy and Equals can call Time.Copy and Time.Equals on a new instance.
        ''' </summary>
        Private myTime As New CTimeValue

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Time() As CTimeValue
            Get
                Return Me.myTime
            End Get
            Set(ByVal Value As CTimeValue)
                Me.myTime = Value
            End Set
        End Property

        Public Sub New()

        End Sub


        ''' <summary>
        ''' Enable is copied as text, and Time through CTimeValue.Copy.
        ''' </summary>
        Public Function Copy() As CAutoPowerOff
            Dim objCopy As New CAutoPowerOff()

            With objCopy
                .Enable = Me.Enable
                .Time = Me.Time.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares Enable as raw text. An instance whose Enable is "" differs from one holding
        ''' "Off", even though IsEnable reports False for both. Reading IsEnable on the first
        ''' instance rewrites its Enable to "Off", and after that they compare equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Time.Equals(.Time) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this view out of XmlSerializer output. Only exact "On" gives True; "on"
        ''' or "True" give False.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter also writes. A Nothing or empty Enable is replaced by "Off" before
                ' the check, so reading IsEnable can change what Enable and Equals see. OrElse
                ' skips the empty test when the field is Nothing. This rewrite is what lets the
                ' Equals call below run on a non-null field.
                If myEnable Is Nothing OrElse myEnable = String.Empty Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores only COMMON_ON or COMMON_OFF, so a value written through it
                ' always reads back the same through the getter.
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace

Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoReset


        ''' <summary>
        ''' Each of the four resets is created here, so Copy and Equals can call into them on a new
        ''' instance.
        ''' </summary>
        Private myCopy As New CReset
        Private myScan As New CReset
        Private myFax As New CReset
        Private myBox As New CReset

        ''' <summary>
        ''' The property is named CopyInfo while its field is myCopy. A property named Copy would
        ''' collide with this class's Copy function.
        ''' </summary>
        Public Property CopyInfo() As CReset
            Get
                Return Me.myCopy
            End Get
            Set(ByVal Value As CReset)
                Me.myCopy = Value
            End Set
        End Property

        Public Property Scan() As CReset
            Get
                Return Me.myScan
            End Get
            Set(ByVal Value As CReset)
                Me.myScan = Value
            End Set
        End Property

        Public Property Fax() As CReset
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As CReset)
                Me.myFax = Value
            End Set
        End Property

        Public Property Box() As CReset
            Get
                Return Me.myBox
            End Get
            Set(ByVal Value As CReset)
                Me.myBox = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each of the four resets is replaced by its own Copy, so the duplicate shares none of
        ''' them.
        ''' </summary>
        Public Function Copy() As CAutoReset
            Dim objCopy As New CAutoReset()

            With objCopy
                .CopyInfo = Me.CopyInfo.Copy()
                .Scan = Me.Scan.Copy()
                .Fax = Me.Fax.Copy()
                .Box = Me.Box.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The copy, scan, fax and box resets are compared in that
        ''' order.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoReset) As Boolean
            With objInfo
                If Not Me.CopyInfo.Equals(.CopyInfo) Then Return False
                If Not Me.Scan.Equals(.Scan) Then Return False
                If Not Me.Fax.Equals(.Fax) Then Return False
                If Not Me.Box.Equals(.Box) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace

Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoTraySelect


        ''' <summary>
        ''' Enable defaults to the text "False". EachTray and PriorityTrayList are built here, so
        ''' Copy and Equals find them set.
        ''' </summary>
        Private myEnable As String = "False"
        Private myEachTray As New CEachTray
        Private myPriorityTrayList As New CPriorityTrayCollection


        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property EachTray() As CEachTray
            Get
                Return Me.myEachTray
            End Get
            Set(ByVal Value As CEachTray)
                Me.myEachTray = Value
            End Set
        End Property

        Public Property PriorityTrayList() As CPriorityTrayCollection
            Get
                Return Me.myPriorityTrayList
            End Get
            Set(ByVal value As CPriorityTrayCollection)
                Me.myPriorityTrayList = value
            End Set
        End Property


        Public Sub New()

        End Sub

        ''' <summary>
        ''' Enable is copied as text, while EachTray and the priority-tray collection go through
        ''' their own Copy.
        ''' </summary>
        Public Function Copy() As CAutoTraySelect
            Dim objCopy As New CAutoTraySelect()

            With objCopy
                .Enable = Me.Enable
                .EachTray = Me.EachTray.Copy()
                .PriorityTrayList = Me.PriorityTrayList.Copy()
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Enable, EachTray and the priority-tray list are compared in
        ''' that order.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.EachTray.Equals(.EachTray) Then Return False
                If Not Me.PriorityTrayList.Equals(.PriorityTrayList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace

Namespace AdminSetting.Permanent.Parameter
    Public Class CBinSetting


        Private myTray1 As String = ""
        Private myTray2 As String = ""

        Public Property Tray1() As String
            Get
                Return Me.myTray1
            End Get
            Set(ByVal Value As String)
                Me.myTray1 = Value
            End Set
        End Property

        Public Property Tray2() As String
            Get
                Return Me.myTray2
            End Get
            Set(ByVal Value As String)
                Me.myTray2 = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Both tray values are text, so direct assignment gives an independent duplicate.
        ''' </summary>
        Public Function Copy() As CBinSetting
            Dim objCopy As New CBinSetting()

            With objCopy
                .Tray1 = Me.Tray1
                .Tray2 = Me.Tray2
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Tray1 and then Tray2 are compared ordinally, so "" and " "
        ''' differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBinSetting) As Boolean
            With objInfo
                If Not Me.Tray1.Equals(.Tray1) Then Return False
                If Not Me.Tray2.Equals(.Tray2) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace

Namespace AdminSetting.Permanent.Parameter
    Public Class CBiometricAuthSetting

        ''' <summary>
        ''' Security levels are text digits from "1" (Lowest) to "5" (Highest). SecurityLevel is
        ''' stored as text, so any match against these constants is by exact text; "03" does not
        ''' match Middle.
        ''' </summary>
        Public Const SecurityLevel_Highest As String = "5"
        Public Const SecurityLevel_High As String = "4"
        Public Const SecurityLevel_Middle As String = "3"
        Public Const SecurityLevel_Low As String = "2"
        Public Const SecurityLevel_Lowest As String = "1"
        ''' <summary>
        ''' These are the device-type constants. BiometricAuthDeviceType itself defaults to empty
        ''' text, which matches neither of them.
        ''' </summary>
        Public Const BiometricAuthDeviceType_Au101 As String = "Au101"

        Public Const BiometricAuthDeviceType_Au102 As String = "Au102"

        Private myBioActionSetting As String = ""
        Private myAlarmSound As String = ""
        ''' <summary>
        ''' The default "3" is the same text as SecurityLevel_Middle.
        ''' </summary>
        Private mySecurityLevel As String = "3"
        Private myBiometricAuthDeviceType As String = ""

        ''' <summary>
        ''' 生体アクション設定
        ''' </summary>
        Public Property BioActionSetting() As String
            Get
                Return Me.myBioActionSetting
            End Get
            Set(ByVal Value As String)
                Me.myBioActionSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' アラーム音
        ''' </summary>
        Public Property AlarmSound() As String
            Get
                Return Me.myAlarmSound
            End Get
            Set(ByVal Value As String)
                Me.myAlarmSound = Value
            End Set
        End Property
        ''' <summary>
        ''' セキュリティレベル
        ''' </summary>
        Public Property SecurityLevel() As String
            Get
                Return Me.mySecurityLevel
            End Get
            Set(ByVal Value As String)
                Me.mySecurityLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' 顔認証認証方式
        ''' </summary>
        Public Property BiometricAuthDeviceType() As String
            Get
                Return Me.myBiometricAuthDeviceType
            End Get
            Set(ByVal Value As String)
                Me.myBiometricAuthDeviceType = Value
            End Set
        End Property

        Public Sub New()

        End Sub


        ''' <summary>
        ''' All four members are text, so direct assignment yields an independent duplicate.
        ''' </summary>
        Public Function Copy() As CBiometricAuthSetting
            Dim objCopy As New CBiometricAuthSetting()

            With objCopy
                .BioActionSetting = Me.BioActionSetting
                .AlarmSound = Me.AlarmSound
                .SecurityLevel = Me.SecurityLevel
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. An empty AlarmSound and "Off" differ here, even though
        ''' IsAlarmSound reports False for both.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean
            With objInfo
                If Not Me.BioActionSetting.Equals(.BioActionSetting) Then Return False
                If Not Me.AlarmSound.Equals(.AlarmSound) Then Return False
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
                If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this view out of XmlSerializer output. Unlike CAutoPowerOff.IsEnable,
        ''' the getter does not rewrite the field: Nothing or empty returns False and leaves
        ''' AlarmSound as it was. Only exact "On" gives True.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAlarmSound() As Boolean
            Get
                If myAlarmSound Is Nothing OrElse "".Equals(myAlarmSound) Then
                    Return False
                End If
                If myAlarmSound = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes "On" or "Off", so after any assignment through it AlarmSound
                ' is never empty.
                If value Then
                    myAlarmSound = "On"
                Else
                    myAlarmSound = "Off"
                End If
            End Set
        End Property
    End Class
End Namespace

