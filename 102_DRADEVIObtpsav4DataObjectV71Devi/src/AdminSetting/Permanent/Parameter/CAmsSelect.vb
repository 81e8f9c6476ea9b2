' Defines a set of small settings classes for XML serialization. Each is a group of string or
' nested-object properties with defaults, a Copy that builds a new instance, and an Equals
' overload that compares members one by one. Strings are assigned directly, while nested members
' and collections go through their own Copy and Equals, so a top-level copy or comparison walks
' down the whole tree. Two classes add an XmlIgnore Boolean view over a stored "On"/"Off" string,
' using the same private field. Every Equals returns False at the first differing member and needs
' its argument, and the members on its own side, to be non-Nothing.
Imports System.Xml.Serialization
Imports System.Xml

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Two string settings, Platen and Adf, both empty by default.
    ''' </summary>
    Public Class CAmsSelect
        Private myPlaten As String = ""
        Property Platen() As String
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As String)
                myPlaten = Value
            End Set
        End Property

        Private myAdf As String = ""
        Property Adf() As String
            Get
                Return myAdf
            End Get
            Set(ByVal Value As String)
                myAdf = Value
            End Set
        End Property
        ''' <summary>
        ''' The object initializer runs after the parameterless constructor, so the empty defaults
        ''' are overwritten by this instance's values.
        ''' </summary>
        Function Copy() As CAmsSelect
            Return New CAmsSelect With {.Platen = Me.Platen, _
                                        .Adf = Me.Adf _
                                        }
        End Function

        ''' <summary>
        ''' Compares Platen, then Adf, with ordinal, case-sensitive String.Equals. An empty string
        ''' equals only another empty string.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            With objInfo
                If Not (Me.Platen.Equals(.Platen)) Then
                    Return False
                End If
                If Not (Me.Adf.Equals(.Adf)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Serialized under the type name "ApplicationKey". Holds four key slots and four application
    ''' id slots. Only four of the constants below are used here, as the defaults of Key1 to Key4,
    ''' and the setters accept any string.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="ApplicationKey")> _
    Public Class CApplicationKey
