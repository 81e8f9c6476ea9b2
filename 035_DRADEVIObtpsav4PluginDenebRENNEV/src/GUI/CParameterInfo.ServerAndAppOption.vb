' Supplies this parameter-info object's display and permission helpers. It turns server,
' authentication and SSL settings into label strings, answers yes/no questions about what a device
' or auth mode allows, and checks whether a user's function limits are all on or all off. The
' SysOid helpers drop the last dot segment of an OID and look up the rest in a shared table by
' case-insensitive binary search, re-sorting that table before each lookup. For values they do not
' know, most helpers fall back to an empty string or False. The AppOption path is built under the
' user's local application data folder, and building it creates its parent folders.
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Logic
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Management
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.CommonUtility

Namespace GUI
Partial Public Class CParameterInfo

#Region "Speed-dial list columns"
    ''' <summary>The item numbers of the speed-dial list's columns (Utility.CAbbr.CreateListColumns).</summary>
    Public Enum eColumnItemNo
        ''' <summary>
        ''' With no explicit values, the members are numbered from zero in declaration order, so
        ''' STATUS is 0, SEND_ADRESS is 4 and SEARCH_KEY is 6; inserting or reordering a member
        ''' shifts every later number.
        ''' </summary>
        STATUS
        ABBR_NO
        DESTINATION_NAME
        SEND_MODE
        SEND_ADRESS
        WELL_USE
        SEARCH_KEY
    End Enum
#End Region

#Region "アバウト種別"
    Public Enum AbbrType
        SpeedDial
        ProgramKey
    End Enum
#End Region

#Region "Enum"
    Public Enum DataEmptyStatus
        Normal
        LimitOver
    End Enum
    Public Enum DataExistStatus
        ExistEntryData
        NoEntryData
    End Enum

    Private Enum NodeType
        Normal
        Edited
        OnError
    End Enum

#End Region

#Region "メンバー変数"

#Region "Server/EditSimpleServerGroupServer"

#End Region

#Region "Server/Setting"

#End Region

#Region "Server/UserCounterManagementByAuthentication"

#End Region

#Region "Household/BoxSetting"

#End Region

#Region "Server/ManageOnFoldername"

#End Region

#Region "SysOid（導入時に一度取得されたものをキャッシュしておく）"
#End Region

#End Region

