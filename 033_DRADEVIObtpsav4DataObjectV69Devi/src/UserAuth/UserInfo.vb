' Holds one user's authentication settings, counters and card or biometric data together with an
' edit-state flag, and writes them out as tab-separated package rows. The shared constructor fills
' two column-name lists once. GetPackageHeader and GetAuthDataPackageHeader join those lists with
' tabs, and GetPackageDataRecord and GetAuthDataPackageDataRecord append values in the same order,
' so each header and its records line up column for column. The edit flag drives IsEntry,
' IsEdited, IsError and IsDeleted, which CUserInfoCollection checks across its users. HasAuthData
' checks the stored authentication data length against a device's data type. Copy, Equals and
' Clone support duplicating and comparing users for copy-and-paste.
Option Explicit On

Imports System.Text
Imports DRADEVIO.bt.psa.v4

Namespace UserAuth
	''' <summary>
	''' The constructor creates all three parameter objects, and every method except HasAuthData
	''' dereferences them without a Nothing check, so a user assigned Nothing through a property
	''' setter fails in those methods.
	''' </summary>
	<Xml.Serialization.XmlType(TypeName:="UserInfo")> _
	Public Class CUserInfo

#Region "Attributes"

        ''' <summary>
        ''' Authentication user setting.
        ''' </summary>
        Private myAuthUserSetting As Parameter.CAuthUserSetting

        ''' <summary>
        ''' Authentication counter.
        ''' </summary>
        Private myAuthCounter As Parameter.CAuthCounter

        ''' <summary>
        ''' User authentication data.
        ''' </summary>
        Private myUserAuthData As Parameter.CUserAuthData

        ''' <summary>
        ''' Edit flag.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag

        ''' <summary>
        ''' Execute the counter clear.
        ''' </summary>
        Private myExecuteCounterClear As String

        ''' <summary>
        ''' Display flag.
        ''' </summary>
        Private myIsDisplay As Boolean = True

        ''' <summary>
        ''' Column names of the package data.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Column names of the authentication package data.
        ''' </summary>
        Private Shared m_AuthPackageDataName As System.Collections.Specialized.StringCollection

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' Each part starts as a new object, so a freshly created user can be copied, compared
            ' or serialized at once. ExecuteCounterClear is stored as the text "False", which
            ' IsExecuteCounterClear can parse back with CBool.
            Me.myAuthUserSetting = New Parameter.CAuthUserSetting
            Me.myAuthCounter = New Parameter.CAuthCounter
            Me.myUserAuthData = New Parameter.CUserAuthData
            Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
        End Sub

        ''' <summary>
        ''' Shared constructor
        ''' </summary>
        Shared Sub New()
            ' Runs once, before the class is first used. The order of these names is the column
            ' order of the package header. It must match the order in which GetPackageDataRecord
            ' appends values, so adding or moving a column means changing both places.
            m_PackageDataName = New System.Collections.Specialized.StringCollection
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
            m_PackageDataName.Add("EnablePrintColorJobLimit")
            m_PackageDataName.Add("EnableWebBrowser")
            m_PackageDataName.Add("EnableAuthDevice")
            m_PackageDataName.Add("EnableMobilePrint")
            m_PackageDataName.Add("EnableUsbRead")
            m_PackageDataName.Add("AccountStop")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("ChangePassFlg")
            m_PackageDataName.Add("EnablePrint2")
            m_PackageDataName.Add("EnablePrintSend2")
            m_PackageDataName.Add("EnableScan2")
            m_PackageDataName.Add("EnableCopy2")
            m_PackageDataName.Add("EnableFaxSend2")
            m_PackageDataName.Add("CopyCustomPatternEnable")
            m_PackageDataName.Add("CopyCustomPatternCustomPattern")
            m_PackageDataName.Add("ScanCustomPatternEnable")
            m_PackageDataName.Add("ScanCustomPatternCustomPattern")
            m_PackageDataName.Add("SynchronizedTrack")
            m_PackageDataName.Add("BoxOperation")
            m_PackageDataName.Add("EnableFileUpload")
            m_PackageDataName.Add("EnableFileDownload")
            m_PackageDataName.Add("EmpowermentAuthorityAdmin")
            m_PackageDataName.Add("EmpowermentAuthorityBoxAdmin")

            ' Follows the same rule for the authentication package: these seven names match, in
            ' order, the seven fields that GetAuthDataPackageDataRecord writes.
            m_AuthPackageDataName = New System.Collections.Specialized.StringCollection
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")
        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Gets a copy of the object.
        ''' </summary>
        Public Function Copy() As CUserInfo
            ' The three parameter objects are duplicated through their own Copy methods and
            ' replace the fresh ones the constructor made. EditFlag, ExecuteCounterClear and the
            ' display flag are copied as values.
            Dim objInfo As CUserInfo = New CUserInfo
            With objInfo
                .AuthUserSetting = Me.AuthUserSetting.Copy
                .AuthCounter = Me.AuthCounter.Copy
                .UserAuthData = Me.UserAuthData.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return (objInfo)
        End Function

        ''' <summary>
        ''' Compares this object with the object in the argument.
        ''' </summary>
        ''' <param name="objInfo">The object comparing.</param>
        ''' <remarks>
        ''' Return True if the comparison succeeds and returns False if it fails.
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' EditFlag and IsDisplayValue are not compared, so two users with matching data but
            ' different edit states count as equal. objInfo must not be Nothing.
            With objInfo
                If Me.AuthUserSetting.Equals(.AuthUserSetting) = False Then Return (False)
                If Me.AuthCounter.Equals(.AuthCounter) = False Then Return (False)
                If Me.UserAuthData.Equals(.UserAuthData) = False Then Return (False)
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return (False)
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' Sets the Default.
        ''' </summary>
        Public Sub SetDefault()
            ' Resets the settings, counters and flags to their starting values. UserAuthData is
            ' left unchanged, so card and biometric data survive a reset.
            Me.myAuthUserSetting.SetDefault()
            Me.myAuthCounter.SetDefault()
            Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
            Me.myIsDisplay = True
        End Sub

        ''' <summary>
        ''' Checks whether registered or not
        ''' </summary>
        Public Function IsEntry() As Boolean

            'Check EditFlag
            Select Case Me.myEditFlag
                ' Registered and the three pending-edit states count as an entry. Every other
                ' value, including NotRegistered and the error flags, goes to Case Else and
                ' returns False.
                Case Common.CEnumDefine.EEditFlag.Modified
                    'Modify
                    Return True
                Case Common.CEnumDefine.EEditFlag.Appended
                    'Add
                    Return True
                Case Common.CEnumDefine.EEditFlag.Deleted
                    'Delete
                    Return True
                Case Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' Gets whether the editing is done perfectly, or not.
        ''' </summary>
        ''' <remarks>
        ''' Return (True) if the editing is done perfectly and return (False) if it uses no editing. 
        ''' </remarks>
        Public Function IsEdited() As Boolean
            'Check EditFlag
            Select Case Me.myEditFlag
                ' Unlike IsEntry, Registered returns False here: only a pending change counts as
                ' edited.
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Gets whether there is the data sign in the error.
        ''' </summary>
        ''' <remarks>
        ''' Return (True) if there is the data sign in the error and return (False) if there is no error. 
        ''' </remarks>
        Public Function IsError() As Boolean
            'Check EditFlag
            Select Case Me.myEditFlag
                ' Both OnError and OnErrorDuplicate mark the user as in error. IsExist combines
                ' this result with IsEntry.
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Gets whether registered sign is in or not or the error.
        ''' </summary>
        Public Function IsExist() As Boolean
            'Check Entry and Error
            Return (Me.IsEntry Or Me.IsError)
        End Function

        ''' <summary>
        ''' Gets whether there is the data sign in the deleting or not.
        ''' </summary>
        ''' <remarks>
        ''' Return (True) if there is the data sign in the deleting and return (False) if there is no deleting. 
        ''' </remarks>
        Public Function IsDeleted() As Boolean
            'Check EditFlag
            Select Case Me.myEditFlag
                ' IsCardIdDuplicate uses this to skip users that are marked for deletion.
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Gets the header line of the package data.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim sbHeader As StringBuilder = New StringBuilder
            ' Appends every name except the last with a tab after it, then appends the last name
            ' alone. For names A, B and C, the loop writes "A<tab>B<tab>" and the final append
            ' adds "C". The shared constructor fills the list, so Count - 1 is a valid index.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sbHeader.Append(m_PackageDataName(i) & vbTab)
            Next
            sbHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sbHeader.ToString
        End Function

        ''' <summary>
        ''' Gets the header line of the authentication package data.
        ''' </summary>
        Public Shared Function GetAuthDataPackageHeader() As String
            ' Uses the same tab join as GetPackageHeader, applied to the authentication column
            ' list.
            Dim sbHeader As StringBuilder = New StringBuilder
            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                sbHeader.Append(m_AuthPackageDataName(i) & vbTab)
            Next
            sbHeader.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
            Return sbHeader.ToString
        End Function

        ''' <summary>
        ''' Gets the package data record of the user.
        ''' </summary>
        ''' <param name="IsAppend">Whether the user is appended.</param>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim iGroupCount As Integer
            Dim sbRecord As StringBuilder = New StringBuilder
            ' Values are appended in the exact order of m_PackageDataName, each followed by a tab
            ' except the last. The row therefore splits into as many fields as GetPackageHeader
            ' has columns. Values are joined with &, so a string property that is Nothing becomes
            ' an empty field.
            sbRecord.Append(Me.AuthUserSetting.AuthNo & vbTab)
            sbRecord.Append(Me.AuthUserSetting.UserType & vbTab)
            sbRecord.Append(Me.AuthUserSetting.Address & vbTab)
            sbRecord.Append(Me.AuthUserSetting.UserName & vbTab)
            sbRecord.Append(Me.AuthUserSetting.Password & vbTab)
            sbRecord.Append(Me.AuthUserSetting.ServerName & vbTab)
            sbRecord.Append(Me.AuthUserSetting.TrackID & vbTab)
            sbRecord.Append(Me.AuthUserSetting.TrackName & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableScan & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableBox & vbTab)
            sbRecord.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn & vbTab)
            sbRecord.Append(Me.AuthUserSetting.BoxNumberLimit.Limit & vbTab)
            sbRecord.Append(Me.AuthUserSetting.TotalPrint.LimitOn & vbTab)
            sbRecord.Append(Me.AuthUserSetting.TotalPrint.Limit & vbTab)
            sbRecord.Append(Me.AuthUserSetting.BwPrint.LimitOn & vbTab)
            sbRecord.Append(Me.AuthUserSetting.BwPrint.Print & vbTab)
            sbRecord.Append(Me.AuthUserSetting.BwPrint.Limit & vbTab)
            sbRecord.Append(Me.AuthUserSetting.ColorPrint.LimitOn & vbTab)
            sbRecord.Append(Me.AuthUserSetting.ColorPrint.Print & vbTab)
            sbRecord.Append(Me.AuthUserSetting.ColorPrint.Limit & vbTab)
            sbRecord.Append(Me.AuthUserSetting.ColorSend.Send & vbTab)
            sbRecord.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & vbTab)
            sbRecord.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & vbTab)
            sbRecord.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & vbTab)

            Dim sbGroupEnable As StringBuilder
            Dim sbGroupNo As StringBuilder = New StringBuilder
            ' Group numbers are joined into one field with colons. For groups numbered 2, 5 and 9,
            ' the loop writes "2:5:" and the append after it adds "9", giving "2:5:9". An empty
            ' group list leaves the field empty, but its tab is still written.
            iGroupCount = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            For i As Integer = 0 To iGroupCount - 2
                sbGroupNo.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo & ":")
            Next
            If iGroupCount > 0 Then
                sbGroupNo.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(iGroupCount - 1).ReferGroupNo)
            End If
            sbRecord.Append(sbGroupNo.ToString)
            sbRecord.Append(vbTab)

            ' The enable flags use the same colon join in the same group order, so the n-th entry
            ' of this field belongs to the n-th group number in the previous field.
            sbGroupEnable = New StringBuilder
            For i As Integer = 0 To iGroupCount - 2
                sbGroupEnable.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable & ":")
            Next
            If iGroupCount > 0 Then
                sbGroupEnable.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(iGroupCount - 1).Enable)
            End If
            sbRecord.Append(sbGroupEnable.ToString)
            sbRecord.Append(vbTab)

            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput & vbTab)
            sbRecord.Append(Me.AuthUserSetting.IconID & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead & vbTab)
            sbRecord.Append(Me.AuthUserSetting.AccountStop & vbTab)
            ' The CreateConditionAuto column holds the caller's IsAppend argument rather than a
            ' stored value.
            sbRecord.Append(IsAppend.ToString & vbTab)
            ' The ChangePassFlg column is True whenever a password string exists, even an empty
            ' one; only Nothing gives False.
            If Me.AuthUserSetting.Password Is Nothing Then
                sbRecord.Append(Boolean.FalseString)
            Else
                sbRecord.Append(Boolean.TrueString)
            End If
            sbRecord.Append(vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 & vbTab)
            sbRecord.Append(Me.AuthUserSetting.CopyCustomPattern.Enable & vbTab)
            ' When the pattern is disabled, its value is dropped but the tab is still written, so
            ' later columns keep their positions.
            If Me.AuthUserSetting.CopyCustomPattern.IsEnable Then
                sbRecord.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                sbRecord.Append(vbTab)
            End If
            sbRecord.Append(Me.AuthUserSetting.ScanCustomPattern.Enable & vbTab)
            If Me.AuthUserSetting.ScanCustomPattern.IsEnable Then
                sbRecord.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                sbRecord.Append(vbTab)
            End If
            ' Writes "Off" when the track value is empty or synchronization is disabled; otherwise
            ' writes the stored track value.
            If String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) OrElse Not Me.AuthUserSetting.IsSynchronizedTrack Then
                sbRecord.Append("Off" & vbTab)
            Else
                sbRecord.Append(Me.AuthUserSetting.SynchronizedTrack & vbTab)
            End If
            ' Only two values ever reach the row: an empty value or "Public" becomes "Public", and
            ' any other stored value becomes "Delete".
            If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse Me.AuthUserSetting.BoxOperation = "Public" Then
                sbRecord.Append("Public" & vbTab)
            Else
                sbRecord.Append("Delete" & vbTab)
            End If
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableFileUpload & vbTab)
            sbRecord.Append(Me.AuthUserSetting.FunctionLimit.EnableFileDownload & vbTab)
            sbRecord.Append(Me.AuthUserSetting.EmpowermentAuthority.Admin & vbTab)
            ' The last column has no trailing tab, matching the header.
            sbRecord.Append(Me.AuthUserSetting.EmpowermentAuthority.BoxAdmin)
            Return sbRecord.ToString
        End Function

        ''' <summary>
        ''' Gets the authentication package data record of the user.
        ''' </summary>
        ''' <param name="sDeviceAuthMethod">Authentication method of the device.</param>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String
            Dim iDataSize As Integer
            Dim sbRecord As StringBuilder = New StringBuilder
            ' The size uses the same area choice as the data column further down. "SecondArea"
            ' reads AuthData2, while "FirstArea" and any other value, including Nothing, read
            ' AuthData. For card type ExtraCardType_117 the size is the string length; for other
            ' card types it is half the length, so 16 characters give 8. Length / 2 is
            ' floating-point division and Convert.ToInt32 rounds halves to even, so 7 characters
            ' give 4 and 5 characters give 2.
            iDataSize = 0
            ' The literal is on the left, so a Nothing AuthDataArea compares False instead of
            ' throwing. CardType and the chosen data string must not be Nothing, because methods
            ' are called on them.
            If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    iDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
                Else
                    iDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                End If
            ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    iDataSize = Convert.ToInt32(Me.UserAuthData.AuthData2.Length)
                Else
                    iDataSize = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
                End If
            Else
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    iDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
                Else
                    iDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                End If
            End If

            ' The fields follow m_AuthPackageDataName in order: number, the caller's device
            ' method, card type, size, encoded data, biometric device type and area. There is no
            ' tab after the last field.
            sbRecord.Append(Me.UserAuthData.AuthNo & vbTab)
            sbRecord.Append(sDeviceAuthMethod & vbTab)
            sbRecord.Append(Me.UserAuthData.CardType & vbTab)
            sbRecord.Append(CStr(iDataSize) & vbTab)
            ' Uses the same branches as the size calculation: ExtraCardType_117 data goes through
            ' ConvertDataToMimeData, and every other card type goes through
            ' ConvertHexDataToMimeData.
            If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sbRecord.Append(DataObjectUtility.CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                Else
                    sbRecord.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                End If
            ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sbRecord.Append(DataObjectUtility.CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData2) & vbTab)
                Else
                    sbRecord.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData2) & vbTab)
                End If
            Else
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sbRecord.Append(DataObjectUtility.CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                Else
                    sbRecord.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                End If
            End If
            sbRecord.Append(Me.UserAuthData.BiometricAuthDeviceType)
            sbRecord.Append(vbTab)
            sbRecord.Append(Me.UserAuthData.AuthDataArea)
            Return sbRecord.ToString
        End Function

        ''' <summary>
        ''' Checks whether the user has valid authentication data for the device authentication type.
        ''' </summary>
        ''' <param name="deviceAuthType">Authentication data type of the device.</param>
        ''' <param name="sBioType">Biometric device type used when the user has none.</param>
        Public Function HasAuthData(ByVal deviceAuthType As AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean
            ' Returns False when neither AuthData nor AuthData2 holds any characters, and always
            ' returns False for device type None.
            If Me.UserAuthData Is Nothing Then Return False
            If Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0 Then
                If Me.UserAuthData.AuthData2 Is Nothing OrElse Me.UserAuthData.AuthData2.Length = 0 Then
                    Return False
                End If
            End If
            If deviceAuthType = AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then Return False

            ' The size is always half the string length of AuthData, or of AuthData2 when AuthData
            ' is empty, regardless of card type or AuthDataArea; this differs from the
            ' ExtraCardType_117 rule in GetAuthDataPackageDataRecord. Example: an 8-character
            ' AuthData gives 4, which passes the Mifare check but fails Felica.
            Dim iDataSize As Integer = 0
            If Me.UserAuthData.AuthData IsNot Nothing AndAlso Me.UserAuthData.AuthData.Length > 0 Then
                iDataSize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            Else
                iDataSize = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
            End If

            ' Each listed type needs an exact size, except Multiple, which accepts any non-zero
            ' size. Enum values without a Case here skip the Select and return True.
            Select Case deviceAuthType
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' This changes the user's data: an empty biometric device type is replaced
                    ' with sBioType, and that value stays on UserAuthData after the check returns.
                    If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                        Me.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                    ' Au102 needs a size of 536. Au101, any other type, and a type that is still
                    ' empty all need 376.
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If iDataSize <> 376 Then Return False
                    ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        If iDataSize <> 536 Then Return False
                    Else
                        If iDataSize <> 376 Then Return False
                    End If
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If iDataSize <> 8 Then Return False
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If iDataSize <> 4 Then Return False
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If iDataSize <> 16 Then Return False
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If iDataSize <> 16 Then Return False
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If iDataSize <> 16 Then Return False
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If iDataSize <> 16 Then Return False
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If iDataSize <> 272 Then Return False
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If iDataSize <> 272 Then Return False
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If iDataSize <> 272 Then Return False
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If iDataSize = 0 Then Return False
                Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If iDataSize <> 16 Then Return False
            End Select
            Return True
        End Function

#End Region

#Region "Public Properties"
        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                Return Me.myAuthUserSetting
            End Get
            Set(ByVal value As Parameter.CAuthUserSetting)
                Me.myAuthUserSetting = value
            End Set
        End Property

        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return Me.myAuthCounter
            End Get
            Set(ByVal value As Parameter.CAuthCounter)
                Me.myAuthCounter = value
            End Set
        End Property

        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return Me.myUserAuthData
            End Get
            Set(ByVal value As Parameter.CUserAuthData)
                Me.myUserAuthData = value
            End Set
        End Property

        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        Public Property ExecuteCounterClear() As String
            Get
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                Me.myExecuteCounterClear = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of ExecuteCounterClear, excluded from XML so that only the string form is
        ''' serialized. The getter uses CBool, so the stored string must convert to Boolean, such as
        ''' "True", "False" or a number.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                Return CBool(Me.myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteCounterClear = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, so a deserialized user starts with the constructor default of True; Copy
        ''' still carries the value across.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property

#End Region


    End Class


    ''' <summary>
    ''' Typed wrapper over CollectionBase. IndexOf, Remove and Contains pass through to the inner
    ''' list, which matches items by Object.Equals. CUserInfo does not override that method, so they
    ''' find only the same instance, not an equal copy.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List(index) = value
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
        ''' Gets a copy of the collection.
        ''' </summary>
        Public Function Copy() As CUserInfoCollection
            ' Copies each user through CUserInfo.Copy and keeps the original order.
            Dim objCollection As CUserInfoCollection = New CUserInfoCollection
            For i As Integer = 0 To Me.Count - 1
                objCollection.Add(Me(i).Copy)
            Next
            Return objCollection
        End Function

        ''' <summary>
        ''' Compares this collection with the collection in the argument.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' The comparison depends on order: the users at each position must match under
            ' CUserInfo.Equals, which ignores the edit and display flags.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Gets the user of the authentication number.
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' Linear search that returns the first user whose AuthNo is numeric and equal to
                ' the argument, so "007" matches 7. Users with non-numeric AuthNo values are
                ' skipped, and Nothing means no match.
                For i As Integer = 0 To Me.Count - 1
                    If IsNumeric(Me(i).AuthUserSetting.AuthNo) AndAlso Convert.ToInt32(Me(i).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Me(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Gets the number of registered users.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Counts only Registered users. Modified, Appended and Deleted users are left out,
            ' although CUserInfo.IsEntry treats them as entries.
            Dim iCount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    iCount += 1
                End If
            Next
            Return iCount
        End Function

        ''' <summary>
        ''' Gets whether any user is in error.
        ''' </summary>
        Public Function IsError() As Boolean
            ' Stops at the first user in error; an empty collection returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Gets whether any user is edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Stops at the first edited user; an empty collection returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Checks the card ID against the other users.
        ''' </summary>
        ''' <remarks>
        ''' Returns False if another user that is not deleted has the same card ID.
        ''' </remarks>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            ' listIdx is the position of the user being checked, so that user is skipped; pass an
            ' index outside the range to check every user. Only AuthData is compared, not
            ' AuthData2. If two users that are not deleted share the same AuthData, calling this
            ' with either user's index returns False.
            For i As Integer = 0 To Me.Count - 1
                If i <> listIdx AndAlso Not Me(i).IsDeleted AndAlso Me(i).UserAuthData.AuthData = CardAuthID Then
                    Return False
                End If
            Next
            Return True
        End Function

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV69"
        End Function

        ''' <summary>
        ''' Delegates to Copy, so a clone is a separate collection holding copied users.
        ''' </summary>
        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            Return Me.Copy
        End Function

        ''' <summary>
        ''' Only records the type on the SerializationInfo; no user values are added to it.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function

    End Class
End Namespace