#Region "Property"
        ''' <summary>
        ''' Const members are shared, and XmlSerializer writes only instance members, so none of
        ''' these names appear in the XML.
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
        ''' With these defaults, a fresh instance holds Copy, FaxScan, Box and Interrupt in Key1 to
        ''' Key4.
        ''' </summary>
        Private myKey1 As String = ApplicationKey_Copy
        Property Key1() As String
            Get
                Return myKey1
            End Get
            Set(ByVal Value As String)
                myKey1 = Value
            End Set
        End Property

        Private myKey2 As String = ApplicationKey_FaxScan
        Property Key2() As String
            Get
                Return myKey2
            End Get
            Set(ByVal Value As String)
                myKey2 = Value
            End Set
        End Property

        Private myKey3 As String = ApplicationKey_Box
        Property Key3() As String
            Get
                Return myKey3
            End Get
            Set(ByVal Value As String)
                myKey3 = Value
            End Set
        End Property

        Private myKey4 As String = ApplicationKey_Interrupt
        Property Key4() As String
            Get
                Return myKey4
            End Get
            Set(ByVal Value As String)
                myKey4 = Value
            End Set
        End Property

        ''' <summary>
        ''' The four id slots start empty; nothing in this class links them to the key constants.
        ''' </summary>
        Private myApplicationId1 As String = ""
        Property ApplicationId1() As String
            Get
                Return myApplicationId1
            End Get
            Set(ByVal Value As String)
                myApplicationId1 = Value
            End Set
        End Property

        Private myApplicationId2 As String = ""
        Property ApplicationId2() As String
            Get
                Return myApplicationId2
            End Get
            Set(ByVal Value As String)
                myApplicationId2 = Value
            End Set
        End Property

        Private myApplicationId3 As String = ""
        Property ApplicationId3() As String
            Get
                Return myApplicationId3
            End Get
            Set(ByVal Value As String)
                myApplicationId3 = Value
            End Set
        End Property

        Private myApplicationId4 As String = ""
        Property ApplicationId4() As String
            Get
                Return myApplicationId4
            End Get
            Set(ByVal Value As String)
                myApplicationId4 = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' All eight members are strings, so the copy assigns them directly and involves no nested
        ''' object.
        ''' </summary>
        Function Copy() As CApplicationKey
            Return New CApplicationKey With {.Key1 = Me.Key1, _
                                        .Key2 = Me.Key2, _
                                        .Key3 = Me.Key3, _
                                        .Key4 = Me.Key4, _
                                        .ApplicationId1 = Me.ApplicationId1, _
                                        .ApplicationId2 = Me.ApplicationId2, _
                                        .ApplicationId3 = Me.ApplicationId3, _
                                        .ApplicationId4 = Me.ApplicationId4 _
                                        }
        End Function

        ''' <summary>
        ''' Checks the four keys first, then the four ids, returning False at the first mismatch.
        ''' For example, two instances that differ only in ApplicationId4 pass seven checks before
        ''' failing on the eighth.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CApplicationKey) As Boolean
            With objInfo
                If Not (Me.Key1.Equals(.Key1)) Then
                    Return False
                End If
                If Not (Me.Key2.Equals(.Key2)) Then
                    Return False
                End If
                If Not (Me.Key3.Equals(.Key3)) Then
                    Return False
                End If
                If Not (Me.Key4.Equals(.Key4)) Then
                    Return False
                End If
                If Not (Me.ApplicationId1.Equals(.ApplicationId1)) Then
                    Return False
                End If
                If Not (Me.ApplicationId2.Equals(.ApplicationId2)) Then
                    Return False
                End If
                If Not (Me.ApplicationId3.Equals(.ApplicationId3)) Then
                    Return False
                End If
                If Not (Me.ApplicationId4.Equals(.ApplicationId4)) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Three server entries, each a string that defaults to empty. Nothing here validates their
    ''' content.
    ''' </summary>
    Public Class CAuthServerInfo
#Region "Property"
        Private myAuthServer1 As String = ""
        Property AuthServer1() As String
            Get
                Return myAuthServer1
            End Get
            Set(ByVal Value As String)
                myAuthServer1 = Value
            End Set
        End Property

        Private myAuthServer2 As String = ""
        Property AuthServer2() As String
            Get
                Return myAuthServer2
            End Get
            Set(ByVal Value As String)
                myAuthServer2 = Value
            End Set
        End Property

        Private myAuthServer3 As String = ""
        Property AuthServer3() As String
            Get
                Return myAuthServer3
            End Get
            Set(ByVal Value As String)
                myAuthServer3 = Value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' Copies all three entries as text into a new instance through an object initializer.
        ''' </summary>
        Function Copy() As CAuthServerInfo
            Return New CAuthServerInfo With {.AuthServer1 = Me.AuthServer1, _
                                        .AuthServer2 = Me.AuthServer2, _
                                        .AuthServer3 = Me.AuthServer3 _
                                        }
        End Function

        ''' <summary>
        ''' Compares AuthServer1 to AuthServer3 slot by slot, so the same servers placed in swapped
        ''' slots are not equal.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CAuthServerInfo) As Boolean
            With objInfo
                If Not (Me.AuthServer1.Equals(.AuthServer1)) Then
                    Return False
                End If
                If Not (Me.AuthServer2.Equals(.AuthServer2)) Then
                    Return False
                End If
                If Not (Me.AuthServer3.Equals(.AuthServer3)) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
    ''' <summary>
    ''' Holds an enable flag as text ("False" by default) plus Type and Density, which default to
    ''' empty. Unlike CAutoPowerOff, this class offers no Boolean view.
    ''' </summary>
    Public Class CAutoErase
#Region "Property"
        Private myEnable As String = "False"
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myType As String = ""
        Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Private myDensity As String = ""
        Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' All three members are strings, so no nested copy is needed.
        ''' </summary>
        Function Copy() As CAutoErase
            Return New CAutoErase With {.Enable = Me.Enable, _
                                        .Type = Me.Type, _
                                        .Density = Me.Density _
                                       }
        End Function
        ''' <summary>
        ''' Stops at the first of Enable, Type and Density that differs.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.Type.Equals(.Type)) Then
                    Return False
                End If
                If Not (Me.Density.Equals(.Density)) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
    ''' <summary>
    ''' Serialized as "AutoPowerOff". Its flag uses "On"/"Off" text rather than the "True"/"False"
    ''' used by other Enable members in this file.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="AutoPowerOff")> _
    Public Class CAutoPowerOff
#Region "Property"
        ''' <summary>
        ''' These are the only two values IsEnable writes. The getter treats anything other than
        ''' COMMON_ON as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Private myEnable As String = "Off"

        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Created at construction so Copy and Equals can call into Time without a Nothing check.
        ''' </summary>
        Private myTime As New CTimeValue
        Property Time() As CTimeValue
            Get
                Return myTime
            End Get
            Set(ByVal Value As CTimeValue)
                myTime = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Time goes through its own Copy, while Enable is assigned as text.
        ''' </summary>
        Function Copy() As CAutoPowerOff
            Return New CAutoPowerOff With {.Enable = Me.Enable, _
                                        .Time = Me.Time.Copy _
                                        }
        End Function

        ''' <summary>
        ''' Enable is compared as raw text, so "" and "Off" differ here even though IsEnable reads
        ''' both as False.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.Time.Equals(.Time)) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region
        ''' <summary>
        ''' Not serialized. Reading it has a side effect: Nothing or "" in the field is replaced by
        ''' "Off" before the test. For example, an instance whose Enable was set to "" reads False
        ''' and afterwards holds "Off", so Equals against an untouched copy that still holds "" now
        ''' returns False. Only the exact text "On" gives True; "on" or "True" gives False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable Is Nothing OrElse myEnable = String.Empty Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two constants, so a value set here reads back
                ' unchanged.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Holds four reset settings, one each for copy, scan, fax and box, each created at
    ''' construction.
    ''' </summary>
    Public Class CAutoReset
