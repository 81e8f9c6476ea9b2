' Data objects for permanent admin settings: a paper-feed tray holder, the operation panel
' settings and the operation-lock level. Each class keeps its values in private fields behind
' plain properties, mostly text. Copy rebuilds a new instance and calls Copy on each nested
' object. Equals checks the members one by one and stops at the first difference. COperationLevel
' also gives Boolean views over its lock text, and most of those getters turn an empty field into
' "False", so reading them changes the stored text. Option Compare Binary makes the "=" string
' tests here ordinal and case-sensitive.
Option Strict On
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Paper feed tray setting[ID=110900]
    ''' </summary>
    Public Class CPaperFeedTray

        '<TRAY_SETTING_LIST> tray settings list
        Private myTraySettingList As New CTraySettingCollection

        ''' <summary>
        ''' <TRAY_SETTING_LIST>
        ''' </summary>
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal Value As CTraySettingCollection)
                ' Stores the given collection itself. Copy and Equals call into it, so assigning
                ' Nothing makes them raise.
                myTraySettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' Create a copy object.
        ''' </summary>
        ''' <returns>Copy object.</returns>
        Public Function Copy() As CPaperFeedTray
            ' The tray list is taken through the collection's own Copy rather than assigned by
            ' reference.
            Dim obj As CPaperFeedTray = New CPaperFeedTray()
            With obj
                .TraySettingList = Me.TraySettingList.Copy()
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Compare same objects.
        ''' </summary>
        ''' <returns>Matching result.(TRUE:The same value OR FALSE:The different value.)</returns>
        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            ' objInfo must not be Nothing: its TraySettingList is read without a check, so a
            ' Nothing argument raises NullReferenceException.
            Dim obj As CPaperFeedTray = objInfo

            If Not (Me.TraySettingList.Equals(obj.TraySettingList)) Then
                Return False
            End If

            ' Clears only the local alias; the caller's object is unaffected.
            obj = Nothing
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Panel Setting.[ID=110400]
    ''' </summary>
    Public Class CPanel
        ''' <summary>
        ''' [ID=110420]<SYSTEM_AUTO_RESET>
        ''' </summary>
        Private mySystemAutoReset As New CSystemAutoReset
        ''' <summary>
        ''' [ID=110410]<AUTO_RESET>
        ''' </summary>
        Private myAutoReset As New CAutoReset()
        ''' <summary>
        ''' [ID=110430]<ADF_RESET>
        ''' </summary>
        Private myAdfReset As String = ""
        ''' <summary>
        ''' [ID=110440]<NEXT_JOB_RESET>
        ''' </summary>
        Private myNextJobReset As New CNextJobReset
        ''' <summary>
        ''' [ID=110530]<AUTO_CLEAR_BY_USER>
        ''' </summary>
        Private myAutoClearByUser As String = ""
        ''' <summary>
        ''' [ID=']<NORMAL_AND_ENLARGE_INITIAL_SETTING>
        ''' </summary>
        Private myNormalAndEnlargeInitialSetting As String = CPanel.COMMON_OFF
        ''' <summary>
        ''' [ID=110480]<ENLARGED_DISPLAY>
        ''' </summary>
        Private myEnlargedDisplay As New CEnlargedDisplay()
        ''' <summary>
        ''' [ID=110470]<INITIAL_MODE>
        ''' </summary>
        Private myInitialMode As New CInitialMode()
        ''' <summary>
        ''' [ID=110490]<SCAN_DISPLAY>
        ''' </summary>
        Private myScanDisplay As New CScanDisplay()
        ''' <summary>
        ''' [ID=']<FAX_DISPLAY>
        ''' </summary>
        Private myFaxDisplay As New CFaxDisplay()
        ''' <summary>
        ''' [ID=110500]<JOB_DISPLAY>
        ''' </summary>
        Private myJobDisplay As String = ""
        ''' <summary>
        ''' [ID=110510]<COPY_DISPLAY>
        ''' </summary>
        Private myCopyDisplay As String = ""
        ''' <summary>
        ''' [ID=110450]<LANGUAGE>
        ''' </summary>
        Private myLanguage As String = ""
        ''' <summary>
        ''' [ID=110460]<LANGUAGE_DISPLAY>
        ''' </summary>
        Private myLanguageDisplay As String = CPanel.COMMON_OFF
        ''' <summary>
        ''' [ID=110520]<UNIT>
        ''' </summary>
        Private myUnit As String = ""
        ''' <summary>
        ''' [ID=110540]<DISPLAY_JAM_CODE>
        ''' </summary>
        Private myDisplayJamCode As String = CPanel.COMMON_OFF
        ''' <summary>
        ''' [ID=110920]<APPLICATION_KEY_LIST>
        ''' Key Application List Setting
        ''' </summary>
        Private myApplicationKey As New CApplicationKey()
        ''' <summary><SOFT_KEY></summary>
        Private mySoftKeySetting As New CSoftKeySetting

        ''' <summary>
        ''' [ID=']<OPENAPI_APPLICATION_ENTRY>
        ''' </summary>
        Private myOpenapiApplicationEntryList As New COpenapiApplicationEntryList
        ''' <summary>
        ''' [ID=191300]
        ''' </summary>
        Private myOpenapiAppSetting As New COpenapiAppSetting
        ''' <summary>
        ''' [ID=300400]
        ''' </summary>
        Private myGroupAffiliationAppList As New CGroupAffiliationAppList
        ''' <summary>
        ''' [ID=']
        ''' </summary>
        Private myPanelTopMenuList As New CPanelTopMenuList

        ' [Parameter]Panel .
        '''<summary><PANEL>Constant for Unit_Metric[value=Metric]</summary>
        Public Const Unit_Metric As String = "Metric"
        '''<summary><PANEL>Constant for Unit_Inch[value=Inch]</summary>
        Public Const Unit_Inch As String = "Inch"
        '''<summary><PANEL>Constant for Unit_InchFraction[value=InchFraction]</summary>
        Public Const Unit_InchFraction As String = "InchFraction"

        '''<summary><PANEL>Constant for COMMON_ON[value=On]</summary>
        Public Const COMMON_ON As String = "On"
        '''<summary><PANEL>Constant for COMMON_OFF[value=Off]</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' [ID=110420]<SYSTEM_AUTO_RESET>
        ''' </summary>
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal Value As CSystemAutoReset)
                ' Object-valued settings are stored by reference, so the caller and this panel
                ' share the instance until Copy is used. Assigning Nothing makes Copy and Equals
                ' raise when they reach this member.
                mySystemAutoReset = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110410]<AUTO_RESET>
        ''' </summary>
        Public Property AutoReset() As CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal Value As CAutoReset)
                myAutoReset = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110430]<ADF_RESET>
        ''' </summary>
        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal Value As String)
                ' Text settings accept any value, including Nothing. Equals calls String.Equals on
                ' this object's value, so a Nothing here raises there, while a Nothing on the
                ' other object just compares unequal.
                myAdfReset = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110440]<NEXT_JOB_RESET>
        ''' </summary>
        Public Property NextJobReset() As CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal Value As CNextJobReset)
                myNextJobReset = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110530]<AUTO_CLEAR_BY_USER>
        ''' </summary>
        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal Value As String)
                myAutoClearByUser = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=']<NORMAL_AND_ENLARGE_INITIAL_SETTING>
        ''' </summary>
        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal Value As String)
                ' This setting starts as COMMON_OFF, unlike most text settings here, which start
                ' empty. Equals compares the text ordinally, so "" and "Off" are unequal.
                myNormalAndEnlargeInitialSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110470]<INITIAL_MODE>
        ''' </summary>
        Public Property InitialMode() As CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal Value As CInitialMode)
                myInitialMode = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110490]<SCAN_DISPLAY>
        ''' </summary>
        Public Property ScanDisplay() As CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal Value As CScanDisplay)
                myScanDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=']<FAX_DISPLAY>
        ''' </summary>
        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal Value As CFaxDisplay)
                myFaxDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110500]<JOB_DISPLAY>
        ''' </summary>
        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal Value As String)
                ' JobDisplay and CopyDisplay start empty and are copied and compared as plain text
                ' with no value check.
                myJobDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110510]<COPY_DISPLAY>
        ''' </summary>
        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110450]<LANGUAGE>
        ''' </summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110460]<LANGUAGE_DISPLAY>
        ''' </summary>
        Public Property LanguageDisplay() As String
            Get
                Return myLanguageDisplay
            End Get
            Set(ByVal Value As String)
                ' LanguageDisplay, like DisplayJamCode, starts as COMMON_OFF; the setter takes any
                ' text, so "on" is stored as given and compares unequal to "On".
                myLanguageDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110520]<UNIT>
        ''' </summary>
        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal Value As String)
                ' The Unit_ constants name the expected values, but the setter takes any text.
                ' "Inch" and "inch" compare unequal in Equals.
                myUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110540]<DISPLAY_JAM_CODE>
        ''' </summary>
        Public Property DisplayJamCode() As String
            Get
                Return myDisplayJamCode
            End Get
            Set(ByVal Value As String)
                ' No Boolean view exists for DisplayJamCode, so callers read and write the
                ' COMMON_ON/COMMON_OFF text directly.
                myDisplayJamCode = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110480]<ENLARGED_DISPLAY>
        ''' </summary>
        Public Property EnlargedDisplay() As CEnlargedDisplay
            Get
                Return myEnlargedDisplay
            End Get
            Set(ByVal Value As CEnlargedDisplay)
                myEnlargedDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=110920]<APPLICATION_KEY_LIST>
        ''' Key Application List Setting
        ''' </summary>
        Public Property ApplicationKey() As CApplicationKey
            Get
                Return myApplicationKey
            End Get
            Set(ByVal Value As CApplicationKey)
                myApplicationKey = Value
            End Set
        End Property

        ''' <summary><SOFT_KEY></summary>
        Public Property SoftKeySetting() As CSoftKeySetting
            Get
                Return mySoftKeySetting
            End Get
            Set(ByVal Value As CSoftKeySetting)
                ' SoftKeySetting is stored and copied like the other nested objects, but Equals
                ' checks it last.
                mySoftKeySetting = Value
            End Set
        End Property
        ''' <summary>
        ''' [ID=']<OPENAPI_APPLICATION_ENTRY>
        ''' </summary>
        Public Property OpenapiApplicationEntryList() As COpenapiApplicationEntryList
            Get
                Return myOpenapiApplicationEntryList
            End Get
            Set(ByVal Value As COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = Value
            End Set
        End Property
        ''' <summary>
        ''' [ID=191300]
        ''' </summary>
        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                Return myOpenapiAppSetting
            End Get
            Set(ByVal Value As COpenapiAppSetting)
                myOpenapiAppSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=300400]
        ''' </summary>
        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Get
                Return myGroupAffiliationAppList
            End Get
            Set(ByVal Value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=']
        ''' </summary>
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                Return myPanelTopMenuList
            End Get
            Set(ByVal value As CPanelTopMenuList)
                ' PanelTopMenuList follows the same by-reference rule; it must stay non-Nothing
                ' for Copy and Equals.
                myPanelTopMenuList = value
            End Set
        End Property

        ''' <summary>
        ''' Create a copy object.
        ''' </summary>
        ''' <returns>Copy object.</returns>
        Public Function Copy() As CPanel
            ' Text members are assigned directly. Every object-valued member goes through its own
            ' Copy, so the result does not hold the instances kept here. The new panel's
            ' default-constructed members are replaced one by one, so a member added to the class
            ' needs a line here too, or the copy keeps its default.
            Dim obj As CPanel = New CPanel()
            With obj
                .SystemAutoReset = Me.SystemAutoReset.Copy()
                .AutoReset = Me.AutoReset.Copy()
                .AdfReset = Me.AdfReset
                .NextJobReset = Me.NextJobReset.Copy()
                .AutoClearByUser = Me.AutoClearByUser
                .NormalAndEnlargeInitialSetting = Me.NormalAndEnlargeInitialSetting
                .EnlargedDisplay = Me.EnlargedDisplay.Copy()
                .InitialMode = Me.InitialMode.Copy()
                .ScanDisplay = Me.ScanDisplay.Copy()
                .FaxDisplay = Me.FaxDisplay.Copy()
                .JobDisplay = Me.JobDisplay
                .CopyDisplay = Me.CopyDisplay
                .Language = Me.Language
                .LanguageDisplay = Me.LanguageDisplay
                .Unit = Me.Unit
                .DisplayJamCode = Me.DisplayJamCode
                ' ApplicationKey.Copy and SoftKeySetting.Copy are written without parentheses;
                ' with no arguments this is the same call.
                .ApplicationKey = Me.ApplicationKey.Copy
                .OpenapiApplicationEntryList = Me.OpenapiApplicationEntryList.Copy()
                .OpenapiAppSetting = Me.OpenapiAppSetting.Copy()
                .GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy()
                .SoftKeySetting = Me.SoftKeySetting.Copy
                .PanelTopMenuList = Me.PanelTopMenuList.Copy()
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Compare same objects.
        ''' </summary>
        ''' <returns>Matching result.(TRUE:The same value OR FALSE:The different value.)</returns>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean
            ' objInfo must not be Nothing, or the first member read on obj raises.
            Dim obj As CPanel = objInfo

            ' Members are checked in a fixed order and the first mismatch returns False, so later
            ' members' Equals are not called.
            If Not (Me.SystemAutoReset.Equals(obj.SystemAutoReset)) Then
                Return False
            End If

            If Not (Me.AutoReset.Equals(obj.AutoReset)) Then
                Return False
            End If

            ' String.Equals is ordinal: "Off" and "off" differ, and a Nothing on obj gives False.
            If Not (Me.AdfReset.Equals(obj.AdfReset)) Then
                Return False
            End If

            If Not (Me.NextJobReset.Equals(obj.NextJobReset)) Then
                Return False
            End If

            If Not (Me.AutoClearByUser.Equals(obj.AutoClearByUser)) Then
                Return False
            End If

            If Not (Me.NormalAndEnlargeInitialSetting.Equals(obj.NormalAndEnlargeInitialSetting)) Then
                Return False
            End If

            If Not (Me.EnlargedDisplay.Equals(obj.EnlargedDisplay)) Then
                Return False
            End If

            If Not (Me.InitialMode.Equals(obj.InitialMode)) Then
                Return False
            End If

            If Not (Me.ScanDisplay.Equals(obj.ScanDisplay)) Then
                Return False
            End If

            If Not (Me.FaxDisplay.Equals(obj.FaxDisplay)) Then
                Return False
            End If

            If Not (Me.JobDisplay.Equals(obj.JobDisplay)) Then
                Return False
            End If

            If Not (Me.CopyDisplay.Equals(obj.CopyDisplay)) Then
                Return False
            End If

            If Not (Me.Language.Equals(obj.Language)) Then
                Return False
            End If

            If Not (Me.LanguageDisplay.Equals(obj.LanguageDisplay)) Then
                Return False
            End If

            If Not (Me.Unit.Equals(obj.Unit)) Then
                Return False
            End If

            If Not (Me.DisplayJamCode.Equals(obj.DisplayJamCode)) Then
                Return False
            End If

            If Not (Me.ApplicationKey.Equals(obj.ApplicationKey)) Then
                Return False
            End If

            If Not (Me.OpenapiApplicationEntryList.Equals(obj.OpenapiApplicationEntryList)) Then
                Return False
            End If

            If Not (Me.OpenapiAppSetting.Equals(obj.OpenapiAppSetting)) Then
                Return False
            End If

            If Not (Me.GroupAffiliationAppList.Equals(obj.GroupAffiliationAppList)) Then
                Return False
            End If

            ' PanelTopMenuList is compared before SoftKeySetting, the reverse of their order in
            ' Copy. The result is the same, since every member must match.
            If Not (Me.PanelTopMenuList.Equals(obj.PanelTopMenuList)) Then
                Return False
            End If

            If Not (Me.SoftKeySetting.Equals(obj.SoftKeySetting)) Then
                Return False
            End If

            ' Only the local alias is cleared.
            obj = Nothing
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Operation Level[ID=110600]
    ''' </summary>
    Public Class COperationLevel
        '******************************
        'Property of DataObject
        '******************************
        ''' <summary>
        ''' [ID=131110]<PROTECT_COPY_PROGRAM_LIST>
        ''' </summary>
        Private myProtectCopyProgramList As New CProtectCopyProgramCollection
        ''' <summary><MAGNIFICATION_LOCK></summary>
        Private myMagnificationLock As String = ""
        ''' <summary><OVERLAY_LOCK></summary>
        Private myOverlayLock As String = ""
        ''' <summary><ADDRESS_LOCK></summary>
        Private myAddressLock As String = ""
        ''' <summary><DELETE_JOB_LOCK></summary>
        Private myDeleteJobLock As String = ""
        ''' <summary><PRIORITY_JOB_CHANGE_LOCK></summary>
        Private myPriorityJobChangeLock As String = ""
        ''' <summary><DIRECT_EDIT_ADDRESS_LOCK></summary>
        Private myDirectEditAddressLock As String = ""
        ''' <summary>[ID=121719]<DIRECT_EDIT_ADDRESS_LOCK></summary>
        Private myDirectEditAddressLock2 As String = ""
        ''' <summary><FROM_ADDRESS_LOCK></summary>
        Private myFromAddressLock As String = ""
        ''' <summary>[ID=']<FROM_ADDRESS_LOCK></summary>
        Private myFromAddressLock2 As String = ""

        ''' <summary><EDIT_FLAG></summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered

        ''' <summary><AUTH_DATA_REGISTER_LOCK>[ID=100419]</summary>
        Private myAuthDataRegisterLock As String = ""

        ''' <summary><CHANGE_SYNCHRONIZED_TRACK></summary>
        Private myChangeSynchronizedTrack As String = "Off"

        ''' <summary><PROGRAM_FUNCTION_BY_USER></summary>
        Private myProgramFunctionByUser As String = "Off"

#Region "[Parameter]Operation Level ."

        '''<summary>ST_Func_Common</summary>
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary>
        ''' These On/Off texts match CPanel.COMMON_ON and COMMON_OFF, which the On/Off Boolean views
        ''' in this class use.
        ''' </summary>
        Public Const FUNC_COMMON_OFF As String = "Off"

        '''<summary>AddressLock_Allow</summary>
        Public Const AddressLock_Allow As String = "Allow"

        '''<summary>AddressLock_FixedAdmin</summary>
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"

        '''<summary>AddressLock_PriorityUser</summary>
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

        '''<summary>DirectEditAddressLock_FaxOnly</summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"

        '''<summary>DirectEditAddressLock_On</summary>
        Public Const DirectEditAddressLock_On As String = "On"

        '''<summary>DirectEditAddressLock_Off</summary>
        Public Const DirectEditAddressLock_Off As String = "Off"

#End Region

        ''' <summary>
        ''' [ID=131110]<PROTECT_COPY_PROGRAM_LIST>
        ''' </summary>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal Value As CProtectCopyProgramCollection)
                ' Stored by reference. Copy and Equals call into this collection, so it must not
                ' be Nothing.
                myProtectCopyProgramList = Value
            End Set
        End Property

        ''' <summary>
        ''' <MAGNIFICATION_LOCK>
        ''' </summary>
        Public Property MagnificationLock() As String
            Get
                Return myMagnificationLock
            End Get
            Set(ByVal Value As String)
                myMagnificationLock = Value
            End Set
        End Property

        ''' <summary>
        ''' <OVERLAY_LOCK>
        ''' </summary>
        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal Value As String)
                myOverlayLock = Value
            End Set
        End Property

        ''' <summary>
        ''' <ADDRESS_LOCK>
        ''' </summary>
        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal Value As String)
                ' Holds either Boolean text or one of the AddressLock_ constants. The Boolean
                ' views below only work with Boolean text, while Equals compares this field
                ' through AddressLockText.
                myAddressLock = Value
            End Set
        End Property

        ''' <summary>
        ''' <DELETE_JOB_LOCK>
        ''' </summary>
        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal Value As String)
                myDeleteJobLock = Value
            End Set
        End Property

        ''' <summary>
        ''' <PRIORITY_JOB_CHANGE_LOCK>
        ''' </summary>
        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal Value As String)
                myPriorityJobChangeLock = Value
            End Set
        End Property

        ''' <summary>
        ''' <DIRECT_EDIT_ADDRESS_LOCK>
        ''' </summary>
        Public Property DirectEditAddressLock() As String
            Get
                Return myDirectEditAddressLock
            End Get
            Set(ByVal Value As String)
                ' Compared as raw text in Equals; the DirectEditAddressLock_ constants name
                ' "FaxOnly", "On" and "Off".
                myDirectEditAddressLock = Value
            End Set
        End Property

        ''' <summary>
        ''' [ID=121719]<DIRECT_EDIT_ADDRESS_LOCK2>
        ''' </summary>
        Public Property DirectEditAddressLock2() As String
            Get
                Return myDirectEditAddressLock2
            End Get
            Set(ByVal value As String)
                ' No Boolean view exists for this second field, and Equals compares its text
                ' ordinally.
                myDirectEditAddressLock2 = value
            End Set
        End Property

        ''' <summary>
        ''' <FROM_ADDRESS_LOCK>
        ''' </summary>
        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal Value As String)
                myFromAddressLock = Value
            End Set
        End Property

        '''<summary>
        ''' <FROM_ADDRESS_LOCK2>[ID=']
        ''' </summary>
        Public Property FromAddressLock2() As String
            Get
                Return myFromAddressLock2
            End Get
            Set(ByVal value As String)
                ' Like DirectEditAddressLock2, this has no Boolean view and compares as raw text,
                ' so "" and "False" are unequal here.
                myFromAddressLock2 = value
            End Set
        End Property

        ''' <summary>
        ''' <AUTH_DATA_REGISTER_LOCK>[ID=100419]
        ''' </summary>
        Public Property AuthDataRegisterLock() As String
            Get
                Return myAuthDataRegisterLock
            End Get
            Set(ByVal value As String)
                ' Expected as COMMON_ON/COMMON_OFF text, not Boolean text; see
                ' IsAuthDataRegisterLock.
                myAuthDataRegisterLock = value
            End Set
        End Property

        ''' <summary>
        ''' <CHANGE_SYNCHRONIZED_TRACK>
        ''' </summary>
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return myChangeSynchronizedTrack
            End Get
            Set(ByVal value As String)
                ' Starts as "Off" and is compared in Equals as raw text, so "" and "Off" are
                ' unequal there.
                myChangeSynchronizedTrack = value
            End Set
        End Property

        ''' <summary>
        ''' <PROGRAM_FUNCTION_BY_USER>
        ''' </summary>
        Public Property ProgramFunctionByUser() As String
            Get
                Return myProgramFunctionByUser
            End Get
            Set(ByVal value As String)
                myProgramFunctionByUser = value
            End Set
        End Property


        ''' <summary>
        ''' Create a copy object.
        ''' </summary>
        ''' <returns>Copy object.</returns>
        Public Function Copy() As COperationLevel
            ' EditFlag is copied even though it is XmlIgnore'd, so a copy keeps the edit state.
            ' ProtectCopyProgramList goes through its own Copy, and the lock texts are assigned as
            ' stored, without normalization.
            Dim obj As COperationLevel = New COperationLevel()
            With obj
                .EditFlag = Me.EditFlag
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
                .MagnificationLock = Me.MagnificationLock
                .OverlayLock = Me.OverlayLock
                .AddressLock = Me.AddressLock
                .DeleteJobLock = Me.DeleteJobLock
                .PriorityJobChangeLock = Me.PriorityJobChangeLock
                .DirectEditAddressLock = Me.DirectEditAddressLock
                .DirectEditAddressLock2 = Me.DirectEditAddressLock2
                .FromAddressLock = Me.FromAddressLock
                .FromAddressLock2 = Me.FromAddressLock2
                .AuthDataRegisterLock = Me.AuthDataRegisterLock
                .ChangeSynchronizedTrack = Me.ChangeSynchronizedTrack
                .ProgramFunctionByUser = Me.ProgramFunctionByUser
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Compare same objects.
        ''' </summary>
        ''' <returns>Matching result.(TRUE:The same value OR FALSE:The different value.)</returns>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
            ' EditFlag is not among the compared members, so objects that differ only in edit
            ' state are equal. objInfo must not be Nothing.
            Dim obj As COperationLevel = objInfo

            If Not (Me.ProtectCopyProgramList.Equals(obj.ProtectCopyProgramList)) Then
                Return False
            End If

            ' The lock fields other than AddressLock are compared through their Is* views, not as
            ' raw text, so "" and "False" compare equal. AddressLock goes through AddressLockText,
            ' since its declared values are not Boolean text. Those getters write "False" into
            ' empty fields of both objects, so a call to Equals can change what either object later
            ' serializes. Only fields reached before the first mismatch are touched.
            If Not (Me.IsMagnificationLock.Equals(obj.IsMagnificationLock)) Then
                Return False
            End If

            If Not (Me.IsOverlayLock.Equals(obj.IsOverlayLock)) Then
                Return False
            End If

            If Not (AddressLockText(Me.AddressLock).Equals(AddressLockText(obj.AddressLock))) Then
                Return False
            End If

            If Not (Me.IsDeleteJobLock.Equals(obj.IsDeleteJobLock)) Then
                Return False
            End If

            If Not (Me.IsPriorityJobChangeLock.Equals(obj.IsPriorityJobChangeLock)) Then
                Return False
            End If

            ' Several fields from here on compare as raw text: DirectEditAddressLock, both second
            ' fields, ChangeSynchronizedTrack and ProgramFunctionByUser. For these, "" and "Off"
            ' are unequal.
            If Not (Me.DirectEditAddressLock.Equals(obj.DirectEditAddressLock)) Then
                Return False
            End If

            If Not (Me.DirectEditAddressLock2.Equals(obj.DirectEditAddressLock2)) Then
                Return False
            End If

            ' A FromAddressLock holding text other than empty or Boolean text makes this line
            ' raise InvalidCastException rather than return False.
            If Not (Me.IsFromAddressLock.Equals(obj.IsFromAddressLock)) Then
                Return False
            End If

            If Not (Me.FromAddressLock2.Equals(obj.FromAddressLock2)) Then
                Return False
            End If

            ' IsAuthDataRegisterLock reads only "On" as True, so "", "Off" and "True" all compare
            ' equal here.
            If Not (Me.IsAuthDataRegisterLock.Equals(obj.IsAuthDataRegisterLock)) Then
                Return False
            End If

            If Not (Me.ChangeSynchronizedTrack.Equals(obj.ChangeSynchronizedTrack)) Then
                Return False
            End If

            If Not (Me.ProgramFunctionByUser.Equals(obj.ProgramFunctionByUser)) Then
                Return False
            End If

            obj = Nothing
            Return True
        End Function

        ''' <summary>AddressLock text for comparison: empty reads as "False", Boolean text is normalized.</summary>
        Private Shared Function AddressLockText(ByVal value As String) As String
            ' Example: Nothing or "" gives "False", "true" gives "True", and "FixedAdminAddr" is
            ' returned unchanged, so AddressLock_ values compare as exact text.
            If String.IsNullOrEmpty(value) Then
                Return CType(False, String)
            End If
            Dim flag As Boolean
            If Boolean.TryParse(value, flag) Then
                ' CType of a Boolean to String yields "True" or "False", so Boolean text cased
                ' differently on the two sides ends up equal.
                Return CType(flag, String)
            End If
            Return value
        End Function

        '==== Method to convert for On/Off ====
        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>Priority Job Change Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' A Nothing or empty field is rewritten as "False" here, so a read alone changes
                ' what serializes.
                If myPriorityJobChangeLock = CType(Nothing, String) OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CType(False, String)
                End If
                ' CType follows the VB String-to-Boolean rules. "True" or "false" in any case, or
                ' numeric text such as "0" or "1", converts; other text, such as "On", raises
                ' InvalidCastException.
                Return CType(myPriorityJobChangeLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False".
                myPriorityJobChangeLock = CType(Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>Priority Job Change Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                ' _Permission is the inverse view of the same field: it reads True when the stored
                ' lock text is "False".
                If myPriorityJobChangeLock = CType(Nothing, String) OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CType(False, String)
                End If
                Return Not CType(myPriorityJobChangeLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Example: setting this to True stores "False", after which
                ' IsPriorityJobChangeLock reads False.
                myPriorityJobChangeLock = CType(Not Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>Delete Job Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                If myDeleteJobLock = CType(Nothing, String) OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CType(False, String)
                End If
                Return CType(myDeleteJobLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' The delete-job lock follows the same Boolean-text rules and write-back as the
                ' priority-job lock above.
                myDeleteJobLock = CType(Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>Delete Job Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If myDeleteJobLock = CType(Nothing, String) OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CType(False, String)
                End If
                Return Not CType(myDeleteJobLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myDeleteJobLock = CType(Not Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>Address Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                ' The same Boolean-text rule applies to AddressLock whenever this view is read.
                If myAddressLock = CType(Nothing, String) OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CType(False, String)
                End If
                ' With AddressLock holding "Allow", "FixedAdminAddr" or "PriorityUserAddr", this
                ' cast raises InvalidCastException; only empty or Boolean text is accepted.
                Return CType(myAddressLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myAddressLock = CType(Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>Address Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If myAddressLock = CType(Nothing, String) OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CType(False, String)
                End If
                Return Not CType(myAddressLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing either Boolean view replaces any AddressLock_ constant with "True" or
                ' "False".
                myAddressLock = CType(Not Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>Magnification Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                If myMagnificationLock = CType(Nothing, String) OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CType(False, String)
                End If
                ' Same rule as the other Boolean views: "1" reads True, and "" is stored as
                ' "False" and reads False.
                Return CType(myMagnificationLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myMagnificationLock = CType(Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>Magnification Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If myMagnificationLock = CType(Nothing, String) OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CType(False, String)
                End If
                Return Not CType(myMagnificationLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Setting the permission to False stores "True", so the magnification lock reads
                ' as on.
                myMagnificationLock = CType(Not Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>From Address Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                If myFromAddressLock = CType(Nothing, String) OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CType(False, String)
                End If
                ' Equals reads FromAddressLock through this view, so its text must be empty or
                ' Boolean text there too.
                Return CType(myFromAddressLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myFromAddressLock = CType(Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>From Address Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If myFromAddressLock = CType(Nothing, String) OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CType(False, String)
                End If
                Return Not CType(myFromAddressLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Inverse view of FromAddressLock; like the others, it writes "False" into an
                ' empty field before inverting.
                myFromAddressLock = CType(Not Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>Overlay Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                If myOverlayLock = CType(Nothing, String) OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CType(False, String)
                End If
                ' Equals likewise compares OverlayLock through this view, with the same write-back
                ' and cast rules.
                Return CType(myOverlayLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myOverlayLock = CType(Value, String)
            End Set
        End Property

        ''' <summary><OPERATION_AUTHENTICATION_LEVEL>Overlay Lock.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If myOverlayLock = CType(Nothing, String) OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CType(False, String)
                End If
                Return Not CType(myOverlayLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myOverlayLock = CType(Not Value, String)
            End Set
        End Property

        ''' <summary>Edit Flag.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                ' Not serialized; only Copy carries it, and IsError and IsEdited read it.
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>Check the edit flag shows there is an error or not.</summary>
        ''' <returns>True:edit flag has an error, otherwise False.</returns>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as errors; every other value, including the
            ' default Registered, returns False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>The checks the edit flag was edited or not.</summary>
        ''' <returns>True:"Modified", otherwise false.</returns>
        Public Function IsEdited() As Boolean
            ' Only Modified returns True. Error states and the default Registered return False, so
            ' IsEdited and IsError are never both True.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>[ID=100419]authentication data register lock</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike the Boolean-text views, this one reads COMMON_ON text and does not write
                ' back. An empty field stays empty and reads False, and only an exact "On" is
                ' True, so "True" reads False.
                If myAuthDataRegisterLock = CType(Nothing, String) OrElse myAuthDataRegisterLock.Length = 0 Then
                    Return False
                Else
                    If myAuthDataRegisterLock.Equals(CPanel.COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "On" or "Off", not "True" or "False".
                If Value Then
                    myAuthDataRegisterLock = CPanel.COMMON_ON
                Else
                    myAuthDataRegisterLock = CPanel.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>[ID=100500]Change synchronized track</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' An empty field is rewritten as "Off" on read; afterwards only an exact ordinal
                ' "On" returns True.
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                    myChangeSynchronizedTrack = CPanel.COMMON_OFF
                End If

                If myChangeSynchronizedTrack.Equals(CPanel.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myChangeSynchronizedTrack = CPanel.COMMON_ON
                Else
                    myChangeSynchronizedTrack = CPanel.COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>[ID=100513]Program function by user</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
                ' Same On/Off rule as IsChangeSynchronizedTrack: "" becomes "Off", and "on" reads
                ' False because the test is ordinal.
                If String.IsNullOrEmpty(myProgramFunctionByUser) Then
                    myProgramFunctionByUser = CPanel.COMMON_OFF
                End If

                If myProgramFunctionByUser.Equals(CPanel.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myProgramFunctionByUser = CPanel.COMMON_ON
                Else
                    myProgramFunctionByUser = CPanel.COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
