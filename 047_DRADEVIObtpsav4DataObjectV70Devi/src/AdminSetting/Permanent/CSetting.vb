' Three settings containers live here, and each is built the same way. The constructor fills every
' field with a usable default, string-backed properties hold the values that XML serialization
' writes, and Copy and Equals walk the same property set to clone or compare an instance.
' COperationLevel stores its lock switches as text and adds Boolean views over that text; the
' views are marked XmlIgnore, so only the text reaches the XML, and reading a view can rewrite the
' stored text to a normalized value. CPanel and CPaperFeedTray mostly group Parameter objects and
' hand cloning and comparison to each object's own Copy and Equals. Copy and Equals assume every
' reference field is non-Nothing, which the constructors ensure until a setter assigns Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Namespace AdminSetting.Permanent
''' <summary>
''' Lock and permission switches, each stored as a string so it serializes unchanged. The paired
''' Is... and Is..._Permission properties read that same field as a Boolean and as its negation, so
''' writing through any one of the three changes what all of them return.
''' </summary>
Public Class COperationLevel

#Region "Constructor"
	''' <summary>LevelDefaultComponent</summary>
	Public Sub New()
		' A new instance is Registered, so IsError and IsEdited both return False until EditFlag
		' changes. Lock strings start empty, and the Boolean views read empty as False. The last
		' two switches start at "Off" because their views compare against On/Off text instead of
		' parsing a Boolean.
		myEditFlag = CEnumDefine.EEditFlag.Registered
		' Created here so Copy and Equals can call into the list without a null check.
		myProtectCopyProgramList = New Parameter.CProtectCopyProgramCollection
		myMagnificationLock = ""
		myOverlayLock = ""
		myAddressLock = ""
		myDeleteJobLock = ""
		myPriorityJobChangeLock = ""
		myDirectEditAddressLock = ""
		myDirectEditAddressLock2 = ""
		myFromAddressLock = ""
		myFromAddressLock2 = ""
		myAuthDataRegisterLock = ""
		myChangeSynchronizedTrack = FUNC_COMMON_OFF
		myProgramFunctionByUser = FUNC_COMMON_OFF
	End Sub
#End Region