#Region "Property"
        ''' <summary>
        ''' Exposed as CopyInfo, since a property named Copy could not coexist with the Copy
        ''' function of this class.
        ''' </summary>
        Private myCopy As New CReset
        Property CopyInfo() As CReset
            Get
                Return myCopy
            End Get
            Set(ByVal Value As CReset)
                myCopy = Value
            End Set
        End Property

        Private myScan As New CReset
        Property Scan() As CReset
            Get
                Return myScan
            End Get
            Set(ByVal Value As CReset)
                myScan = Value
            End Set
        End Property

        Private myFax As New CReset
        Property Fax() As CReset
            Get
                Return myFax
            End Get
            Set(ByVal Value As CReset)
                myFax = Value
            End Set
        End Property

        Private myBox As New CReset
        Property Box() As CReset
            Get
                Return myBox
            End Get
            Set(ByVal Value As CReset)
                myBox = Value
            End Set
        End Property
#End Region
#Region "Method"

        ''' <summary>
        ''' Each of the four members is replaced by the result of its own Copy.
        ''' </summary>
        Function Copy() As CAutoReset
            Return New CAutoReset With {.CopyInfo = Me.CopyInfo.Copy, _
                                        .Scan = Me.Scan.Copy, _
                                        .Fax = Me.Fax.Copy, _
                                        .Box = Me.Box.Copy _
                                        }
        End Function

        ''' <summary>
        ''' Compares CopyInfo, Scan, Fax and Box in that order, returning False at the first
        ''' mismatch.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean
            With objInfo
                If Not (Me.CopyInfo.Equals(.CopyInfo)) Then
                    Return False
                End If
                If Not (Me.Scan.Equals(.Scan)) Then
                    Return False
                End If
                If Not (Me.Fax.Equals(.Fax)) Then
                    Return False
                End If
                If Not (Me.Box.Equals(.Box)) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
    ''' <summary>
    ''' Combines an enable text flag, a per-tray setting object and a priority tray collection, each
    ''' non-Nothing at construction.
    ''' </summary>
    Public Class CAutoTraySelect

