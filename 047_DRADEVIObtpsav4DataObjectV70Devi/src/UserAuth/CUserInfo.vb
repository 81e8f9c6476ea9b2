' Represents one authenticated user record and turns it into tab-separated package rows: a
' user-settings row and an authentication-data row, each paired with a header row built from a
' shared list of column names. The record holds three sub-objects (user settings, counters, and
' card or biometric data) plus an edit-state flag that the Is* methods read to classify the
' record. GetAuthDataPackageDataRecord first calls PrepareAuthData, which pads the stored AuthData
' in place to the byte length expected for the device type. It then reads the padded data for the
' size and data columns. HasAuthData checks stored data against the same per-type byte lengths,
' and may fill in the biometric device type as a side effect.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent

Namespace UserAuth
''' <summary>
''' ユーザー認証情報クラス
''' </summary>
<System.Xml.Serialization.XmlType("UserInfo")> _
Public Class CUserInfo
#Region "メンバ変数・プロパティ"
    Private myAuthUserSetting As CAuthUserSetting '認証ユーザ設定クラス
    Private myAuthCounter As CAuthCounter '認証カウンタクラス
    Private myUserAuthData As CUserAuthData  '認証情報（指紋・生体）
    ''' <summary>
    ''' Drives IsEntry, IsEdited, IsError, IsExist and IsDeleted; Equals does not compare it.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag '編集状態フラグ
    ''' <summary>
    ''' Stored as text but used as a Boolean through IsExecuteCounterClear; Boolean assignments are
    ''' stored as "True" or "False".
    ''' </summary>
    Private myExecuteCounterClear As String

    ''' <summary>
    ''' 認証ユーザ設定オブジェクト
    ''' </summary>
    Public Property AuthUserSetting() As CAuthUserSetting
        Get
            Return myAuthUserSetting
        End Get
        Set(ByVal Value As CAuthUserSetting)
            myAuthUserSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' 認証カウンタ関連オブジェクト
    ''' </summary>
    Public Property AuthCounter() As CAuthCounter
        Get
            Return myAuthCounter
        End Get
        Set(ByVal Value As CAuthCounter)
            myAuthCounter = Value
        End Set
    End Property

    ''' <summary>
    ''' ユーザー認証情報（指紋・生体）関連オブジェクト
    ''' </summary>
    Public Property UserAuthData() As CUserAuthData
        Get
            Return myUserAuthData
        End Get
        Set(ByVal Value As CUserAuthData)
            myUserAuthData = Value
        End Set
    End Property

    ''' <summary>
    ''' レコードを編集したか否か
    ''' </summary>
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property

    ''' <summary>
    '''カウンタークリアフラグ
    ''' </summary>
    Public Property ExecuteCounterClear() As String
        Get
            Return myExecuteCounterClear
        End Get
        Set(ByVal Value As String)
            myExecuteCounterClear = Value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Each sub-object is created up front because Copy, Equals and SetDefault dereference them
        ' without null checks.
        myAuthUserSetting = New CAuthUserSetting()
        myAuthCounter = New CAuthCounter()
        myUserAuthData = New CUserAuthData()
        myEditFlag = EEditFlag.NotRegistered
        ' Assigning False to this String field stores the text "False", which
        ' IsExecuteCounterClear converts back to False.
        myExecuteCounterClear = False
    End Sub
#End Region

