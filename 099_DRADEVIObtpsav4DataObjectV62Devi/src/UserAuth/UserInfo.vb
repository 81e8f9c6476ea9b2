' Models one user of the device's user authentication list and serializes it to tab-separated text
' records for exchange. CUserInfo groups the user's settings, counter, card or biometric auth
' data, and an edit-state flag. Two shared name lists, filled once by the shared constructor, give
' the header lines, and the record builders must emit their fields in exactly those positions.
' HasAuthData checks that stored auth data has the byte length a device data type expects.
' CUserInfoCollection is a typed list that copies, compares, looks users up by number, sums edit
' and error state over its users, and serves as a copy-paste payload.
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent


Namespace UserAuth
    <XmlType(TypeName:="UserInfo")> _
    Public Class CUserInfo
#Region "User Auth Package Data Name"
        ''' <summary>
        ''' Column names of the user record, in the order GetPackageDataRecord writes its fields.
        ''' Only position ties a name to its value, so a new column must be added here and in the
        ''' record builder at the same index.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection = New StringCollection()

        ''' <summary>
        ''' Runs once, before the type is first used, and fills both header lists.
        ''' m_AuthPackageDataName is declared further down but already holds a new StringCollection
        ''' here, because shared field initializers run before the shared constructor body.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName.Add("AuthNo")
            m_PackageDataName.Add("UserType")
            m_PackageDataName.Add("Address")
            m_PackageDataName.Add("UserName")
            m_PackageDataName.Add("Password")
            m_PackageDataName.Add("ServerName")
            m_PackageDataName.Add("TrackID")
            m_PackageDataName.Add("TrackName")
            m_PackageDataName.Add("EnablePrint")
            m_PackageDataName.Add("EnablePrintSend")
            m_PackageDataName.Add("EnableScan")
            m_PackageDataName.Add("EnableCopy")
            m_PackageDataName.Add("EnableFaxSend")
            m_PackageDataName.Add("EnableBox")
            m_PackageDataName.Add("BoxNumberLimitOn")
            m_PackageDataName.Add("BoxNumberLimit")
            m_PackageDataName.Add("TotalPrintLimitOn")
            m_PackageDataName.Add("TotalPrintLimit")
            m_PackageDataName.Add("BwPrintLimitOn")
            m_PackageDataName.Add("BwPrintPrint")
            m_PackageDataName.Add("BwPrintLimit")
            m_PackageDataName.Add("ColorPrintLimitOn")
            m_PackageDataName.Add("ColorPrintPrint")
            m_PackageDataName.Add("ColorPrintLimit")
            m_PackageDataName.Add("ColorSend")
            m_PackageDataName.Add("EnableReferLevel")
            m_PackageDataName.Add("ReferLevel")
            m_PackageDataName.Add("EnableReferGroup")
            m_PackageDataName.Add("ReferGroupNoList")
            m_PackageDataName.Add("ReferGroupEnableList")
            m_PackageDataName.Add("EnableScanToUsb")
            m_PackageDataName.Add("EnableAddressManualInput")
            m_PackageDataName.Add("IconID")

            'Add for PSWC-769 2012.06.30 START
            m_PackageDataName.Add("EnablePrintColorJobLimit")
            'Add for PSWC-769 2012.06.30 END

            'Modify for PSWC-1016 2012.10.16 START
            m_PackageDataName.Add("EnableWebBrowser")
            'Modify for PSWC-1016 2012.10.16 E N D

            m_PackageDataName.Add("EnableAuthDevice")
            m_PackageDataName.Add("EnableMobilePrint") 'Add for PSWC-1636 2013.03.18
            m_PackageDataName.Add("EnableUsbRead") 'Add PSWC3138 2017.01.31
            m_PackageDataName.Add("AccountStop") 'Add for PSWC-1669 2013.03.21
            m_PackageDataName.Add("CreateConditionAuto")

            'Add for PSWC-3168 2017.12.13 - Password Can Set Blank START
            m_PackageDataName.Add("ChangePassFlg")
            'Add for PSWC-3168 2017.12.13 - Password Can Set Blank END

            m_PackageDataName.Add("EnablePrint2")
            m_PackageDataName.Add("EnablePrintSend2")
            m_PackageDataName.Add("EnableScan2")
            m_PackageDataName.Add("EnableCopy2")
            m_PackageDataName.Add("EnableFaxSend2")

            'CustomCopyScanPatternAdlist Add Start
            m_PackageDataName.Add("CopyCustomPatternEnable")
            m_PackageDataName.Add("CopyCustomPatternCustomPattern")
            m_PackageDataName.Add("ScanCustomPatternEnable")
            m_PackageDataName.Add("ScanCustomPatternCustomPattern")
            'CustomCopyScanPatternAdlist Add End

            m_PackageDataName.Add("SynchronizedTrack")
            m_PackageDataName.Add("BoxOperation")
            m_PackageDataName.Add("EnableFileUpload")   'Add for PSWC-3286 2018.05.30
            m_PackageDataName.Add("EnableFileDownload") 'Add for PSWC-3286 2018.05.30

            'PSWC-3544 2019.09.05 Add Start
            'ユーザー毎の濃度設定変更権限
            m_PackageDataName.Add("EmpowermentAuthorityAdmin")
            'ユーザー毎のボックス作成権限
            m_PackageDataName.Add("EmpowermentAuthorityBoxAdmin")
            'PSWC-3544 2019.09.05 Add End

            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType") 'PSWC-3284 ADD 20180524
            m_AuthPackageDataName.Add("AuthDataArea") 'PSWC-3287 ADD 20180529

        End Sub

        ''' <summary>
        ''' Joins the names with tabs and leaves no trailing tab. The loop stops at the
        ''' second-to-last name and the last name is appended alone, so "A","B","C" gives "A\tB\tC".
        ''' The shared constructor fills the list, so Count - 1 is a valid index.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim SB As New StringBuilder()
            For i As Integer = 0 To m_PackageDataName.Count - 2
                SB.Append(m_PackageDataName(i) & vbTab)
            Next
            SB.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return SB.ToString()
        End Function