#Region "Property"
        Private myEnable As String = "False"
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myEachTray As New CEachTray
        Property EachTray() As CEachTray
            Get
                Return myEachTray
            End Get
            Set(ByVal Value As CEachTray)
                myEachTray = Value
            End Set
        End Property

        Private myPriorityTrayList As New CPriorityTrayCollection
        Property PriorityTrayList() As CPriorityTrayCollection
            Get
                Return myPriorityTrayList
            End Get
            Set(ByVal Value As CPriorityTrayCollection)
                myPriorityTrayList = Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>
        ''' The priority list is assigned the result of its own Copy instead of this instance's
        ''' collection reference.
        ''' </summary>
        Function Copy() As CAutoTraySelect
            Return New CAutoTraySelect With {.Enable = Me.Enable, _
                                        .EachTray = Me.EachTray.Copy, _
                                        .PriorityTrayList = Me.PriorityTrayList.Copy _
                                        }
        End Function

        ''' <summary>
        ''' The priority list comparison is delegated to the collection's own Equals, so that method
        ''' decides whether entry order matters.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.EachTray.Equals(.EachTray)) Then
                    Return False
                End If
                If Not (Me.PriorityTrayList.Equals(.PriorityTrayList)) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
    ''' <summary>
    ''' Two tray entries as strings, both empty by default.
    ''' </summary>
    Public Class CBinSetting
        Private myTray1 As String = ""
        Property Tray1() As String
            Get
                Return myTray1
            End Get
            Set(ByVal Value As String)
                myTray1 = Value
            End Set
        End Property

        Private myTray2 As String = ""
        Property Tray2() As String
            Get
                Return myTray2
            End Get
            Set(ByVal Value As String)
                myTray2 = Value
            End Set
        End Property
        ''' <summary>
        ''' Both tray strings are assigned directly into a new instance.
        ''' </summary>
        Function Copy() As CBinSetting
            Return New CBinSetting With {.Tray1 = Me.Tray1, _
                                        .Tray2 = Me.Tray2 _
                                        }
        End Function

        ''' <summary>
        ''' Tray1 is checked before Tray2, and the method stops at the first mismatch.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean
            With objInfo
                If Not (Me.Tray1.Equals(.Tray1)) Then
                    Return False
                End If
                If Not (Me.Tray2.Equals(.Tray2)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Holds biometric authentication options as strings. The constants name the security levels,
    ''' two device types and one action value, and SecurityLevel starts at the middle level.
    ''' </summary>
    Public Class CBiometricAuthSetting
#Region "Property"
        ''' <summary>
        ''' The levels are text, so Equals compares SecurityLevel by exact string: "3" and "03"
        ''' differ.
        ''' </summary>
        Public Const SecurityLevel_Highest = "5"  ' 5:Level5（最も厳しい）
        Public Const SecurityLevel_High = "4"     ' 4:Level4（厳しい側）
        Public Const SecurityLevel_Middle = "3"   ' 3:Level3（通常）
        Public Const SecurityLevel_Low = "2"      ' 2:Level2（緩い側）
        Public Const SecurityLevel_Lowest = "1"   ' 1:Level1（最も緩い）
        Public Const BiometricAuthDeviceType_Au101 = "Au101"
        Public Const BiometricAuthDeviceType_Au102 = "Au102"
        Public Const BioActionSetting_OneOnMultiPINCodeAuth = "OneOnMultiPINCodeAuth"
        ''' <summary>
        ''' Empty by default. BioActionSetting_OneOnMultiPINCodeAuth is the only named value for
        ''' this setting in the class.
        ''' </summary>
        Private myBioActionSetting As String = ""
        Property BioActionSetting() As String
            Get
                Return myBioActionSetting
            End Get
            Set(ByVal Value As String)
                myBioActionSetting = Value
            End Set
        End Property

        Private myAlarmSound As String = ""
        Property AlarmSound() As String
            Get
                Return myAlarmSound
            End Get
            Set(ByVal Value As String)
                myAlarmSound = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to SecurityLevel_Middle, which is "3".
        ''' </summary>
        Private mySecurityLevel As String = SecurityLevel_Middle
        Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal Value As String)
                mySecurityLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty by default rather than one of the two device-type constants.
        ''' </summary>
        Private myBiometricAuthDeviceType As String = ""
        Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
        End Property

        ''' <summary>
        ''' The digit count is kept as text; nothing here parses or limits it.
        ''' </summary>
        Private myPinCodeDigit As String = ""
        Property PinCodeDigit() As String
            Get
                Return myPinCodeDigit
            End Get
            Set(ByVal Value As String)
                myPinCodeDigit = Value
            End Set
        End Property
#End Region
#Region "Method"

        ''' <summary>
        ''' Copies all five strings into a new instance; there is no nested object.
        ''' </summary>
        Function Copy() As CBiometricAuthSetting
            Return New CBiometricAuthSetting With {.BioActionSetting = Me.BioActionSetting, _
                                        .AlarmSound = Me.AlarmSound, _
                                        .SecurityLevel = Me.SecurityLevel, _
                                        .BiometricAuthDeviceType = Me.BiometricAuthDeviceType, _
                                        .PinCodeDigit = Me.PinCodeDigit _
                                        }
        End Function

        ''' <summary>
        ''' Compares the five strings in declaration order, stopping at the first mismatch.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean
            With objInfo
                If Not (Me.BioActionSetting.Equals(.BioActionSetting)) Then
                    Return False
                End If
                If Not (Me.AlarmSound.Equals(.AlarmSound)) Then
                    Return False
                End If
                If Not (Me.SecurityLevel.Equals(.SecurityLevel)) Then
                    Return False
                End If
                If Not (Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType)) Then
                    Return False
                End If
                If Not (Me.PinCodeDigit.Equals(.PinCodeDigit)) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
        ''' <summary>
        ''' Not serialized. Nothing or "" reads False without changing the field, unlike
        ''' CAutoPowerOff.IsEnable, and only the exact text "On" reads True. The setter writes "On"
        ''' or "Off", so after setting False, AlarmSound holds "Off" instead of its original "".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAlarmSound() As Boolean
            Get
                If myAlarmSound Is Nothing OrElse String.Empty.Equals(myAlarmSound) Then
                    Return False
                ElseIf myAlarmSound = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAlarmSound = "On"
                Else
                    myAlarmSound = "Off"
                End If
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Two error-handling settings as strings, both empty by default.
    ''' </summary>
    Public Class CBoxError
#Region "Property"
        Private myOver4Digit As String = ""
        Property Over4Digit() As String
            Get
                Return myOver4Digit
            End Get
            Set(ByVal Value As String)
                myOver4Digit = Value
            End Set
        End Property

        Private myUnregisteredBox As String = ""
        Property UnregisteredBox() As String
            Get
                Return myUnregisteredBox
            End Get
            Set(ByVal Value As String)
                myUnregisteredBox = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Both strings are assigned directly into a new instance.
        ''' </summary>
        Function Copy() As CBoxError
            Return New CBoxError With {.Over4Digit = Me.Over4Digit, _
                                        .UnregisteredBox = Me.UnregisteredBox _
                                        }
        End Function

        ''' <summary>
        ''' Over4Digit is checked before UnregisteredBox, with an early return on the first
        ''' mismatch.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CBoxError) As Boolean
            With objInfo
                If Not (Me.Over4Digit.Equals(.Over4Digit)) Then
                    Return False
                End If
                If Not (Me.UnregisteredBox.Equals(.UnregisteredBox)) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
    ''' <summary>
    ''' Groups one settings object per card type, eight in all, each created at construction so Copy
    ''' and Equals never meet Nothing on a fresh instance.
    ''' </summary>
    Public Class CCardAuthAttributeSetting
#Region "Property"

        Private mySsfc As CSsfc = New CSsfc
        Property Ssfc() As CSsfc
            Get
                Return mySsfc
            End Get
            Set(ByVal Value As CSsfc)
                mySsfc = Value
            End Set
        End Property

        Private myLegicPid As New CLegicPid
        Property LegicPid() As CLegicPid
            Get
                Return myLegicPid
            End Get
            Set(ByVal Value As CLegicPid)
                myLegicPid = Value
            End Set
        End Property

        Private myMifarePid As New CMifarePid
        Property MifarePid() As CMifarePid
            Get
                Return myMifarePid
            End Get
            Set(ByVal Value As CMifarePid)
                myMifarePid = Value
            End Set
        End Property

        Private myHidIClass As New CHidIClass
        Property HidIClass() As CHidIClass
            Get
                Return myHidIClass
            End Get
            Set(ByVal Value As CHidIClass)
                myHidIClass = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Declared outside the Property region, but Copy and Equals still include it like the
        ''' others.
        ''' </summary>
        Private myFelicaPrivate As New CFelicaPrivate
        Property FelicaPrivate() As CFelicaPrivate
            Get
                Return myFelicaPrivate
            End Get
            Set(ByVal Value As CFelicaPrivate)
                myFelicaPrivate = Value
            End Set
        End Property

#Region "Method"

        ''' <summary>
        ''' Covers all eight card members, including the three whose fields are declared after this
        ''' method. Field initializers run at construction wherever they sit in the class, so none
        ''' of these members is Nothing here.
        ''' </summary>
        Function Copy() As CCardAuthAttributeSetting
            Return New CCardAuthAttributeSetting With {.Ssfc = Me.Ssfc.Copy, _
                                        .LegicPid = Me.LegicPid.Copy, _
                                        .MifarePid = Me.MifarePid.Copy, _
                                        .HidIClass = Me.HidIClass.Copy, _
                                        .FelicaPrivate = Me.FelicaPrivate.Copy, _
                                        .MiFareE = Me.MiFareE.Copy, _
                                        .HidIClassE = Me.HidIClassE.Copy, _
                                        .HidiClassSeos = Me.HidiClassSeos.Copy _
                                        }
        End Function

        ''' <summary>
        ''' Compares the eight card settings in the same order Copy lists them and returns False at
        ''' the first mismatch.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean
            With objInfo
                If Not (Me.Ssfc.Equals(.Ssfc)) Then
                    Return False
                End If
                If Not (Me.LegicPid.Equals(.LegicPid)) Then
                    Return False
                End If
                If Not (Me.MifarePid.Equals(.MifarePid)) Then
                    Return False
                End If
                If Not (Me.HidIClass.Equals(.HidIClass)) Then
                    Return False
                End If
                If Not (Me.FelicaPrivate.Equals(.FelicaPrivate)) Then
                    Return False
                End If
                If Not (Me.MiFareE.Equals(.MiFareE)) Then
                    Return False
                End If
                If Not (Me.HidIClassE.Equals(.HidIClassE)) Then
                    Return False
                End If
                If Not (Me.HidiClassSeos.Equals(.HidiClassSeos)) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' Initialized at construction like the fields above; Copy and Equals rely on this to avoid
        ''' calling into Nothing.
        ''' </summary>
        Private myMiFareE As New CMiFareE
        Private myHidIClassE As New CHidIClassE
        Private myHidIClassSeos As New CHidiClassSeos

        Property MiFareE() As CMiFareE
            Get
                Return myMiFareE
            End Get
            Set(ByVal value As CMiFareE)
                myMiFareE = value
            End Set
        End Property

        Property HidIClassE() As CHidIClassE
            Get
                Return myHidIClassE
            End Get
            Set(ByVal value As CHidIClassE)
                myHidIClassE = value
            End Set
        End Property
        ''' <summary>
        ''' The property is spelled HidiClassSeos and the field myHidIClassSeos. VB identifiers are
        ''' case-insensitive, so this property reads and writes the field declared above.
        ''' </summary>
        Property HidiClassSeos() As CHidiClassSeos
            Get
                Return myHidIClassSeos
            End Get
            Set(ByVal value As CHidiClassSeos)
                myHidIClassSeos = value
            End Set
        End Property
    End Class
End Namespace