#Region "パブリックメソッド"
    ''' <summary>
    ''' クラス複製処理
    ''' </summary>
    Public Function Copy() As CUserInfo
        ' Each sub-object is duplicated through its own Copy, so the copy shares no sub-object
        ' with this one. The flags are copied as values, and IsDisplayValue is carried over even
        ' though it is not serialized.
        Dim copyInfo As New CUserInfo
        With copyInfo
            .AuthUserSetting = Me.AuthUserSetting.Copy
            .AuthCounter = Me.AuthCounter.Copy
            .UserAuthData = Me.UserAuthData.Copy()
            .EditFlag = Me.EditFlag
            .ExecuteCounterClear = Me.ExecuteCounterClear
            .IsDisplayValue = Me.IsDisplayValue
            Return copyInfo
        End With
    End Function

    ''' <summary>
    ''' クラス内容比較処理
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
        ' Returns False at the first differing member. EditFlag and IsDisplayValue are not
        ' compared, so two records that differ only in edit state or display state compare equal.
        ' objInfo must not be Nothing, because its members are read directly.
        With objInfo
            If Not myAuthUserSetting.Equals(.AuthUserSetting) Then Return False
            If Not myAuthCounter.Equals(.AuthCounter) Then Return False
            If Not myUserAuthData.Equals(.UserAuthData) Then Return False
            ' This is an ordinal string comparison of the stored text, such as "True" against
            ' "False", not a Boolean comparison.
            If Not myExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False
            Return True
        End With
    End Function

    ''' <summary>
    ''' デフォルト値セット処理
    ''' </summary>
    Public Sub SetDefault()
        ' UserAuthData is not reset here, so card and biometric data survive a return to defaults,
        ' while the settings, counters, edit state, clear flag and display flag are restored.
        myAuthUserSetting.SetDefault()
        myAuthCounter.SetDefault()
        myEditFlag = EEditFlag.NotRegistered
        myExecuteCounterClear = False
        myIsDisplay = True
    End Sub

    ''' <summary>
    ''' 追加中判定
    ''' </summary>
    Public Function IsEntry() As Boolean
        ' Deleted counts as an entry here but not in IsEdited. NotRegistered, the failure states
        ' and any other value return False.
        Select Case myEditFlag
            Case EEditFlag.Edited, EEditFlag.Added, EEditFlag.AddedAndEdited, EEditFlag.Deleted
                Return True
        End Select

        Return False
    End Function

    ''' <summary>
    ''' 編集中判定
    ''' </summary>
    Public Function IsEdited() As Boolean
        ' Same as IsEntry minus Deleted: only records with pending added or edited content.
        Select Case myEditFlag
            Case EEditFlag.Edited, EEditFlag.Added, EEditFlag.AddedAndEdited
                Return True
        End Select

        Return False
    End Function

    ''' <summary>
    ''' エラー発生判定
    ''' </summary>
    Public Function IsError() As Boolean
        ' Only the two failure states count; a record whose save failed is still reported by
        ' IsExist.
        Select Case myEditFlag
            Case EEditFlag.AddFailure, EEditFlag.EditFailure
                Return True
        End Select

        Return False
    End Function

    ''' <summary>
    ''' 登録済判定
    ''' </summary>
    Public Function IsExist() As Boolean
        ' Combines both checks. For example, Deleted gives True through IsEntry, EditFailure gives
        ' True through IsError, and NotRegistered gives False. Or evaluates both calls, which is
        ' harmless since neither changes state.
        Return (IsEntry() Or IsError())
    End Function

    ''' <summary>
    ''' 削除済判定
    ''' </summary>
    Public Function IsDeleted() As Boolean
        ' Only Deleted returns True; every other edit state returns False.
        Select Case myEditFlag
            Case EEditFlag.Deleted
                Return True
        End Select

        Return False
    End Function
#End Region

#Region "パッケージデータメソッド"
    ''' <summary>
    ''' カウンタークリア実行判定
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsExecuteCounterClear() As Boolean
        Get
            ' VB converts the text case-insensitively, so "True" or "true" gives True. Numeric
            ' text such as "1" also converts, while empty or other text raises
            ' InvalidCastException.
            Return CType(myExecuteCounterClear, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Marked XmlIgnore so the flag is serialized once, through the String property
            ' ExecuteCounterClear.
            myExecuteCounterClear = Value
        End Set
    End Property

    ''' <summary>
    ''' 一覧で表示する（しない）
    ''' </summary>
    Private myIsDisplay As Boolean = True
    ''' <summary>
    ''' Not serialized, so after XML deserialization it holds the field default True; Copy is what
    ''' preserves it in memory.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDisplayValue() As Boolean
        Get
            Return myIsDisplay
        End Get
        Set(ByVal Value As Boolean)
            myIsDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' The column order here must match the order in which GetPackageDataRecord appends values, or
    ''' values land under the wrong header.
    ''' </summary>
    Shared m_PackageDataName As System.Collections.Specialized.StringCollection
    ''' <summary>
    ''' The shared constructor runs once, before the first use of the class, so both header lists
    ''' are filled before any header or record method runs.
    ''' </summary>
    Shared Sub New()
        m_PackageDataName = New System.Collections.Specialized.StringCollection
        m_PackageDataName.Add("AuthNo")
        m_PackageDataName.Add("UserType")
        m_PackageDataName.Add("Address")
        m_PackageDataName.Add("UserName")
        m_PackageDataName.Add("Password")
        m_PackageDataName.Add("PINCode")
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

        ' Column order must match GetAuthDataPackageDataRecord: the UserNo column is filled from
        ' UserAuthData.AuthNo, and the rest follow in the same order.
        m_AuthPackageDataName = New System.Collections.Specialized.StringCollection
        m_AuthPackageDataName.Add("UserNo")
        m_AuthPackageDataName.Add("DeviceAuthMethod")
        m_AuthPackageDataName.Add("CardType")
        m_AuthPackageDataName.Add("AuthDataSize")
        m_AuthPackageDataName.Add("AuthData")
        m_AuthPackageDataName.Add("BiometricAuthDeviceType")
        m_AuthPackageDataName.Add("AuthDataArea")
    End Sub

    ''' <summary>
    ''' パッケージデータのヘッダー作成処理
    ''' </summary>
    Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
        ' With isVLAN an extra leading "NetworkType" column is added, matching the leading value
        ' that GetPackageDataRecord writes for the same flag.
        Dim record As New System.Text.StringBuilder
        If isVLAN Then
            record.Append("NetworkType" + vbTab)
        End If
        ' Every name but the last gets a trailing tab, so there are no dangling separators: names
        ' A, B, C give "A", tab, "B", tab, "C". The list must be non-empty, since the last index
        ' is read directly.
        For i As Integer = 0 To m_PackageDataName.Count - 2
            record.Append(m_PackageDataName(i) + vbTab)
        Next
        record.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return record.ToString
    End Function