#Region "Parameter"
    ''' <summary>
    ''' Edit state of this instance: kept out of the XML by the XmlIgnore on EditFlag and ignored by
    ''' Equals, but carried over by Copy.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag
    ''' <summary>
    ''' Has no Boolean view, unlike FromAddressLock, so Equals compares its raw text.
    ''' </summary>
    Private myFromAddressLock2 As String

	''' <summary>ProtectCopyProgramList</summary>
	Private myProtectCopyProgramList As Parameter.CProtectCopyProgramCollection
	''' <summary>MagnificationLock</summary>
	Private myMagnificationLock As String
	''' <summary>OverlayLock</summary>
	Private myOverlayLock As String
	''' <summary>AddressLock</summary>
	Private myAddressLock As String
	''' <summary>DeleteJobLock</summary>
	Private myDeleteJobLock As String
	''' <summary>PriorityJobChangeLock</summary>
	Private myPriorityJobChangeLock As String
	''' <summary>DirectEditAddressLock</summary>
	Private myDirectEditAddressLock As String
	''' <summary>DirectEditAddressLock2</summary>
	Private myDirectEditAddressLock2 As String
	''' <summary>FromAddressLock</summary>
	Private myFromAddressLock As String
	''' <summary>AuthDataRegisterLock</summary>
	Private myAuthDataRegisterLock As String
    ''' <summary>ChangeSynchronizedTrack</summary>
    Private myChangeSynchronizedTrack As String
    ''' <summary>ProgramFunctionByUser</summary>
    Private myProgramFunctionByUser As String

	''' <summary>
	''' Text written by IsAuthDataRegisterLock, IsChangeSynchronizedTrack and
	''' IsProgramFunctionByUser. Their getters match "On" exactly and case-sensitively, so any other
	''' text reads as False.
	''' </summary>
	Public Const FUNC_COMMON_ON As String = "On"
	Public Const FUNC_COMMON_OFF As String = "Off"

	''' <summary>ProtectCopyProgramList</summary>
	Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
		Get
			' Returns the live collection, not a copy; changes made through it show up in this
			' instance.
			Return myProtectCopyProgramList
		End Get
		Set(ByVal Value As Parameter.CProtectCopyProgramCollection)
			myProtectCopyProgramList = Value
		End Set
	End Property
	''' <summary>MagnificationLock</summary>
	Public Property MagnificationLock() As String
		Get
			Return myMagnificationLock
		End Get
		Set(ByVal Value As String)
			myMagnificationLock = Value
		End Set
	End Property
	''' <summary>OverlayLock</summary>
	Public Property OverlayLock() As String
		Get
			Return myOverlayLock
		End Get
		Set(ByVal Value As String)
			myOverlayLock = Value
		End Set
	End Property
	''' <summary>
	''' Text values declared for AddressLock. The AddressLock string property accepts any text and
	''' does not check it against these.
	''' </summary>
	Public Const AddressLock_Allow As String = "Allow"
	Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
	Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"
	''' <summary>AddressLock</summary>
	Public Property AddressLock() As String
		Get
			Return myAddressLock
		End Get
		Set(ByVal Value As String)
			myAddressLock = Value
		End Set
	End Property
	''' <summary>DeleteJobLock</summary>
	Public Property DeleteJobLock() As String
		Get
			Return myDeleteJobLock
		End Get
		Set(ByVal Value As String)
			myDeleteJobLock = Value
		End Set
	End Property
	''' <summary>PriorityJobChangeLock</summary>
	Public Property PriorityJobChangeLock() As String
		Get
			Return myPriorityJobChangeLock
		End Get
		Set(ByVal Value As String)
			myPriorityJobChangeLock = Value
		End Set
	End Property
	''' <summary>DirectEditAddressLock</summary>
	Public Property DirectEditAddressLock() As String
		Get
            Return myDirectEditAddressLock
        End Get
        Set(ByVal Value As String)
            myDirectEditAddressLock = Value
        End Set
    End Property
    ''' <summary>
    ''' Has no Boolean view; Copy and Equals handle it as plain text.
    ''' </summary>
    Public Property DirectEditAddressLock2() As String
        Get
            Return myDirectEditAddressLock2
        End Get
        Set(ByVal Value As String)
            myDirectEditAddressLock2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Text values declared for DirectEditAddressLock and DirectEditAddressLock2. Neither property
    ''' checks against them, and Equals compares the raw text.
    ''' </summary>
    Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
	Public Const DirectEditAddressLock_On As String = "On"
	Public Const DirectEditAddressLock_Off As String = "Off"

	''' <summary>FromAddressLock</summary>
	Public Property FromAddressLock() As String
		Get
			Return myFromAddressLock
		End Get
		Set(ByVal Value As String)
			myFromAddressLock = Value
		End Set
	End Property
	''' <summary>FromAddressLock2</summary>
	Public Property FromAddressLock2() As String
		Get
			Return myFromAddressLock2
		End Get
		Set(ByVal Value As String)
			myFromAddressLock2 = Value
		End Set
	End Property
	''' <summary>AuthDataRegisterLock</summary>
	Public Property AuthDataRegisterLock() As String
		Get
			Return myAuthDataRegisterLock
		End Get
		Set(ByVal Value As String)
			myAuthDataRegisterLock = Value
		End Set
	End Property
    ''' <summary>ChangeSynchronizedTrack</summary>
    Public Property ChangeSynchronizedTrack() As String
        Get
            Return myChangeSynchronizedTrack
        End Get
        Set(ByVal Value As String)
            myChangeSynchronizedTrack = Value
        End Set
    End Property
    ''' <summary>ProgramFunctionByUser</summary>
    Public Property ProgramFunctionByUser() As String
        Get
            Return myProgramFunctionByUser
        End Get
        Set(ByVal Value As String)
            myProgramFunctionByUser = Value
        End Set
    End Property
#End Region