#End Region

#Region "User Auth Data Package Data Name"
        Private Shared m_AuthPackageDataName As StringCollection = New StringCollection()

        ''' <summary>
        ''' The same join as GetPackageHeader, applied to the seven auth-data names, which gives six
        ''' tabs.
        ''' </summary>
        Public Shared Function GetAuthDataPackageHeader() As String
            Dim SB As New StringBuilder()
            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                SB.Append(m_AuthPackageDataName(i) & vbTab)
            Next
            SB.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
            Return SB.ToString()
        End Function
#End Region

        ''' <summary>
        ''' All three sub-objects are created up front, so their getters return Nothing only after a
        ''' setter has assigned Nothing.
        ''' </summary>
        Private myAuthUserSetting As CAuthUserSetting = New CAuthUserSetting()
        Private myAuthCounter As CAuthCounter = New CAuthCounter()
        Private myUserAuthData As CUserAuthData = New CUserAuthData()
        ''' <summary>
        ''' A new user starts as NotRegistered, and IsEntry, IsEdited and IsError all return False
        ''' for that flag.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' Holds the text "True" or "False". The Boolean initializer is converted to "False".
        ''' IsExecuteCounterClear reads and writes this field as a Boolean.
        ''' </summary>
        Private myExecuteCounterClear As String = False
        ''' <summary>Determine the user information to display or not</summary>
        Private myIsDisplay As Boolean = True

        Public Property AuthUserSetting() As CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                myAuthUserSetting = Value
            End Set
        End Property

        Public Property AuthCounter() As CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal Value As CAuthCounter)
                myAuthCounter = Value
            End Set
        End Property

        Public Property UserAuthData() As CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal value As CUserAuthData)
                myUserAuthData = value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

