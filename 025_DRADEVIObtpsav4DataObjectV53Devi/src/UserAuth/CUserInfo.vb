' Holds one user's authentication record for the device data model: per-user settings, usage
' counters and card or biometric authentication data, plus an edit state that marks the entry as
' registered, changed, deleted or in error. Instance members copy, compare and classify that
' record. The shared column-name lists are built once in the static constructor and give the
' header lines. GetPackageDataRecord and GetAuthDataPackageDataRecord must match those headers
' column for column as tab-separated text. HasAuthData checks that the stored authentication data
' has the byte length expected for a device type. CUserInfoCollection keeps these records in
' order, deep-copies and compares them, and answers collection-wide queries such as lookup by
' number or whether anything is edited or in error.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Imports System
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

Namespace UserAuth
    '''-------------------------------------------------------------------------
    ''' <summary>
    '''     ユーザ単位の設定とカウンタをまとめたクラス</summary>
    '''-------------------------------------------------------------------------
    <XmlType("UserInfo")> _
    Public Class CUserInfo
        ''' <summary>
        ''' The three parts start as fresh instances, so a new record never yields Nothing from
        ''' these properties unless a caller assigns Nothing.
        ''' </summary>
        Private myAuthUserSetting As New CAuthUserSetting
        Private myAuthCounter As New CAuthCounter
        Private myUserAuthData As New CUserAuthData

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
            Set(ByVal Value As CUserAuthData)
                myUserAuthData = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as NotRegistered, so IsEntry, IsEdited, IsError and IsExist are all False until
        ''' the flag is changed.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property


        ''' <summary>
        ''' Kept as text so it serializes as "True" or "False". IsExecuteCounterClear is the Boolean
        ''' view of this same field, and both properties read and write it.
        ''' </summary>
        Private myExecuteCounterClear As String = CStr(False)
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy: the three parts are copied through their own Copy methods and the flags are
        ''' copied by value, so editing the copy leaves this record unchanged.
        ''' </summary>
        Public Function Copy() As CUserInfo
            Dim objInfo As New CUserInfo
            With objInfo
                .AuthUserSetting = Me.AuthUserSetting.Copy
                .AuthCounter = Me.AuthCounter.Copy
                .UserAuthData = Me.UserAuthData.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the three parts and the counter-clear text, stopping at the first difference.
        ''' EditFlag and IsDisplayValue are not compared, so two records that differ only in edit
        ''' state or display flag count as equal. CUserInfoCollection.Equals relies on this for each
        ''' item.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserInfo) As Boolean
            With objInfo
                If Not AuthUserSetting.Equals(.AuthUserSetting) Then
                    Return False
                End If
                If Not AuthCounter.Equals(.AuthCounter) Then
                    Return False
                End If
                If Not UserAuthData.Equals(.UserAuthData) Then
                    Return False
                End If
                ' The string comparison is ordinal and case-sensitive, so "True" and "true" differ
                ' here, although IsExecuteCounterClear reads both as True.
                If Not ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                    Return False
                End If
                Return True
            End With
        End Function

        ''' <summary>
        ''' Resets the settings and counters through their own SetDefault and restores the flag
        ''' fields to their initializer values. UserAuthData is not reset here.
        ''' </summary>
        Public Sub SetDefault()
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub


        ''' <summary>
        ''' Registered, or any pending change including Deleted, counts as an entry; NotRegistered
        ''' and the two error flags do not.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Same as IsEntry without Registered: True only for a pending change.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' Or evaluates both calls. The result is True when the flag is one of the four entry
        ''' values or one of the two error values.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (IsEntry() Or IsError())
        End Function


        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Not serialized; the string property carries the value. The getter's CBool accepts "True"
        ''' or "False" in any letter case and numeric text (non-zero is True), and throws
        ''' InvalidCastException for other text. The setter always stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                myExecuteCounterClear = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' Not serialized, so a deserialized record starts as displayed (True) whatever the source
        ''' held. Only Copy carries the value over, and SetDefault resets it.
        ''' </summary>
        Private myIsDisplay As Boolean = True
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property


        ''' <summary>
        ''' Column names for the user package and the authentication-data package, in the exact
        ''' order the record builders emit fields. The shared constructor fills them once, before
        ''' any member of the class runs. Adding a column means adding it here and in the matching
        ''' builder at the same position.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        Private Shared m_AuthPackageDataName As StringCollection
        Shared Sub New()
            m_PackageDataName = New StringCollection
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

            m_AuthPackageDataName = New StringCollection
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")
        End Sub

        ''' <summary>
        ''' Joins the 52 user column names with tabs, giving
        ''' "AuthNo&lt;TAB&gt;UserType&lt;TAB&gt;Address..." with no trailing tab. The loop stops at
        ''' Count-2 so the last name is appended without a separator. This relies on the list never
        ''' being empty, which the shared constructor ensures.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            With m_PackageDataName
                Dim sHeader As New StringBuilder
                For i As Integer = 0 To .Count - 2
                    sHeader.Append(.Item(i) + ControlChars.Tab)
                Next
                sHeader.Append(.Item(m_PackageDataName.Count - 1))
                Return sHeader.ToString
            End With
        End Function

        ''' <summary>
        ''' Same joining for the seven authentication-data columns, giving
        ''' "UserNo&lt;TAB&gt;DeviceAuthMethod&lt;TAB&gt;...&lt;TAB&gt;AuthDataArea".
        ''' </summary>
        Public Shared Function GetAuthDataPackageHeader() As String
            With m_AuthPackageDataName
                Dim sHeader As New StringBuilder
                For i As Integer = 0 To .Count - 2
                    sHeader.Append(.Item(i) + ControlChars.Tab)
                Next
                sHeader.Append(.Item(m_AuthPackageDataName.Count - 1))
                Return sHeader.ToString
            End With
        End Function

        ''' <summary>
        ''' Builds one tab-separated line whose fields line up with GetPackageHeader. Most fields
        ''' are appended as they are stored. The group lists, the CreateConditionAuto and
        ''' ChangePassFlg columns, the custom patterns, SynchronizedTrack and BoxOperation are
        ''' derived as noted below. The last field has no trailing tab.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim sRecord As New StringBuilder
            sRecord.Append(AuthUserSetting.AuthNo + vbTab)
            sRecord.Append(AuthUserSetting.UserType + vbTab)
            sRecord.Append(AuthUserSetting.Address + vbTab)
            sRecord.Append(AuthUserSetting.UserName + vbTab)
            sRecord.Append(AuthUserSetting.Password + vbTab)
            sRecord.Append(AuthUserSetting.ServerName + vbTab)
            sRecord.Append(AuthUserSetting.TrackID + vbTab)
            sRecord.Append(AuthUserSetting.TrackName + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnablePrint + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnablePrintSend + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableScan + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableCopy + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableFaxSend + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableBox + vbTab)
            sRecord.Append(AuthUserSetting.BoxNumberLimit.LimitOn + vbTab)
            sRecord.Append(AuthUserSetting.BoxNumberLimit.Limit + vbTab)
            sRecord.Append(AuthUserSetting.TotalPrint.LimitOn + vbTab)
            sRecord.Append(AuthUserSetting.TotalPrint.Limit + vbTab)
            sRecord.Append(AuthUserSetting.BwPrint.LimitOn + vbTab)
            sRecord.Append(AuthUserSetting.BwPrint.Print + vbTab)
            sRecord.Append(AuthUserSetting.BwPrint.Limit + vbTab)
            sRecord.Append(AuthUserSetting.ColorPrint.LimitOn + vbTab)
            sRecord.Append(AuthUserSetting.ColorPrint.Print + vbTab)
            sRecord.Append(AuthUserSetting.ColorPrint.Limit + vbTab)
            sRecord.Append(AuthUserSetting.ColorSend.Send + vbTab)
            sRecord.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + vbTab)
            sRecord.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + vbTab)
            sRecord.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + vbTab)
            ' ReferGroupNoList and ReferGroupEnableList are the group numbers and enable flags
            ' joined by ":" in list order; for example, groups 1, 2 and 5 give "1:2:5". An empty
            ' list gives an empty field, but the tab after it is still written so later columns
            ' stay aligned. Both loops use len, so the two fields always hold the same number of
            ' items.
            Dim referGroupNoStringBuilder As New StringBuilder
            Dim len As Integer = AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            For i As Integer = 0 To len - 2
                referGroupNoStringBuilder.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo + ":")
            Next
            If (len > 0) Then
                referGroupNoStringBuilder.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(len - 1).ReferGroupNo)
            End If
            sRecord.Append(referGroupNoStringBuilder.ToString)
            sRecord.Append(vbTab)

            Dim enableGroupsStringBuilder As New StringBuilder
            For i As Integer = 0 To len - 2
                enableGroupsStringBuilder.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable + ":")
            Next
            If (len > 0) Then
                enableGroupsStringBuilder.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(len - 1).Enable)
            End If
            sRecord.Append(enableGroupsStringBuilder.ToString)
            sRecord.Append(vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableScanToUsb + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableAddressManualInput + vbTab)
            sRecord.Append(AuthUserSetting.IconID + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableWebBrowser + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableAuthDevice + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableMobilePrint + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableUsbRead + vbTab)
            sRecord.Append(AuthUserSetting.AccountStop + vbTab)
            ' The CreateConditionAuto column takes the caller's IsAppend as "True" or "False", not
            ' a stored setting.
            sRecord.Append(IsAppend.ToString + vbTab)
            ' The ChangePassFlg column is "False" only when Password is Nothing; an empty-string
            ' password still gives "True".
            If AuthUserSetting.Password Is Nothing Then
                sRecord.Append(Boolean.FalseString)
            Else
                sRecord.Append(Boolean.TrueString)
            End If
            sRecord.Append(vbTab)

            sRecord.Append(AuthUserSetting.FunctionLimit.EnablePrint2 + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableScan2 + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableCopy2 + vbTab)
            sRecord.Append(AuthUserSetting.FunctionLimit.EnableFaxSend2 + vbTab)
            sRecord.Append(AuthUserSetting.CopyCustomPattern.Enable + vbTab)
            ' When a custom pattern is disabled, its pattern column is left empty but still
            ' tab-terminated, so the column count does not change.
            If AuthUserSetting.CopyCustomPattern.IsEnable Then
                sRecord.Append(AuthUserSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                sRecord.Append(vbTab)
            End If
            sRecord.Append(AuthUserSetting.ScanCustomPattern.Enable + vbTab)
            If AuthUserSetting.ScanCustomPattern.IsEnable Then
                sRecord.Append(AuthUserSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                sRecord.Append(vbTab)
            End If

            ' Writes "Off" when the track is empty or synchronization is off; otherwise writes the
            ' track value itself.
            If (String.IsNullOrEmpty(AuthUserSetting.SynchronizedTrack) OrElse Not AuthUserSetting.IsSynchronizedTrack) Then
                sRecord.Append("Off" + vbTab)
            Else
                sRecord.Append(AuthUserSetting.SynchronizedTrack + vbTab)
            End If

            ' Only two values are ever written: empty or "Public" gives "Public", and any other
            ' text gives "Delete".
            If (String.IsNullOrEmpty(AuthUserSetting.BoxOperation) OrElse AuthUserSetting.BoxOperation = "Public") Then
                sRecord.Append("Public")
            Else
                sRecord.Append("Delete")
            End If

            Return sRecord.ToString
        End Function

        ''' <summary>
        ''' Builds one line matching GetAuthDataPackageHeader. AuthData2 is used only when
        ''' AuthDataArea is exactly "SecondArea"; "FirstArea", empty or any other value uses
        ''' AuthData. The size column is the hex text length halved, so 16 hex characters give 8.
        ''' Convert.ToInt32 rounds a half to even, so 7 characters give 4. The device method comes
        ''' from the caller, not from UserAuthData.
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String
            Dim sRecord As New StringBuilder
            Dim nBinarySize As Integer = 0
            If ("FirstArea".Equals(Me.UserAuthData.AuthDataArea)) Then
                nBinarySize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            ElseIf ("SecondArea".Equals(Me.UserAuthData.AuthDataArea)) Then
                nBinarySize = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
            Else
                nBinarySize = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            End If
            sRecord.Append(Me.UserAuthData.AuthNo + ControlChars.Tab)
            sRecord.Append(sDeviceAuthMethod + ControlChars.Tab)
            sRecord.Append(Me.UserAuthData.CardType + ControlChars.Tab)
            sRecord.Append(CStr(nBinarySize) + ControlChars.Tab)
            ' The same area rule as the size above picks the hex text, which keeps the size and
            ' data columns describing the same data. That text goes through
            ' CDataUtility.ConvertHexDataToMimeData before it is written.
            If ("FirstArea".Equals(Me.UserAuthData.AuthDataArea)) Then
                sRecord.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) + ControlChars.Tab)
            ElseIf ("SecondArea".Equals(Me.UserAuthData.AuthDataArea)) Then
                sRecord.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData2) + ControlChars.Tab)
            Else
                sRecord.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) + ControlChars.Tab)
            End If
            sRecord.Append(UserAuthData.BiometricAuthDeviceType)
            sRecord.Append(ControlChars.Tab)
            sRecord.Append(UserAuthData.AuthDataArea)

            Return sRecord.ToString
        End Function

        ''' <summary>
        ''' Returns True only when the stored data has the byte length expected for the device type.
        ''' It returns False when UserAuthData is missing, when both AuthData and AuthData2 are
        ''' Nothing or empty, or when the type is None. Types not listed in the Select fall through
        ''' to True.
        ''' </summary>
        Public Function HasAuthData(ByVal deviceAuthType As AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean
            If Me.UserAuthData Is Nothing Then Return False
            If (Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0) AndAlso (Me.UserAuthData.AuthData2 Is Nothing OrElse Me.UserAuthData.AuthData2.Length = 0) Then Return False
            If deviceAuthType = AuthDataTypeEnum.None Then Return False

            ' The length comes from AuthData when it has content, otherwise from AuthData2,
            ' whatever AuthDataArea says; 32 hex characters give nLen 16.
            Dim nLen As Integer = 0
            If (Not Me.UserAuthData.AuthData Is Nothing AndAlso Me.UserAuthData.AuthData.Length > 0) Then
                nLen = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            Else
                nLen = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
            End If

            Select Case deviceAuthType
                Case AuthDataTypeEnum.Biometric
                    ' Side effect: an empty biometric device type is filled from sBioType and
                    ' stays set on the record after the call.
                    If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                        Me.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If

                    ' Expected byte lengths: Au101 376, Au102 536, and any other biometric type
                    ' 376.
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If nLen <> 376 Then
                            Return False
                        End If
                    Else
                        If Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                            If nLen <> 536 Then
                                Return False
                            End If
                        Else
                            If nLen <> 376 Then
                                Return False
                            End If
                        End If
                    End If
                ' Card lengths: Felica 8 and Mifare 4; Hid, HidIClass, MifarePid and LegicPid 16;
                ' Ssfc, FcfGeneral and FcfCampus 272. For example, Felica data of 16 hex
                ' characters gives nLen 8, so the check passes.
                Case AuthDataTypeEnum.Felica
                    If nLen <> 8 Then
                        Return False
                    End If
                Case AuthDataTypeEnum.Mifare
                    If nLen <> 4 Then
                        Return False
                    End If

                Case AuthDataTypeEnum.Hid
                    If nLen <> 16 Then
                        Return False
                    End If

                Case AuthDataTypeEnum.HidIClass
                    If nLen <> 16 Then
                        Return False
                    End If

                Case AuthDataTypeEnum.MifarePid
                    If nLen <> 16 Then
                        Return False
                    End If

                Case AuthDataTypeEnum.LegicPid
                    If nLen <> 16 Then
                        Return False
                    End If

                Case AuthDataTypeEnum.Ssfc
                    If nLen <> 272 Then
                        Return False
                    End If

                Case AuthDataTypeEnum.FcfGeneral
                    If nLen <> 272 Then
                        Return False
                    End If

                Case AuthDataTypeEnum.FcfCampus
                    If nLen <> 272 Then
                        Return False
                    End If
            End Select
            Return True
        End Function
    End Class

    ''' <summary>
    ''' CUserInfoのコレクション
    ''' </summary>
    <XmlType(Namespace:="DataObjectV53.Device.UserAuth")>
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Indexer over the base list; an index outside 0 to Count-1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal Value As CUserInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CUserInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains use the list's default equality.
        ''' CUserInfo.Equals(CUserInfo) does not override Object.Equals, so these match by
        ''' reference, not by content.
        ''' </summary>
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
        ''' Deep copy: each item is copied with CUserInfo.Copy, keeping the same order.
        ''' </summary>
        Public Function Copy() As CUserInfoCollection
            Dim objInfoColl As New CUserInfoCollection
            For i As Integer = 0 To Count - 1
                objInfoColl.Add(Item(i).Copy)
            Next
            Return objInfoColl
        End Function

        ''' <summary>
        ''' Two collections are equal when their counts match and each pair at the same index is
        ''' equal under CUserInfo.Equals. Order matters, so the same users in another order compare
        ''' unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        '-----------------------------------------------------
        ' 特殊プロパティ
        '-----------------------------------------------------
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' Returns the first user whose AuthNo text is numeric and converts to the given
                ' number; for example, "007" matches 7. Entries with non-numeric AuthNo are
                ' skipped, and Nothing is returned when none match.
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
        ''' Counts only Registered entries; unlike CUserInfo.IsEntry, Modified, Appended and Deleted
        ''' entries are not counted.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim nCount As Integer = 0
            For i As Integer = 0 To Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    nCount += 1
                End If
            Next
            Return nCount
        End Function

        ''' <summary>
        ''' True as soon as any user's flag is an error value; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsError = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' True as soon as any user has a pending change; an empty collection gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            For nCnt As Integer = 0 To Count - 1
                If (nCnt <> listIdx AndAlso Not Me.Item(nCnt).IsDeleted AndAlso Me.Item(nCnt).UserAuthData.AuthData = CardAuthID) Then
                    Return False
                End If
            Next

            Return True
        End Function


        '-----------------------------------------------------
        ' インターフェイス
        '-----------------------------------------------------
#Region "ICopyPastable 実装"
        ''' <summary>
        ''' A fixed key naming this data-object generation for copy and paste.
        ''' </summary>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV53"
        End Function

        ''' <summary>
        ''' Returns a deep copy made by Copy, not a shallow clone.
        ''' </summary>
        Public Shadows Function Clone() As Object Implements ICopyPastable.Clone
            Return Me.Copy
        End Function

        ''' <summary>
        ''' Records only the type in the serialization info; no item data is added here.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            info.SetType(GetType(CUserInfoCollection))
        End Sub

#End Region


#Region "IDataCountable 実装"
        ''' <summary>
        ''' The number of users held; ICopyPastable's DataCount.
        ''' </summary>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            DataCount = Count
        End Function

#End Region



    End Class
End Namespace