#Region "component"
    ''' <summary>
    ''' コピー
    ''' </summary>
    Public Function Copy() As COperationLevel
        ' Builds a fresh instance through the constructor, then overwrites every field, EditFlag
        ' included, so the clone carries the same edit state. Strings are immutable and can be
        ' shared; only the program list is cloned through its own Copy, so the clone's list is a
        ' separate object.
        Dim ret As New COperationLevel
        With ret
            .EditFlag = EditFlag
            ' Throws NullReferenceException if ProtectCopyProgramList was set to Nothing.
            .ProtectCopyProgramList = ProtectCopyProgramList.Copy

            .MagnificationLock = MagnificationLock
            .OverlayLock = OverlayLock
            .AddressLock = AddressLock
            .DeleteJobLock = DeleteJobLock
            .PriorityJobChangeLock = PriorityJobChangeLock
            .DirectEditAddressLock = DirectEditAddressLock
            .DirectEditAddressLock2 = DirectEditAddressLock2
            .FromAddressLock = FromAddressLock
            .FromAddressLock2 = FromAddressLock2
            .AuthDataRegisterLock = AuthDataRegisterLock
            .ChangeSynchronizedTrack = ChangeSynchronizedTrack
            .ProgramFunctionByUser = ProgramFunctionByUser
        End With

        Return ret
    End Function
	''' <summary>
	''' Overloads Object.Equals for COperationLevel arguments and returns False at the first
	''' difference. EditFlag is left out, so a Registered and an Edited instance with the same
	''' settings are equal. Passing Nothing throws NullReferenceException at the first member access
	''' inside the With block.
	''' </summary>
	Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
		With objInfo
			If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then Return False
			' Fields that have a Boolean view are compared through it, not as text, so "" and
			' "False" both read as False and match. Those getters also write "False" back into
			' empty fields on both objects, so comparing can change stored text. Example:
			' MagnificationLock "" against "False" compares equal, and afterwards both hold
			' "False".
			If Not Me.IsMagnificationLock.Equals(.IsMagnificationLock) Then Return False
			If Not Me.IsOverlayLock.Equals(.IsOverlayLock) Then Return False
			' Compared as text with the shared String.Equals, which accepts Nothing on either
			' side, so any text stored here, the AddressLock_ constants included, is compared
			' without a Boolean parse.
			If Not String.Equals(Me.AddressLock, .AddressLock) Then Return False
			If Not Me.IsDeleteJobLock.Equals(.IsDeleteJobLock) Then Return False
			If Not Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then Return False
			' Instance Equals on Me's value is ordinal and case-sensitive. It throws
			' NullReferenceException if Me's string is Nothing, while Nothing on objInfo's side
			' just returns False.
			If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then Return False
			If Not Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then Return False
			If Not Me.IsFromAddressLock.Equals(.IsFromAddressLock) Then Return False
			If Not Me.FromAddressLock2.Equals(.FromAddressLock2) Then Return False
			' IsAuthDataRegisterLock maps anything but "On" to False without writing back, so "",
			' "Off" and Nothing all match one another here.
			If Not Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then Return False
			' These two compare raw text, so "" and "Off" differ here even though
			' IsChangeSynchronizedTrack and IsProgramFunctionByUser read both as False.
			If Not Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then Return False
            If Not Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then Return False
            Return True
		End With
	End Function
#End Region

#Region "アクセス定義"
    ''' <summary>
    ''' Boolean view of PriorityJobChangeLock, hidden from XML so only the string property is
    ''' serialized.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPriorityJobChangeLock() As Boolean
        Get
            ' In VB, = Nothing on a String is also true for "", so both Nothing and empty text
            ' become "False" (CStr(False)) before parsing; the getter therefore writes to the
            ' field. CType then parses the text as a Boolean. "True" or "False" in any case, or a
            ' numeric string, is accepted; other text throws InvalidCastException.
            If myPriorityJobChangeLock = Nothing Then
                myPriorityJobChangeLock = CStr(False)
            ElseIf myPriorityJobChangeLock.Length = 0 Then
                myPriorityJobChangeLock = CStr(False)
            End If
            Return CType(myPriorityJobChangeLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Stores "True" or "False", the same text the getter parses back.
            myPriorityJobChangeLock = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' Inverse view of the same field: it reads True when the lock is off, and setting it True
    ''' stores "False". Example: PriorityJobChangeLock "True" gives IsPriorityJobChangeLock True and
    ''' this property False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPriorityJobChangeLock_Permission() As Boolean
        Get
            If myPriorityJobChangeLock = Nothing Then
                myPriorityJobChangeLock = CStr(False)
            ElseIf myPriorityJobChangeLock.Length = 0 Then
                myPriorityJobChangeLock = CStr(False)
            End If
            Return Not CType(myPriorityJobChangeLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myPriorityJobChangeLock = CStr(Not Value)
        End Set
    End Property
    ''' <summary>
    ''' Same normalize-then-parse pattern as IsPriorityJobChangeLock, applied to the DeleteJobLock
    ''' field; Equals compares DeleteJobLock through this view.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsDeleteJobLock() As Boolean
        Get
            If myDeleteJobLock = Nothing Then
                myDeleteJobLock = CStr(False)
            ElseIf myDeleteJobLock.Length = 0 Then
                myDeleteJobLock = CStr(False)
            End If
            Return CType(myDeleteJobLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myDeleteJobLock = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' Negated view of DeleteJobLock; setting True stores "False", which IsDeleteJobLock then reads
    ''' as False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsDeleteJobLock_Permission() As Boolean
        Get
            If myDeleteJobLock = Nothing Then
                myDeleteJobLock = CStr(False)
            ElseIf myDeleteJobLock.Length = 0 Then
                myDeleteJobLock = CStr(False)
            End If
            Return Not CType(myDeleteJobLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myDeleteJobLock = CStr(Not Value)
        End Set
    End Property
    ''' <summary>
    ''' Same pattern on the AddressLock field. The parse only succeeds while AddressLock holds
    ''' Boolean or numeric text, not one of the AddressLock_ constants.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsAddressLock() As Boolean
        Get
            If myAddressLock = Nothing Then
                myAddressLock = CStr(False)
            ElseIf myAddressLock.Length = 0 Then
                myAddressLock = CStr(False)
            End If
            Return CType(myAddressLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myAddressLock = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' Negated view of AddressLock; it shares the normalization and parse rules of IsAddressLock.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsAddressLock_Permission() As Boolean
        Get
            If myAddressLock = Nothing Then
                myAddressLock = CStr(False)
            ElseIf myAddressLock.Length = 0 Then
                myAddressLock = CStr(False)
            End If
            Return Not CType(myAddressLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myAddressLock = CStr(Not Value)
        End Set
    End Property
    ''' <summary>
    ''' Same pattern on MagnificationLock; Equals uses this view, so empty and "False" compare
    ''' equal.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsMagnificationLock() As Boolean
        Get
            If myMagnificationLock = Nothing Then
                myMagnificationLock = CStr(False)
            ElseIf myMagnificationLock.Length = 0 Then
                myMagnificationLock = CStr(False)
            End If
            Return CType(myMagnificationLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myMagnificationLock = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' Negated view of MagnificationLock; reading it also turns an empty field into "False".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsMagnificationLock_Permission() As Boolean
        Get
            If myMagnificationLock = Nothing Then
                myMagnificationLock = CStr(False)
            ElseIf myMagnificationLock.Length = 0 Then
                myMagnificationLock = CStr(False)
            End If
            Return Not CType(myMagnificationLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myMagnificationLock = CStr(Not Value)
        End Set
    End Property
    ''' <summary>
    ''' Same pattern on FromAddressLock. FromAddressLock2 has no such view.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsFromAddressLock() As Boolean
        Get
            If myFromAddressLock = Nothing Then
                myFromAddressLock = CStr(False)
            ElseIf myFromAddressLock.Length = 0 Then
                myFromAddressLock = CStr(False)
            End If
            Return CType(myFromAddressLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myFromAddressLock = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' Negated view of FromAddressLock; setting False stores "True".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsFromAddressLock_Permission() As Boolean
        Get
            If myFromAddressLock = Nothing Then
                myFromAddressLock = CStr(False)
            ElseIf myFromAddressLock.Length = 0 Then
                myFromAddressLock = CStr(False)
            End If
            Return Not CType(myFromAddressLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myFromAddressLock = CStr(Not Value)
        End Set
    End Property
    ''' <summary>
    ''' Same pattern on OverlayLock; Equals compares through this view.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsOverlayLock() As Boolean
        Get
            If myOverlayLock = Nothing Then
                myOverlayLock = CStr(False)
            ElseIf myOverlayLock.Length = 0 Then
                myOverlayLock = CStr(False)
            End If
            Return CType(myOverlayLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myOverlayLock = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' Negated view of OverlayLock, sharing its field and parse rules.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsOverlayLock_Permission() As Boolean
        Get
            If myOverlayLock = Nothing Then
                myOverlayLock = CStr(False)
            ElseIf myOverlayLock.Length = 0 Then
                myOverlayLock = CStr(False)
            End If
            Return Not CType(myOverlayLock, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myOverlayLock = CStr(Not Value)
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Excluded from XML, so an instance built by XmlSerializer through the parameterless
    ''' constructor keeps the Registered value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property
	Public Function IsError() As Boolean
		' True only for the two error flags; Registered, Edited and any other value give False.
		Select Case myEditFlag
			Case CEnumDefine.EEditFlag.Error_Default1, _
			 CEnumDefine.EEditFlag.Error_Default2
				Return True
			Case Else
				Return False
		End Select
	End Function
    ''' <summary>
    ''' 更新ステータス判定
    ''' </summary>
    Public Function IsEdited() As Boolean
        ' True only for Edited. A fresh instance is Registered, so it returns False until a caller
        ' sets the flag.
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Edited
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
	''' 認証データの登録契機
	''' </summary>
	<XmlIgnore()> _
	Public Property IsAuthDataRegisterLock() As Boolean
		Get
			' Unlike the lock views above, this getter reads On/Off text and leaves a Nothing or
			' empty field unchanged, returning False for it. Example: lowercase "on" returns False
			' because Equals is case-sensitive.
			If myAuthDataRegisterLock = Nothing Then
				Return False
			ElseIf myAuthDataRegisterLock.Length = 0 Then
				Return False
			End If
            If myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) Then
				Return True
			Else
				Return False
			End If
		End Get
		Set(ByVal Value As Boolean)
			' Writes the On/Off constants, never "True"/"False", so the serialized text stays in
			' the form the getter matches.
			If Value = True Then
                myAuthDataRegisterLock = FUNC_COMMON_ON
			Else
                myAuthDataRegisterLock = FUNC_COMMON_OFF
			End If
		End Set
	End Property
    ''' <summary>
	''' 同期追跡チェンジの設定
	''' </summary>
	<XmlIgnore()> _
	Public Property IsChangeSynchronizedTrack() As Boolean
		Get
			' Nothing or empty is stored back as "Off" before the comparison, so after a read the
			' XML carries "Off" instead of an empty value.
			If String.IsNullOrEmpty(myChangeSynchronizedTrack) = True Then
                myChangeSynchronizedTrack = FUNC_COMMON_OFF
			End If
            If myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) Then
				Return True
			Else
				Return False
			End If
		End Get
		Set(ByVal Value As Boolean)
			If Value = True Then
                myChangeSynchronizedTrack = FUNC_COMMON_ON
			Else
                myChangeSynchronizedTrack = FUNC_COMMON_OFF
			End If
		End Set
	End Property
    ''' <summary>
    ''' ユーザ認証時のアプリケーション設定
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsProgramFunctionByUser() As Boolean
        Get
            ' Same normalization as IsChangeSynchronizedTrack: an empty field is rewritten to
            ' "Off", and only an exact "On" reads as True.
            If String.IsNullOrEmpty(myProgramFunctionByUser) = True Then
                myProgramFunctionByUser = FUNC_COMMON_OFF
            End If
            If myProgramFunctionByUser.Equals(FUNC_COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myProgramFunctionByUser = FUNC_COMMON_ON
            Else
                myProgramFunctionByUser = FUNC_COMMON_OFF
            End If
        End Set
    End Property
End Class


''' <summary>
''' 環境設定：パネル設定
''' </summary>
Public Class CPanel

	''' <summary>SystemAutoReset</summary>
	Private mySystemAutoReset As Parameter.CSystemAutoReset
	''' <summary>SystemAutoReset</summary>
	Public Property SystemAutoReset() As Parameter.CSystemAutoReset
		Get
			Return mySystemAutoReset
		End Get
		Set(ByVal Value As Parameter.CSystemAutoReset)
			mySystemAutoReset = Value
		End Set
	End Property
	''' <summary>AutoReset</summary>
	Private myAutoReset As Parameter.CAutoReset
	''' <summary>AutoReset</summary>
	Public Property AutoReset() As Parameter.CAutoReset
		Get
			Return myAutoReset
		End Get
		Set(ByVal Value As Parameter.CAutoReset)
			myAutoReset = Value
		End Set
	End Property
	''' <summary>AdfReset</summary>
	Private myAdfReset As String
	''' <summary>AdfReset</summary>
	Public Property AdfReset() As String
		Get
			Return myAdfReset
		End Get
		Set(ByVal Value As String)
			myAdfReset = Value
		End Set
	End Property

	''' <summary>NextJobReset</summary>
	Private myNextJobReset As Parameter.CNextJobReset
	''' <summary>NextJobReset</summary>
	Public Property NextJobReset() As Parameter.CNextJobReset
		Get
			Return myNextJobReset
		End Get
		Set(ByVal Value As Parameter.CNextJobReset)
			myNextJobReset = Value
		End Set
	End Property

	''' <summary>AutoClearByUser</summary>
	Private myAutoClearByUser As String
	''' <summary>AutoClearByUser</summary>
	Public Property AutoClearByUser() As String
		Get
			Return myAutoClearByUser
		End Get
		Set(ByVal Value As String)
			myAutoClearByUser = Value
		End Set
	End Property
	''' <summary>NormalAndEnlargeInitialSetting</summary>
	Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
	''' <summary>EnlargedDisplay</summary>
	Private myEnlargedDisplay As Parameter.CEnlargedDisplay
	''' <summary>InitialMode</summary>
	Private myInitialMode As Parameter.CInitialMode
	''' <summary>ScanDisplay</summary>
	Private myScanDisplay As Parameter.CScanDisplay
	''' <summary>FaxDisplay</summary>
	Private myFaxDisplay As Parameter.CFaxDisplay
	''' <summary>JobDisplay</summary>
	Private myJobDisplay As String
	''' <summary>CopyDisplay</summary>
	Private myCopyDisplay As String
	''' <summary>Language</summary>
	Private myLanguage As String
	''' <summary>LanguageDisplay</summary>
	Private myLanguageDisplay As String = COMMON_OFF
	''' <summary>Unit</summary>
	Private myUnit As String
	''' <summary>DisplayJamCode</summary>
	Private myDisplayJamCode As String = COMMON_OFF
	''' <summary>ApplicationKey</summary>
	Private myApplicationKey As Parameter.CApplicationKey
	''' <summary>SoftKeySetting</summary>
	Private mySoftKeySetting As Parameter.CSoftKeySetting
	''' <summary>OpenapiApplicationEntryList</summary>
	Private myOpenapiApplicationEntryList As Parameter.COpenapiApplicationEntryList
	''' <summary>OpenapiAppSetting</summary>
	Private myOpenapiAppSetting As COpenapiAppSetting
	''' <summary>GroupAffiliationAppList</summary>
	Private myGroupAffiliationAppList As CGroupAffiliationAppList
	''' <summary>
	''' Like the other reference fields, this is created in the constructor, and Copy and Equals
	''' call into it directly.
	''' </summary>
	Private myPanelTopMenuList As CPanelTopMenuList

	''' <summary>
	''' Text values declared for Unit. The Unit property stores whatever text it receives, and
	''' Equals compares it case-sensitively.
	''' </summary>
	Public Const Unit_Metric As String = "Metric"
	Public Const Unit_Inch As String = "Inch"
	Public Const Unit_InchFraction As String = "InchFraction"

	''' <summary>
	''' COMMON_OFF is also the field initializer for NormalAndEnlargeInitialSetting, LanguageDisplay
	''' and DisplayJamCode. The constructor does not set those three, so they start as "Off" while
	''' the other strings start empty.
	''' </summary>
	Public Const COMMON_ON As String = "On"
	Public Const COMMON_OFF As String = "Off"

	''' <summary>NormalAndEnlargeInitialSetting</summary>
	Public Property NormalAndEnlargeInitialSetting() As String
		Get
			Return myNormalAndEnlargeInitialSetting
		End Get
		Set(ByVal Value As String)
			myNormalAndEnlargeInitialSetting = Value
		End Set
	End Property
	''' <summary>EnlargedDisplay</summary>
	Public Property EnlargedDisplay() As Parameter.CEnlargedDisplay
		Get
			Return myEnlargedDisplay
		End Get
		Set(ByVal Value As Parameter.CEnlargedDisplay)
			myEnlargedDisplay = Value
		End Set
	End Property
	''' <summary>InitialMode</summary>
	Public Property InitialMode() As Parameter.CInitialMode
		Get
			Return myInitialMode
		End Get
		Set(ByVal Value As Parameter.CInitialMode)
			myInitialMode = Value
		End Set
	End Property
	''' <summary>ScanDisplay</summary>
	Public Property ScanDisplay() As Parameter.CScanDisplay
		Get
			Return myScanDisplay
		End Get
		Set(ByVal Value As Parameter.CScanDisplay)
			myScanDisplay = Value
		End Set
	End Property
	''' <summary>FaxDisplay</summary>
	Public Property FaxDisplay() As Parameter.CFaxDisplay
		Get
			Return myFaxDisplay
		End Get
		Set(ByVal Value As Parameter.CFaxDisplay)
			myFaxDisplay = Value
		End Set
	End Property
	''' <summary>JobDisplay</summary>
	Public Property JobDisplay() As String
		Get
			Return myJobDisplay
		End Get
		Set(ByVal Value As String)
			myJobDisplay = Value
		End Set
	End Property
	''' <summary>CopyDisplay</summary>
	Public Property CopyDisplay() As String
		Get
			Return myCopyDisplay
		End Get
		Set(ByVal Value As String)
			myCopyDisplay = Value
		End Set
	End Property
	''' <summary>Language</summary>
	Public Property Language() As String
		Get
			Return myLanguage
		End Get
		Set(ByVal Value As String)
			myLanguage = Value
		End Set
	End Property
	''' <summary>LanguageDisplay</summary>
	Public Property LanguageDisplay() As String
		Get
			Return myLanguageDisplay
		End Get
		Set(ByVal Value As String)
			myLanguageDisplay = Value
		End Set
	End Property
	''' <summary>Unit</summary>
	Public Property Unit() As String
		Get
			Return myUnit
		End Get
		Set(ByVal Value As String)
			myUnit = Value
		End Set
	End Property
	''' <summary>DisplayJamCode</summary>
	Public Property DisplayJamCode() As String
		Get
			Return myDisplayJamCode
		End Get
		Set(ByVal Value As String)
			myDisplayJamCode = Value
		End Set
	End Property
	''' <summary>ApplicationKey</summary>
	Public Property ApplicationKey() As Parameter.CApplicationKey
		Get
			Return myApplicationKey
		End Get
		Set(ByVal Value As Parameter.CApplicationKey)
			myApplicationKey = Value
		End Set
	End Property
	''' <summary>SoftKeySetting</summary>
	Public Property SoftKeySetting() As Parameter.CSoftKeySetting
		Get
			Return mySoftKeySetting
		End Get
		Set(ByVal Value As Parameter.CSoftKeySetting)
			mySoftKeySetting = Value
		End Set
	End Property

	''' <summary>OpenapiApplication</summary>
	Public Property OpenapiApplicationEntryList() As Parameter.COpenapiApplicationEntryList
		Get
			Return myOpenapiApplicationEntryList
		End Get
		Set(ByVal Value As Parameter.COpenapiApplicationEntryList)
			myOpenapiApplicationEntryList = Value
		End Set
	End Property

	''' <summary>OpenapiAppSetting</summary>
	Public Property OpenapiAppSetting() As COpenapiAppSetting
		Get
			Return myOpenapiAppSetting
		End Get
		Set(ByVal Value As COpenapiAppSetting)
			myOpenapiAppSetting = Value
		End Set
	End Property

	''' <summary>GroupAffiliationAppList</summary>
	Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
		Get
			Return myGroupAffiliationAppList
		End Get
		Set(ByVal Value As CGroupAffiliationAppList)
			myGroupAffiliationAppList = Value
		End Set
	End Property

	''' <summary>PanelTopMenuList</summary>
	Public Property PanelTopMenuList() As CPanelTopMenuList
		Get
			Return myPanelTopMenuList
		End Get
		Set(ByVal Value As CPanelTopMenuList)
			myPanelTopMenuList = Value
		End Set
	End Property

	''' <summary>
	''' Gives every reference field a new object and every other string field "", so Copy and Equals
	''' can dereference all of them. A setter that assigns Nothing breaks this: Copy then throws
	''' NullReferenceException on the nested Copy call, and Equals throws on Me's side.
	''' </summary>
	Public Sub New()
		mySystemAutoReset = New Parameter.CSystemAutoReset
		myAutoReset = New Parameter.CAutoReset
		myAdfReset = ""
		myNextJobReset = New Parameter.CNextJobReset
		myAutoClearByUser = ""
		myEnlargedDisplay = New Parameter.CEnlargedDisplay
		myInitialMode = New Parameter.CInitialMode
		myScanDisplay = New Parameter.CScanDisplay
		myFaxDisplay = New Parameter.CFaxDisplay
		myJobDisplay = ""
		myCopyDisplay = ""
		myLanguage = ""
		myUnit = ""
		myApplicationKey = New Parameter.CApplicationKey
		mySoftKeySetting = New Parameter.CSoftKeySetting
		myOpenapiApplicationEntryList = New Parameter.COpenapiApplicationEntryList
		myOpenapiAppSetting = New COpenapiAppSetting
		myGroupAffiliationAppList = New CGroupAffiliationAppList
		myPanelTopMenuList = New CPanelTopMenuList
	End Sub
	''' <summary>
	''' コピー
	''' </summary>
	Public Function Copy() As CPanel
		' Nested Parameter objects go through their own Copy, and strings are assigned directly.
		' The order of assignments does not matter because each one targets its own field.
		Dim ret As New CPanel
		With ret
			.SystemAutoReset = Me.SystemAutoReset.Copy
			.AutoReset = Me.AutoReset.Copy
			.AdfReset = Me.AdfReset

			.NextJobReset = Me.NextJobReset.Copy

			.AutoClearByUser = Me.AutoClearByUser
            .NormalAndEnlargeInitialSetting = Me.NormalAndEnlargeInitialSetting
			.EnlargedDisplay = Me.EnlargedDisplay.Copy
			.InitialMode = Me.InitialMode.Copy
			.ScanDisplay = Me.ScanDisplay.Copy
			.FaxDisplay = Me.FaxDisplay.Copy
			.JobDisplay = Me.JobDisplay
			.CopyDisplay = Me.CopyDisplay
			.Language = Me.Language
            .LanguageDisplay = Me.LanguageDisplay
			.Unit = Me.Unit
            .DisplayJamCode = Me.DisplayJamCode
			.ApplicationKey = Me.ApplicationKey.Copy
			.OpenapiApplicationEntryList = Me.OpenapiApplicationEntryList.Copy
			.OpenapiAppSetting = Me.OpenapiAppSetting.Copy
			.GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy
			.SoftKeySetting = Me.SoftKeySetting.Copy
			.PanelTopMenuList = Me.PanelTopMenuList.Copy
		End With
		Return ret
	End Function
	''' <summary>
	''' Compares field by field and returns False at the first difference. Strings use instance
	''' Equals, which is ordinal and case-sensitive, so "off" and "Off" differ. objInfo must not be
	''' Nothing, and neither may any of Me's members.
	''' </summary>
	Public Function Equals(ByVal objInfo As CPanel) As Boolean
		With objInfo
			If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then Return False
			If Not Me.AutoReset.Equals(.AutoReset) Then Return False
			If Not Me.AdfReset.Equals(.AdfReset) Then Return False

			If Not Me.NextJobReset.Equals(.NextJobReset) Then Return False

			If Not Me.AutoClearByUser.Equals(.AutoClearByUser) Then Return False
			If Not Me.NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) Then Return False
			If Not Me.EnlargedDisplay.Equals(.EnlargedDisplay) Then Return False
			If Not Me.InitialMode.Equals(.InitialMode) Then Return False
			If Not Me.ScanDisplay.Equals(.ScanDisplay) Then Return False
			If Not Me.FaxDisplay.Equals(.FaxDisplay) Then Return False
			If Not Me.JobDisplay.Equals(.JobDisplay) Then Return False
			If Not Me.CopyDisplay.Equals(.CopyDisplay) Then Return False
			If Not Me.Language.Equals(.Language) Then Return False
            If Not Me.LanguageDisplay.Equals(.LanguageDisplay) Then Return False
			If Not Me.Unit.Equals(.Unit) Then Return False
            If Not Me.DisplayJamCode.Equals(.DisplayJamCode) Then Return False
			If Not Me.ApplicationKey.Equals(.ApplicationKey) Then Return False
			If Not Me.OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) Then Return False
			If Not Me.OpenapiAppSetting.Equals(.OpenapiAppSetting) Then Return False
			If Not Me.GroupAffiliationAppList.Equals(.GroupAffiliationAppList) Then Return False
			If Not Me.PanelTopMenuList.Equals(.PanelTopMenuList) Then Return False
			If Not Me.SoftKeySetting.Equals(.SoftKeySetting) Then Return False
			Return True
		End With
	End Function
End Class


''' <summary>
''' 環境設定：カセット設定
''' </summary>
Public Class CPaperFeedTray
	''' <summary>トレイ設定情報リスト</summary>
	Private myTraySettingList As Parameter.CTraySettingCollection
	''' <summary>トレイ設定情報リスト</summary>
	Public Property TraySettingList() As Parameter.CTraySettingCollection
		Get
			Return myTraySettingList
		End Get
		Set(ByVal Value As Parameter.CTraySettingCollection)
			myTraySettingList = Value
		End Set
	End Property

	''' <summary>
	''' The collection is created up front so Copy and Equals can delegate to it without a null
	''' check.
	''' </summary>
	Public Sub New()
		myTraySettingList = New Parameter.CTraySettingCollection
	End Sub
	''' <summary>
	''' コピー
	''' </summary>
	Public Function Copy() As CPaperFeedTray
		' The tray list is the only field, and it is cloned through its own Copy so the new
		' instance does not share it.
		Dim ret As New CPaperFeedTray
		With ret
			'TraySettingList
            .TraySettingList = Me.TraySettingList.Copy
		End With

		Return ret
	End Function
	Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
		With objInfo
			' Equality depends entirely on the collection's Equals; passing Nothing throws
			' NullReferenceException.
			If Not Me.TraySettingList.Equals(.TraySettingList) Then Return False
			Return True
		End With
	End Function
End Class
End Namespace