#Region "サーバ区分文字列取得"
    ''' <summary>
    ''' Returns the localized label for the server's kind, read through CTitle.GetItemName from a
    ''' resource key; an unregistered server (IsEntry False) gets an empty string.
    ''' </summary>
    Public Function GetServerKind(ByVal objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo) As String

        With objSimpleServerGroupServerInfo
            If .IsEntry() = True Then
                ' String.Equals is an ordinal, case-sensitive match, so only the exact value
                ' "Other" picks the other-server label; every other ServerKind value, including
                ' "other" or an empty string, gets the Windows server label.
                If .ServerKind.Equals("Other") = True Then
                    Return (CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditSimpleServerGroupServer.grpServerKind.rdoOther", "", "")))
                Else
                    Return (CTitle.GetItemName(CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditSimpleServerGroupServer.grpServerKind.rdoWinServer", "", "")))
                End If
            Else
                Return ("")
            End If
        End With

    End Function
#End Region

#Region "サーバアドレス取得"
    ''' <summary>
    ''' Returns the stored address unchanged for a registered server, and an empty string for an
    ''' unregistered one whatever its ServerAddress holds.
    ''' </summary>
    Public Function GetServerAddress(ByVal objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo) As String
        With objSimpleServerGroupServerInfo
            If .IsEntry = True Then
                Return (.ServerAddress)
            Else
                Return ("")
            End If
        End With
    End Function
#End Region

#Region "サーバーのタイプの名称を返す"
    '******************************************************************************
    ' 機能　：  サーバーの種類
    ' 返り値：  サーバータイプ名称
    ' 機能説明：パラメーターよりサーバータイプの名称を返す
    ' 備考　　：
    ' 
    '   [VERSION]       v2.30A   <BM>    ダブルスタンダード用開発
    '  [CREATE]       08/03/06
    '******************************************************************************
    Public Function GetServerTypeName(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo) As String

        ' myServerType must hold at least four names in the order Active Directory, LDAP, NTLM,
        ' NTLMv2. A shorter array throws IndexOutOfRangeException here.
        With objAuthenticationServerInfo
            ' A server that does not exist, or one whose type is none of the four handled values,
            ' yields an empty string rather than an exception.
            If .IsExist() = True Then
                'サーバータイプ
                Select Case .WhatIsMyServerType()
                    Case CEnumDefine.AuthServerType.ActiveDirectory
                        Return (myServerType(0))
                    Case CEnumDefine.AuthServerType.Ldap
                        Return (myServerType(1))
                    Case CEnumDefine.AuthServerType.Ntlm
                        Return (myServerType(2))
                    Case CEnumDefine.AuthServerType.Ntlmv2
                        Return (myServerType(3))
                    Case Else
                        Return ("")
                End Select
            Else
                Return ("")
            End If
        End With
    End Function
#End Region

#Region "通信保護形式の名称を取得する"
    '******************************************************************************
    ' 機能　：  通信保護形式の名称を取得する
    ' 返り値：  なし
    ' 機能説明：    なし
    ' 備考　　：    なし
    ' 
    '   [VERSION]       v2.30A   <BM>    ダブルスタンダード用開発
    '  [CREATE]       08/02/25
    '******************************************************************************
    Public Function GetMailReceiveSmtpSslTypeName(ByVal strSslType As String) As String
        ' Maps the three SSL mode strings to display names held in fields of this class; any other
        ' value, including Nothing, falls to Case Else and gives an empty string.
        Select Case strSslType
            Case "Off"
                Return myMailReceiveSmtp_SslTypeOff
            Case "SslOnly"
                Return myMailReceiveSmtp_SslTypeSslOnly
            Case "SslBoth"
                Return myMailReceiveSmtp_SslTypeSslBoth
            Case Else
                Return ""
        End Select
    End Function
#End Region

#Region "SMTP終了後にサーバー設定が可能かどうか"
    '******************************************************************************
    ' 機能　：  SMTP終了後にサーバー設定が可能かどうか
    ' 返り値：  True:サーバー設定可能 False;サーバー設定不能
    ' 機能説明： 
    ' 備考　　：  
    ' 
    '   [VERSION]       v2.30A   <BM>    ダブルスタンダード用開発
    '  [CREATE]       08/03/06
    '******************************************************************************
    Public Function DoServerSetting(ByVal objAuthDeviceSetting As CAuthDeviceSetting) As Boolean
        ' Only "None" and "CardAuth" allow server setting; "BiometricAuth" is rejected explicitly,
        ' and any other method, including an empty or unknown one, gets the same False result.
        Select Case objAuthDeviceSetting.DeviceAuthMethod

            Case "None"
                Return (True)

            Case "BiometricAuth"
                Return (False)

            Case "CardAuth"
                Return (True)

            Case Else
                Return (False)
        End Select
    End Function
#End Region

#Region "制限のあるプロパティ"

    Public ReadOnly Property Prohibition() As String
        Get
            Return (myProhibition)

        End Get
    End Property

    Public ReadOnly Property LimitsMessage() As String
        Get
            Return (myLimitsMessage)
        End Get
    End Property

    Public ReadOnly Property NotLimitsMessage() As String
        Get
            Return (myNotLimitsMessage)
        End Get
    End Property

#End Region

#Region "Prefix/Suffix対応機種かどうかを返す"
    '******************************************************************************
    ' 機能　：  Prefix/Suffix対応機種かどうかを返す
    ' 返り値：　True:Prefix/Suffix対応機種 False:Prefix/Suffix非対応機種
    ' 機能説明：    なし
    ' 備考　　：    なし
    ' 
    '   [VERSION]       v2.30A   <BM>    ダブルスタンダード用開発
    '  [CREATE]       08/04/03
    '　[MODIFY]   [V4]      <07/09/22><A-1-1>
    '******************************************************************************
    Public Function IsSupportPrefixSuffix(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            ' And, not AndAlso, so both properties are read even when the first is False; if any
            ' object on either path is Nothing, the NullReferenceException is caught below and the
            ' device counts as not supporting Prefix/Suffix.
            Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix And _
                   objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        Catch ex As Exception
            Return (False)
        End Try
    End Function
#End Region

#Region "バイナリサーチ実行（（[Spintial：検索対象配列, key:検索文字列]"
    ''' <summary>
    ''' Returns the index of key in mySysOidTblIsMinerva after sorting it, or -1 when the key is
    ''' empty or absent; the index refers to the sorted order.
    ''' </summary>
    Private Shared Function Sys_BSearch(ByVal key As String) As Integer
        Dim bottom, top, mid, value As Integer
        bottom = 0
        top = 0

        '---------------------------------------------------------------------------
        '　引数が無効な場合
        '---------------------------------------------------------------------------
        If (key Is Nothing) OrElse (key = "") Then
            Return (-1)
        End If

        '---------------------------------------------------------------------------
        '　検索条件：初期化
        '---------------------------------------------------------------------------
        top = mySysOidTblIsMinerva.GetLength(0) - 1

        '---------------------------------------------------------------------------
        '　バイナリサーチの実行
        '---------------------------------------------------------------------------
        Dim comparer As System.StringComparer = System.StringComparer.OrdinalIgnoreCase
        ' The table is sorted with the same OrdinalIgnoreCase comparer the search uses, which the
        ' binary search depends on; the sort reorders the shared array in place for every later
        ' reader too.
        Array.Sort(Of String)(mySysOidTblIsMinerva, comparer)

        While bottom <= top
            ' Dividing with / gives a Double, and CInt rounds halves to even: bottom 0 and top 3
            ' give 1.5, which becomes 2; bottom 0 and top 1 give 0.5, which becomes 0. The result
            ' always stays between bottom and top.
            mid = CInt((top + bottom) / 2)
            ' A positive result means key sorts after the middle entry, so the search moves right;
            ' a negative one moves left. Case is ignored, so "ABC" matches "abc".
            value = comparer.Compare(key, mySysOidTblIsMinerva(mid))
            '---------------------------------------------------------------------------
            '　検索対象が見つかった場合
            '---------------------------------------------------------------------------
            If value = 0 Then
                Return (mid)
            End If

            '---------------------------------------------------------------------------
            '　見つからず
            '---------------------------------------------------------------------------
            If value > 0 Then
                bottom = mid + 1
            Else
                top = mid - 1
            End If
        End While

        ' Reached once bottom passes top; with an empty table, top starts at -1 and the loop never
        ' runs.
        Return (-1)

    End Function

    ''' <summary>
    ''' Decides whether a SysOid belongs to the Minerva table by dropping its last dot-separated
    ''' segment and searching for the prefix; for "a.b.c.d" the key is "a.b.c".
    ''' </summary>
    Public Shared Function IsMinervaDevice(ByVal sSysOid As String) As Boolean
        Dim tmpKey As String = ""

        Dim tmpBuf() As String = Split(sSysOid, ".")
        ' Fewer than three segments, such as "a.b", returns True without any lookup, the opposite
        ' of a failed lookup, which returns False.
        If tmpBuf.Length < 3 Then
            Return True             'SysOidが登録できない場合は旧タイプとしておく
        End If

        ' Stopping at Length - 2 leaves out the final segment; a dot is inserted only once tmpKey
        ' already holds text.
        For iLoop As Integer = 0 To tmpBuf.Length - 2
            If tmpKey = "" Then
                tmpKey &= tmpBuf(iLoop)
            Else
                tmpKey &= "." & tmpBuf(iLoop)
            End If
        Next

        '  2007/06/22 A-1-0 新規作成
        If Sys_BSearch(tmpKey) = -1 Then
            ' A prefix missing from the table means the device is not treated as this type.
            Return False
        End If

        Return (True)
    End Function
#End Region

#Region "バイナリサーチ実行（（[Spintial：検索対象配列, key:検索文字列]"
    ''' <summary>
    ''' Same search as Sys_BSearch but over the SolrovikS table. It also re-sorts that shared table in
    ''' place on every call.
    ''' </summary>
    Private Shared Function Sys_SolrovikSSearch(ByVal key As String) As Integer
        Dim bottom, top, mid, value As Integer
        bottom = 0
        top = 0

        '---------------------------------------------------------------------------
        '　引数が無効な場合
        '---------------------------------------------------------------------------
        If (key Is Nothing) OrElse (key = "") Then
            Return (-1)
        End If

        '---------------------------------------------------------------------------
        '　検索条件：初期化
        '---------------------------------------------------------------------------
        top = mySysOidTblIsSolrovikS.GetLength(0) - 1

        '---------------------------------------------------------------------------
        '　バイナリサーチの実行
        '---------------------------------------------------------------------------
        Dim comparer As System.StringComparer = System.StringComparer.OrdinalIgnoreCase
        ' Same in-place sort as the Minerva search but on the SolrovikS array, so each table is
        ' sorted on its own.
        Array.Sort(Of String)(mySysOidTblIsSolrovikS, comparer)

        While bottom <= top
            mid = CInt((top + bottom) / 2)
            value = comparer.Compare(key, mySysOidTblIsSolrovikS(mid))
            '---------------------------------------------------------------------------
            '　検索対象が見つかった場合
            '---------------------------------------------------------------------------
            If value = 0 Then
                Return (mid)
            End If

            '---------------------------------------------------------------------------
            '　見つからず
            '---------------------------------------------------------------------------
            If value > 0 Then
                bottom = mid + 1
            Else
                top = mid - 1
            End If
        End While

        ' -1 covers an empty or Nothing key, an empty table and a prefix absent from the table.
        Return (-1)

    End Function

    ''' <summary>
    ''' Builds the key exactly as IsMinervaDevice does and differs only in the table it searches, so
    ''' a SysOid with fewer than three segments also counts as this type.
    ''' </summary>
    Public Shared Function IsSolrovikSDevice(ByVal sSysOid As String) As Boolean
        Dim tmpKey As String = ""

        Dim tmpBuf() As String = Split(sSysOid, ".")
        If tmpBuf.Length < 3 Then
            Return True             'SysOidが登録できない場合は旧タイプとしておく
        End If

        For iLoop As Integer = 0 To tmpBuf.Length - 2
            If tmpKey = "" Then
                tmpKey &= tmpBuf(iLoop)
            Else
                tmpKey &= "." & tmpBuf(iLoop)
            End If
        Next

        If Sys_SolrovikSSearch(tmpKey) = -1 Then
            Return False
        End If

        Return (True)
    End Function
#End Region

#Region "Household/BoxSetting"
    ''' <summary>
    ''' Plain read/write wrapper over myUserTrackBoxDeleteON, with no validation or change
    ''' notification.
    ''' </summary>
    Public Property UserTrackBoxDeleteON() As Boolean
        Get
            Return (myUserTrackBoxDeleteON)
        End Get
        Set(ByVal value As Boolean)
            myUserTrackBoxDeleteON = value
        End Set
    End Property
#End Region

#Region "本人認証一覧へのUserName属性表示"
    Public ReadOnly Property ManageOnCardID() As String
        Get
            Return (myManageOnCardID)
        End Get
    End Property

    Public ReadOnly Property ManageOnUserNameAttribute() As String
        Get
            Return (myManageOnUserNameAttribute)
        End Get
    End Property
#End Region

#Region "AppOption"
    ''' <summary>
    ''' Creates a CAppOption from the fixed per-user path on each call; because GetAppOptionPath
    ''' creates the company and application folders, each call also ensures they exist.
    ''' </summary>
    Public Shared Function GetAppOption() As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
        Return bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption.CreateInstance(CParameterInfo.GetAppOptionPath)
    End Function

    ''' <summary>
    ''' Only the company and application folders are created here. The Systemdata folder is not, so
    ''' callers must not assume the file's directory exists. The result is
    ''' "&lt;LocalApplicationData&gt;\DRADEVIO\PSDA\Systemdata\AppOption.xml".
    ''' </summary>
    Private Shared Function GetAppOptionPath() As String
        Const STR_APPOPTION_FILEPATH As String = "{0}\Systemdata\AppOption.xml"
        Const STR_COMPANY_FOLDER As String = "{0}\DRADEVIO"
        Const STR_APP_FOLDER As String = "{0}\PSDA"

        Dim ExePath As String = Application.StartupPath
        Dim shellpath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        Dim tmpPath As String = ""
        Dim AppPath As String = ""

        ' Each format wraps the previous path, so the company folder sits under
        ' LocalApplicationData and the application folder under the company folder.
        tmpPath = String.Format(STR_COMPANY_FOLDER, shellpath)
        'フォルダがない場合作成
        If System.IO.Directory.Exists(tmpPath) = False Then
            System.IO.Directory.CreateDirectory(tmpPath)
        End If

        tmpPath = String.Format(STR_APP_FOLDER, tmpPath)
        'フォルダがない場合作成
        If System.IO.Directory.Exists(tmpPath) = False Then
            System.IO.Directory.CreateDirectory(tmpPath)
        End If

        AppPath = tmpPath

        Return String.Format(STR_APPOPTION_FILEPATH, AppPath)
    End Function
#End Region

#Region "外部サーバー認証設定可能チェック"
    ''' <summary>
    ''' "MiddleServer" and "DeviceAndExtServer" always allow external-server settings, "Server"
    ''' allows them only when IsMiddleServerUse is set, and any other auth type denies them.
    ''' </summary>
    Public Function DoAuthExtServerSetting(ByVal objAuthmode As CAuthMode) As Boolean
        Select Case objAuthmode.AuthType
            Case "Server"
                If (objAuthmode.IsMiddleServerUse) Then
                    Return True
                Else
                    Return False
                End If

            Case "MiddleServer"
                Return True

            Case "DeviceAndExtServer"
                Return True

            Case Else
                Return False

        End Select
    End Function
#End Region

#Region "中継サーバー認証設定可能チェック"
    ''' <summary>
    ''' Unlike DoAuthExtServerSetting, this check does not accept "DeviceAndExtServer", so that mode
    ''' allows external-server settings but not middle-server settings.
    ''' </summary>
    Public Function DoAuthMiddleServerSetting(ByVal objAuthmode As CAuthMode) As Boolean
        Select Case objAuthmode.AuthType
            Case "MiddleServer"
                Return True

            Case "Server"
                If (objAuthmode.IsMiddleServerUse) Then
                    Return True
                Else
                    Return False
                End If

            Case Else
                Return False

        End Select

    End Function
#End Region

#Region "外部サーバー停止時に認証運用チェック"
    Public Function DoExServerDownSetting(ByVal objAuthmode As CAuthMode) As Boolean
        ' Both sides are upper-cased, so "on", "On" and "ON" all return True; a Nothing
        ' CounterManagement throws NullReferenceException instead of returning False.
        If objAuthmode.CounterManagement.ToUpper = "On".ToUpper Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "FAXの同時送信可能台数チェック制御"
    Private Function IsFax2SenderEnable(ByVal objDevice As CDevice) As Boolean
        Dim bIsFaxSenderRegisted As Boolean
        Dim objFaxSenderInfo As CFaxSenderInfo
        ' The loop does not stop at the first registered entry; it only records whether any entry
        ' has IsEntry set.
        For Each objFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
            If objFaxSenderInfo.IsEntry Then
                bIsFaxSenderRegisted = True
            End If
        Next

        If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd = True AndAlso _
           objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True AndAlso _
           objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting <> "ReceiveOnly" Then
            If bIsFaxSenderRegisted = True Then
                Return (True)
            Else
                Return (False)
            End If
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' Same rule as IsFax2SenderEnable, applied to the third line's support flag and Line3Setting.
    ''' </summary>
    Private Function IsFax3SenderEnable(ByVal objDevice As CDevice) As Boolean
        Dim bIsFaxSenderRegisted As Boolean
        Dim objFaxSenderInfo As CFaxSenderInfo
        For Each objFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
            If objFaxSenderInfo.IsEntry Then
                bIsFaxSenderRegisted = True
            End If
        Next

        If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd = True AndAlso _
           objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True AndAlso _
           objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting <> "ReceiveOnly" Then
            If bIsFaxSenderRegisted = True Then
                Return (True)
            Else
                Return (False)
            End If
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' Same rule again, for the fourth line's support flag and Line4Setting.
    ''' </summary>
    Private Function IsFax4SenderEnable(ByVal objDevice As CDevice) As Boolean
        Dim bIsFaxSenderRegisted As Boolean
        Dim objFaxSenderInfo As CFaxSenderInfo
        For Each objFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
            If objFaxSenderInfo.IsEntry Then
                bIsFaxSenderRegisted = True
            End If
        Next

        If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th = True AndAlso _
           objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True AndAlso _
           objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting <> "ReceiveOnly" Then
            If bIsFaxSenderRegisted = True Then
                Return (True)
            Else
                Return (False)
            End If
        Else
            Return (False)
        End If
    End Function
#End Region

#Region "機能許可：全て許可チェック"
    ''' <summary>
    ''' Combines two stages into bChk: first every general function limit must be fully on, then the
    ''' box and fax-send limits must match the HDD, FAX and Sparrow AIO flags passed in.
    ''' </summary>
    Private Function IsAllFunctionPermissionEnabled(ByVal objAuthUserSetting As CAuthUserSetting, ByVal bIsHDDInstalled As Boolean, ByVal bIsFAXSupported As Boolean, ByVal bIsSparrowAIO As Boolean) As Boolean
        Dim bChk As Boolean = True

        With objAuthUserSetting
            If (.FunctionLimit.EnablePrint2 = "All") AndAlso _
               (.FunctionLimit.EnablePrintSend2 = "All") AndAlso _
               (.FunctionLimit.EnableScan2 = "All") AndAlso _
               (.FunctionLimit.EnableCopy2 = "All") AndAlso _
               (.FunctionLimit.IsEnableScanToUsb = True) AndAlso _
               (.FunctionLimit.EnableAddressManualInput = "On") AndAlso _
               (.FunctionLimit.IsEnableWebBrowser) AndAlso _
               (.FunctionLimit.IsEnableAuthDevice) AndAlso _
               (.FunctionLimit.IsEnableFileUpload) AndAlso _
               (.FunctionLimit.IsEnableFileDownload) AndAlso _
               (.FunctionLimit.IsEnableUsbRead) Then

                ' bChk AndAlso True leaves bChk as it was, and bChk AndAlso False clears it, so
                ' once a stage fails the result stays False.
                bChk = bChk AndAlso True

            Else
                bChk = bChk AndAlso False
            End If
        End With

        With objAuthUserSetting
            ' Or, not OrElse, evaluates both flags; the box limit must be enabled only when an HDD
            ' is installed or the device is a Sparrow AIO.
            If (bIsHDDInstalled = True) Or (bIsSparrowAIO = True) Then
                If bIsFAXSupported = True Then
                    ' With fax supported, "all on" also needs the box enabled and fax sending set
                    ' to anything but "Off"; for example, EnableFaxSend2 "All" with IsEnableBox
                    ' True keeps bChk.
                    If (.FunctionLimit.IsEnableBox) AndAlso (.FunctionLimit.EnableFaxSend2 <> "Off") Then
                        bChk = bChk AndAlso True
                    Else
                        bChk = bChk AndAlso False
                    End If
                Else
                    If (.FunctionLimit.IsEnableBox) Then
                        bChk = bChk AndAlso True
                    Else
                        bChk = bChk AndAlso False
                    End If
                End If
            Else
                ' Without an HDD or Sparrow AIO the box test is inverted: the user counts as fully
                ' permitted only when IsEnableBox is False.
                If (False = .FunctionLimit.IsEnableBox) Then
                    bChk = bChk AndAlso True
                Else
                    bChk = bChk AndAlso False
                End If
            End If
        End With

        Return (bChk)
    End Function
#End Region

#Region "機能許可：全て拒否チェック"
    ''' <summary>
    ''' Mirror of IsAllFunctionPermissionEnabled: every general limit must be "Off" or False, and
    ''' the box and fax-send limits must be off where the flags say the device has them.
    ''' </summary>
    Private Function IsAllFunctionPermissionDisabled(ByVal objAuthUserSetting As CAuthUserSetting, ByVal bIsHDDInstalled As Boolean, ByVal bIsFAXSupported As Boolean, ByVal bIsSparrowAIO As Boolean) As Boolean
        Dim bChk As Boolean = True

        With objAuthUserSetting
            If (.FunctionLimit.EnablePrint2 = "Off") AndAlso _
               (.FunctionLimit.EnablePrintSend2 = "Off") AndAlso _
               (.FunctionLimit.EnableScan2 = "Off") AndAlso _
               (.FunctionLimit.EnableCopy2 = "Off") AndAlso _
               (.FunctionLimit.IsEnableScanToUsb = False) AndAlso _
               (.FunctionLimit.EnableAddressManualInput = "Off") AndAlso _
               (.FunctionLimit.IsEnableWebBrowser = False) AndAlso _
               (.FunctionLimit.IsEnableAuthDevice = False) AndAlso _
               (.FunctionLimit.IsEnableFileUpload = False) AndAlso _
               (.FunctionLimit.IsEnableFileDownload = False) AndAlso _
               (.FunctionLimit.IsEnableUsbRead = False) Then

                bChk = bChk AndAlso True
            Else
                bChk = bChk AndAlso False
            End If
        End With

        With objAuthUserSetting
            If (bIsHDDInstalled = True) Or (bIsSparrowAIO = True) Then
                If bIsFAXSupported = True Then
                    ' Here fax sending must be exactly "Off", whereas the enabled check accepts
                    ' any value other than "Off".
                    If (.FunctionLimit.IsEnableBox = False) AndAlso (.FunctionLimit.EnableFaxSend2 = "Off") Then
                        bChk = bChk AndAlso True
                    Else
                        bChk = bChk AndAlso False
                    End If
                Else
                    If (.FunctionLimit.IsEnableBox = False) Then
                        bChk = bChk AndAlso True
                    Else
                        bChk = bChk AndAlso False
                    End If
                End If
            Else
                ' This branch matches the one in IsAllFunctionPermissionEnabled, so on a device
                ' without HDD or Sparrow AIO the box limit alone never separates the two results;
                ' the general limits decide.
                If (False = .FunctionLimit.IsEnableBox) Then
                    bChk = bChk AndAlso True
                Else
                    bChk = bChk AndAlso False
                End If
            End If
        End With

        Return (bChk)
    End Function
#End Region

End Class
End Namespace
