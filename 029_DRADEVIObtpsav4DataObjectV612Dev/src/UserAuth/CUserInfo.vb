' Holds one user's authentication settings, usage counters and card or biometric data together
' with an edit-state flag, and turns them into tab-separated export records. CUserInfo creates its
' three sub-objects in the constructor, and Copy, Equals and SetDefault pass the work on to each
' of them, while the edit-flag predicates classify the row for callers. The two shared name lists
' built in the shared constructor define the header columns. GetPackageDataRecord and
' GetAuthDataPackageDataRecord must append their values in exactly that order, so that each header
' lines up with its record. CUserInfoCollection wraps a list of CUserInfo with lookup by numeric
' AuthNo, item-by-item copy, ordered comparison and edit-state summaries, and implements
' ICopyPastable by delegating to Copy and Count.
Option Strict On

Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectUtility


Namespace UserAuth

    ''' --- CUserInfo --------------------------------------------------------------------
    ''' <summary>
    '''     User Authentication information</summary>
    ''' <remarks>
    ''' </remarks>
    ''' ----------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlTypeAttribute("UserInfo")> _
    Public Class CUserInfo

#Region " Var Def "
#Region " member Var "
        ''' <summary>
        ''' User setting information</summary>
        Private myAuthUserSetting As CAuthUserSetting
        ''' <summary>
        ''' Usage counters for the user; the constructor creates it, and Copy and SetDefault handle
        ''' it together with the other sub-objects.
        ''' </summary>
        Private myAuthCounter As CAuthCounter
        ''' <summary>
        ''' Card or biometric authentication data; GetAuthDataPackageDataRecord exports it and
        ''' HasAuthData checks it. SetDefault leaves it unchanged.
        ''' </summary>
        Private myUserAuthData As CUserAuthData

        ''' <summary>
        ''' Edit flag</summary>
        Private myEditFlag As CEnumDefine.EEditFlag

        ''' <summary>
        ''' Execute Counter Clear flag</summary>
        Private myExecuteCounterClear As String
        ''' <summary>
        ''' Display state. It starts True here rather than in the constructor, SetDefault resets it
        ''' to True and Copy carries it over. It has no serialized property, so after an XML round
        ''' trip it comes back True.
        ''' </summary>
        Private myIsDisplay As Boolean = True
#End Region
#End Region

#Region " Properties "

        ''' <summary>
        ''' User setting information</summary>
        Public Property AuthUserSetting() As CAuthUserSetting
            Get
                Return Me.myAuthUserSetting
            End Get
            Set(ByVal value As CAuthUserSetting)
                myAuthUserSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Setting Nothing here makes Copy, Equals and SetDefault throw, since they call into this
        ''' object without checking it.
        ''' </summary>
        Public Property AuthCounter() As CAuthCounter
            Get
                Return Me.myAuthCounter
            End Get
            Set(ByVal value As CAuthCounter)
                myAuthCounter = value
            End Set
        End Property

        Public Property UserAuthData() As CUserAuthData
            Get
                Return Me.myUserAuthData
            End Get
            Set(ByVal value As CUserAuthData)
                myUserAuthData = value
            End Set
        End Property

        ''' <summary>
        ''' Edit flag</summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Execute Counter Clear flag</summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                Me.myExecuteCounterClear = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Constructor</summary>
        Public Sub New()
            ' All three sub-objects are created up front because Copy, Equals, SetDefault and the
            ' export methods dereference them without checking for Nothing.
            Me.myAuthUserSetting = New CAuthUserSetting()
            Me.myAuthCounter = New CAuthCounter()
            Me.myUserAuthData = New CUserAuthData()
            ' A new row starts as NotRegistered, so IsEntry, IsEdited, IsError and IsExist all
            ' return False until the flag changes.
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' The counter-clear flag is stored as text. CStr(False) gives "False", which
            ' IsExecuteCounterClear converts back with CBool.
            Me.myExecuteCounterClear = CStr(False)
        End Sub

#End Region

#Region " Public Method "

        ''' <summary>
        ''' Duplicate data</summary>
        ''' <returns>The result (Duplicated data)</returns>
        Public Function Copy() As CUserInfo
            ' The new instance builds its own sub-objects, and these are then replaced by the
            ' results of this instance's sub-object Copy calls.
            Dim Info As New CUserInfo
            With Info
                .AuthUserSetting = Me.AuthUserSetting.Copy()
                .AuthCounter = Me.AuthCounter.Copy()
                .UserAuthData = Me.UserAuthData.Copy()
                ' EditFlag, the counter-clear text and the display state are plain values and are
                ' assigned directly.
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return Info
        End Function

        ''' <summary>
        ''' Compare two UserInfo objects</summary>
        ''' <param name="objInfo">CUserInfo Object need to compare</param>
        ''' <returns>
        ''' True: two CUserInfo objects is equals
        ''' False: two CUserInfo objects is not equals</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' objInfo must not be Nothing. Unlike the collection's Equals there is no check, so
            ' Nothing raises a NullReferenceException on the first comparison.
            With objInfo
                If Not (Me.AuthUserSetting.Equals(.AuthUserSetting)) Then Return False
                If Not (Me.AuthCounter.Equals(.AuthCounter)) Then Return False
                If Not (Me.UserAuthData.Equals(.UserAuthData)) Then Return False

                ' EditFlag and IsDisplayValue are not compared, so two rows that differ only in
                ' edit or display state are equal. The counter-clear text is compared as
                ' case-sensitive text, so "False" and "false" differ.
                If Not (Me.ExecuteCounterClear.Equals(.ExecuteCounterClear)) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Restores settings, counters, edit flag, counter-clear text and display state to their
        ''' initial values; UserAuthData is left as it is.
        ''' </summary>
        Public Sub SetDefault()
            Me.myAuthUserSetting.SetDefault()
            Me.myAuthCounter.SetDefault()
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
            Me.myIsDisplay = True
        End Sub

        ''' <summary>
        ''' True for a row that is registered or carries a pending change (modified, appended or
        ''' deleted); NotRegistered and the two error flags return False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted, _
                     CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Same as IsEntry except that Registered returns False, so only rows with a pending change
        ''' count as edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Rows flagged OnError or OnErrorDuplicate count as errors, and such rows are neither
        ''' entries nor edited.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both calls, but both only read the flag, so the result equals OrElse
            ' here. Only flags outside both sets, such as NotRegistered, give False.
            Return (Me.IsEntry() Or Me.IsError())
        End Function

        ''' <summary>
        ''' Only the Deleted flag counts; IsCardIdDuplicate uses this to pass over deleted rows.
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Boolean view of ExecuteCounterClear. XmlIgnore keeps it out of XML, so only the string
        ''' property is serialized. The getter needs text that CBool accepts, such as the "True" or
        ''' "False" written by the setter and constructor, and throws InvalidCastException
        ''' otherwise.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                Return CBool(Me.myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                Me.myExecuteCounterClear = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore means this value is never written to XML, and the backing field has no other
        ''' public property that would carry it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property

#End Region

#Region " Support for Export function "

        ''' <summary>
        ''' UserInfo collection package data name array
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' Column names for the authentication-data export; GetAuthDataPackageDataRecord writes its
        ''' seven values in this order.
        ''' </summary>
        Private Shared m_AuthPackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Static constructor
        ''' </summary>
        Shared Sub New()
            ' Column names for the user export in record order. GetPackageDataRecord appends its
            ' 56 values in this same order, so a name added, removed or moved here needs the
            ' matching change there.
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

            m_AuthPackageDataName = New System.Collections.Specialized.StringCollection
            ' This column is filled from UserAuthData.AuthNo in the record.
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")
        End Sub

        ''' <summary>
        ''' Get package data header record string
        ''' </summary>
        ''' <returns>header string</returns>
        Public Shared Function GetPackageHeader() As String
            ' Joins the names with tabs and leaves no tab after the last one. The loop stops at
            ' Count - 2 and the last name is appended separately. The shared constructor fills the
            ' list, so Count - 1 is a valid index.
            Dim rec As New StringBuilder
            For index As Integer = 0 To m_PackageDataName.Count - 2
                rec.Append(m_PackageDataName.Item(index) + vbTab)
            Next
            rec.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return rec.ToString()
        End Function

        ''' <summary>
        ''' Get package data header record string
        ''' </summary>
        ''' <returns>header string</returns>
        Public Shared Function GetAuthDataPackageHeader() As String
            ' Same tab join as GetPackageHeader, over the seven authentication column names.
            Dim rec As New StringBuilder
            For index As Integer = 0 To m_AuthPackageDataName.Count - 2
                rec.Append(m_AuthPackageDataName.Item(index) + vbTab)
            Next
            rec.Append(m_AuthPackageDataName.Item(m_AuthPackageDataName.Count - 1))
            Return rec.ToString()
        End Function

        ''' <summary>
        ''' Get package data record string
        ''' </summary>
        ''' <returns>data record string</returns>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Builds one tab-separated row that matches GetPackageHeader column by column.
            ' IsAppend fills the CreateConditionAuto column as "True" or "False".
            Dim dataLen As Int32
            Dim rec As New StringBuilder
            rec.Append(Me.AuthUserSetting.AuthNo + vbTab)
            rec.Append(Me.AuthUserSetting.UserType + vbTab)
            rec.Append(Me.AuthUserSetting.Address + vbTab)
            rec.Append(Me.AuthUserSetting.UserName + vbTab)
            ' A Nothing password concatenates as an empty column; the ChangePassFlg column further
            ' down tells Nothing apart from an empty string.
            rec.Append(Me.AuthUserSetting.Password + vbTab)
            rec.Append(Me.AuthUserSetting.ServerName + vbTab)
            rec.Append(Me.AuthUserSetting.TrackID + vbTab)
            rec.Append(Me.AuthUserSetting.TrackName + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableScan + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableBox + vbTab)
            rec.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn + vbTab)
            rec.Append(Me.AuthUserSetting.BoxNumberLimit.Limit + vbTab)
            rec.Append(Me.AuthUserSetting.TotalPrint.LimitOn + vbTab)
            rec.Append(Me.AuthUserSetting.TotalPrint.Limit + vbTab)
            rec.Append(Me.AuthUserSetting.BwPrint.LimitOn + vbTab)
            rec.Append(Me.AuthUserSetting.BwPrint.Print + vbTab)
            rec.Append(Me.AuthUserSetting.BwPrint.Limit + vbTab)
            rec.Append(Me.AuthUserSetting.ColorPrint.LimitOn + vbTab)
            rec.Append(Me.AuthUserSetting.ColorPrint.Print + vbTab)
            rec.Append(Me.AuthUserSetting.ColorPrint.Limit + vbTab)
            rec.Append(Me.AuthUserSetting.ColorSend.Send + vbTab)
            rec.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + vbTab)
            rec.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + vbTab)
            rec.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + vbTab)
            ' The refer-group list becomes two columns of colon-joined values in list order, one
            ' with the group numbers and one with their enable values. For example, groups
            ' numbered 1 and 3 give 1:3, and an empty list gives an empty column.
            Dim sbReferGroupNoList As New StringBuilder
            Dim sbReferGroupEnableList As StringBuilder
            dataLen = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count

            ' Appends each element but the last with a trailing colon, and the last is added on
            ' its own so no colon trails. With dataLen 0 the loop does not run and the guard below
            ' skips the final append.
            For index As Integer = 0 To dataLen - 2
                sbReferGroupNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(index).ReferGroupNo + ":")
            Next
            If dataLen > 0 Then sbReferGroupNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(dataLen - 1).ReferGroupNo)
            rec.Append(sbReferGroupNoList.ToString)
            rec.Append(vbTab)

            sbReferGroupEnableList = New StringBuilder
            ' Second pass over the same list in the same order, so the nth enable value lines up
            ' with the nth group number.
            For index As Integer = 0 To dataLen - 2
                sbReferGroupEnableList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(index).Enable + ":")
            Next
            If dataLen > 0 Then sbReferGroupEnableList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(dataLen - 1).Enable)
            rec.Append(sbReferGroupEnableList.ToString)
            rec.Append(vbTab)

            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput + vbTab)
            rec.Append(Me.AuthUserSetting.IconID + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead + vbTab)
            rec.Append(Me.AuthUserSetting.AccountStop + vbTab)
            ' Fills the CreateConditionAuto column.
            rec.Append(IsAppend.ToString + vbTab)
            ' ChangePassFlg column: it is "False" only when Password is Nothing, and an
            ' empty-string password still writes "True".
            If Me.AuthUserSetting.Password Is Nothing Then
                rec.Append(Boolean.FalseString)
            Else
                rec.Append(Boolean.TrueString)
            End If
            rec.Append(vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 + vbTab)
            rec.Append(Me.AuthUserSetting.CopyCustomPattern.Enable + vbTab)
            ' The custom pattern is exported only when IsEnable is set. Otherwise its column is
            ' written empty but still present, so later columns keep their positions.
            If Me.AuthUserSetting.CopyCustomPattern.IsEnable Then
                rec.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                rec.Append("" + vbTab)
            End If
            rec.Append(Me.AuthUserSetting.ScanCustomPattern.Enable + vbTab)
            If Me.AuthUserSetting.ScanCustomPattern.IsEnable Then
                rec.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                rec.Append("" + vbTab)
            End If
            ' Writes "Off" when the track is empty or IsSynchronizedTrack is False, and the track
            ' text otherwise.
            If String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) OrElse Not Me.AuthUserSetting.IsSynchronizedTrack Then
                rec.Append("Off" + vbTab)
            Else
                rec.Append(Me.AuthUserSetting.SynchronizedTrack + vbTab)
            End If
            ' Only two values are ever written. "Public" is written for an empty value or exactly
            ' "Public", and "Delete" for any other text, including other casing such as "public",
            ' since = compares binary text here.
            If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse (Me.AuthUserSetting.BoxOperation = "Public") Then
                rec.Append("Public" + vbTab)
            Else
                rec.Append("Delete" + vbTab)
            End If
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableFileUpload + vbTab)
            rec.Append(Me.AuthUserSetting.FunctionLimit.EnableFileDownload + vbTab)
            rec.Append(Me.AuthUserSetting.EmpowermentAuthority.Admin + vbTab)
            ' Last column, so no tab follows it.
            rec.Append(Me.AuthUserSetting.EmpowermentAuthority.BoxAdmin)
            Return rec.ToString()
        End Function


        ''' <summary>
        ''' Get package data record string
        ''' </summary>
        ''' <returns>data record string</returns>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String
            ' Builds one row for the authentication header: AuthNo, the caller's device auth
            ' method, card type, data length, encoded data, biometric device type and data area.
            Dim rec As New StringBuilder
            Dim nLengthAuthData As Integer

            nLengthAuthData = 0

            ' AuthData2 is used only when AuthDataArea is exactly "SecondArea"; "FirstArea", any
            ' other value and Nothing all use AuthData. Calling Equals on the literal tolerates a
            ' Nothing area, whereas CardType.Equals needs CardType to be set.
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                ' FirstArea
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    ' The "ExtraCardType_117" card type reports its full character count as the
                    ' length.
                    nLengthAuthData = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
                Else
                    ' Other card types report half the character count. Convert.ToInt32 rounds the
                    ' Double to the nearest even integer, so 16 characters give 8, and 15
                    ' characters also give 8 because 7.5 rounds to 8.
                    nLengthAuthData = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                ' SecondArea
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    nLengthAuthData = Convert.ToInt32(Me.UserAuthData.AuthData2.Length)
                Else
                    nLengthAuthData = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
                End If
            Else
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    nLengthAuthData = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
                Else
                    nLengthAuthData = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                End If
            End If


            rec.Append(Me.UserAuthData.AuthNo + vbTab)
            rec.Append(sDeviceAuthMethod + vbTab)
            rec.Append(Me.UserAuthData.CardType + vbTab)
            ' The length above and the encoded data below choose the same source string by the
            ' same area and card-type tests, so the two columns describe the same data.
            rec.Append(CStr(nLengthAuthData) + vbTab)
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                ' FirstArea
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    ' The "ExtraCardType_117" card type is converted with ConvertDataToMimeData,
                    ' and all other types with ConvertHexDataToMimeData.
                    rec.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) + vbTab)
                Else
                    rec.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + vbTab)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                ' SecondArea
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    rec.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData2) + vbTab)
                Else
                    rec.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData2) + vbTab)
                End If
            Else
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    rec.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) + vbTab)
                Else
                    rec.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + vbTab)
                End If
            End If
            rec.Append(Me.UserAuthData.BiometricAuthDeviceType)
            rec.Append(vbTab)
            ' Last column, so no tab follows it.
            rec.Append(Me.UserAuthData.AuthDataArea)
            Return rec.ToString()
        End Function

        ''' <summary>
        ''' Checks whether the stored data length fits the given device auth type. It returns False
        ''' when UserAuthData is Nothing, when both data strings are empty or Nothing, or when the
        ''' type is None, and True for a type with no case below.
        ''' </summary>
        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean

            If Me.UserAuthData Is Nothing Then Return False
            If (Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0) AndAlso _
               (Me.UserAuthData.AuthData2 Is Nothing OrElse Me.UserAuthData.AuthData2.Length = 0) Then Return False
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then Return False
            Dim lengthAuthData As Integer = 0

            ' AuthData takes precedence, and AuthData2 is measured only when AuthData is empty;
            ' the earlier check ensures at least one has content. Unlike the export, the card type
            ' is not consulted here, and the length is always half the character count.
            If Me.UserAuthData.AuthData IsNot Nothing AndAlso Me.UserAuthData.AuthData.Length > 0 Then
                lengthAuthData = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            Else
                lengthAuthData = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
            End If

            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' An empty biometric device type on the stored data is overwritten with
                    ' sBioType. The change persists after this call and appears in later
                    ' authentication-data records.
                    If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                        Me.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                    ' "Au102" requires a length of 536, while "Au101" and any other device type,
                    ' including an empty one, require 376. For example, 752 characters halve to
                    ' 376 and pass for "Au101".
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        'au101
                        If lengthAuthData <> 376 Then Return False
                    ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        If lengthAuthData <> 536 Then Return False
                    Else
                        If lengthAuthData <> 376 Then Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    ' Each card type requires one exact length, and a mismatch returns False at
                    ' once.
                    If lengthAuthData <> 8 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If lengthAuthData <> 4 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If lengthAuthData <> 16 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If lengthAuthData <> 16 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If lengthAuthData <> 16 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If lengthAuthData <> 16 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If lengthAuthData <> 272 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If lengthAuthData <> 272 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If lengthAuthData <> 272 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    'AuthData check for Multiple setting is all
                    If lengthAuthData = 0 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If lengthAuthData <> 16 Then Return False
            End Select
            ' Reached when the type's length check passed or the type has no case above.
            Return True
        End Function

#End Region

    End Class

    ''' --- CUserInfoCollection ----------------------------------------------------------
    ''' <summary>
    '''     Implement of CollectionBase for handling a collection of 
    '''     UserInfo setting information
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ----------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits System.Collections.CollectionBase
        Implements ICopyPastable

#Region " Constructor "

        ''' <summary>
        ''' Constructor</summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region " Properties "
#Region " Item "

        ''' <summary>
        ''' User setting information</summary>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' The index must lie in 0 to Count - 1, or the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CUserInfo)
            End Get
            Set(ByVal Value As CUserInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Linear search that returns the first item whose AuthNo text is numeric and converts to
        ''' the given number, or Nothing if none matches; items with non-numeric AuthNo are skipped.
        ''' For example, AuthNo "007" matches 7.
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                Dim index As Integer
                For index = 0 To Count - 1
                    If IsNumeric(Item(index).AuthUserSetting.AuthNo) Then
                        If Convert.ToInt32(Item(index).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Item(index)
                        End If
                    End If
                Next index
                Return Nothing
            End Get
        End Property

#End Region
#End Region

#Region " Methods "
#Region " Public Methods "

        ''' <summary>
        ''' Add an object to the end of the CollectionBase</summary>
        ''' <param name="value"></param>
        ''' <returns>
        ''' The CollectionBase index at which the value has been added</returns>
        Public Function Add(ByVal value As CUserInfo) As Integer
            ' Returns the index of the new item, which is Count - 1 after the add.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' Gets the index in the CollectionBase of the specified object, 
        ''' if it exists in the collection</summary>
        ''' <param name="value">The index in the CollectionBase of the specified object, 
        ''' if found; otherwise, -1</param>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            ' IndexOf, Remove and Contains find items through Object.Equals, which the typed
            ' Equals overload on CUserInfo does not override. As a result, a copy with equal
            ' contents is not found; only the same instance is.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert an element into the CollectionBase at the specified index</summary>
        ''' <param name="index">The index at which the object is to be inserted</param>
        ''' <param name="value">The object to be inserted</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first occurrence of a specific object from 
        ''' the CollectionBase</summary>
        ''' <param name="value">The object to remove from the CollectionBase</param>
        Public Sub Remove(ByVal value As CUserInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determine whether the CollectionBase contains a specific value</summary>
        ''' <param name="value">The object to locate in the CollectionBase</param>
        ''' <returns>
        ''' True:  the CollectionBase contains the specified value.
        ''' False: otherwise</returns>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Duplicate data</summary>
        ''' <returns>The result (Duplicated data)</returns>
        Public Function Copy() As CUserInfoCollection
            ' Each item is copied with CUserInfo.Copy, so the new collection holds new CUserInfo
            ' objects in the same order.
            Dim Col As New CUserInfoCollection
            Dim index As Integer
            For index = 0 To Me.Count - 1
                Col.Add(Me.Item(index).Copy())
            Next
            Return Col
        End Function

        ''' <summary>
        ''' Compare two CUserInfoCollection objects</summary>
        ''' <param name="objInfo">CUserInfoCollection Object need to compare</param>
        ''' <returns>
        ''' True: two CUserInfoCollection objects is equals
        ''' False: two CUserInfoCollection objects is not equals</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' Nothing and a different count return False before any item is compared.
            If objInfo Is Nothing Then Return False
            If Not (Me.Count = objInfo.Count) Then
                Return False
            End If

            Dim index As Integer
            For index = 0 To Me.Count - 1
                ' Items are compared position by position, so the same items in a different order
                ' are unequal. CUserInfo.Equals ignores edit and display state, so those
                ' differences do not count.
                If Not (objInfo.Item(index).Equals(Me.Item(index))) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Counts only rows flagged Registered; Modified, Appended and Deleted rows are not counted
        ''' even though IsEntry treats them as entries.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim entryCount As Integer = 0
            Dim index As Integer
            For index = 0 To Me.Count - 1
                If Me.Item(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    entryCount = entryCount + 1
                End If
            Next
            Return entryCount
        End Function

        ''' <summary>
        ''' True as soon as any item is in an error state; an empty collection returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim idx As Integer
            For idx = 0 To Me.Count - 1
                If Me.Item(idx).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True as soon as any item has a pending change; an empty collection returns False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim idx As Integer
            For idx = 0 To Me.Count - 1
                If Me.Item(idx).IsEdited Then Return True
            Next

            Return False
        End Function

        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            Dim idx As Integer
            For idx = 0 To Me.Count - 1
                ' The row at listIdx is skipped so it is not compared with itself. Deleted rows
                ' are also passed over, and AuthData is compared as exact text.
                If idx = listIdx Then
                    Continue For
                End If
                If Not Me.Item(idx).IsDeleted AndAlso Me.Item(idx).UserAuthData.AuthData = CardAuthID Then Return False
            Next

            Return True
        End Function

#End Region

#Region " copy&paste "

        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV612"
        End Function

        Public Function Clone() As Object Implements ICopyPastable.Clone
            ' Clone hands out a new collection of copied items through Copy rather than this
            ' instance.
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Only the type is recorded; no item data is added to info.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function

#End Region

#End Region
    End Class

End Namespace
