#Region " Option Definition "

Option Strict On
Option Explicit On

#End Region

#Region " Imports "


Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.Counter
Imports System

#End Region

Namespace GUI
Partial Public Class CParameterInfo


#Region " Tree Item List (ParameterTree) "


    ''' <summary>
    ''' Reloads the IPv6 admission panel and then the rejection panel from the given settings,
    ''' calling ResetObjectToGUI before ReviewSubItem on each so the review runs on freshly loaded
    ''' values; unlike the other updaters there is no Nothing check on the looked-up panel.
    ''' </summary>
    Public Overloads Sub UpDateIpv6filteringTree(ByVal objDeviceAdminSetting As CDeviceAdminSetting)

        Dim objPanel As Object ' MfpIPv6AdmissionSetting: out of the build
        objPanel = Me.myAbstractMfpView(TreeItem_Ipv6FilterAdmission)
        CallByName(objPanel, "ResetObjectToGUI", CallType.Method, objDeviceAdminSetting)
        CallByName(objPanel, "ReviewSubItem", CallType.Method)
        objPanel = Nothing

        Dim objPanel2 As Object ' MfpIPv6RejectionSetting: out of the build
        objPanel2 = Me.myAbstractMfpView(TreeItem_Ipv6FilterRejection)
        CallByName(objPanel2, "ResetObjectToGUI", CallType.Method, objDeviceAdminSetting)
        CallByName(objPanel2, "ReviewSubItem", CallType.Method)
        objPanel2 = Nothing

    End Sub

    Public Overloads Sub UpDateDistributedScanSettingTree(ByVal objDeviceAdminSetting As CDeviceAdminSetting)

        ' The panel for this tree item may not exist, so the refresh is skipped when the lookup
        ' returns Nothing; the argument is not passed on, only SetControlEnable is invoked.
        If Not (Me.myAbstractMfpView(TreeItem_DistributedScan) Is Nothing) Then


            Dim objPanel As Object ' MfpDistributedScanSetting: out of the build
            objPanel = Me.myAbstractMfpView(TreeItem_DistributedScan)
            CallByName(objPanel, "SetControlEnable", CallType.Method)
            objPanel = Nothing

        End If
    End Sub

    Public Overloads Sub UpDateDpwsExtensionSettingTree(ByVal objDeviceAdminSetting As CDeviceAdminSetting)

        If Not (Me.myAbstractMfpView(TreeItem_DpwsExtension) Is Nothing) Then


            Dim objPanel As Object ' MfpDpwsExtensionSetting: out of the build
            objPanel = Me.myAbstractMfpView(TreeItem_DpwsExtension)
            CallByName(objPanel, "SetControlEnable", CallType.Method)
            objPanel = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Asks the LDAP server panel to run Refresh2Temp when that panel exists;
    ''' SetEnabledAuthLdapServerSettingTree below uses the same lookup but calls SetEnabled instead.
    ''' </summary>
    Public Overloads Sub UpDateAuthLdapServerSettingTree()

        If Not (Me.myAbstractMfpView(TreeItem_AuthLdapServerSetting) Is Nothing) Then

            Dim objPanel As Object ' MfpAuthLdapServerSetting: out of the build
            objPanel = Me.myAbstractMfpView(TreeItem_AuthLdapServerSetting)
            CallByName(objPanel, "Refresh2Temp", CallType.Method)
            objPanel = Nothing

        End If
    End Sub

    Public Overloads Sub SetEnabledAuthLdapServerSettingTree()

        If Not (Me.myAbstractMfpView(TreeItem_AuthLdapServerSetting) Is Nothing) Then

            Dim objPanel As Object ' MfpAuthLdapServerSetting: out of the build
            objPanel = Me.myAbstractMfpView(TreeItem_AuthLdapServerSetting)
            CallByName(objPanel, "SetEnabled", CallType.Method)
            objPanel = Nothing

        End If
    End Sub


    Public Overloads Sub UpDatePrintEasyAuthentication()

        If Not (Me.myAbstractMfpView(TreeItem_PrintEasyAuthentication) Is Nothing) Then

            Dim objPanel As Object ' MfpPrintEasyAuthentication: out of the build
            objPanel = Me.myAbstractMfpView(TreeItem_PrintEasyAuthentication)
            CallByName(objPanel, "Refresh2Temp", CallType.Method)
            objPanel = Nothing

        End If
    End Sub

    Public Overloads Sub SetEnabledPrintEasyAuthentication()

        If Not (Me.myAbstractMfpView(TreeItem_PrintEasyAuthentication) Is Nothing) Then

            Dim objPanel As Object ' MfpPrintEasyAuthentication: out of the build
            objPanel = Me.myAbstractMfpView(TreeItem_PrintEasyAuthentication)
            CallByName(objPanel, "SetEnabled", CallType.Method)
            objPanel = Nothing

        End If
    End Sub

#End Region

#Region " Domain Name (DomainName) "


    ''' <summary>
    ''' Picks the field that serves as the domain for each server type: the Active Directory domain,
    ''' the LDAP server address, or the NTLM domain for both NTLM and NTLMv2. An unregistered entry
    ''' or any other type gives "".
    ''' </summary>
    Public Overloads Function GetDomainName(ByVal objAuthenticationServerInfo As UserAuth.Parameter.CAuthenticationServerInfo) As String

        With objAuthenticationServerInfo

            If .IsEntry() Then

                Select Case .WhatIsMyServerType()

                    Case Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                        Return .ActiveDirectoryInfo.ActiveDirectoryDomain


                    Case Device.Common.CEnumDefine.AuthServerType.Ldap
                        Return .LdapServerInfo.ServerAddress

                    Case Device.Common.CEnumDefine.AuthServerType.Ntlm
                        Return .NtlmInfo.NtlmDomain

                    Case Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                        Return .NtlmInfo.NtlmDomain

                    Case Else
                        Return ""

                End Select

            Else ' Not Entry()

                Return ""

            End If

        End With


    End Function

