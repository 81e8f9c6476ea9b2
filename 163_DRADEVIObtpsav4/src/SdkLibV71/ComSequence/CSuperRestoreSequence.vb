' Runs a full restore of a device's authentication setup over the request channel. Execute
' snapshots the device data and prompts on the parent form's UI thread when credentials are
' needed. It then connects, logs in, reads supported functions, locks the device and checks the
' audit log before calling WriteAuthDataforSuperRestore, which writes the DeviceDataB02 snapshot:
' auth settings, public user, tracks and group boxes, users with counters and card or biometric
' data, private box owners, and then the VLAN equivalents. Each write step sets LastError and
' stops at its first failure, and progress goes out through OnProgress and NextProgress. Execute's
' Finally block unlocks the device, logs out, closes the log and raises TaskEnd.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.FirmwareVersion
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Gui.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Base
Imports DRADEVIO.bt.psa.v4.SdkLibV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV71.ComSequence
''' <summary>
''' スーパー復元リストアシーケンス
''' </summary>
Public Class CSuperRestoreSequence
    Inherits CSdkSequence
    Implements IComExecutable

#Region "フィールド"
    ''' <summary>
    ''' Returned by ExecuteResult. Execute sets it True only after every step in its Try has passed,
    ''' and several failure paths set it False explicitly; cancel and connect failures leave it as
    ''' it was.
    ''' </summary>
    Private m_result As Boolean
    '進捗イベント
    Public Event OnProgress(ByVal percentage As Integer)
    ''' <summary>
    ''' Owner of every dialog and the target of Invoke, so dialogs and Enabled changes run on the
    ''' form's UI thread. Parent must be set before Execute reaches a prompt, progressSuspend or
    ''' progressResume.
    ''' </summary>
    Private m_Parent As System.Windows.Forms.Form
    ''' <summary>
    ''' Raised with 10 by Execute, with 20 to 60 by the main write path and with 70 to 90 by the
    ''' VLAN path.
    ''' </summary>
    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
    ''' <summary>
    ''' Written by the show methods on the UI thread. Execute resets it to None before each dialog
    ''' and reads it once Invoke returns; Invoke is synchronous, so the value is already set by
    ''' then.
    ''' </summary>
    Private myDialogResult As DialogResult
    ''' <summary>
    ''' A new instance is created for each prompt, and after it closes Execute copies its edited
    ''' DeviceManagementInfo back into m_DeviceManagementInfo.
    ''' </summary>
    Private frmAdminPasswordInputView As SdkLibV71.Gui.AdminPasswordInputView
    ''' <summary>
    ''' Created only on a password-mismatch connect failure; its DeviceManagementInfoData is read
    ''' back before the second Connect.
    ''' </summary>
    Private frmCommunicationSetting As SdkLibV71.Gui.FCommunicationSetting
#End Region


