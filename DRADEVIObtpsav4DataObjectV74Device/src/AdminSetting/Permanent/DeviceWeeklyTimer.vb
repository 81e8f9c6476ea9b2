' These setting classes store values mostly as text and nested setting objects. Each has a Copy
' method that builds a new instance, and an Equals method that compares every field in order and
' stops at the first difference. CWeeklyTimer interprets its text two ways: IsEnable converts
' Enable with CBool and writes back "True" or "False", and GetOffpowerMode maps OffPowerMode onto
' OffPowerModeEnum by exact name. CAutoPowerOff instead treats its Enable text as "On" or "Off",
' so the flag spellings differ between classes. Nested objects are created at construction, and
' Copy and Equals rely on them still being non-Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    '   WeeklyTimerData
    '
    '   Use    : Save Weekly Timer 
    <XmlType(TypeName:="WeeklyTimer")> _
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Text flag that IsEnable parses with CBool, so it must hold a value CBool accepts, such
        ''' as "True", "False" or numeric text.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Created empty so Copy and Equals can call into it without a Nothing check.
        ''' </summary>
        Private myWeeklyTimerSettingList As New Parameter.CWeeklyTimerSettingCollection()
        ''' <summary>
        ''' Holds an enum member name, so a new timer starts with "ErPAutoPowerOff", and
        ''' GetOffpowerMode reports ErPAutoPowerOff until this changes.
        ''' </summary>
        Private myOffPowerMode As String = OffPowerModeEnum.ErPAutoPowerOff.ToString
        ''' <summary>
        ''' Each nested setting from here on starts as a new default instance and is copied and
        ''' compared through its own Copy and Equals.
        ''' </summary>
        Private myLunchTime As New Parameter.CLunchTime
        Private myOverTime As New Parameter.COverTime
        Private myPermission As New Parameter.CPermission
        Private myLearningSetting As New Parameter.CLearningSetting

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' WeeklyTimerSettingList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WeeklyTimerSettingList() As Parameter.CWeeklyTimerSettingCollection
            Get
                Return Me.myWeeklyTimerSettingList
            End Get
            Set(ByVal value As Parameter.CWeeklyTimerSettingCollection)
                Me.myWeeklyTimerSettingList = value
            End Set
        End Property

        ''' <summary>
        ''' OffPowerMode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OffPowerMode() As String
            Get
                Return Me.myOffPowerMode
            End Get
            Set(ByVal value As String)
                Me.myOffPowerMode = value
            End Set
        End Property

        ''' <summary>
        ''' LunchTime
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LunchTime() As Parameter.CLunchTime
            Get
                Return Me.myLunchTime
            End Get
            Set(ByVal value As Parameter.CLunchTime)
                Me.myLunchTime = value
            End Set
        End Property

        ''' <summary>
        ''' OverTime
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OverTime() As Parameter.COverTime
            Get
                Return Me.myOverTime
            End Get
            Set(ByVal value As Parameter.COverTime)
                Me.myOverTime = value
            End Set
        End Property

        ''' <summary>
        ''' Permission
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Permission() As Parameter.CPermission
            Get
                Return Me.myPermission
            End Get
            Set(ByVal value As Parameter.CPermission)
                Me.myPermission = value
            End Set
        End Property

        ''' <summary>
        ''' LearningSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LearningSetting() As Parameter.CLearningSetting
            Get
                Return Me.myLearningSetting
            End Get
            Set(ByVal value As Parameter.CLearningSetting)
                Me.myLearningSetting = value
            End Set
        End Property

        '------------------------------------------------------'
        'Copy
        Public Function Copy() As CWeeklyTimer
            ' Strings are assigned directly, which is enough because .NET strings are immutable.
            ' The five nested objects are replaced by their own Copy results, so how deep the copy
            ' goes depends on those methods.
            Dim objNew As New CWeeklyTimer

            objNew.Enable = Me.Enable
            objNew.WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
            objNew.OffPowerMode = Me.OffPowerMode
            objNew.LunchTime = Me.LunchTime.Copy
            objNew.OverTime = Me.OverTime.Copy
            objNew.Permission = Me.Permission.Copy
            objNew.LearningSetting = Me.LearningSetting.Copy
            Return objNew
        End Function

        ''' <summary>
        ''' Compares all seven fields in declaration order and returns False at the first mismatch.
        ''' String checks are ordinal and case-sensitive, so "Sleep" and "sleep" differ here, just
        ''' as only "Sleep" maps to Sleep in GetOffpowerMode. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) = False Then
                    Return False
                End If

                If Not Me.OffPowerMode.Equals(.OffPowerMode) Then
                    Return False
                End If

                If Not Me.LunchTime.Equals(.LunchTime) Then
                    Return False
                End If
                If Not Me.OverTime.Equals(.OverTime) Then
                    Return False
                End If
                If Not Me.Permission.Equals(.Permission) Then
                    Return False
                End If
                If Not Me.LearningSetting.Equals(.LearningSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 属性：Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" and "False" in any case, and numeric text (zero gives
                ' False, any other number True). Other text such as "On", or an empty string,
                ' makes it throw InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", the same spelling as the "False"
                ' default, so any value written here reads back through CBool.
                Me.myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' The values GetOffpowerMode can return; Unknown is the fallback for any text that does
        ''' not exactly match one of the other two names.
        ''' </summary>
        Public Enum OffPowerModeEnum
            ErPAutoPowerOff = 0
            Sleep = 1
            Unknown = 2
        End Enum

        ''' <summary>
        ''' Enum OffPowerModeEnum を返却する.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetOffpowerMode() As OffPowerModeEnum
            ' Compares the enum member's name with the stored text using ordinal, case-sensitive
            ' String.Equals. Because Equals is called on the name rather than on OffPowerMode, a
            ' Nothing value fails both checks instead of throwing.
            If OffPowerModeEnum.ErPAutoPowerOff.ToString.Equals(OffPowerMode) Then
                Return OffPowerModeEnum.ErPAutoPowerOff
            Else
                If OffPowerModeEnum.Sleep.ToString.Equals(OffPowerMode) Then
                    Return OffPowerModeEnum.Sleep
                Else
                    ' Worked example: "Sleep" returns Sleep, while "sleep", "Unknown", "" and
                    ' Nothing all end here and return Unknown.
                    Return OffPowerModeEnum.Unknown
                End If
            End If
        End Function

    End Class

    '   WorkingDaySettingData
    '
    '   Use    : Save Working Day settings
    Public Class CWorkingDaySetting
        ''' <summary>
        ''' Year and Month are free text, empty by default, with no parsing or range checks in this
        ''' class.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""

        ''' <summary>
        ''' Created empty so Copy and Equals can call into it directly.
        ''' </summary>
        Private myWorkingDaySettingList As New Parameter.CWorkingDaySettingCollection()
        Public Property Year() As String
            Get
                Return Me.myYear
            End Get
            Set(ByVal value As String)
                Me.myYear = value
            End Set
        End Property
        Public Property Month() As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal value As String)
                Me.myMonth = value
            End Set
        End Property
        Public Property WorkingDaySettingList() As Parameter.CWorkingDaySettingCollection
            Get
                Return Me.myWorkingDaySettingList
            End Get
            Set(ByVal value As Parameter.CWorkingDaySettingCollection)
                Me.myWorkingDaySettingList = value
            End Set
        End Property

        ''' <summary>
        ''' Year and Month are assigned directly, and the list is replaced by the result of its own
        ''' Copy.
        ''' </summary>
        Public Function Copy() As CWorkingDaySetting
            Dim objNew As New CWorkingDaySetting

            objNew.Year = Me.Year
            objNew.Month = Me.Month
            objNew.WorkingDaySettingList = Me.WorkingDaySettingList.Copy

            Return objNew
        End Function

        ''' <summary>
        ''' Checks Year, then Month, then the list, and returns False at the first difference;
        ''' objInfo must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then
                    Return False
                End If

                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If

                If Not Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace

Namespace AdminSetting.Permanent.Parameter
    '   CAmsSelect
    Public Class CAmsSelect
        ''' <summary>
        ''' Two free-text values, empty by default.
        ''' </summary>
        Private myPlaten As String = ""
        Private myAdf As String = ""

        Public Property Platen() As String
            Get
                Return myPlaten
            End Get
            Set(ByVal value As String)
                myPlaten = value
            End Set
        End Property

        Public Property Adf() As String
            Get
                Return myAdf
            End Get
            Set(ByVal value As String)
                myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' Writes the new instance's private fields directly, which VB allows inside the same
        ''' class. Both properties simply pass values through, so the result is the same as
        ''' assigning through them.
        ''' </summary>
        Public Function Copy() As CAmsSelect
            Dim objNew As New CAmsSelect

            objNew.myPlaten = Me.myPlaten
            objNew.myAdf = Me.myAdf

            Return objNew
        End Function

        ''' <summary>
        ''' Compares Platen, then Adf, ordinal and case-sensitive; a Nothing in either field of this
        ''' instance makes the call throw.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            With objInfo
                If Not Me.Platen.Equals(.Platen) Then
                    Return False
                End If
                If Not Me.Adf.Equals(.Adf) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    '   CApplicationKey
    '
    '   Use    : Save Preference
    <XmlType(TypeName:="ApplicationKey")> _
    Public Class CApplicationKey
        ''' <summary>
        ''' The four key slots start as "Copy", "FaxScan", "Box" and "Interrupt", taken from the
        ''' constants below. Constants are resolved at compile time, so declaring them after these
        ''' fields is allowed.
        ''' </summary>
        Private myKey1 As String = ApplicationKey_Copy
        Private myKey2 As String = ApplicationKey_FaxScan
        Private myKey3 As String = ApplicationKey_Box
        Private myKey4 As String = ApplicationKey_Interrupt
        ''' <summary>
        ''' Application IDs start empty; no code in this class checks them or relates them to the
        ''' key slots.
        ''' </summary>
        Private myApplicationId1 As String = ""
        Private myApplicationId2 As String = ""
        Private myApplicationId3 As String = ""
        Private myApplicationId4 As String = ""

        ''' <summary>
        ''' Named key values. The Key properties accept any string, and nothing in this class checks
        ''' a value against this list.
        ''' </summary>
        Public Const ApplicationKey_Copy As String = "Copy"
        Public Const ApplicationKey_FaxScan As String = "FaxScan"
        Public Const ApplicationKey_Fax As String = "Fax"
        Public Const ApplicationKey_Box As String = "Box"
        Public Const ApplicationKey_ImageDealer As String = "ImageDealer"
        Public Const ApplicationKey_Menu As String = "Menu"
        Public Const ApplicationKey_Browser As String = "Browser"
        Public Const ApplicationKey_OpenApiApplication As String = "OpenApiApplication"
        Public Const ApplicationKey_TenKey As String = "TenKey"
        Public Const ApplicationKey_EnlargeDisplay As String = "EnlargeDisplay"
        Public Const ApplicationKey_Help As String = "Help"
        Public Const ApplicationKey_VoiceGuidance As String = "VoiceGuidance"
        Public Const ApplicationKey_Menu2 As String = "Menu2"
        Public Const ApplicationKey_AccessKey As String = "AccessKey"
        Public Const ApplicationKey_OpenapiAppliAndIws As String = "OpenapiAppliAndIws"
        Public Const ApplicationKey_UbiquitousPrint As String = "UbiquitousPrint"
        Public Const ApplicationKey_Interrupt As String = "Interrupt"
        Public Const ApplicationKey_Preview As String = "Preview"
        Public Const ApplicationKey_SlideMenu As String = "SlideMenu"
        Public Const ApplicationKey_DisplayZoomFunction As String = "DisplayZoomFunction"

        ''' <summary>
        ''' Each Key and ApplicationId property simply passes the value through without validation,
        ''' so any text is stored as given. Storing Nothing makes Equals throw when it reaches that
        ''' field.
        ''' </summary>
        Public Property Key1() As String
            Get
                Return myKey1
            End Get
            Set(ByVal value As String)
                myKey1 = value
            End Set
        End Property

        Public Property Key2() As String
            Get
                Return myKey2
            End Get
            Set(ByVal value As String)
                myKey2 = value
            End Set
        End Property

        Public Property Key3() As String
            Get
                Return myKey3
            End Get
            Set(ByVal value As String)
                myKey3 = value
            End Set
        End Property

        Public Property Key4() As String
            Get
                Return myKey4
            End Get
            Set(ByVal value As String)
                myKey4 = value
            End Set
        End Property

        Public Property ApplicationId1() As String
            Get
                Return myApplicationId1
            End Get
            Set(ByVal value As String)
                myApplicationId1 = value
            End Set
        End Property

        Public Property ApplicationId2() As String
            Get
                Return myApplicationId2
            End Get
            Set(ByVal value As String)
                myApplicationId2 = value
            End Set
        End Property

        Public Property ApplicationId3() As String
            Get
                Return myApplicationId3
            End Get
            Set(ByVal value As String)
                myApplicationId3 = value
            End Set
        End Property

        Public Property ApplicationId4() As String
            Get
                Return myApplicationId4
            End Get
            Set(ByVal value As String)
                myApplicationId4 = value
            End Set
        End Property

        ''' <summary>
        ''' Copies all eight private fields directly into the new instance; all are strings, which
        ''' are immutable, so no deeper copy is needed.
        ''' </summary>
        Public Function Copy() As CApplicationKey
            Dim objNew As New CApplicationKey

            objNew.myKey1 = myKey1
            objNew.myKey2 = myKey2
            objNew.myKey3 = myKey3
            objNew.myKey4 = myKey4
            objNew.myApplicationId1 = myApplicationId1
            objNew.myApplicationId2 = myApplicationId2
            objNew.myApplicationId3 = myApplicationId3
            objNew.myApplicationId4 = myApplicationId4

            Return objNew
        End Function

        ''' <summary>
        ''' Compares the four keys, then the four application IDs, returning False at the first
        ''' ordinal, case-sensitive mismatch; for example, a key of "Copy" does not equal "copy".
        ''' </summary>
        Public Function Equals(ByVal objInfo As CApplicationKey) As Boolean
            With objInfo
                If Not Me.Key1.Equals(.Key1) Then
                    Return False
                End If
                If Not Me.Key2.Equals(.Key2) Then
                    Return False
                End If
                If Not Me.Key3.Equals(.Key3) Then
                    Return False
                End If
                If Not Me.Key4.Equals(.Key4) Then
                    Return False
                End If
                If Not Me.ApplicationId1.Equals(.ApplicationId1) Then
                    Return False
                End If
                If Not Me.ApplicationId2.Equals(.ApplicationId2) Then
                    Return False
                End If
                If Not Me.ApplicationId3.Equals(.ApplicationId3) Then
                    Return False
                End If
                If Not Me.ApplicationId4.Equals(.ApplicationId4) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    '   CAuthServerInfo
    Public Class CAuthServerInfo
        ''' <summary>
        ''' Three independent text slots, empty by default; nothing here orders, validates or falls
        ''' back between them.
        ''' </summary>
        Private myAuthServer1 As String = ""
        Private myAuthServer2 As String = ""
        Private myAuthServer3 As String = ""

        Public Property AuthServer1() As String
            Get
                Return Me.myAuthServer1
            End Get
            Set(ByVal value As String)
                Me.myAuthServer1 = value
            End Set
        End Property

        Public Property AuthServer2() As String
            Get
                Return Me.myAuthServer2
            End Get
            Set(ByVal value As String)
                Me.myAuthServer2 = value
            End Set
        End Property

        Public Property AuthServer3() As String
            Get
                Return Me.myAuthServer3
            End Get
            Set(ByVal value As String)
                Me.myAuthServer3 = value
            End Set
        End Property

        ''' <summary>
        ''' All three fields are strings, so assigning them gives a complete, independent copy.
        ''' </summary>
        Public Function Copy() As CAuthServerInfo
            Dim objNew As New CAuthServerInfo

            objNew.AuthServer1 = Me.AuthServer1
            objNew.AuthServer2 = Me.AuthServer2
            objNew.AuthServer3 = Me.AuthServer3

            Return objNew
        End Function

        ''' <summary>
        ''' Stops at the first of the three server entries that differs; objInfo must be
        ''' non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthServerInfo) As Boolean
            With objInfo
                If Not Me.AuthServer1.Equals(.AuthServer1) Then
                    Return False
                End If

                If Not Me.AuthServer2.Equals(.AuthServer2) Then
                    Return False
                End If

                If Not Me.AuthServer3.Equals(.AuthServer3) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    '   CAutoErase
    Public Class CAutoErase
        ''' <summary>
        ''' Text flag, "False" by default; nothing in this class parses it.
        ''' </summary>
        Private myEnable As String = "False"
        Private myType As String = ""
        Private myDensity As String = ""

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Brackets escape the reserved word Type so it can serve as a property name; after a
        ''' member access, as in Copy, it can be written without them.
        ''' </summary>
        Public Property [Type]() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        Public Property Density() As String
            Get
                Return Me.myDensity
            End Get
            Set(ByVal value As String)
                Me.myDensity = value
            End Set
        End Property

        ''' <summary>
        ''' All three fields are strings, so assigning them gives a complete copy.
        ''' </summary>
        Public Function Copy() As CAutoErase
            Dim objNew As New CAutoErase

            objNew.Enable = Me.Enable
            objNew.Type = Me.Type
            objNew.Density = Me.Density

            Return objNew
        End Function

        ''' <summary>
        ''' Compares Enable, Type and Density in that order, ordinal and case-sensitive, and stops
        ''' at the first difference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoErase) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If

                If Not Me.Density.Equals(.Density) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    '   CAutoReset
    Public Class CAutoReset
        ''' <summary>
        ''' Four reset settings; each starts as a new CReset so Copy and Equals can call into it.
        ''' </summary>
        Private myCopy As New CReset
        Private myScan As New CReset
        Private myFax As New CReset
        Private myBox As New CReset

        ''' <summary>
        ''' Named CopyInfo rather than Copy because a property named Copy would clash with this
        ''' class's Copy method.
        ''' </summary>
        Public Property CopyInfo() As CReset
            Get
                Return Me.myCopy
            End Get
            Set(ByVal value As CReset)
                Me.myCopy = value
            End Set
        End Property

        Public Property Scan() As CReset
            Get
                Return Me.myScan
            End Get
            Set(ByVal value As CReset)
                Me.myScan = value
            End Set
        End Property

        Public Property Fax() As CReset
            Get
                Return Me.myFax
            End Get
            Set(ByVal value As CReset)
                Me.myFax = value
            End Set
        End Property

        Public Property Box() As CReset
            Get
                Return Me.myBox
            End Get
            Set(ByVal value As CReset)
                Me.myBox = value
            End Set
        End Property

        ''' <summary>
        ''' Each of the four children is replaced by the result of its own Copy.
        ''' </summary>
        Public Function Copy() As CAutoReset
            Dim objNew As New CAutoReset

            objNew.CopyInfo = Me.CopyInfo.Copy
            objNew.Scan = Me.Scan.Copy
            objNew.Fax = Me.Fax.Copy
            objNew.Box = Me.Box.Copy

            Return objNew
        End Function

        ''' <summary>
        ''' Checks the copy, scan, fax and box settings in that order and stops at the first one
        ''' whose Equals returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoReset) As Boolean
            With objInfo
                If Me.CopyInfo.Equals(.CopyInfo) = False Then
                    Return False
                End If

                If Me.Scan.Equals(.Scan) = False Then
                    Return False
                End If

                If Me.Fax.Equals(.Fax) = False Then
                    Return False
                End If

                If Me.Box.Equals(.Box) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    '   AutoPowerOff
    <XmlType(TypeName:="AutoPowerOff")> _
    Public Class CAutoPowerOff
        ''' <summary>
        ''' Defaults to "Off" through the constant declared below, so a new instance reads IsEnable
        ''' as False.
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        Private myTime As New CTimeValue

        ''' <summary>
        ''' Public so callers can write or compare the same "On" and "Off" text that IsEnable uses.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property Time() As CTimeValue
            Get
                Return Me.myTime
            End Get
            Set(ByVal value As CTimeValue)
                Me.myTime = value
            End Set
        End Property

        ''' <summary>
        ''' Enable is assigned directly, and Time is replaced by the result of its own Copy.
        ''' </summary>
        Public Function Copy() As CAutoPowerOff
            Dim objNew As New CAutoPowerOff

            objNew.Enable = Me.Enable
            objNew.Time = Me.Time.Copy

            Return objNew
        End Function

        ''' <summary>
        ''' Enable is compared as ordinal text and Time through its own Equals, returning False at
        ''' the first difference; objInfo must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 属性 Enable を論理値として扱います.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>論理値 TRUE は文字列 COMMON_ON,文字列 COMMON_ON と異なる場合は FALSE と判定します.</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading this has a side effect: if the field is Nothing or empty, it is
                ' overwritten with "Off". Worked example: with Enable set to "", reading IsEnable
                ' returns False, and Enable then returns "Off", so Equals against an instance
                ' still holding "" now returns False.
                If myEnable Is Nothing OrElse myEnable = String.Empty Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact, case-sensitive text "On" reads as True; "on", "True" and "Off"
                ' all read as False.
                If myEnable.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so after this setter runs the stored text is
                ' always "On" or "Off".
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    '   CAutoTraySelect
    Public Class CAutoTraySelect
        ''' <summary>
        ''' Text flag defaulting to "False"; the nested tray settings below start as new instances
        ''' so Copy and Equals can call into them.
        ''' </summary>
        Private myEnable As String = "False"
        Private myEachTray As New CEachTray
        Private myPriorityTrayList As New CPriorityTrayCollection

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property EachTray() As CEachTray
            Get
                Return Me.myEachTray
            End Get
            Set(ByVal value As CEachTray)
                Me.myEachTray = value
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

        Public Function Copy() As CAutoTraySelect
            Dim objNew As New CAutoTraySelect

            objNew.Enable = Me.Enable
            ' Reads the private field rather than the property; EachTray simply passes the value
            ' through, so the source object is the same either way.
            objNew.EachTray = Me.myEachTray.Copy()
            objNew.PriorityTrayList = Me.PriorityTrayList.Copy()

            Return objNew
        End Function

        ''' <summary>
        ''' Compares Enable, then EachTray, then PriorityTrayList, and stops at the first
        ''' difference; objInfo must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.EachTray.Equals(.EachTray) Then
                    Return False
                End If

                If Not Me.PriorityTrayList.Equals(.PriorityTrayList) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    '   CBinSetting
    Public Class CBinSetting
        ''' <summary>
        ''' Two free-text tray values, empty by default.
        ''' </summary>
        Private myTray1 As String = ""
        Private myTray2 As String = ""

        Public Property Tray1() As String
            Get
                Return Me.myTray1
            End Get
            Set(ByVal value As String)
                Me.myTray1 = value
            End Set
        End Property

        Public Property Tray2() As String
            Get
                Return Me.myTray2
            End Get
            Set(ByVal value As String)
                Me.myTray2 = value
            End Set
        End Property

        ''' <summary>
        ''' Both fields are strings, so assigning them gives an independent copy.
        ''' </summary>
        Public Function Copy() As CBinSetting
            Dim objNew As New CBinSetting

            objNew.Tray1 = Me.Tray1
            objNew.Tray2 = Me.Tray2

            Return objNew
        End Function

        ''' <summary>
        ''' Compares Tray1, then Tray2, ordinal and case-sensitive, and returns False at the first
        ''' mismatch.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBinSetting) As Boolean
            With objInfo
                If Not Me.Tray1.Equals(.Tray1) Then
                    Return False
                End If

                If Not Me.Tray2.Equals(.Tray2) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
