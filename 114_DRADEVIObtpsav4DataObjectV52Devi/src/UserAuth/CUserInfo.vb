' Holds one user's authentication record as three parts (user setting, counter, card or biometric
' auth data) plus an edit state, and a typed list of such records; a separate class holds a
' directory domain entry. The edit state drives the IsEntry, IsEdited, IsError, IsExist and
' IsDeleted checks, which the list uses to report errors, edits and the count of registered rows.
' The PrintData methods turn each record into tab-separated text: the Shared constructor fills two
' fixed column-name lists, GetPackageHeader and GetAuthDataPackageHeader join them, and
' GetPackageDataRecord and GetAuthDataPackageDataRecord emit one value per column in the same
' order. HasAuthData checks that the stored hex auth data has the byte length a given device type
' expects. Copy builds deep copies through each part's own Copy, and the list's Clone relies on
' it.
Option Strict On

Imports System
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Linq
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace UserAuth

    ''' <summary>
    ''' ユーザー認証管理（UserInfo）クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="UserInfo")> _
    Public Class CUserInfo
        ''' <summary>
        ''' 認証用ユーザー設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthUserSetting As Parameter.CAuthUserSetting
        ''' <summary>
        ''' 認証カウンター
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthCounter As Parameter.CAuthCounter
        ''' <summary>
        ''' Card or biometric auth data for this user, exported by GetAuthDataPackageDataRecord and
        ''' checked by HasAuthData. Unlike the other two parts, SetDefault does not reset it.
        ''' </summary>
        Private myUserAuthData As Parameter.CUserAuthData
        ''' <summary>
        ''' 編集状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' カウンター クリアフラグ
        ''' </summary>
        ''' <remarks></remarks>
        Private myExecuteCounterClear As String
        ''' <summary>
        ''' Display on User Info List
        ''' </summary>
        ''' <remarks></remarks>
        Private myIsDisplay As Boolean = True

#Region "プロパティ"
        ''' <summary>
        ''' 認証用ユーザー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                ' Returns the live object, so callers that change it change this record.
                Return myAuthUserSetting
            End Get
            Set(ByVal value As Parameter.CAuthUserSetting)
                myAuthUserSetting = value
            End Set
        End Property
        ''' <summary>
        ''' 認証カウンター
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal value As Parameter.CAuthCounter)
                myAuthCounter = value
            End Set
        End Property
        ''' <summary>
        ''' Card or biometric auth data part; New creates an empty one, so it is not Nothing unless
        ''' a caller sets it so.
        ''' </summary>
        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal value As Parameter.CUserAuthData)
                myUserAuthData = value
            End Set
        End Property
        ''' <summary>
        ''' 編集状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' カウンタークリアフラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Every part is created here, so the other members can call into them without null checks
        ''' unless a caller later assigns Nothing. A new record starts as NotRegistered, so IsEntry,
        ''' IsEdited, IsError and IsExist all return False until the edit flag changes.
        ''' </summary>
        Public Sub New()
            myAuthUserSetting = New Parameter.CAuthUserSetting
            myAuthCounter = New Parameter.CAuthCounter
            myUserAuthData = New Parameter.CUserAuthData
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' Converting False to String gives "False". Keeping the flag as text is what lets the
            ' IsExecuteCounterClear getter convert it back to a Boolean.
            myExecuteCounterClear = CType(False, String)
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfo
            ' Each part is copied through its own Copy, so later edits to the copy's parts do not
            ' reach this record. The edit flag, the counter-clear text and the display flag are
            ' copied as plain values.
            Dim objNewUserInfo As New CUserInfo
            With objNewUserInfo
                .AuthUserSetting = AuthUserSetting.Copy()
                .AuthCounter = AuthCounter.Copy()
                .UserAuthData = UserAuthData.Copy()
                .EditFlag = EditFlag
                .ExecuteCounterClear = ExecuteCounterClear
                ' The display flag is carried over even though Equals never compares it.
                .IsDisplayValue = IsDisplayValue
            End With
            Return objNewUserInfo
        End Function

        ''' <summary>
        ''' Euqal
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' Only the three parts and the counter-clear text are compared. Two records that
            ' differ only in EditFlag or IsDisplayValue count as equal. objInfo must not be
            ' Nothing, because its members are read directly.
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
                ' The comparison is ordinal and case-sensitive, so "False" and "false" differ even
                ' though both convert to the same Boolean.
                If Not ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the setting and the counter through their own SetDefault, and resets the edit
            ' state, the counter-clear flag and the display flag to their constructor values.
            ' myUserAuthData is left as it is.
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CType(False, String)
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' 有効エントリーされているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' A record is an entry if it holds data at all, whether it is unchanged (Registered)
            ' or pending (Modified, Appended or Deleted). NotRegistered and the error states are
            ' not entries.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集されているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Same as IsEntry except that Registered is excluded, so only pending changes count.
            ' CUserInfoCollection.IsEdited relies on this.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 不正な値がセットされた
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both error states count here. A record in an error state is not an entry but is
            ' still counted by IsExist.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 有効なエントリー情報であるかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' True for any entry or error state, so only states outside both sets, such as
            ' NotRegistered, give False. Or evaluates both calls; neither call has side effects.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 削除されている項目か？
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Only the Deleted state counts. CUserInfoCollection.IsCardIdDuplicate uses this to
            ' skip deleted rows.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#Region "PrintData Value"
        ''' <summary>
        ''' カウンタ クリア実行済みフラグ（PrinetData用）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' Boolean view over the text flag, used for PrintData. CType accepts "True" or
                ' "False" in any letter case. Text that is not a Boolean, set through
                ' ExecuteCounterClear, makes this getter throw InvalidCastException.
                Return CType(myExecuteCounterClear, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes "True" or "False", so values stored this way always convert
                ' back in the getter.
                myExecuteCounterClear = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' Marked XmlIgnore, so the display flag is never serialized. After XML deserialization it
        ''' takes the field initializer value, True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