#Region "スーパーリストアメソッド"

    ''' <summary>
    ''' Signature matches ParentEnable so that m_Parent.Invoke can pass the Boolean across threads.
    ''' </summary>
    Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
    ''' <summary>
    ''' Wraps the parameterless dialog-showing subs for m_Parent.Invoke.
    ''' </summary>
    Delegate Sub showMessageDelegate()

    ''' <summary>
    ''' Execute passes m_targetDevice here, so _Device and m_targetDevice are the same object in
    ''' that call. The step order is fixed: settings, then public user, tracks, users and finally
    ''' VLAN. Each failure returns False at once with LastError set, so later steps never run after
    ''' an earlier one fails.
    ''' </summary>
    Protected Function WriteAuthDataforSuperRestore(ByVal _Device As CDevice) As Boolean
        Dim _AuthMethod As CAuthMode

        ' Collections taken from the B02 snapshot before any write; the same instances feed both
        ' registration and the counter calls below.
        Dim userCollection As CUserInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
        CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
        Dim trackCollection As CTrackInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)


        ' Settings are written before the enable checks below. Those checks read AuthSetting from
        ' the snapshot, not from the device, so they do not depend on whether this write
        ' succeeded.
        If WriteAuthentication() = False Then
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
        End If
        ' The public user is written only when public access is on in the snapshot; otherwise the
        ' step is skipped without error.
        If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            If WritePublicUser() = False Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

        End If
        Dim GroupingFlag As Boolean
        '認証種別によって処理を分岐させる
        _AuthMethod = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode

        GroupingFlag = _AuthMethod.IsAuthTypeServer

        'ユーザ認証共通処理
        'プログレスバー更新
        RaiseEvent NextProgress(20)

        ' Track branch: all tracks are deleted, the snapshot tracks registered, their counters set
        ' and Group boxes reassigned. Any of the four can fail and end the method before the user
        ' branch.
        If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then

            If DeleteTrackAll(False) = False Then
                LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If

            '部門登録を行う
            If RegistTrackSetting(trackCollection) = False Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If
            RaiseEvent NextProgress(30)

            '部門カウンターの設定を行う
            If SetTrackCounter(trackCollection) = False Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            'Box を Group に変更する
            '利用者部門管理連携設定されていないと設定できない
            '部門管理時のみ実行する
            If ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If

        End If

        ' User branch, run independently of the track branch; both run when both modes are on in
        ' the snapshot.
        If isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then

            If DeleteUserAll(False) = False Then
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If


            RaiseEvent NextProgress(40)
            '利用者設定登録
            If RegistUserAuthSetting(userCollection, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If
            RaiseEvent NextProgress(50)
            ' Counters come after registration and use the same userCollection, so they refer to
            ' the users just registered.
            If SetUserCounter(userCollection) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If
            'Start CARD-76 Card info restore support
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                If WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
                'Start CARD-228 Biometric Auth Restore Error Handle
            ElseIf Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then 'CARD-92 Biometrics info restore support
                Dim biometricRegistUserList As CUserInfoCollection = Nothing

                ' Builds the list passed to WriteUserAuthData from the snapshot users instead of
                ' sending the whole collection.
                biometricRegistUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(
                    m_targetDevice.DeviceData.Authentication.UserCollection)

                If WriteUserAuthData(biometricRegistUserList, False) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If
            'End CARD-228 Biometric Auth Restore Error Handle

            RaiseEvent NextProgress(60)
            'Boxの利用者・代行者変更を行う
            '部門管理時は実行しない
            If ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList,
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection,
                    m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList) = False Then

                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If
        End If

        ' The VLAN path runs only when the device reports VLAN enabled. It sets LastError itself,
        ' so none is set here.
        If _Device.IsVLANEnable Then
            If WriteAuthDataforSuperRestoreVLAN(_Device) = False Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Mirrors the user half of WriteAuthDataforSuperRestore against DeviceDataB02VLAN, with no
    ''' track branch. It reports progress 70 to 90 and returns False at the first failing step with
    ''' LastError set.
    ''' </summary>
    Protected Function WriteAuthDataforSuperRestoreVLAN(ByVal _Device As CDevice) As Boolean

        ' Registered users from the VLAN snapshot; used for both registration and counters below.
        Dim userCollectionVLAN As CUserInfoCollection = CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection)
        CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting)

        If WriteAuthenticationVLAN() = False Then
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
        End If
        If isPublicOnVLAN(_Device.DeviceDataB02VLAN.Authentication.AuthSetting) Then
            If WritePublicUserVLAN() = False Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If
        End If

        ' The delete, register, counter, auth-data and box-owner steps run only when user auth is
        ' on in the VLAN snapshot.
        If isUserAuthOnVLAN(_Device.DeviceDataB02VLAN.Authentication.AuthSetting) Then
            If DeleteUserAllVLAN(False) = False Then
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If


            RaiseEvent NextProgress(70)
            '利用者設定登録
            If RegistUserAuthSettingVLAN(userCollectionVLAN, _Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If
            RaiseEvent NextProgress(80)
            If SetUserCounterVLAN(userCollectionVLAN) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If
            'Start CARD-76 Card info restore support
            If m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                ' DeviceDataVLAN holds a copy of DeviceDataB02VLAN at this point, because Execute
                ' replaced it before writing.
                If WriteUserAuthDataVLAN(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, False) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
                'Start CARD-92 Biometrics info restore support
            ElseIf Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                Dim biometricRegistUserList As CUserInfoCollection = Nothing

                biometricRegistUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(
                    m_targetDevice.DeviceDataVLAN.Authentication.UserCollection)

                If WriteUserAuthDataVLAN(biometricRegistUserList, False) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If

            RaiseEvent NextProgress(90)
            'Boxの利用者・代行者変更を行う
            '部門管理時は実行しない
            If ChangeBoxTypeToPrivateVLAN(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList,
                    m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList) = False Then

                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' Same algorithm as ChangeBoxTypeToPrivate, differing only in its XML log tags. For each
    ''' Private box it sends one AppReqChangeUserBoxOwner naming the box creator as the new User
    ''' owner. The reply decides whether to log success, skip the box or stop.
    ''' </summary>
    Protected Function ChangeBoxTypeToPrivateVLAN(ByVal oUserBoxList As CUserBoxList, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

        ' Same log name as the non-VLAN method, so log entries from the two cannot be told apart;
        ' only the XML log tags differ.
        Const FNC_NAMEMAP As String = "ChangeBoxTypeToPrivate"

        Dim req As String
        Dim usr As String
        ' Both timeouts go unchanged to m_Req.Request for every box.
        Dim request_time_out As Integer = 0
        Dim execute_time_out As Integer = 1000
        Dim UserBox As CBoxInfo
        Dim _Result As Boolean = True
        Dim ServerIndex As Short

        ' Maps server name to index for entries with IsEntry set. Indexer assignment overwrites,
        ' so a duplicated name keeps the index of the last entry. Example: entries A with index 1
        ' and B with index 2 make a box on server B send <ServerIndex>2</ServerIndex>.
        Dim ServerNameTable As New Hashtable

        Try
            If Not oAuthenticationServerInfoList Is Nothing Then
                For Each list As CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If list.IsEntry Then
                        ' Convert.ToInt16 throws OverflowException for an index outside -32768 to
                        ' 32767. The Catch then returns False before any box request has been
                        ' sent.
                        ServerNameTable(list.ServerName) = Convert.ToInt16(list.Index)
                    End If
                Next
            End If

            ' An empty list returns True without sending anything. A Nothing list throws, which
            ' the Catch turns into False.
            For i As Integer = 0 To oUserBoxList.Count - 1
                UserBox = oUserBoxList(i)

                ' Boxes with any other attribute are neither sent nor logged.
                If UserBox.ComInf.BoxAttribute.Attribute = "Private" Then

                    ' Hashtable.Contains throws on a Nothing key, so a box with no ServerName ends
                    ' the loop through the Catch with False.
                    If ServerNameTable.Contains(UserBox.ServerName) Then
                        ServerIndex = Convert.ToInt16(ServerNameTable(UserBox.ServerName))
                        ' Only the user name goes through SecurityElement.Escape, so "A&B" becomes
                        ' "A&amp;B". AuthKey, LockKey, BoxID and ServerIndex are inserted as they
                        ' are.
                        usr = String.Format(
                           "<AppReqChangeUserBoxOwner>" +
                           "<OperatorInfo>" +
                           "<AuthKey>{0}</AuthKey>" +
                           "</OperatorInfo>" +
                           "<LockKey>{1}</LockKey>" +
                           "<NewOwnerInfo>" +
                           "<UserType>User</UserType>" +
                           "<UserName>{2}</UserName>" +
                           "{3}" +
                           "</NewOwnerInfo>" +
                           "<BoxInfo>" +
                           "<BoxID>{4}</BoxID>" +
                           "</BoxInfo>" +
                           "</AppReqChangeUserBoxOwner>",
                           Me.m_AuthKey,
                           Me.m_LockKey,
                           System.Security.SecurityElement.Escape(UserBox.CreateInf.UserName),
                           String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString),
                           UserBox.BoxID)
                    Else
                        ' Same message with {3} empty, so NewOwnerInfo carries no ServerIndex
                        ' element when the box's server is not in the table.
                        usr = String.Format(
                           "<AppReqChangeUserBoxOwner>" +
                           "<OperatorInfo>" +
                           "<AuthKey>{0}</AuthKey>" +
                           "</OperatorInfo>" +
                           "<LockKey>{1}</LockKey>" +
                           "<NewOwnerInfo>" +
                           "<UserType>User</UserType>" +
                           "<UserName>{2}</UserName>" +
                           "{3}" +
                           "</NewOwnerInfo>" +
                           "<BoxInfo>" +
                           "<BoxID>{4}</BoxID>" +
                           "</BoxInfo>" +
                           "</AppReqChangeUserBoxOwner>",
                           Me.m_AuthKey,
                           Me.m_LockKey,
                           System.Security.SecurityElement.Escape(UserBox.CreateInf.UserName),
                           String.Empty,
                           UserBox.BoxID)
                    End If


                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivateVLAN_In", usr)

                    req = Me.m_Req.Request("AppReqChangeUserBoxOwner", request_time_out, execute_time_out, usr)

                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivateVLAN_Out", req)

                    ' Keeps the most recent reply in the shared field, so after a stop it holds
                    ' the failing box's reply.
                    m_Response = req
                    ' A non-Ack reply stores the parsed fault in m_Fault before the
                    ' continue-or-stop decision.
                    If Utility.CMessageUtility.IsAck(req, Me.m_MessageNamespace) = False Then
                        Me.m_Fault = Utility.CMessageUtility.GetFault(req, Me.m_MessageNamespace)

                        log(FNC_NAMEMAP, False, UserBox.BoxID, UserBox.CreateInf.UserName)

                        ' When CanContinueBoxChange is True a failed box is only logged and
                        ' _Result stays True. For example, three Private boxes that all fail still
                        ' return True, with m_Fault holding the last fault.
                        If Me.CanContinueBoxChange = True Then
                            Continue For
                        Else
                            _Result = False
                            Exit For
                        End If
                    Else
                        log(FNC_NAMEMAP, True, UserBox.BoxID, UserBox.CreateInf.UserName)
                    End If
                End If

            Next i
        Catch ex As Exception
            ' Owners already changed before the exception stay changed, and the remaining boxes
            ' are not attempted.
            _Result = False
            log(FNC_NAMEMAP, False, "Exception", "Exception")
        End Try

        Return _Result

    End Function

    ''' <summary>
    ''' Builds the same server table and request per Private box as ChangeBoxTypeToPrivateVLAN. It
    ''' has the same continue-or-stop rule and the same exception handling, and only its XML log
    ''' tags differ.
    ''' </summary>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

        Const FNC_NAMEMAP As String = "ChangeBoxTypeToPrivate"

        Dim req As String
        Dim usr As String
        Dim request_time_out As Integer = 0
        Dim execute_time_out As Integer = 1000
        Dim UserBox As CBoxInfo
        Dim _Result As Boolean = True
        Dim ServerIndex As Short

        ' Server name to Int16 index, filled only from entries with IsEntry set; a later duplicate
        ' name overwrites an earlier one.
        Dim ServerNameTable As New Hashtable

        Try
            If Not oAuthenticationServerInfoList Is Nothing Then
                For Each list As CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If list.IsEntry Then
                        ServerNameTable(list.ServerName) = Convert.ToInt16(list.Index)
                    End If
                Next
            End If

            For i = 0 To oUserBoxList.Count - 1
                UserBox = oUserBoxList(i)

                If UserBox.ComInf.BoxAttribute.Attribute = "Private" Then

                    ' The ServerIndex element is added only for boxes whose ServerName matched an
                    ' entered server.
                    If ServerNameTable.Contains(UserBox.ServerName) Then
                        ServerIndex = Convert.ToInt16(ServerNameTable(UserBox.ServerName))
                        usr = String.Format(
                           "<AppReqChangeUserBoxOwner>" +
                           "<OperatorInfo>" +
                           "<AuthKey>{0}</AuthKey>" +
                           "</OperatorInfo>" +
                           "<LockKey>{1}</LockKey>" +
                           "<NewOwnerInfo>" +
                           "<UserType>User</UserType>" +
                           "<UserName>{2}</UserName>" +
                           "{3}" +
                           "</NewOwnerInfo>" +
                           "<BoxInfo>" +
                           "<BoxID>{4}</BoxID>" +
                           "</BoxInfo>" +
                           "</AppReqChangeUserBoxOwner>",
                           Me.m_AuthKey,
                           Me.m_LockKey,
                           System.Security.SecurityElement.Escape(UserBox.CreateInf.UserName),
                           String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString),
                           UserBox.BoxID)
                    Else
                        usr = String.Format(
                           "<AppReqChangeUserBoxOwner>" +
                           "<OperatorInfo>" +
                           "<AuthKey>{0}</AuthKey>" +
                           "</OperatorInfo>" +
                           "<LockKey>{1}</LockKey>" +
                           "<NewOwnerInfo>" +
                           "<UserType>User</UserType>" +
                           "<UserName>{2}</UserName>" +
                           "{3}" +
                           "</NewOwnerInfo>" +
                           "<BoxInfo>" +
                           "<BoxID>{4}</BoxID>" +
                           "</BoxInfo>" +
                           "</AppReqChangeUserBoxOwner>",
                           Me.m_AuthKey,
                           Me.m_LockKey,
                           System.Security.SecurityElement.Escape(UserBox.CreateInf.UserName),
                           String.Empty,
                           UserBox.BoxID)
                    End If


                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", usr)

                    req = Me.m_Req.Request("AppReqChangeUserBoxOwner", request_time_out, execute_time_out, usr)

                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", req)

                    m_Response = req
                    ' Failure handling is identical to the VLAN method: the fault is stored, then
                    ' the loop skips the box or stops depending on CanContinueBoxChange.
                    If Utility.CMessageUtility.IsAck(req, Me.m_MessageNamespace) = False Then
                        Me.m_Fault = Utility.CMessageUtility.GetFault(req, Me.m_MessageNamespace)

                        log(FNC_NAMEMAP, False, UserBox.BoxID, UserBox.CreateInf.UserName)

                        If Me.CanContinueBoxChange = True Then
                            Continue For
                        Else
                            _Result = False
                            Exit For
                        End If
                    Else
                        log(FNC_NAMEMAP, True, UserBox.BoxID, UserBox.CreateInf.UserName)
                    End If
                End If

            Next i
        Catch ex As Exception
            _Result = False
            log(FNC_NAMEMAP, False, "Exception", "Exception")
        End Try

        Return _Result

    End Function

    ''' <summary>
    ''' Reassigns every box whose attribute is "Group" to its track as a Track owner. It follows the
    ''' same send, Ack check and continue-or-stop pattern as the private-box methods, and log names
    ''' carry the suffix "_Group".
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean

        Const FNC_NAMEMAP As String = "ChangeBoxTypeToPrivate"

        Dim req As String
        Dim usr As String
        Dim request_time_out As Integer = 0
        Dim execute_time_out As Integer = 1000
        Dim UserBox As CBoxInfo
        Dim _Result As Boolean = True

        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                UserBox = oUserBoxList(i)

                If UserBox.ComInf.BoxAttribute.Attribute = "Group" Then

                    ' TrackID fills both UserName and TrackID, and ServerIndex is always 1. For
                    ' example, BoxID 5 with TrackID 12 sends
                    ' <UserName>12</UserName><ServerIndex>1</ServerIndex><TrackID>12</TrackID> and
                    ' <BoxID>5</BoxID>; none of these values is escaped.
                    usr = String.Format(
                        "<AppReqChangeUserBoxOwner>" +
                        "<OperatorInfo>" +
                        "<AuthKey>{0}</AuthKey>" +
                        "</OperatorInfo>" +
                        "<LockKey>{1}</LockKey>" +
                        "<NewOwnerInfo>" +
                        "<UserType>Track</UserType>" +
                        "<UserName>{2}</UserName>" +
                        "<ServerIndex>1</ServerIndex>" +
                        "<TrackID>{3}</TrackID>" +
                        "</NewOwnerInfo>" +
                        "<BoxInfo>" +
                        "<BoxID>{4}</BoxID>" +
                        "</BoxInfo>" +
                        "</AppReqChangeUserBoxOwner>",
                        Me.m_AuthKey,
                        Me.m_LockKey,
                        UserBox.TrackID,
                        UserBox.TrackID,
                        UserBox.BoxID)

                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", usr)

                    req = Me.m_Req.Request("AppReqChangeUserBoxOwner", request_time_out, execute_time_out, usr)

                    myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", req)

                    m_Response = req
                    If Utility.CMessageUtility.IsAck(req, Me.m_MessageNamespace) = False Then
                        Me.m_Fault = Utility.CMessageUtility.GetFault(req, Me.m_MessageNamespace)

                        ' Logs the box's TrackID where the private-box methods log the creator
                        ' name.
                        log(FNC_NAMEMAP & "_Group", False, UserBox.BoxID, UserBox.TrackID)

                        If Me.CanContinueBoxChange = True Then
                            Continue For
                        Else

                            _Result = False
                            Exit For
                        End If
                    Else
                        log(FNC_NAMEMAP & "_Group", True, UserBox.BoxID, UserBox.TrackID)
                    End If
                End If
            Next i

        Catch ex As Exception
            _Result = False
            log(FNC_NAMEMAP & "_Group", False, "Exception", "Exception")
        End Try


        Return _Result

    End Function
#End Region

    ''' <summary>
    ''' Both accessors pass through Copy(). Execute replaces m_targetDevice.DeviceData and
    ''' DeviceDataVLAN, so callers see those changes only by reading this property again.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_targetDevice.Copy()
        End Get
        Set(ByVal value As CDevice)
            m_targetDevice = value.Copy()
        End Set
    End Property


    ''' <summary>
    ''' Also passed through Copy(). Execute reassigns m_DeviceManagementInfo from the dialogs and
    ''' may blank the Open API credentials, so Get after Execute returns the updated data.
    ''' </summary>
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo.Copy()
        End Get
        Set(ByVal value As CDeviceManagementInfo)
            m_DeviceManagementInfo = value.Copy()
        End Set
    End Property

    ''' <summary>
    ''' Work runs in a Try whose Finally does the cleanup, so Exit Try, Return and exceptions all
    ''' reach the logout and TaskEnd code. Dialogs are marshalled to m_Parent with Invoke, so
    ''' Execute is expected to run on a thread other than the parent's UI thread.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        RaiseEvent OnProgress(10)
        RaiseEvent NextProgress(10)
        'OPS-88
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
        m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
        'VLAN
        m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB01VLAN.Copy()
        m_AfterDeviceDataVLAN = m_targetDevice.DeviceDataVLAN.Copy()
        m_targetDevice.DeviceDataVLAN = m_targetDevice.DeviceDataB02VLAN.Copy
        ' Reset here because the Finally block uses LastError to choose the error lookup and the
        ' log footer.
        LastError = ESDKLIBERROR.NO_ERROR


        Try

        'ログの初期化を行う
        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

        ' Without a saved admin password the user is asked first. The parent is disabled and
        ' progress paused while the modal dialog is open, and Cancel ends with USER_CANCEL.
        If Me.m_DeviceManagementInfo.AdminInfo.SavePassword = False Then
            frmAdminPasswordInputView = New SdkLibV71.Gui.AdminPasswordInputView
            myDialogResult = DialogResult.None
            frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
            '一時待機
            progressSuspend()
            ' Invoke blocks this thread until the dialog closes, so myDialogResult is final on the
            ' next line.
            m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
            If myDialogResult = DialogResult.Cancel Then
                progressResume()
                LastError = ESDKLIBERROR.USER_CANCEL
                Exit Try
            End If
            ' The dialog's edited copy replaces the stored info, so Connect and Login use what the
            ' user entered.
            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
            ''待機解除
            progressResume()
        End If
        ' Only a password-mismatch fault gets one retry, after the communication-setting dialog;
        ' any other connect failure ends with CONNECT.
        If Connect(m_DeviceManagementInfo) = False Then
            ' Relies on Connect having filled m_Fault with the device's fault detail.
            If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                frmCommunicationSetting = New SdkLibV71.Gui.FCommunicationSetting
                myDialogResult = DialogResult.None
                frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                '一時待機
                progressSuspend()
                m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                If myDialogResult = DialogResult.Cancel Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    ' Return inside the Try still runs the Finally block, so cleanup and TaskEnd
                    ' happen on this path too.
                    Return
                End If
                ''待機解除
                progressResume()
                m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                If Connect(m_DeviceManagementInfo) = False Then
                    ' When the user chose not to save them, the Open API credentials are blanked
                    ' after the retry whether it failed or succeeded.
                    If m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                        m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                        m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                    End If
                    LastError = ESDKLIBERROR.CONNECT
                    Return
                End If
                If m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                    m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                    m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                End If
            Else
                m_LastError = ESDKLIBERROR.CONNECT
                Return
            End If
        End If

        ' A failed login gets one retry after the admin password prompt; a second failure ends
        ' with LOGIN.
        If Login() = False Then
            frmAdminPasswordInputView = New SdkLibV71.Gui.AdminPasswordInputView
            myDialogResult = DialogResult.None
            frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
            '一時待機
            progressSuspend()
            m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
            If myDialogResult = DialogResult.Cancel Then
                progressResume()
                LastError = ESDKLIBERROR.USER_CANCEL
                Exit Try
            End If
            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
            ''待機解除
            progressResume()
            If Login() = False Then
                LastError = ESDKLIBERROR.LOGIN
                m_result = False
                Exit Try
            End If
        End If

        ' Thread.Sleep takes milliseconds; a value of 0 skips the wait.
        If AFTER_LOGIN_WAIT <> 0 Then
            System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
        End If

        If GetDeviceInfo_SupportFunction() = False Then
            LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
            m_result = False
            Exit Try
        End If

        ' A failed lock ends the run, and the Finally block still calls ExitDeviceLock.
        If EnterDeviceLock() = False Then
            LastError = ESDKLIBERROR.DEVICE_LOCK
            m_result = False
            Exit Try
        End If

        Dim auditStatus As EAuditLogStatus

        ' A failure to read the audit status is reported with the GET_SUPPORTFUNCTION code.
        If GetAuditLogStatus(auditStatus) = False Then
            LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
            m_result = False
            Exit Try
        End If

        ' A full audit log stops the run with UNKNOWN after the error box; nothing has been
        ' written by this point.
        If auditStatus = EAuditLogStatus.Full Then
            Dim messageDlg As CMessageBox
            messageDlg = New CMessageBox
            progressResume()
            CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
            LastError = ESDKLIBERROR.UNKNOWN
            m_result = False
            Exit Try
        End If

        ' A nearly full log asks the user. No cancels with USER_CANCEL, Yes continues.
        If auditStatus = EAuditLogStatus.NearFull Then
            Dim messageDlg As CMessageBox
            messageDlg = New CMessageBox
            progressSuspend()
            If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                progressResume()
                LastError = ESDKLIBERROR.USER_CANCEL
                m_result = False
                Exit Try
            End If
            progressResume()
        End If

        ' When the SuperRestore function is not loaded, nothing is written, yet m_result still
        ' becomes True and LastError stays NO_ERROR.
        If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.SuperRestore) = True Then
            ' SS-97/SS-99 Super Restore Progress Details and New Text
            RaiseEvent OnProgress(20)

            ' Passes the working device, whose DeviceData and DeviceDataVLAN now hold the B02
            ' copies.
            If Not WriteAuthDataforSuperRestore(m_targetDevice) Then
                m_result = False
                Exit Try
            End If

            ' SS-97/SS-99 Super Restore Progress Details and New Text
            RaiseEvent OnProgress(95)

            ' Reads the auth data back after writing. GetAuthDataVLAN runs whether or not the
            ' device has VLAN enabled.
            If GetAuthData() = False Then
                m_result = False
                Exit Try
            End If
            If GetAuthDataVLAN() = False Then 'VLAN
                m_result = False
                Exit Try
            End If
        End If
        m_result = True

        Catch ex As Exception
            ' Any unhandled exception becomes UNKNOWN, and m_result keeps whatever value it had.
            LastError = ESDKLIBERROR.UNKNOWN
        Finally


            ' Cleanup order: fault lookup, unlock, wait, status, logout, wait, footer and log
            ' close. An exception here skips the rest and is swallowed, but TaskEnd is still
            ' raised.
            Try
                ' The Open API error is fetched only for failed runs, before the session is
                ' closed.
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    GetLastOpenApiError()
                End If

                ExitDeviceLock()

                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If


                GetDeviceStatus()

                Logout()


                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If


                ''//正常終了
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    ' The footer reflects LastError as it stands at this point, after cleanup.
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                Try
                    myLogger.Close()
                Catch ex As Exception

                End Try
            Catch ex As Exception
            Finally
                RaiseEvent TaskEnd()
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Pauses progress first and then disables the parent through Invoke; progressResume does the
    ''' reverse in the opposite order.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), False)
    End Sub
    Private Sub progressResume()
        m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), True)
        RaiseEvent PauseProgress(True)
    End Sub

    ''' <summary>
    ''' True only when Execute reached the end of its Try during the last run.
    ''' </summary>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_result
        End Get
    End Property

    ''' <summary>
    ''' faultcode is stored as text. CInt throws when it is not numeric, and both accessors throw
    ''' when m_Fault is Nothing.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal value As Integer)
            m_Fault.faultcode = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes m_LastError, which the Connect failure path sets directly.
    ''' </summary>
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the fault text stored by the last non-Ack reply or by the connection steps.
    ''' </summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property


    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string once myLogger has been set to Nothing, rather than throwing.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property

    ''' <summary>
    ''' Changes the form directly, so it must be reached through m_Parent.Invoke from the worker
    ''' thread.
    ''' </summary>
    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub

    ''' <summary>
    ''' Opens the dialog modally with m_Parent as owner; the result is read by Execute after Invoke
    ''' returns.
    ''' </summary>
    Private Sub showAdminPasswordInputView()
        myDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
    End Sub
    Private Sub ShowCommunicationSettingDialog()
        myDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
    End Sub

#Region "Commoｎ Event "

    ''' <summary>
    ''' Raised once from the innermost Finally of Execute, after the log is closed.
    ''' </summary>
    Private Event TaskEnd() Implements IComExecutable.TakEnd

    ''' <summary>
    ''' Raised with False when a dialog pauses progress and True when progress resumes.
    ''' </summary>
    Public Event PauseProgress(ByVal IsPause As Boolean) Implements IComExecutable.PauseProgress

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            m_Parent = value
        End Set
    End Property

#End Region

#Region "Operation Box Event "
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
#End Region

#Region "UserBoxDeleteOption "
    Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

    ''' <summary>
    ''' There is no getter; the value is kept only in myBoxDeleteOption.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal Value As CSdkSequence.EUserBoxDeleteOption)
            myBoxDeleteOption = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Closes the logger in place after the base constructor and replaces it with a CFileLogger
    ''' writing _LogFileName in _LogFolder, so this run's log goes to the caller's file.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
        MyBase.New(_LogFolder, _DataFolder)
        myLogger.Close()
        myLogger = Nothing
        myLogger = New Logger.CFileLogger(_LogFolder, _LogFileName)
    End Sub

End Class
End Namespace