#Region "Methods"

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Takes the three sub-objects through their own Copy methods and copies the scalar flags
        ''' directly. The copy therefore carries the EditFlag and the display state, although Equals
        ''' ignores both.
        ''' </summary>
        Public Function Copy() As CUserInfo
            Dim objInfo As New CUserInfo()
            With objInfo
                .AuthUserSetting = Me.AuthUserSetting.Copy()
                .AuthCounter = Me.AuthCounter.Copy()
                .UserAuthData = Me.UserAuthData.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares only the three sub-objects and the counter-clear text. Two users that differ
        ''' only in EditFlag or IsDisplayValue therefore compare equal. objInfo must not be Nothing,
        ''' because With dereferences it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            With objInfo
                If Not Me.AuthUserSetting.Equals(.AuthUserSetting) Then Return False
                If Not Me.AuthCounter.Equals(.AuthCounter) Then Return False
                If Not Me.UserAuthData.Equals(.UserAuthData) Then Return False
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False
            End With
            Return True
        End Function

        ''' <summary>モデル変更時の自動変換のため</summary>
        Public Sub SetDefault()
            ' Only the setting, the counter and the flags are reset. UserAuthData keeps its card
            ' or biometric data.
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' True for Registered and for the three pending edit states. NotRegistered and the error
        ''' states give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered : Return True
                Case Else : Return False
            End Select
        End Function

        ''' <summary>
        ''' Like IsEntry but without Registered, so only pending changes count. A pending Deleted
        ''' counts as an edit.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted : Return True
                Case Else : Return False
            End Select
        End Function

        ''' <summary>
        ''' True only for the two error states, including the duplicate-error state.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate : Return True
                Case Else : Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' True for any of the six flags that IsEntry or IsError accept. The non-short-circuit
            ' Or evaluates both calls, which read state only.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted : Return True
                Case Else : Return False
            End Select
        End Function