#End Region

#Region " ServerName (ServerName) "

    ''' <summary>
    ''' Returns the stored server name only when the entry is registered (IsEntry), otherwise "".
    ''' </summary>
    Public Overloads Function GetServerName(ByVal objAuthenticationServerInfo As UserAuth.Parameter.CAuthenticationServerInfo) As String

        With objAuthenticationServerInfo

            If .IsEntry() Then

                Return .ServerName

            Else ' Not Entry()

                Return ""

            End If

        End With

    End Function

#End Region

#Region " ServerType Name (ServerTypeName) "

    ''' <summary>
    ''' Maps the server type to a display string by fixed index into myServerType: Active Directory
    ''' 0, LDAP 1, NTLM 2, NTLMv2 3. This check uses IsExist rather than the IsEntry used by the two
    ''' functions above.
    ''' </summary>
    Public Overloads Function GetServerTypeName(ByVal objAuthenticationServerInfo As UserAuth.Parameter.CAuthenticationServerInfo) As String

        With objAuthenticationServerInfo

            If .IsExist() Then

                Select Case .WhatIsMyServerType()

                    Case Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                        Return Me.myServerType(0)

                    Case Device.Common.CEnumDefine.AuthServerType.Ldap
                        Return Me.myServerType(1)

                    Case Device.Common.CEnumDefine.AuthServerType.Ntlm
                        Return Me.myServerType(2)

                    Case Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                        Return Me.myServerType(3)

                    Case Else
                        Return ""

                End Select

            Else ' Not Entry()

                Return ""

            End If

        End With

    End Function

#End Region

#Region " MailReceiveSmtp SSLType Name (MailReceiveSmtpSLLTypeName) "

    ''' <summary>
    ''' Converts the stored SSL setting value into its display text; the match is case-sensitive, so
    ''' "off" or any unknown value yields "".
    ''' </summary>
    Public Function GetMailReceiveSmtpSslTypeName(ByVal strSslType As String) As String

        Select Case strSslType
            Case "Off"
                Return Me.myMailReceiveSmtp_SslTypeOff
            Case "SslOnly"
                Return Me.myMailReceiveSmtp_SslTypeSslOnly
            Case "SslBoth"
                Return Me.myMailReceiveSmtp_SslTypeSslBoth
            Case Else
                Return ""
        End Select

    End Function

