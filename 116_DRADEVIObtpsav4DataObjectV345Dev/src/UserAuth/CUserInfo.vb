' Holds one user's authentication settings for the setting tool: three parameter objects, plus
' tool-only state made of an EditFlag, a counter-clear flag kept as text, and a display flag. The
' constructor and SetDefault start a record as NotRegistered, and the Is... methods classify the
' record by that EditFlag alone. Copy and Equals work through the parameter objects' own Copy and
' Equals. Two shared name lists, filled once by the shared constructor, supply the tab-separated
' header lines. GetPackageDataRecord and GetAuthDataPackageDataRecord each write one record line
' whose columns must stay in the same order as those headers. HasAuthData checks that the stored
' AuthData length fits the device's authentication type.
Imports System.Xml.Serialization
Imports System.Text

Namespace UserAuth
''' <summary>ユーザ情報</summary>
<XmlType("UserInfo")> _
Public Class CUserInfo

	'フィールド定義
	Private myAuthUserSetting As Parameter.CAuthUserSetting		'<ユーザ情報⑥−１> 
	Private myAuthCounter As Parameter.CAuthCounter				'<ユーザ情報⑥−２> 
	Private myUserAuthData As Parameter.CUserAuthData           '<ユーザ情報⑥−３>
	Private myEditFlag As Common.CEnumDefine.EEditFlag			'[設定ツール内部情報] 編集フラグ
	''' <summary>
	''' Holds a Boolean as the text "True" or "False", as written by CStr. IsExecuteCounterClear
	''' converts it both ways, and it is this string form that gets serialized.
	''' </summary>
	Private myExecuteCounterClear As String                      '[設定ツール内部情報] 利用回数クリア実行フラグ
	''' <summary>
	''' Starts as True and is reached only through IsDisplayValue, which is XmlIgnore. As a result a
	''' newly built or deserialized object shows True.
	''' </summary>
	Private myIsDisplay As Boolean = True                        '[設定ツール内部情報] 表示フラグ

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

	''' <summary>コンストラクタ</summary>
	Public Sub New()
		' All three parameter objects are created here, so Copy, Equals and the record methods can
		' read their members without checking for Nothing.
		Me.myAuthUserSetting = New Parameter.CAuthUserSetting
		Me.myAuthCounter = New Parameter.CAuthCounter
        Me.myUserAuthData = New Parameter.CUserAuthData
		Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        ' CStr(False) stores "False", the text that IsExecuteCounterClear later reads back with
        ' CBool.
        Me.myExecuteCounterClear = CStr(False)
	End Sub

    ''' <summary>データコピー</summary>
    Public Function Copy() As CUserInfo
        Dim objInfo As New CUserInfo
        With objInfo
            ' The three parameter objects are replaced with what their own Copy returns, while the
            ' flags are carried over as values.
            .AuthUserSetting = Me.AuthUserSetting.Copy
            .AuthCounter = Me.AuthCounter.Copy
            .UserAuthData = Me.UserAuthData.Copy
            .EditFlag = Me.EditFlag
            .ExecuteCounterClear = Me.ExecuteCounterClear
            .IsDisplayValue = Me.IsDisplayValue
        End With
        Return objInfo
    End Function

    ''' <summary>比較</summary>
    Public Function Equals(ByVal objInfo As CUserInfo) As Boolean
        ' objInfo must not be Nothing, because its members are read directly.
        With objInfo
            ' EditFlag and IsDisplayValue are not compared, so two records that differ only in
            ' edit state or visibility count as equal.
            If (Me.AuthUserSetting.Equals(.AuthUserSetting) = False) Then
                Return False
            End If
            If (Me.AuthCounter.Equals(.AuthCounter) = False) Then
                Return False
            End If
            If (Me.UserAuthData.Equals(.UserAuthData) = False) Then
                Return False
            End If
            ' String.Equals is case-sensitive, so "True" and "true" differ here even though CBool
            ' turns both into the same Boolean.
            If (Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False) Then
                Return False
            End If
        End With
        Return True
    End Function

	''' <summary>データをデフォルト値にする。</summary>
	Public Sub SetDefault()
		' UserAuthData keeps its current content; only the setting and counter objects are reset,
		' along with the flags.
		Me.myAuthUserSetting.SetDefault()
		Me.myAuthCounter.SetDefault()
		Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        Me.myExecuteCounterClear = CStr(False)
        Me.myIsDisplay = True
	End Sub

    ''' <summary>データを持っている場合にTrue</summary>
    Public Function IsEntry() As Boolean
        ' NotRegistered and the error states fall to Case Else. A record therefore counts as
        ' holding data once it is registered or in any edit state, Deleted included.
        Select Case (Me.myEditFlag)
            Case Common.CEnumDefine.EEditFlag.Modified, _
                 Common.CEnumDefine.EEditFlag.Appended, _
                 Common.CEnumDefine.EEditFlag.Deleted, _
                 Common.CEnumDefine.EEditFlag.Registered
                Return True

            Case Else
                Return False

        End Select
    End Function

    ''' <summary>データを持っている場合にTrue</summary>
    Public Function IsEdited() As Boolean
        ' The same list as IsEntry but without Registered, so only changes not yet saved return
        ' True.
        Select Case (Me.myEditFlag)
            Case Common.CEnumDefine.EEditFlag.Modified, _
                 Common.CEnumDefine.EEditFlag.Appended, _
                 Common.CEnumDefine.EEditFlag.Deleted
                 Return True

            Case Else
                Return False

        End Select
    End Function

    ''' <summary>エラーデータを含む場合にTrue</summary>
    Public Function IsError() As Boolean
        ' Only OnError and OnErrorDuplicate count as errors. These states lie outside IsEntry,
        ' which is why IsExist combines the two checks.
        Select Case (Me.myEditFlag)
            Case Common.CEnumDefine.EEditFlag.OnError, _
                 Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True

            Case Else
                Return False

        End Select
    End Function

    ''' <summary>データを持っている場合にTrue</summary>
    Public Function IsExist() As Boolean
        ' Both calls only read myEditFlag, so the result is False just for states outside both
        ' lists, such as NotRegistered.
        Return (IsEntry() Or IsError())
    End Function

    ''' <summary>
    '''   データを削除済みの場合にTrueを返します。
    ''' </summary>
    ''' <returns>
    '''   データ削除済みの場合、Trueとなります。
    ''' </returns>
    Public Function IsDeleted() As Boolean

        Select Case (Me.myEditFlag)
            Case Common.CEnumDefine.EEditFlag.Deleted
                Return True

            Case Else
                Return False

        End Select

    End Function

    ''' <summary>利用回数クリアが実行されたか否かを取得または設定します。</summary>
    ''' <value>
    '''   利用回数クリアが実行済みの場合は <c>True</c> 、それ以外の場合は <c>False</c> を設定してください。
    ''' </value>
    ''' <returns>
    '''   利用回数クリアが実行済みの場合は <c>True</c> 、それ以外の場合は <c>False</c> を取得します。
    ''' </returns>
    <XmlIgnore()> _
    Public Property IsExecuteCounterClear() As Boolean
        Get
            ' CBool accepts the "True" or "False" text that CStr writes; any other text in
            ' myExecuteCounterClear throws InvalidCastException.
            Return CBool(Me.myExecuteCounterClear)
        End Get
        Set(ByVal value As Boolean)
            Me.myExecuteCounterClear = CStr(value)
        End Set

    End Property
	''' <summary>
	''' Excluded from XML, so after deserialization this flag is back at its default of True.
	''' </summary>
	<XmlIgnore()>
	Public Property IsDisplayValue() As Boolean
		Get
			Return Me.myIsDisplay
		End Get
		Set(ByVal value As Boolean)
			Me.myIsDisplay = value
		End Set
	End Property


    'データ取得上のたくさんあるパラメータ類(View表示しない)を文字列取得
    Shared Private m_PackageDataName As System.Collections.Specialized.StringCollection
    Shared Private m_AuthPackageDataName As System.Collections.Specialized.StringCollection
    ''' <summary>
    ''' Runs once before the type is first used, so both lists are full before any header or record
    ''' method reads them. The order of the Add calls is the column order.
    ''' </summary>
    Shared Sub New()
        '共通1のヘッダー該当部分
        m_PackageDataName = New System.Collections.Specialized.StringCollection
        ' 31 names in all; GetPackageDataRecord writes one value for each of them, in this order.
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
        m_PackageDataName.Add("EnableFaxSend")        'v4.0.3.0以降
        m_PackageDataName.Add("EnableBox")            'v4.0.3.0以降
        m_PackageDataName.Add("BoxNumberLimitOn")     'v4.0.3.0以降
        m_PackageDataName.Add("BoxNumberLimit")       'v4.0.3.0以降
        m_PackageDataName.Add("TotalPrintLimitOn")
        m_PackageDataName.Add("TotalPrintLimit")
        m_PackageDataName.Add("BwPrintLimitOn")
        m_PackageDataName.Add("BwPrintPrint")
        m_PackageDataName.Add("BwPrintLimit")
        m_PackageDataName.Add("ColorPrintLimitOn")
        m_PackageDataName.Add("ColorPrintPrint")
        m_PackageDataName.Add("ColorPrintLimit")
        m_PackageDataName.Add("ColorSend")
        m_PackageDataName.Add("EnableReferLevel")     'v4.0.1.0以降
        m_PackageDataName.Add("ReferLevel")           'v4.0.1.0以降
        m_PackageDataName.Add("EnableReferGroup")     'v4.0.1.0以降
        m_PackageDataName.Add("ReferGroupNoList")     'v4.0.1.0以降
        m_PackageDataName.Add("ReferGroupEnableList") 'v4.0.1.0以降
        m_PackageDataName.Add("EnableScanToUsb")      'v4.0.7.0以降

        '共通2のヘッダー該当部分
        m_AuthPackageDataName = New System.Collections.Specialized.StringCollection
        ' Five names, matching the five columns that GetAuthDataPackageDataRecord writes.
        m_AuthPackageDataName.Add("UserNo")
        m_AuthPackageDataName.Add("DeviceAuthMethod")
        m_AuthPackageDataName.Add("CardType")
        m_AuthPackageDataName.Add("AuthDataSize")
        m_AuthPackageDataName.Add("AuthData")

    End Sub

    ''' <summary>
    ''' UserInfoのパッケージ用ヘッダーデータ取得
    ''' </summary>
    ''' <returns>パッケージデータのヘッダー文字列</returns>
    Public Shared Function GetPackageHeader() As String
        Dim strHeader As New StringBuilder

        ' Names 0 to Count-2 each get a trailing tab and the last name is appended bare. So 31
        ' names give 30 tabs and no tab at the end of the line.
        For i As Integer = 0 To m_PackageDataName.Count() - 2
            strHeader.Append(m_PackageDataName(i) & vbTab)
        Next
        strHeader.Append(m_PackageDataName(m_PackageDataName.Count() - 1))

        Return strHeader.ToString()
    End Function

    ''' <summary>
    ''' UserAuth/UserInfoのパッケージ用ヘッダーデータ取得
    ''' </summary>
    ''' <returns>パッケージデータのヘッダー文字列</returns>
    Public Shared Function GetAuthDataPackageHeader() As String
        Dim strHeader As New StringBuilder

        ' Uses the same join, so the header reads UserNo, DeviceAuthMethod, CardType, AuthDataSize
        ' and AuthData separated by four tabs.
        For i As Integer = 0 To m_AuthPackageDataName.Count() - 2
            strHeader.Append(m_AuthPackageDataName(i) & vbTab)
        Next
        strHeader.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count() - 1))

        Return strHeader.ToString()
    End Function

    ''' <summary>
    ''' UserInfoのパッケージ用レコードデータ取得
    ''' </summary>
    ''' <returns>パッケージレコードデータ</returns>
    Public Function GetPackageDataRecord() As String

        Dim sbTmp As New StringBuilder

        ' Each value but the last is followed by a tab and appended in header order. Adding,
        ' dropping or moving a line shifts every later column.
        sbTmp.Append((Me.AuthUserSetting.AuthNo) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.UserType) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.Address) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.UserName) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.Password) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.ServerName) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.TrackID) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.TrackName) & vbTab)
        ' The function flags are read from FunctionLimit, except EnableScanToUsb, which is written
        ' last to match its place at the end of the header.
        sbTmp.Append((Me.AuthUserSetting.FunctionLimit.EnablePrint) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.FunctionLimit.EnablePrintSend) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.FunctionLimit.EnableScan) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.FunctionLimit.EnableCopy) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.FunctionLimit.EnableFaxSend) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.FunctionLimit.EnableBox) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.BoxNumberLimit.LimitOn) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.BoxNumberLimit.Limit) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.TotalPrint.LimitOn) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.TotalPrint.Limit) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.BwPrint.LimitOn) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.BwPrint.Print) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.BwPrint.Limit) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.ColorPrint.LimitOn) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.ColorPrint.Print) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.ColorPrint.Limit) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.ColorSend.Send) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel) & vbTab)
        sbTmp.Append((Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup) & vbTab)
        ' ReferGroupList becomes two columns: all ReferGroupNo values joined by colons, then all
        ' Enable values joined the same way. Both columns therefore list the groups in the same
        ' order.
        Dim sbNoTmp As New StringBuilder()
        Dim j As Integer, max As Integer
        max = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count()
        ' Items 0 to max-2 each get a trailing colon and the last item is appended after the loop.
        ' For example group numbers 1, 3 and 5 give "1:3:5", a single group gives "1", and an
        ' empty list leaves the column empty between its tabs.
        For j = 0 To max - 2
            sbNoTmp.Append((Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(j).ReferGroupNo) & ":")
        Next
        ' Without this guard, an empty list would make the last-item index -1.
        If 0 < max Then
            sbNoTmp.Append((Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(max - 1).ReferGroupNo))
        End If
        sbTmp.Append(sbNoTmp.ToString)
        sbTmp.Append(vbTab)
        Dim sbEnableTmp As New StringBuilder()
        For j = 0 To max - 2
            sbEnableTmp.Append((Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(j).Enable) & ":")
        Next
        If 0 < max Then
            sbEnableTmp.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(max - 1).Enable)
        End If
        sbTmp.Append(sbEnableTmp.ToString)
        sbTmp.Append(vbTab)
        ' No tab follows this last column, matching the header.
        sbTmp.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb)

        Return sbTmp.ToString()
    End Function

    ''' <summary>
    ''' UserAuth/UserInfoのパッケージ用レコードデータ取得
    ''' </summary>
    ''' <returns>パッケージレコードデータ</returns>
    Public Function GetAuthDataPackageDataRecord() As String

        Dim sbTmp As New StringBuilder
        Dim intAuthDataSize As Integer = 0

        ' If AuthData is Nothing, the size column stays 0.
        If Not (Me.UserAuthData.AuthData Is Nothing) Then
            ' Two characters of AuthData make one byte, and CInt rounds the decimal quotient. For
            ' example 16 characters give 8, and 752 give 376.
            intAuthDataSize = CInt(Me.UserAuthData.AuthData.Length / 2D)
        End If

        ' The column order matches m_AuthPackageDataName. This first column is read from
        ' UserAuthData, not from AuthUserSetting.
        sbTmp.Append(Me.UserAuthData.AuthNo & vbTab)
        sbTmp.Append((Me.UserAuthData.DeviceAuthMethod) & vbTab)
        sbTmp.Append((Me.UserAuthData.CardType) & vbTab)
        sbTmp.Append(CStr(intAuthDataSize) & vbTab)
        ' The last column, with no trailing tab, is whatever CDataUtility.ConvertHexDataToMimeData
        ' returns for AuthData.
        sbTmp.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData))

        Return sbTmp.ToString()

    End Function
    ''' <summary>
    ''' AuthDataの有無をチェックする
    ''' </summary>
    ''' <param name="deviceAuthType">端末に設定されている認証種別</param>
    ''' <returns>データ有:true,データ無:false</returns>
    Public Function HasAuthData(ByVal deviceAuthType As AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
        'そもそもUserAuthDataインスタンスがあるか
        If (Me.UserAuthData Is Nothing) Then Return False
        'AuthDataデータ有か
        If (Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0) Then Return False
        '認証種別が設定されているか
        If (deviceAuthType = AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None) Then Return False

        'サイズチェック（バイナリに変換したモノ(ASCII文字列は1バイト)）
        Dim iAuthDataSize As Integer = CInt(Me.UserAuthData.AuthData.Length / 2D)
        ' Only Biometric, Felica and Mifare have a required byte count; any other type apart from
        ' None passes with any non-empty AuthData. For Felica, 16 characters give 8 and pass,
        ' while 18 give 9 and fail.
        Select Case deviceAuthType
            Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                If (iAuthDataSize <> 376) Then Return False
            Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                If (iAuthDataSize <> 8) Then Return False
            Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                If (iAuthDataSize <> 4) Then Return False
        End Select

        Return True
    End Function

End Class    '' end class CUserInfo
End Namespace