#End Region

        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool accepts the text "True" or "False". Any other text in ExecuteCounterClear
                ' makes this getter throw InvalidCastException. XmlIgnore keeps this Boolean view
                ' out of XML, so only the string property is serialized.
                Return CBool(Me.myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                Me.myExecuteCounterClear = CStr(Value)
            End Set
        End Property

        ''' <summary>Determine the user information to display or not</summary>
        ''' <value>If the user information deleted from panel, turn this value to false
        ''' For displaying this user, turn this value to true</value>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                ' The property is XmlIgnore'd, so a user rebuilt from XML comes back with the
                ' field default True.
                Return Me.myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                Me.myIsDisplay = Value
            End Set
        End Property


        ''' <summary>
        ''' Get User Auth Data Record
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Builds one line with one field per name in m_PackageDataName, in the same order.
            ' Every field except the last ends with a tab. Values are joined with &, so a Nothing
            ' string becomes an empty field rather than an error.
            Dim SB As New StringBuilder()
            SB.Append(Me.AuthUserSetting.AuthNo & vbTab)
            SB.Append(Me.AuthUserSetting.UserType & vbTab)
            SB.Append(Me.AuthUserSetting.Address & vbTab)
            SB.Append(Me.AuthUserSetting.UserName & vbTab)
            SB.Append(Me.AuthUserSetting.Password & vbTab)
            SB.Append(Me.AuthUserSetting.ServerName & vbTab)
            SB.Append(Me.AuthUserSetting.TrackID & vbTab)
            SB.Append(Me.AuthUserSetting.TrackName & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableScan & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableBox & vbTab)
            SB.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn & vbTab)
            SB.Append(Me.AuthUserSetting.BoxNumberLimit.Limit & vbTab)
            SB.Append(Me.AuthUserSetting.TotalPrint.LimitOn & vbTab)
            SB.Append(Me.AuthUserSetting.TotalPrint.Limit & vbTab)
            SB.Append(Me.AuthUserSetting.BwPrint.LimitOn & vbTab)
            SB.Append(Me.AuthUserSetting.BwPrint.Print & vbTab)
            SB.Append(Me.AuthUserSetting.BwPrint.Limit & vbTab)
            SB.Append(Me.AuthUserSetting.ColorPrint.LimitOn & vbTab)
            SB.Append(Me.AuthUserSetting.ColorPrint.Print & vbTab)
            SB.Append(Me.AuthUserSetting.ColorPrint.Limit & vbTab)

            SB.Append(Me.AuthUserSetting.ColorSend.Send & vbTab)

            SB.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & vbTab)
            SB.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & vbTab)
            SB.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & vbTab)

            ' Group numbers are joined with colons and no trailing colon. Groups 3, 5 and 7 give
            ' "3:5:7". An empty list leaves the field empty, and the tab appended after it keeps
            ' later columns aligned.
            Dim SBGroupNo As New StringBuilder()
            Dim GroupEnableSB As StringBuilder
            Dim groupCount As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            For i As Integer = 0 To groupCount - 2
                SBGroupNo.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo & ":")
            Next
            If (groupCount > 0) Then
                SBGroupNo.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(groupCount - 1).ReferGroupNo)
            End If
            SB.Append(SBGroupNo.ToString())
            SB.Append(vbTab)
            ' Enable values are written in the same list order, so position k in both colon lists
            ' refers to the same group, e.g. "3:5:7" with "True:False:True".
            GroupEnableSB = New StringBuilder()
            For i As Integer = 0 To groupCount - 2
                GroupEnableSB.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable & ":")
            Next
            If (groupCount > 0) Then
                GroupEnableSB.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(groupCount - 1).Enable)
            End If
            SB.Append(GroupEnableSB.ToString())
            SB.Append(vbTab)

            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput & vbTab)
            SB.Append(Me.AuthUserSetting.IconID & vbTab)


            'Add for PSWC-769 2012.06.30 START
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit & vbTab)
            'Add for PSWC-769 2012.06.30 END

            'Modify for PSWC-1016 2012.10.16 START
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser & vbTab)
            'Modify for PSWC-1016 2012.10.16 E N D

            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice & vbTab)

            'Modify for PSWC-1636 2013.03.18 START
            'Modify for PSWC-3138 2017.01.31 START
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead & vbTab)
            'Modify for PSWC-3138 2017.01.31 END
            'Modify for PSWC-1636 2013.03.18 END

            SB.Append(Me.AuthUserSetting.AccountStop & vbTab)
            ' The caller's IsAppend value fills the CreateConditionAuto column as "True" or
            ' "False".
            SB.Append(IsAppend.ToString() & vbTab)

            'Add for PSWC-3168 2017.12.13 - Password Can Set Blank START
            If Me.AuthUserSetting.Password Is Nothing Then
                ' The ChangePassFlg column is False only when Password is Nothing. An empty-string
                ' password still gives True, so this column tells Nothing and "" apart, while the
                ' Password column wrote both as an empty field.
                SB.Append(Boolean.FalseString)
            Else
                SB.Append(Boolean.TrueString)
            End If
            SB.Append(vbTab)
            'Add for PSWC-3168 2017.12.13 - Password Can Set Blank END


            SB.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 & vbTab)
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 & vbTab)

            'CustomCopyScanPatternAdlist Add Start
            SB.Append(Me.AuthUserSetting.CopyCustomPattern.Enable & vbTab)
            ' The pattern text is written only when the pattern is enabled. Otherwise a bare tab
            ' keeps an empty field, so the columns after it stay in place. The Enable value before
            ' it is always written.
            If Me.AuthUserSetting.CopyCustomPattern.IsEnable Then
                SB.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                SB.Append(vbTab)
            End If
            SB.Append(Me.AuthUserSetting.ScanCustomPattern.Enable & vbTab)
            If Me.AuthUserSetting.ScanCustomPattern.IsEnable Then
                SB.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                SB.Append(vbTab)
            End If
            'CustomCopyScanPatternAdlist Add End
            If String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) OrElse Not Me.AuthUserSetting.IsSynchronizedTrack Then
                ' Written as "Off" when the text is empty or IsSynchronizedTrack is False, and as
                ' the stored text otherwise.
                SB.Append("Off" & vbTab)
            Else
                SB.Append(Me.AuthUserSetting.SynchronizedTrack & vbTab)
            End If
            ' Reduced to two values. Empty text or exactly "Public" gives "Public". Any other
            ' text, including differently cased "public", gives "Delete".
            If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse Me.AuthUserSetting.BoxOperation = "Public" Then
                SB.Append("Public" & vbTab)
            Else
                SB.Append("Delete" & vbTab)
            End If
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableFileUpload & vbTab) 'Add for PSWC-3286 2018.05.30
            SB.Append(Me.AuthUserSetting.FunctionLimit.EnableFileDownload & vbTab) 'Add for PSWC-3286 2018.05.30
            'PSWC-3544 2019.09.05 Add Start
            SB.Append(Me.AuthUserSetting.EmpowermentAuthority.Admin & vbTab)
            ' The last field has no trailing tab, matching the header's last name.
            SB.Append(Me.AuthUserSetting.EmpowermentAuthority.BoxAdmin)
            'PSWC-3544 2019.09.05 Add End
            Return SB.ToString()
        End Function

        ''' <summary>
        ''' Get User Auth Data Package Data Record 
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String
            ' Size and data come from the same area choice. "SecondArea" reads AuthData2, while
            ' "FirstArea" or any other value, including Nothing, reads AuthData.
            ' "FirstArea".Equals(Nothing) is simply False. CardType must not be Nothing, because
            ' Equals is called on it.
            Dim SB As New StringBuilder()

            'Modify for PSWC-3332 2018.06.06 START
            Dim size As Integer = 0
            ' For "ExtraCardType_117" the size is the string length. Other card types hold hex
            ' text with two characters per byte, so their size is half the length:
            ' "0123456789ABCDEF" gives 8. The division yields a Double that is converted to
            ' Integer on assignment.
            If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    size = UserAuthData.AuthData.Length
                Else
                    size = UserAuthData.AuthData.Length / 2
                End If
            ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    size = UserAuthData.AuthData2.Length
                Else
                    size = UserAuthData.AuthData2.Length / 2
                End If
            Else
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    size = UserAuthData.AuthData.Length
                Else
                    size = UserAuthData.AuthData.Length / 2
                End If
            End If

            ' UserAuthData's AuthNo fills the UserNo column. The method column comes from the
            ' caller, not from this object.
            SB.Append(Me.UserAuthData.AuthNo & vbTab)
            SB.Append(sDeviceAuthMethod & vbTab)
            SB.Append(Me.UserAuthData.CardType & vbTab)
            SB.Append(size & vbTab)
            ' Uses the same area rule as the size. The 117 card type passes through
            ' ConvertDataToMimeData and the others through ConvertHexDataToMimeData, so the size
            ' and the encoded data describe the same string.
            If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    SB.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                Else
                    SB.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                End If
            ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    SB.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData2) & vbTab)
                Else
                    SB.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData2) & vbTab)
                End If
            Else
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    SB.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                Else
                    SB.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                End If
            End If
            'Modify for PSWC-3332 2018.06.06 END

            SB.Append(Me.UserAuthData.BiometricAuthDeviceType)
            ' The area is written as stored, even when it names neither area, and it ends the line
            ' with no trailing tab.
            SB.Append(vbTab)
            SB.Append(Me.UserAuthData.AuthDataArea)
            Return SB.ToString()
        End Function

        ''' <summary>
        ''' Check User has Auth Data Authentication Method
        ''' </summary>
        ''' <remarks>User Auth Interface Setting Data only != none</remarks>
        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional sBioType As String = "") As Boolean

            ' Returns False when there is no data object, when both areas are empty, or when the
            ' type is None. Otherwise it compares the byte size with the one the device data type
            ' expects. A type with no Case below passes once data is present.
            If Me.UserAuthData Is Nothing Then
                Return False
            End If
            If (Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0) AndAlso _
               (Me.UserAuthData.AuthData2 Is Nothing OrElse Me.UserAuthData.AuthData2.Length = 0) Then
                Return False
            End If
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then 'None
                Return False
            End If

            'Modify for PSWC-3332 2018.06.06 START
            Dim size As Integer = 0
            ' The size comes from AuthData when that area is non-empty, and from AuthData2
            ' otherwise. It is always half the length, with no ExtraCardType_117 exception here,
            ' unlike the record builder. The earlier check guarantees that one of the two areas
            ' has data.
            If Me.UserAuthData.AuthData IsNot Nothing AndAlso Me.UserAuthData.AuthData.Length > 0 Then
                size = UserAuthData.AuthData.Length / 2
            Else
                size = UserAuthData.AuthData2.Length / 2
            End If
            'Modify for PSWC-3332 2018.06.06 END

            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric '生体認証
                    ' A blank biometric device type is filled from sBioType, and the value stays
                    ' on the object after this check. With the default sBioType of "", the type
                    ' stays blank.
                    If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                        Me.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                    ' Au102 needs 536 bytes, i.e. 1072 hex characters. Au101 and any other or
                    ' blank type need 376 bytes, i.e. 752 hex characters.
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If size <> 376 Then
                            Return False
                        End If
                    Else
                        If Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                            If size <> 536 Then
                                Return False
                            End If
                        Else
                            If size <> 376 Then
                                Return False
                            End If
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica 'FeliCa
                    ' FeliCa data must be 8 bytes, i.e. 16 hex characters.
                    If size <> 8 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare 'MIFARE
                    If size <> 4 Then '4byte
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid 'HID
                    If size <> 16 Then '2byte+1byte+8byte+4byte+1byte
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass 'CUltra/HID iClass
                    If size <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid 'MIFARE(PID)
                    If size <> 16 Then '2byte+1byte+8byte+4byte+1byte
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid 'LEGIC(PID)
                    If size <> 16 Then '2byte+1byte+8byte+4byte+1byte
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc 'Suica
                    ' 272 bytes means 544 hex characters.
                    If size <> 272 Then '68byte*4line
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral 'FCF(general)
                    If size <> 272 Then '68byte*4line
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus 'FCF(campus)
                    If size <> 272 Then '68byte*4line
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple 'Multiple
                    ' Any non-zero size passes. One hex character gives 1 / 2 = 0.5, which
                    ' converts to 0 under banker's rounding, so it fails here.
                    If size = 0 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android 'Android
                    If size <> 16 Then '16byte*1line
                        Return False
                    End If
            End Select
            ' Reached when the size matched, or when the type has no Case above.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' A CollectionBase list of CUserInfo whose typed members wrap the untyped inner List. It also
    ''' implements the copy-paste interface.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' The stored object is cast back to CUserInfo. An index outside 0 to Count - 1
                ' throws from the inner list.
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal Value As CUserInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CUserInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new collection in the same order, with each element passed through
        ''' CUserInfo.Copy.
        ''' </summary>
        Public Function Copy() As CUserInfoCollection
            Dim objCollection As New CUserInfoCollection()
            For i As Integer = 0 To Count - 1
                objCollection.Add(Item(i).Copy())
            Next
            Return objCollection
        End Function

        ''' <summary>
        ''' Compares element by element, so order matters. CUserInfo.Equals is used, so users that
        ''' differ only in edit state still match.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Scans in order and returns the first user whose AuthNo text is numeric and converts to
        ''' the given number, so "007" matches 7. Non-numeric AuthNo values are skipped. Returns
        ''' Nothing when no user matches.
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                For i As Integer = 0 To Count - 1
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) Then
                        If Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Me.Item(i)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Counts only Registered users. Pending Appended, Modified or Deleted users are left out,
        ''' although IsEntry accepts them.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim i As Integer
            For index As Integer = 0 To Count - 1
                If Me.Item(index).EditFlag = EEditFlag.Registered Then
                    i += 1
                End If
            Next
            Return i
        End Function

        ''' <summary>
        ''' Stops at the first user in an error state.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsError() Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Stops at the first user with a pending change, and a pending deletion counts.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsEdited() Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Check Card Auth ID Duplicate
        ''' For Export Check Value Duplicate Function (WC+ CardID duplicate check)
        ''' </summary>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean

            ' Compares CardAuthID with the AuthData of every other user that is not marked
            ' Deleted, skipping the user at listIdx. It returns False at the first match and True
            ' when no user matches. AuthData2 is not compared.
            For i As Integer = 0 To Count - 1
                If i = listIdx Then
                    Continue For
                End If
                If Me.Item(i).IsDeleted() Then
                    Continue For
                End If
                If Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                    Return False
                End If
            Next
            Return True
        End Function


#Region "ICopyPastable"
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' A constant key naming the data-object generation of this payload.
            Return "DataObjectV62"
        End Function

        Public Shadows Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            ' Delegates to Copy, so a paste receives its own CUserInfo objects.
            Return Copy()
        End Function

        Public Shadows Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            ' Only the target type is recorded, and no user values are added to info.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        Public Shadows Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' The number of users in the collection.
            Return Count
        End Function
#End Region
    End Class
End Namespace