#End Region
#Region " Server Setting "


    ''' <summary>
    ''' Server settings apply when the device auth method is "None" or "CardAuth"; "BiometricAuth"
    ''' and any other value give False.
    ''' </summary>
    Public Function DoServerSetting(ByVal objAuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
        Select Case objAuthDeviceSetting.DeviceAuthMethod
            Case "None"
                Return True
            Case "BiometricAuth"
                Return False
            Case "CardAuth"
                Return True
            Case Else
                Return False
        End Select
    End Function

#End Region

    Public ReadOnly Property Prohibition() As String
        Get
            Return Me.myProhibition
        End Get
    End Property
    '「制限する」にチェック
    Public ReadOnly Property LimitsMessage() As String
        Get
            Return Me.myLimitsMessage
        End Get
    End Property
    '「制限しない」にチェック
    Public ReadOnly Property NotLimitsMessage() As String
        Get
            Return Me.myNotLimitsMessage
        End Get
    End Property

    ''' <summary>
    ''' Needs both the prefix/suffix capability and an installed HDD; And evaluates both sides. Any
    ''' exception while walking the device data chain, such as a missing part, is caught and turned
    ''' into False.
    ''' </summary>
    Public Function IsSupportPrefixSuffix(ByVal objDeviceInfo As CDevice) As Boolean
        Try
            With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection
                Return .IsPrefixSuffix And objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
            End With
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Binary search of the shared table mySysOidTblIsMinerva for key, returning its index or -1
    ''' for no match or an empty key. The table is re-sorted in place on each call, so its order is
    ''' changed for every other user of that shared array.
    ''' </summary>
    Private Shared Function Sys_BSearch(ByVal key As String) As Integer
        Dim low As Integer = 0
        Dim middle As Integer
        Dim high As Integer
        Dim compare As Integer
        Dim myComparerOrdinal As System.StringComparer

        If key Is Nothing OrElse key = "" Then
            Return -1
        End If

        high = mySysOidTblIsMinerva.Length - 1

        myComparerOrdinal = System.StringComparer.OrdinalIgnoreCase

        Array.Sort(mySysOidTblIsMinerva, myComparerOrdinal)

        While (low <= high)
            ' CInt rounds half to even, so low 0 and high 3 give 1.5, which becomes middle 2.
            middle = CInt((high + low) / 2)
            compare = String.Compare(key, mySysOidTblIsMinerva(middle))
            If compare = 0 Then
                Return middle
            ElseIf compare > 0 Then
                low = middle + 1
            Else
                high = middle - 1
            End If
        End While

        Return -1

    End Function

    ''' <summary>
    ''' Drops the last dot-separated segment and looks the rest up in the table, so "a.b.c.d" is
    ''' searched as "a.b.c". Input with fewer than three segments, including an empty string (Split
    ''' gives one element), is treated as a match and returns True without any lookup.
    ''' </summary>
    Public Shared Function IsMinervaDevice(ByVal sSysOid As String) As Boolean
        Dim strarrData() As String
        Dim strSearch As String = ""
        strarrData = Split(sSysOid, ".")
        If strarrData.Length < 3 Then
            Return True
        Else
            For nCnt As Integer = 0 To strarrData.Length - 2
                If strSearch = "" Then
                    strSearch = strarrData(nCnt)
                Else
                    strSearch = strSearch & "." & strarrData(nCnt)
                End If
            Next

            If Sys_BSearch(strSearch) = -1 Then
                Return False
            End If
            Return True
        End If

    End Function

    Public Property UserTrackBoxDeleteON() As Boolean
        Get
            Return Me.myUserTrackBoxDeleteON
        End Get
        Set(ByVal Value As Boolean)
            Me.myUserTrackBoxDeleteON = Value
        End Set
    End Property

    Public ReadOnly Property ManageOnCardID() As String
        Get
            Return Me.myManageOnCardID
        End Get
    End Property


    Public ReadOnly Property ManageOnUserNameAttribute() As String
        Get
            Return Me.myManageOnUserNameAttribute
        End Get
    End Property

#Region " AppOption "

    ''' <summary>
    ''' Loads the option file through CAppOption.CreateInstance, using the path built by
    ''' GetAppOptionPath.
    ''' </summary>
    Shared Function GetAppOption() As CAppOption
        Return CAppOption.CreateInstance(CParameterInfo.GetAppOptionPath())
    End Function
    ''' <summary>
    ''' Builds "&lt;LocalApplicationData&gt;\DRADEVIO\PSDA\Systemdata\AppOption.xml", creating the
    ''' DRADEVIO and PSDA folders when they are missing. The Systemdata folder is not created here.
    ''' </summary>
    Private Shared Function GetAppOptionPath() As String

        Const fileName As String = "{0}\Systemdata\AppOption.xml"

        'ローカルアプリケーションデータフォルダ(Windows)
        Const folder1 As String = "{0}\DRADEVIO"
        Const folder2 As String = "{0}\PSDA"

        Dim path1 As String = Application.StartupPath
        Dim path2 As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

        Dim tmpPath As String = ""
        Dim appOptionPath As String = ""

        'ローカルアプリケーションデータフォルダ
        tmpPath = String.Format(folder1, path2)
        If Not System.IO.Directory.Exists(tmpPath) Then System.IO.Directory.CreateDirectory(tmpPath)
        tmpPath = String.Format(folder2, tmpPath)
        If Not System.IO.Directory.Exists(tmpPath) Then System.IO.Directory.CreateDirectory(tmpPath)
        appOptionPath = tmpPath
        Return String.Format(fileName, appOptionPath)
    End Function


#End Region

#Region " Server Setting "


    ''' <summary>
    ''' True for "MiddleServer" and "DeviceAndExtServer", and for "Server" only when a middle server
    ''' is in use. For "Server" without a middle server, control leaves the Select without a Return,
    ''' so the function ends with the Boolean default False.
    ''' </summary>
    Public Function DoAuthExtServerSetting(ByVal objAuthmode As UserAuth.Parameter.CAuthMode) As Boolean
        Select Case objAuthmode.AuthType
            Case "Server"
                If objAuthmode.IsMiddleServerUse Then
                    Return True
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