#End Region

#Region "PrintData Methods"
        ''' <summary>
        ''' PrintData Header
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>
        ''' The Shared constructor runs once, before first use of the class, and fills both
        ''' column-name lists used by the header methods. The order of the names must match the
        ''' order in which GetPackageDataRecord and GetAuthDataPackageDataRecord append values. The
        ''' main list has 52 names and the auth list has 7.
        ''' </summary>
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

            '認証用カードデータ
            m_AuthPackageDataName = New StringCollection
            ' The first column is named UserNo, but GetAuthDataPackageDataRecord fills it from
            ' UserAuthData.AuthNo.
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")
        End Sub

        ''' <summary>
        ''' PrintData Header作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Joins all 52 names with tabs and adds no trailing tab, for example
            ' "AuthNo<TAB>UserType<TAB>...<TAB>BoxOperation". The loop stops one before the end,
            ' and the last name is appended on its own. This assumes the list is never empty,
            ' which holds because the Shared constructor fills it.
            Dim sbHeader As New System.Text.StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sbHeader.Append(m_PackageDataName(i) & vbTab)
            Next
            'Header最後の項目だけはTabを付加しない
            sbHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return sbHeader.ToString
        End Function

        ''' <summary>
        ''' Filled in the Shared constructor above together with m_PackageDataName, even though it
        ''' is declared here.
        ''' </summary>
        Private Shared m_AuthPackageDataName As StringCollection

        ''' <summary>
        ''' PrintData Header作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDataPackageHeader() As String
            ' Same join as GetPackageHeader, applied to the 7 auth-data column names.
            Dim sbHeader As New StringBuilder
            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                sbHeader.Append(m_AuthPackageDataName(i) & vbTab)
            Next
            sbHeader.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
            Return sbHeader.ToString
        End Function

        ''' <summary>
        ''' PrintData Value作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String

            ' Builds one row of 52 tab-separated values that lines up column by column with
            ' GetPackageHeader. Every value except the last is followed by a tab, and the optional
            ' branches below keep their tab, so a value that is left out still yields an empty
            ' column and does not shift the later ones.
            Dim sbRecordData As New System.Text.StringBuilder
            Dim Count As Int32

            ' Values are joined with &, so a Nothing property becomes an empty column and does not
            ' throw.
            sbRecordData.Append(AuthUserSetting.AuthNo & vbTab)
            sbRecordData.Append(AuthUserSetting.UserType & vbTab)
            sbRecordData.Append(AuthUserSetting.Address & vbTab)
            sbRecordData.Append(AuthUserSetting.UserName & vbTab)
            sbRecordData.Append(AuthUserSetting.Password & vbTab)
            sbRecordData.Append(AuthUserSetting.ServerName & vbTab)
            sbRecordData.Append(AuthUserSetting.TrackID & vbTab)
            sbRecordData.Append(AuthUserSetting.TrackName & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnablePrint & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnablePrintSend & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableScan & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableCopy & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableFaxSend & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableBox & vbTab)
            sbRecordData.Append(AuthUserSetting.BoxNumberLimit.LimitOn & vbTab)
            sbRecordData.Append(AuthUserSetting.BoxNumberLimit.Limit & vbTab)
            sbRecordData.Append(AuthUserSetting.TotalPrint.LimitOn & vbTab)
            sbRecordData.Append(AuthUserSetting.TotalPrint.Limit & vbTab)
            sbRecordData.Append(AuthUserSetting.BwPrint.LimitOn & vbTab)
            sbRecordData.Append(AuthUserSetting.BwPrint.Print & vbTab)
            sbRecordData.Append(AuthUserSetting.BwPrint.Limit & vbTab)
            sbRecordData.Append(AuthUserSetting.ColorPrint.LimitOn & vbTab)
            sbRecordData.Append(AuthUserSetting.ColorPrint.Print & vbTab)
            sbRecordData.Append(AuthUserSetting.ColorPrint.Limit & vbTab)
            sbRecordData.Append(AuthUserSetting.ColorSend.Send & vbTab)

            sbRecordData.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & vbTab)
            sbRecordData.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & vbTab)
            sbRecordData.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & vbTab)

            Dim sbTempReferGroupNoList As StringBuilder = New StringBuilder
            ' Count is reused by both group loops below. With group numbers 1, 3 and 5, the loop
            ' writes "1:3:" and the final append adds "5", giving "1:3:5". With an empty list,
            ' both the loop and the If are skipped, leaving an empty column.
            Count = AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            For i As Int32 = 0 To Count - 2
                sbTempReferGroupNoList.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo & ":")
            Next i
            If Count > 0 Then
                sbTempReferGroupNoList.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(Count - 1).ReferGroupNo)
            End If
            sbRecordData.Append(sbTempReferGroupNoList.ToString())
            sbRecordData.Append(vbTab)

            ' EnableReferGroup List
            Dim sbEnableReferGroupList As StringBuilder = New StringBuilder
            ' (Count - 1) - 1 equals Count - 2, so this joins the Enable values with ":" in the
            ' same way and the same order as the group numbers, keeping the two lists aligned by
            ' position.
            For i As Int32 = 0 To (Count - 1) - 1
                sbEnableReferGroupList.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable & ":")
            Next i
            If Count > 0 Then
                sbEnableReferGroupList.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(Count - 1).Enable)
            End If
            sbRecordData.Append(sbEnableReferGroupList.ToString())
            sbRecordData.Append(vbTab)

            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableScanToUsb & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableAddressManualInput & vbTab)
            sbRecordData.Append(AuthUserSetting.IconID & vbTab)

            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit & vbTab)

            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableWebBrowser & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableAuthDevice & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableMobilePrint & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableUsbRead & vbTab)
            sbRecordData.Append(AuthUserSetting.AccountStop & vbTab)
            ' The CreateConditionAuto column comes from the caller's IsAppend argument, not from
            ' stored data. It is written as "True" or "False".
            sbRecordData.Append(IsAppend.ToString & vbTab)
            ' The ChangePassFlg column is "False" only when Password is Nothing. An empty string
            ' is not Nothing, so it gives "True".
            If AuthUserSetting.Password Is Nothing Then
                sbRecordData.Append(Boolean.FalseString)
            Else
                sbRecordData.Append(Boolean.TrueString)
            End If
            sbRecordData.Append(vbTab)

            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnablePrint2 & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableScan2 & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableCopy2 & vbTab)
            sbRecordData.Append(AuthUserSetting.FunctionLimit.EnableFaxSend2 & vbTab)
            sbRecordData.Append(AuthUserSetting.CopyCustomPattern.Enable & vbTab)
            ' When the copy custom pattern is disabled, the pattern column is written empty but
            ' its tab stays, so the columns after it do not shift.
            If AuthUserSetting.CopyCustomPattern.IsEnable Then
                sbRecordData.Append(AuthUserSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                sbRecordData.Append(vbTab)
            End If
            sbRecordData.Append(AuthUserSetting.ScanCustomPattern.Enable & vbTab)
            If AuthUserSetting.ScanCustomPattern.IsEnable Then
                sbRecordData.Append(AuthUserSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                sbRecordData.Append(vbTab)
            End If
            ' Writes "Off" when the track text is empty or the IsSynchronizedTrack check is False.
            ' Otherwise the stored text is written as it is.
            If String.IsNullOrEmpty(AuthUserSetting.SynchronizedTrack) OrElse ( _
                 AuthUserSetting.IsSynchronizedTrack = False) Then
                sbRecordData.Append("Off" & vbTab)
            Else
                sbRecordData.Append(AuthUserSetting.SynchronizedTrack & vbTab)
            End If
            ' Empty text or "Public" is written as "Public". Any other value, whatever it is, is
            ' written as "Delete". This is the last column, so no tab follows it.
            If String.IsNullOrEmpty(AuthUserSetting.BoxOperation) OrElse ( _
                 AuthUserSetting.BoxOperation = "Public") Then
                sbRecordData.Append("Public")
            Else
                sbRecordData.Append("Delete")
            End If

            Return sbRecordData.ToString

        End Function
        ''' <summary>
        ''' PrintData Value作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String

            ' Builds one row of 7 tab-separated values that matches GetAuthDataPackageHeader. The
            ' caller supplies the device auth method, because the record does not store it.
            Dim sbRecordData As New System.Text.StringBuilder
            Dim nDataSize As Integer = 0
            ' AuthDataArea picks the source field: "FirstArea" uses AuthData, "SecondArea" uses
            ' AuthData2, and anything else, including Nothing, falls back to AuthData. The chosen
            ' field must not be Nothing, because reading its Length would throw.
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                ' The data is hex text, two characters per byte, so 16 characters give a size of
                ' 8. The division gives a Double and Convert.ToInt32 rounds half to even, so an
                ' odd length of 5 gives 2 while 7 gives 4.
                nDataSize = System.Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                nDataSize = System.Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
            Else
                nDataSize = System.Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            End If

            sbRecordData.Append(UserAuthData.AuthNo & vbTab)
            sbRecordData.Append(sDeviceAuthMethod & vbTab)
            sbRecordData.Append(UserAuthData.CardType & vbTab)
            sbRecordData.Append(nDataSize & vbTab)
            ' The same area choice as the size above, so the size column and the data column
            ' always describe the same field. The hex text goes through
            ' CDataUtility.ConvertHexDataToMimeData before it is written.
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                sbRecordData.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) & vbTab)
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                sbRecordData.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData2) & vbTab)
            Else
                sbRecordData.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) & vbTab)
            End If
            sbRecordData.Append(UserAuthData.BiometricAuthDeviceType)
            sbRecordData.Append(vbTab)
            ' AuthDataArea is the last column and has no trailing tab. It is written as stored,
            ' even when it matched neither area name above.
            sbRecordData.Append(UserAuthData.AuthDataArea)

            Return sbRecordData.ToString
        End Function
#End Region

#Region "Check user has Auth data for device"
        ''' <summary>
        ''' Check User has Auth Data
        ''' </summary>
        ''' <param name="deviceAuthType">Card: AuthData size must compare with AuthData; BIO: Compare only</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function HasAuthData(ByVal deviceAuthType As AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean
            'V4.2 enhancement, user type device need to check coressponding auth data for each type of device
            Dim result As Boolean = False

            ' Returns False when UserAuthData is Nothing. Otherwise the checks below run in order
            ' and any of them can return False early. A device type that the Select Case does not
            ' list passes whenever some data exists.
            If Not Me.UserAuthData Is Nothing Then
                'Current Version has generic field name for auth data
                If (Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0) AndAlso _
                    (Me.UserAuthData.AuthData2 Is Nothing OrElse Me.UserAuthData.AuthData2.Length = 0) Then
                    Return False
                End If

                ' None is rejected only after the emptiness check, but both return False, so the
                ' order does not change the result.
                If deviceAuthType = AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    Return False
                End If

                Dim nDataSize As Int32 = 0
                ' The size comes from AuthData whenever it is non-empty, and from AuthData2
                ' otherwise; AuthDataArea is not consulted here, unlike in
                ' GetAuthDataPackageDataRecord. AuthData2 is known to be non-empty on the Else
                ' path because of the earlier check.
                If Not Me.UserAuthData.AuthData Is Nothing AndAlso Me.UserAuthData.AuthData.Length > 0 Then
                    'hex string expedted 2 char  = 1 Byte
                    nDataSize = System.Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                Else
                    'hex string expedted 2 char  = 1 Byte
                    nDataSize = System.Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
                End If

                Select Case deviceAuthType
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        ' This has a side effect: a blank biometric device type on the record is
                        ' replaced by the caller's sBioType, so the check also changes the stored
                        ' data and the next export.
                        If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse _
                            Me.UserAuthData.BiometricAuthDeviceType = "" Then
                            Me.UserAuthData.BiometricAuthDeviceType = sBioType
                        End If
                        ' "Au101" and any unrecognised type both require 376 bytes, that is 752
                        ' hex characters. "Au102" requires 536 bytes, that is 1072 hex characters.
                        If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                            If nDataSize <> 376 Then
                                Return False
                            End If
                        ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                            If nDataSize <> 536 Then
                                Return False
                            End If
                        Else
                            If nDataSize <> 376 Then
                                Return False
                            End If
                        End If

                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        ' Each card type needs an exact byte count. For example, Felica needs 8
                        ' bytes, so AuthData must hold 16 hex characters; 14 or 18 characters give
                        ' False.
                        If nDataSize <> 8 Then
                            Return False
                        End If
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        If nDataSize <> 4 Then
                            Return False
                        End If
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        If nDataSize <> 16 Then
                            Return False
                        End If
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        If nDataSize <> 16 Then
                            Return False
                        End If
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        If nDataSize <> 16 Then
                            Return False
                        End If
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        If nDataSize <> 16 Then
                            Return False
                        End If
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        If nDataSize <> 272 Then
                            Return False
                        End If
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        If nDataSize <> 272 Then
                            Return False
                        End If
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        If nDataSize <> 272 Then
                            Return False
                        End If
                End Select
                ' Reached only when no size check failed, including the case of a device type not
                ' listed above.
                result = True
            End If
            Return result
        End Function
#End Region


    End Class

    ''' <summary>
    ''' ユーザー認証管理（UserInfo）リストクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV52.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

        ''' <summary>
        ''' Typed access over CollectionBase's untyped List. DirectCast throws InvalidCastException
        ''' if the stored item is not a CUserInfo, and a bad index throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                Dim o As CUserInfo = DirectCast(List(index), CUserInfo)
                Return o
            End Get
            Set(ByVal value As CUserInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index at which the record was stored, as List.Add does.
        ''' </summary>
        Public Function Add(ByVal value As CUserInfo) As Int32
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CUserInfo) As Int32
            ' List.IndexOf and Contains below match items through the object's Equals(Object).
            ' CUserInfo's overload that takes a CUserInfo does not take part in this lookup.
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Int32, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfoCollection
            ' Each record is deep-copied through CUserInfo.Copy, so the new list shares no records
            ' and no parts with this one.
            Dim objNewUserInfoColl As New CUserInfoCollection
            For i As Int32 = 0 To Me.Count - 1 Step 1
                objNewUserInfoColl.Add(Me(i).Copy())
            Next
            Return objNewUserInfoColl
        End Function

        ''' <summary>
        ''' Equal
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' A Nothing argument or a different count gives False at once. Otherwise records are
            ' compared pairwise by position with CUserInfo.Equals, so the same records in another
            ' order are not equal, and edit flags are ignored.
            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Me.Count Then
                    Return False
                End If
            End If
            For i As Int32 = 0 To Me.Count - 1 Step 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

#Region "ADD FUNCTION"

        ''' <summary>
        ''' Returns the first record whose AuthNo text is numeric and converts to the given number,
        ''' or Nothing if there is none. Records with non-numeric AuthNo text are skipped without
        ''' raising an error.
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                For i As Integer = 0 To Me.Count - 1
                    If IsNumeric(Item(i).AuthUserSetting.AuthNo) = True Then
                        If System.Convert.ToInt32(Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Item(i)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' SQL更新対象の項目数を取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Only Registered rows are counted. Rows that are Modified, Appended, Deleted or in
            ' error are not included, even though IsEntry counts them.
            Dim EntryCount As Integer = 0
            For icount As Integer = 0 To Me.Count - 1
                If Me.Item(icount).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    EntryCount += 1
                End If
            Next
            Return EntryCount
        End Function

        ''' <summary>
        ''' ユーザー認証管理リストのエラー状況を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first record in either error state. An empty list gives False.
            For icount As Integer = 0 To Me.Count - 1
                If Me.Item(icount).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' ユーザー認証管理リストにユーザー情報がエントリーされているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' True as soon as any record is Modified, Appended or Deleted. Registered-only or
            ' empty lists give False.
            For icount As Integer = 0 To Me.Count - 1
                If Me.Item(icount).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' The row at listIdx and rows in the Deleted state are skipped. The result is False as
        ''' soon as another row's AuthData text equals CardAuthID exactly; otherwise it is True,
        ''' including for an empty list. Only AuthData is compared, never AuthData2.
        ''' </summary>
        Public Function IsCardIdDuplicate(ByVal listIdx As Int32, ByVal CardAuthID As String) As Boolean
            For i As Int32 = 0 To Me.Count - 1
                If i <> listIdx Then
                    If Not Me.Item(i).IsDeleted Then
                        If Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                            Return False
                        End If
                    End If
                End If
            Next
            Return True
        End Function


#End Region

#Region "ICopyPastableの実装"

        ''' <summary>
        ''' このオブジェクトのDataObject名称を返す
        ''' </summary>
        ''' <returns></returns>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' Fixed key that names this data object family for ICopyPastable.
            Return "DataObjectV52"
        End Function

        ''' <summary>
        ''' 自分と等しい値を持つ別インスタンスを生成する
        ''' </summary>
        Public Shadows Function Clone() As Object Implements ICopyPastable.Clone
            ' Shadows CollectionBase members and returns a deep copy through Copy. The result is
            ' typed as Object, so callers must cast it back.
            Return Copy()
        End Function

        ''' <summary>
        ''' シリアル化に必要な情報を返す
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Only records the type in the serialization info and adds no values, so the records
            ' themselves are not written through this path.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        ''' <summary>
        ''' 自己が保持するデータの個数を返す
        ''' </summary>
        ''' <returns>データ数を返す</returns>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Same as Count: the number of records in the list.
            Return Me.Count
        End Function

#End Region

    End Class
End Namespace
Namespace UserAuth.Parameter

    ''' <summary>
    ''' ユーザー認証管理情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo
        ''' <summary>
        ''' ユーザー認証管理No
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String
        ''' <summary>
        ''' ユーザー認証管理有効
        ''' </summary>
        ''' <remarks></remarks>
        Private myEntry As String
        ''' <summary>
        ''' ユーザー認証管理名称
        ''' </summary>
        ''' <remarks></remarks>
        Private myActiveDirectoryDomain As String


#Region "プロパティ"
        ''' <summary>
        ''' ユーザー認証管理No
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property
        ''' <summary>
        ''' ユーザー認証管理有効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー認証管理名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property


#End Region

        ''' <summary>
        ''' Defaults are Index "1", Entry "False" (CStr of False) and an empty domain. Equals
        ''' depends on these strings not being Nothing.
        ''' </summary>
        Public Sub New()
            myIndex = "1"
            myEntry = CStr(False)
            myActiveDirectoryDomain = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Every field is a String, and .NET strings are immutable, so copying the references
            ' gives an independent copy.
            Dim objNewActiveDirectoryDomain As New CActiveDirectoryDomainInfo
            With objNewActiveDirectoryDomain
                .Index = Index
                .Entry = Entry
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With
            Return objNewActiveDirectoryDomain
        End Function

        ''' <summary>
        ''' Equal
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' All three strings are compared ordinally and case-sensitively. objInfo, and this
            ' object's own three fields, must not be Nothing, because Equals is called on them
            ' directly.
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not Entry.Equals(.Entry) Then
                    Return False
                End If
                If Not ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If
            End With
            Return True
        End Function


    End Class

End Namespace