#Region "Authデータパッケージ関連"
    ''' <summary>
    ''' 認証データパッケージデータのヘッダー
    ''' </summary>
    Shared m_AuthPackageDataName As System.Collections.Specialized.StringCollection

    ''' <summary>
    ''' 認証データパッケージデータのヘッダー作成処理
    ''' </summary>
    Public Shared Function GetAuthDataPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
        ' Same construction as GetPackageHeader over the authentication column list, with the same
        ' optional leading "NetworkType" column.
        Dim record As New System.Text.StringBuilder
        If isVLAN Then
            record.Append("NetworkType" + vbTab)
        End If
        For i As Integer = 0 To m_AuthPackageDataName.Count - 2
            record.Append(m_AuthPackageDataName(i) + vbTab)
        Next
        record.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
        Return record.ToString
    End Function
#End Region

    ''' <summary>
    ''' パッケージデータのレコード作成処理
    ''' </summary>
    Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False, Optional ByVal isVLAN As Boolean = False) As String
        ' Builds one row whose columns follow m_PackageDataName in order. With isVLAN the leading
        ' "NW2" value sits under the "NetworkType" header column.
        Dim record As New System.Text.StringBuilder
        If isVLAN Then
            record.Append("NW2" + vbTab)
        End If
        record.Append(Me.AuthUserSetting.AuthNo + vbTab)
        record.Append(Me.AuthUserSetting.UserType + vbTab)
        record.Append(Me.AuthUserSetting.Address + vbTab)
        record.Append(Me.AuthUserSetting.UserName + vbTab)
        record.Append(Me.AuthUserSetting.Password + vbTab)
        record.Append(Me.AuthUserSetting.PINCode + vbTab)
        record.Append(Me.AuthUserSetting.ServerName + vbTab)
        record.Append(Me.AuthUserSetting.TrackID + vbTab)
        record.Append(Me.AuthUserSetting.TrackName + vbTab)
        record.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint + vbTab)
        record.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend + vbTab)
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableScan + vbTab)
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy + vbTab)
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend + vbTab)
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableBox + vbTab)
        record.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn + vbTab)
        record.Append(Me.AuthUserSetting.BoxNumberLimit.Limit + vbTab)
        record.Append(Me.AuthUserSetting.TotalPrint.LimitOn + vbTab)
        record.Append(Me.AuthUserSetting.TotalPrint.Limit + vbTab)
        record.Append(Me.AuthUserSetting.BwPrint.LimitOn + vbTab)
        record.Append(Me.AuthUserSetting.BwPrint.Print + vbTab)
        record.Append(Me.AuthUserSetting.BwPrint.Limit + vbTab)
        record.Append(Me.AuthUserSetting.ColorPrint.LimitOn + vbTab)
        record.Append(Me.AuthUserSetting.ColorPrint.Print + vbTab)
        record.Append(Me.AuthUserSetting.ColorPrint.Limit + vbTab)
        record.Append(Me.AuthUserSetting.ColorSend.Send + vbTab)
        record.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + vbTab)
        record.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + vbTab)
        record.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + vbTab)

        ' ReferGroupNoList joins the group numbers with colons and no trailing colon. For example,
        ' groups numbered 1, 5 and 9 give "1:5:9".
        Dim refGrpNoCOllection As New System.Text.StringBuilder
        Dim cntReferGrp As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
        For i As Integer = 0 To cntReferGrp - 2
            refGrpNoCOllection.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo + ":")
        Next
        ' With zero groups the column is empty, but the tab below is still written so later
        ' columns keep their positions.
        If cntReferGrp > 0 Then
            refGrpNoCOllection.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(cntReferGrp - 1).ReferGroupNo)
        End If
        record.Append(refGrpNoCOllection.ToString)
        record.Append(vbTab)

        ' The enable flags use the same count and order as the group numbers, so the Nth flag
        ' belongs to the Nth group number.
        Dim enableReferGrpCOllection As New System.Text.StringBuilder
        For i As Integer = 0 To cntReferGrp - 2
            enableReferGrpCOllection.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable + ":")
        Next
        If cntReferGrp > 0 Then
            enableReferGrpCOllection.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(cntReferGrp - 1).Enable)
        End If
        record.Append(enableReferGrpCOllection.ToString)
        record.Append(vbTab)

        record.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb + vbTab)                             ' v2.03
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput + vbTab)                    ' v2.03
        record.Append(Me.AuthUserSetting.IconID + vbTab)                                                    ' v2.20
        record.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + vbTab)                    ' v3.80
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser + vbTab)                            ' v3.80
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice + vbTab)                            ' v3.80
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint + vbTab)                           ' v3.90
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead + vbTab)                               ' v3.90
        record.Append(Me.AuthUserSetting.AccountStop + vbTab)                                               ' v4.00
        ' IsAppend fills the CreateConditionAuto column as "True" or "False".
        record.Append(IsAppend.ToString + vbTab)                                                            ' v4.00
        'v4.20 changed start
        If Me.AuthUserSetting.Password Is Nothing Then
            record.Append(Boolean.FalseString)
        Else
            record.Append(Boolean.TrueString)
        End If
        record.Append(vbTab)
        'v4.20 changed end

        record.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 + vbTab)                                ' v4.50
        record.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 + vbTab)                            ' v4.50
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 + vbTab)                                 ' v4.50
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 + vbTab)                                 ' v4.50
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 + vbTab)                              ' v4.50
        record.Append(Me.AuthUserSetting.CopyCustomPattern.Enable + vbTab)                                  ' v4.50
        ' When the copy pattern is off, an empty value is written but its tab is kept, so the
        ' column count does not change.
        If Me.AuthUserSetting.CopyCustomPattern.IsEnable Then
            record.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern + vbTab)                       ' v4.50
        Else
            record.Append(vbTab)
        End If
        record.Append(Me.AuthUserSetting.ScanCustomPattern.Enable + vbTab)                                  ' v4.50
        ' Same rule for the scan pattern: an empty value plus tab when it is off.
        If Me.AuthUserSetting.ScanCustomPattern.IsEnable Then
            record.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern + vbTab)                       ' v4.50
        Else
            record.Append(vbTab)
        End If
        ' Writes "Off" when no track is set or synchronization is off; otherwise the track text is
        ' written as stored.
        If String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) OrElse Not Me.AuthUserSetting.IsSynchronizedTrack Then
            record.Append("Off" + vbTab)
        Else
            record.Append(Me.AuthUserSetting.SynchronizedTrack + vbTab)                                     ' v4.50
        End If
        ' Normalizes to two values. Empty text or "Public" gives "Public", and any other text,
        ' whatever its content, gives "Delete".
        If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse Me.AuthUserSetting.BoxOperation = "Public" Then
            record.Append("Public" + vbTab)
        Else
            record.Append("Delete" + vbTab)
        End If
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableFileUpload + vbTab)
        record.Append(Me.AuthUserSetting.FunctionLimit.EnableFileDownload + vbTab)
        record.Append(Me.AuthUserSetting.EmpowermentAuthority.Admin + vbTab)
        ' The last column has no trailing tab, matching the header built by GetPackageHeader.
        record.Append(Me.AuthUserSetting.EmpowermentAuthority.BoxAdmin)

        Return record.ToString
    End Function

    ''' <summary>
    ''' 指定したデバイスタイプと指定したユーザーのタイプマッチするかを確認し、タイプが一致する場合、ユーザーの生体タイプを返す
    ''' </summary>
    ''' <param name="oDeviceType">確認するデバイスタイプ</param>
    ''' <param name="oUserDeviceType">確認するユーザーのタイプ</param>
    ''' <returns>指定したデバイスタイプユーザーのタイプが一致する時、ユーザーのタイプ、一致しない時、None</returns>
    Private Function ConvertAuthDataType(ByVal oDeviceType As CAuthDeviceSetting.AuthDataTypeEnum, _
                                 ByVal oUserDeviceType As CUserAuthData.AuthDataTypeEnum) As CAuthDeviceSetting.AuthDataTypeEnum
        ' A Biometric device type wins outright. For any other device type, the user's own data
        ' type is mapped to the device enum member of the same name, so a Felica device with
        ' Mifare user data yields Mifare. User types with no listed match yield None.
        Dim ret As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None
        If oDeviceType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            Return CAuthDeviceSetting.AuthDataTypeEnum.Biometric
        End If
        Select Case oUserDeviceType
            Case CUserAuthData.AuthDataTypeEnum.Biometric
                ret = CAuthDeviceSetting.AuthDataTypeEnum.Biometric
            Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                ret = CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
            Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                ret = CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
            Case CUserAuthData.AuthDataTypeEnum.Felica
                ret = CAuthDeviceSetting.AuthDataTypeEnum.Felica
            Case CUserAuthData.AuthDataTypeEnum.FelicaPrivate                 ' v3.70
                ret = CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
            Case CUserAuthData.AuthDataTypeEnum.Hid
                ret = CAuthDeviceSetting.AuthDataTypeEnum.Hid
            Case CUserAuthData.AuthDataTypeEnum.HidIClass
                ret = CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
            Case CUserAuthData.AuthDataTypeEnum.LegicPid
                ret = CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
            Case CUserAuthData.AuthDataTypeEnum.Mifare
                ret = CAuthDeviceSetting.AuthDataTypeEnum.Mifare
            Case CUserAuthData.AuthDataTypeEnum.MifarePid
                ret = CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
            Case CUserAuthData.AuthDataTypeEnum.Ssfc
                ret = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
            Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
                ret = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
            Case CUserAuthData.AuthDataTypeEnum.Multiple
                ret = CAuthDeviceSetting.AuthDataTypeEnum.Multiple
            Case CUserAuthData.AuthDataTypeEnum.Android
                ret = CAuthDeviceSetting.AuthDataTypeEnum.Android
            Case Else
                ret = CAuthDeviceSetting.AuthDataTypeEnum.None
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' 生体認証デバイスタイプと認証データサイズの取得処理
    ''' </summary>
    Protected Function GetBioAuthType(ByRef nSize As Integer, ByVal bioType As String) As String
        ' Returns the normalized device name and sets nSize, in bytes, through ByRef. "Au102"
        ' gives 536, while "Au101", Nothing or any other text falls back to "Au101" with 376.
        Dim bioDevice As String = bioType
        Select Case bioDevice
            Case "Au101"
                nSize = 376
            Case "Au102"
                nSize = 536
            Case Else
                bioDevice = "Au101"
                nSize = 376
        End Select
        Return bioDevice
    End Function

    ''' <summary>
    ''' 生体認証デバイスタイプと認証データサイズの取得処理（VLAN）
    ''' </summary>
    Protected Function GetBioAuthTypeVLAN(ByRef nSize As Integer, ByVal bioType As String) As String
        ' Uses the same mapping and sizes as GetBioAuthType.
        Dim bioDevice As String = bioType
        Select Case bioDevice
            Case "Au101"
                nSize = 376
            Case "Au102"
                nSize = 536
            Case Else
                bioDevice = "Au101"
                nSize = 376
        End Select
        Return bioDevice
    End Function

    ''' <summary>
    ''' 認証データの長さを調整する
    ''' </summary>
    Private Sub PrepareAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal bioType As String, ByVal isVLAN As Boolean)
        ' The parameter is ByVal, so replacing it with the converted type does not affect the
        ' caller's value.
        deviceAuthType = ConvertAuthDataType(deviceAuthType, Me.UserAuthData.AuthDataType)

        '長さを調整する
        Dim adjustLength As Integer

        Select Case deviceAuthType
            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric

                'v3.95 changed start
                If (isVLAN) Then
                    ' Only the ByRef size is used; the normalized device name returned by the call
                    ' is discarded.
                    GetBioAuthTypeVLAN(adjustLength, bioType)
                Else
                    GetBioAuthType(adjustLength, bioType)
                End If
                'v3.95 changed end

            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                adjustLength = 16
            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                adjustLength = 16
            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                adjustLength = 16
            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                adjustLength = 272
            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                adjustLength = 272
            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                adjustLength = 272
            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                adjustLength = 16
            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                adjustLength = 16
            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                adjustLength = 16
            Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                adjustLength = 16 'v2.04
            ' The target is derived from the data itself, so padding cannot grow it. For example,
            ' 33 hex characters give 33 \ 2 = 16 bytes, a 32-character target, and PadRight leaves
            ' all 33 characters as they are.
            Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                If Not (Me.UserAuthData.AuthData Is Nothing) Then
                    adjustLength = Me.UserAuthData.AuthData.Length \ 2
                Else
                    adjustLength = 0
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                adjustLength = 16
            Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                If Not (Me.UserAuthData.AuthData Is Nothing) Then
                    adjustLength = Me.UserAuthData.AuthData.Length \ 2
                Else
                    adjustLength = 0
                End If
        End Select

        ' Pads AuthData with "F" up to twice the byte count, because the data is hex text with two
        ' characters per byte. Example: Felica data "0123" with 16 bytes becomes "0123" followed
        ' by 28 "F" characters, 32 in all. PadRight never shortens, so longer data is kept whole.
        ' With no matching case, adjustLength stays 0 and the length is unchanged. A Nothing
        ' AuthData (data only in the second area) is left as Nothing. AuthData2 is never padded.
        If Not (Me.UserAuthData.AuthData Is Nothing) Then
            Me.UserAuthData.AuthData = Me.UserAuthData.AuthData.PadRight(adjustLength * 2, "F"c)
        End If
    End Sub

    ''' <summary>
    ''' 認証データパッケージデータのレコード作成処理
    ''' </summary>
    Public Function GetAuthDataPackageDataRecord( _
           ByVal sDeviceAuthMethod As String, _
           ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, _
           ByVal bioType As String, _
           Optional ByVal isVLAN As Boolean = False _
        ) As String

        ' Calling this changes the object: PrepareAuthData pads Me.UserAuthData.AuthData in place
        ' first, so the size and data columns below reflect the padded string.
        Dim record As New System.Text.StringBuilder
        Dim lenAuthdata As Integer = 0

        PrepareAuthData(deviceAuthType, bioType, isVLAN)

        ' "SecondArea" reads AuthData2; "FirstArea", Nothing and any other value read AuthData.
        ' Putting the literal first keeps a Nothing AuthDataArea from throwing. CardType must not
        ' be Nothing, because its Equals is called.
        If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then
            ' For "ExtraCardType_117" the size is the character count; other card types treat the
            ' text as hex, two characters per byte, so 32 characters give 16. Convert.ToInt32
            ' rounds halves to even, so 33 characters give 16 and 35 give 18.
            If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                lenAuthdata = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
            Else
                lenAuthdata = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            End If
        ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then
            If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                lenAuthdata = Convert.ToInt32(Me.UserAuthData.AuthData2.Length)
            Else
                lenAuthdata = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
            End If
        Else
            If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                lenAuthdata = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
            Else
                lenAuthdata = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            End If
        End If

        If (isVLAN) Then
            record.Append("NW2" + vbTab)
        End If
        ' The values follow m_AuthPackageDataName order, with an optional leading "NW2" under the
        ' "NetworkType" column.
        record.Append(Me.UserAuthData.AuthNo + vbTab)
        record.Append(sDeviceAuthMethod + vbTab)
        record.Append(Me.UserAuthData.CardType + vbTab)
        record.Append(CStr(lenAuthdata) + vbTab)
        ' Data selection repeats the area and card-type choice used for the size, so the size and
        ' data columns describe the same string. "ExtraCardType_117" data goes through
        ' ConvertDataToMimeData, and all other data through ConvertHexDataToMimeData.
        If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then
            If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                record.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) + vbTab)
            Else
                record.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) + vbTab)
            End If
        ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then
            If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                record.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData2) + vbTab)
            Else
                record.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData2) + vbTab)
            End If
        Else
            If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                record.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) + vbTab)
            Else
                record.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) + vbTab)
            End If
        End If

        ' AuthDataArea is the last column, written without a trailing tab to match the header.
        record.Append(Me.UserAuthData.BiometricAuthDeviceType)
        record.Append(vbTab)
        record.Append(Me.UserAuthData.AuthDataArea)
        Return record.ToString
    End Function


    ''' <summary>
    ''' Reports whether the stored data has the exact byte length expected for the device type. It
    ''' returns False when UserAuthData is Nothing, when both data areas are empty, or when the type
    ''' is None.
    ''' </summary>
    Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean

        If Me.UserAuthData Is Nothing Then
            Return False
        End If

        If (Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0) Then
            If (Me.UserAuthData.AuthData2 Is Nothing OrElse Me.UserAuthData.AuthData2.Length = 0) Then
                Return False
            End If
        End If

        If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
            Return False
        End If

        Dim len As Integer = 0
        ' The length comes from AuthData when it is non-empty and from AuthData2 otherwise,
        ' regardless of AuthDataArea. Halves round to even, so 3 hex characters count as 2 bytes.
        If Not Me.UserAuthData.AuthData Is Nothing AndAlso Me.UserAuthData.AuthData.Length > 0 Then
            len = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
        Else
            len = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
        End If

        Select Case deviceAuthType
            ' This check writes to the record: an empty biometric device type is filled from
            ' sBioType. "Au102" data must be 536 bytes, while "Au101" or any other name must be
            ' 376, the same sizes GetBioAuthType uses.
            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                '生体が空白の場合、現在の機器から取得した生体タイプを設定する
                If (Me.UserAuthData.BiometricAuthDeviceType Is Nothing) OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                    Me.UserAuthData.BiometricAuthDeviceType = sBioType
                End If
                If (Me.UserAuthData.BiometricAuthDeviceType = "Au101") Then
                    If Not (len = 376) Then
                        Return False
                    End If
                ElseIf (Me.UserAuthData.BiometricAuthDeviceType = "Au102") Then
                    If Not (len = 536) Then
                        Return False
                    End If
                Else
                    If Not (len = 376) Then
                        Return False
                    End If
                End If
            ' Felica data must be exactly 8 bytes (16 hex characters) and Mifare exactly 4 bytes;
            ' the Hid, iClass, Pid and Android types below need 16, and the Ssfc and Fcf types
            ' need 272.
            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                If Not (len = 8) Then
                    Return False
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                If Not (len = 4) Then
                    Return False
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                If Not (len = 16) Then
                    Return False
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                If Not (len = 16) Then
                    Return False
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                If Not (len = 16) Then
                    Return False
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                If Not (len = 16) Then
                    Return False
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                If Not (len = 272) Then
                    Return False
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                If Not (len = 272) Then
                    Return False
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                If Not (len = 272) Then
                    Return False
                End If
            ' Any non-zero length passes. Only a single hex character gives 0, because 1 / 2
            ' rounds to even 0.
            Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                If (len = 0) Then
                    Return False
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                If Not (len = 16) Then
                    Return False
                End If
            ' Types not listed, such as FelicaPrivate and ExtraCardType, pass with any non-empty
            ' data.
            Case Else
        End Select

        Return True
    End Function

#End Region
End Class
End Namespace