#Region " Middle Setting "


    ''' <summary>
    ''' Middle-server settings apply for "MiddleServer", or for "Server" when IsMiddleServerUse is
    ''' set; every other auth type gives False.
    ''' </summary>
    Public Function DoAuthMiddleServerSetting(ByVal objAuthmode As UserAuth.Parameter.CAuthMode) As Boolean
        Select Case objAuthmode.AuthType
            Case "MiddleServer"
                Return True
            Case "Server"
                If objAuthmode.IsMiddleServerUse Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select

    End Function

#End Region

    ''' <summary>
    ''' Compares CounterManagement with "On" ignoring case by upper-casing both sides, so "ON" and
    ''' "on" also return True.
    ''' </summary>
    Public Function DoExServerDownSetting(ByVal objAuthmode As UserAuth.Parameter.CAuthMode) As Boolean

        If objAuthmode.CounterManagement.ToUpper = "On".ToUpper Then
            Return True
        Else
            Return False
        End If

    End Function

    Enum DataExistStatus
        ''' <summary>データ設定あり</summary>
        ExistEntryData = 0
        ''' <summary>データ設定なし</summary>
        NoEntryData = 1

    End Enum

    Enum DataEmptyStatus
        Normal = 0
        ''' <summary>データ登録数上限あり</summary>
        LimitOver = 1
    End Enum

    Enum AbbrType
        ''' <summary>短縮ダイヤル</summary>
        SpeedDial = 0
        ''' <summary>プログラムキー</summary>
        ProgramKey = 1
    End Enum

    Private Enum NodeType
        ''' <summary>変更無</summary>
        Normal = 0
        ''' <summary>変更あり</summary>
        Edited = 1
        ''' <summary>エラー発生</summary>
        OnError = 2
    End Enum

    Private Function IsFax2SenderEnable(ByVal objDevice As CDevice) As Boolean
        Dim objFaxSenderInfo As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo
        Dim IsRegisterSender As Boolean
        ' Scans the entire sender list; a single registered entry is enough, whichever line it
        ' belongs to.
        For Each objFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
            If objFaxSenderInfo.IsEntry = True Then
                IsRegisterSender = True
            End If
        Next
        If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd = True Then
            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True Then
                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting <> "ReceiveOnly" Then
                    If IsRegisterSender = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same rule as IsFax2SenderEnable, applied to the third-line support flag and Line3Setting.
    ''' </summary>
    Private Function IsFax3SenderEnable(ByVal objDevice As CDevice) As Boolean
        Dim objFaxSenderInfo As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo
        Dim IsRegisterSender As Boolean
        For Each objFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
            If objFaxSenderInfo.IsEntry = True Then
                IsRegisterSender = True
            End If
        Next
        If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd = True Then
            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True Then
                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting <> "ReceiveOnly" Then
                    If IsRegisterSender = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same rule as IsFax2SenderEnable, applied to the fourth-line support flag and Line4Setting.
    ''' </summary>
    Private Function IsFax4SenderEnable(ByVal objDevice As CDevice) As Boolean
        Dim objFaxSenderInfo As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo
        Dim IsRegisterSender As Boolean
        For Each objFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
            If objFaxSenderInfo.IsEntry = True Then
                IsRegisterSender = True
            End If
        Next
        If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th = True Then
            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True Then
                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting <> "ReceiveOnly" Then
                    If IsRegisterSender = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
End Class
End Namespace
