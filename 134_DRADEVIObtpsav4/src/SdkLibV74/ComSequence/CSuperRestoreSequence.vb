' Runs a super restore against one device. Execute first swaps the restore snapshots into the
' working device data. It then connects and logs in, asking the user on the parent form's thread
' for an admin password or communication settings when needed. It reads the supported functions,
' takes the device lock and checks the audit log state. When the AuthSetting function is loaded,
' WriteAuthDataforSuperRestore and its VLAN counterpart write authentication settings, public
' user, tracks, users, counters, auth data and box owners in a fixed order, stopping at the first
' failure with LastError set. The Finally block releases the lock, logs out, writes the log
' footer, closes the logger and raises TakEnd.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Converter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box

Namespace SdkLibV74.ComSequence
    ''' <summary>
    ''' A host sets Parent, Device and DeviceManagementInfo, calls Execute, then reads ExecuteResult
    ''' and the error properties. The connection, request object, keys, fault and device-data
    ''' members used here come from CSdkSequence.
    ''' </summary>
    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "Private member"
        ''' <summary>
        ''' Execute sets this True only after every step has succeeded. Its failure paths either set
        ''' it False or leave it as it was.
        ''' </summary>
        Private m_result As Boolean

        ''' <summary>
        ''' Owner of every dialog and message box, and the control whose Invoke runs UI work on its
        ''' own thread. It must be set through Parent before Execute reaches any prompt, message or
        ''' progress pause.
        ''' </summary>
        Private m_Parent As Form

#End Region

#Region "--- Constructor "
        ''' <summary>
        ''' The logger left by the base constructor is closed and replaced by a CFileLogger, so this
        ''' sequence logs to the file name given here rather than to the base default.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
            MyBase.New(_LogFolder, _DataFolder)
            myLogger.Close()
            myLogger = Nothing
            myLogger = New CFileLogger(_LogFolder, _LogFileName)
        End Sub

#End Region

#Region "--- SuperRestore Proc"
        ''' <summary>
        ''' Coarse progress raised by Execute at 10, 20 and 95. NextProgress carries the finer steps
        ''' (10 to 90) raised inside the write methods.
        ''' </summary>
        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Data to write comes from m_targetDevice.DeviceDataB02, the restore snapshot. The on/off
        ''' checks read _Device, which Execute passes as m_targetDevice itself. Each step after the
        ''' authentication settings runs only if the matching feature is on in the restored
        ''' AuthSetting. Any failure sets LastError and returns False at once, leaving the later
        ''' steps undone.
        ''' </summary>
        Protected Function WriteAuthDataforSuperRestore(ByVal _Device As CDevice) As Boolean
            ' Registered users from the snapshot. They feed RegistUserAuthSetting and
            ' SetUserCounter below.
            Dim _targetUserCollection As CUserInfoCollection = CAuthDataUtility.GetRegisteredData(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            Dim _publicUser As CUserInfo = CAuthDataUtility.GetPublicUserSetting(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            ' Registered tracks from the snapshot. They feed RegistTrackSetting and
            ' SetTrackCounter below.
            Dim _targetTrackCollection As CTrackInfoCollection = CAuthDataUtility.GetRegisteredData(Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

            '認証設定         
            If Not Me.WriteAuthentication() Then
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            'パブリックユーザーの設定      
            If Me.isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                If Not Me.WritePublicUser() Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            Dim isServerAuth As Boolean = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()

            RaiseEvent NextProgress(20)
            'D11 ---------- Start Add
            'トラック管理がオンの場合にはトラック情報削除を実行する。(オフの時は削除しない)
            If Me.isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                ' All existing tracks are deleted before the snapshot's tracks are registered, so
                ' the device ends up holding only the restored list.
                If Not Me.DeleteTrackAll(False) Then
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                If Not Me.RegistTrackSetting(_targetTrackCollection) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                RaiseEvent NextProgress(30)

                ' Runs after RegistTrackSetting, so the counters are written for the track list
                ' just registered.
                If Not Me.SetTrackCounter(_targetTrackCollection) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                ' Extend 20090625 エコカスタマイズ--->
                If Not Me.ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
                ' <--- 20090625
            End If
            'D11 ---------- End Add

            If Me.isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                '既存のユーザー情報を削除する。
                If Not Me.DeleteUserAll(False) Then
                    ' Same delete-then-register pattern as for tracks. Progress moves to 40 only
                    ' after the delete succeeds.
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                RaiseEvent NextProgress(40)

                'ユーザー登録する
                If Not Me.RegistUserAuthSetting(_targetUserCollection, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                RaiseEvent NextProgress(50)

                If Not Me.SetUserCounter(_targetUserCollection) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' The device auth method picks how per-user auth data is written. "CardAuth"
                ' writes the user collection from DeviceData, which Execute set to a copy of
                ' DeviceDataB02. "BiometricAuth" first builds a list through
                ' CreateBiometricRegiserUserList_Au102_Restore. Any other value skips this write
                ' and goes straight to the box owners.
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    '強制上書き機能を呼び出して、強制上書きを行う。
                    If Not Me.WriteUserAuthData(Me.m_targetDevice.DeviceData.Authentication.UserCollection, False) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                ElseIf Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    Dim _CreateUserCollection As CUserInfoCollection = Nothing
                    _CreateUserCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(Me.m_targetDevice.DeviceData.Authentication.UserCollection)

                    If Not Me.WriteUserAuthData(_CreateUserCollection, False) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(60)
                ' Private boxes get their owners back last, after the users they name have been
                ' registered.
                If Not Me.ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList _
                                                 , Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection _
                                                 , Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList) Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            ' The VLAN pass runs only on VLAN-enabled devices. On failure it has already set
            ' LastError itself, so it is only passed up here.
            If _Device.IsVLANEnable Then
                If Not Me.WriteAuthDataforSuperRestoreVLAN(_Device) Then
                    Return False
                End If
            End If

            Return True

        End Function
        ''' <summary>
        ''' Mirrors the user part of WriteAuthDataforSuperRestore for the VLAN side, with no track
        ''' section. It reads DeviceDataB02VLAN and calls the VLAN-suffixed base methods. Its
        ''' progress steps are 70, 80 and 90, continuing from the non-VLAN pass.
        ''' </summary>
        Protected Function WriteAuthDataforSuperRestoreVLAN(ByVal _Device As CDevice) As Boolean

            Dim _targetUserCollection As CUserInfoCollection = CAuthDataUtility.GetRegisteredData(Me.m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection)
            Dim _publicUser As CUserInfo = CAuthDataUtility.GetPublicUserSetting(Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting)

            '認証設定         
            If Not Me.WriteAuthenticationVLAN Then
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            'パブリックユーザーの設定      
            If Me.isPublicOnVLAN(_Device.DeviceDataB02VLAN.Authentication.AuthSetting) Then
                If Not Me.WritePublicUserVLAN() Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            '既存のユーザー情報を削除する。
            'ユーザー認証がオンの場合のみ実行する。
            If Me.isUserAuthOnVLAN(_Device.DeviceDataB02VLAN.Authentication.AuthSetting) Then
                If Not Me.DeleteUserAllVLAN(False) Then
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                RaiseEvent NextProgress(70)

                'ユーザー登録する
                If Not Me.RegistUserAuthSettingVLAN(_targetUserCollection, _Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                RaiseEvent NextProgress(80)

                If Not Me.SetUserCounterVLAN(_targetUserCollection) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                If Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    '強制上書き機能を呼び出して、強制上書きを行う。
                    If Not Me.WriteUserAuthDataVLAN(Me.m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, False) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                ElseIf Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    Dim _CreateUserCollection As CUserInfoCollection = Nothing
                    _CreateUserCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(Me.m_targetDevice.DeviceDataVLAN.Authentication.UserCollection)

                    If Not Me.WriteUserAuthDataVLAN(_CreateUserCollection, False) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(90)
                ' The box list is taken from DeviceDataB02.DeviceBox, the same list the non-VLAN
                ' pass uses. Only the server list comes from the VLAN settings.
                If Not Me.ChangeBoxTypeToPrivateVLAN(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList _
                                                 , Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList) Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            Return True

        End Function

        ''' <summary>
        ''' Sends one AppReqChangeUserBoxOwner per box whose attribute is "Private", naming the box
        ''' creator as the new owner. A ServerIndex element is added only when the box's ServerName
        ''' maps to an entered server. Example: servers "A" (index 2, IsEntry True) and "B" (IsEntry
        ''' False) give "&lt;ServerIndex&gt;2&lt;/ServerIndex&gt;" for a box on "A" and no
        ''' ServerIndex for a box on "B". A null box list, or any exception, ends in False.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivateVLAN(ByVal oUserBoxList As CUserBoxList, _
                                                          ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            Dim strRes As String
            Dim strReq As String
            ' MinTime and MaxTime are passed unchanged to m_Req.Request for every request in this
            ' method.
            Dim MinTime As Integer = 0
            Dim MaxTime As Integer = 1000
            Dim oUserBoxInfo As CBoxInfo
            Dim bRes As Boolean = True
            Dim sServerIndex As Short
            ' Keyed by server name. A name that appears twice keeps the index of its last entered
            ' occurrence, since Item assignment overwrites.
            Dim oServerNameIndex As Hashtable = New Hashtable '"サーバー名-Indexハッシュテーブルを作成する"
            Try
                '"サーバー名-Indexハッシュテーブルを作成それに必要なループです" 
                If (oAuthenticationServerInfoList IsNot Nothing) Then
                    For Each oServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If (oServerInfo.IsEntry) Then
                            ' Only servers with IsEntry set are mapped. An index that cannot
                            ' convert to a 16-bit value throws, and the Catch turns that into a
                            ' False result.
                            oServerNameIndex.Item(oServerInfo.ServerName) = Convert.ToInt16(oServerInfo.Index)
                        End If
                    Next
                End If

                For i As Integer = 0 To oUserBoxList.Count - 1
                    oUserBoxInfo = oUserBoxList.Item(i)

                    If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' A box with a ServerName of Nothing makes Hashtable.Contains throw, which
                        ' ends the whole loop through the Catch.
                        If (oServerNameIndex.Contains(oUserBoxInfo.ServerName)) Then
                            sServerIndex = Convert.ToInt16(oServerNameIndex.Item(oUserBoxInfo.ServerName))
                            ' Only the user name goes through SecurityElement.Escape, so a name
                            ' such as "a&b" is sent as "a&amp;b". AuthKey, LockKey and BoxID are
                            ' inserted as they are.
                            strReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" _
                                    + "<NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo>" _
                                    + "<BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                    m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxInfo.CreateInf.UserName) _
                                    , String.Format("<ServerIndex>{0}</ServerIndex>", sServerIndex.ToString) _
                                    , oUserBoxInfo.BoxID)
                        Else
                            'サーバーインデックスがない
                            strReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" _
                                    + "<NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo>" _
                                    + "<BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                    m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxInfo.CreateInf.UserName) _
                                    , "" _
                                    , oUserBoxInfo.BoxID)
                        End If

                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivateVLAN_In", strReq)
                        strRes = m_Req.Request("AppReqChangeUserBoxOwner", MinTime, MaxTime, strReq)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivateVLAN_Out", strRes)
                        ' The last raw response and, on a rejection, the parsed fault stay in the
                        ' shared members, where LastOpenAPIErrorDetail and LastSdkErrorInfo read
                        ' them after Execute.
                        m_Response = strRes

                        If Not CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate", False, oUserBoxInfo.BoxID, oUserBoxInfo.CreateInf.UserName)
                            ' When CanContinueBoxChange is set, a rejected box is logged and
                            ' skipped, and bRes stays True. Otherwise the first rejection stops
                            ' the loop and the method returns False.
                            If Me.CanContinueBoxChange Then
                                Continue For
                            End If
                            bRes = False
                            Exit For
                        End If

                        Me.log("ChangeBoxTypeToPrivate", True, oUserBoxInfo.BoxID, oUserBoxInfo.CreateInf.UserName)
                    End If
                Next
            Catch ex As Exception
                bRes = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return bRes
        End Function

        ''' <summary>
        ''' Same request building, server mapping and failure handling as
        ''' ChangeBoxTypeToPrivateVLAN. It logs its XML under the ChangeBoxTypeToPrivate tags and
        ''' reads the list passed by the non-VLAN pass.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList _
                                                          , ByVal oUserInfoCollection As CUserInfoCollection _
                                                          , ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            Dim strRes As String
            Dim strReq As String
            Dim MinTime As Integer = 0
            Dim MaxTime As Integer = 1000
            Dim oUserBoxInfo As CBoxInfo
            Dim bRes As Boolean = True
            Dim sServerIndex As Short
            Dim oServerNameIndex As Hashtable = New Hashtable '"サーバー名-Indexハッシュテーブルを作成する"
            Try
                '"サーバー名-Indexハッシュテーブルを作成それに必要なループです" 
                If (oAuthenticationServerInfoList IsNot Nothing) Then
                    For Each oServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If (oServerInfo.IsEntry) Then
                            ' Later entries with the same server name overwrite earlier ones. A
                            ' conversion error surfaces through the Catch as False.
                            oServerNameIndex.Item(oServerInfo.ServerName) = Convert.ToInt16(oServerInfo.Index)
                        End If
                    Next
                End If

                For i As Integer = 0 To oUserBoxList.Count - 1
                    oUserBoxInfo = oUserBoxList.Item(i)

                    If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' A ServerName of Nothing throws here and ends the loop through the Catch.
                        If (oServerNameIndex.Contains(oUserBoxInfo.ServerName)) Then
                            sServerIndex = Convert.ToInt16(oServerNameIndex.Item(oUserBoxInfo.ServerName))
                            strReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" _
                                    + "<NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo>" _
                                    + "<BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                    m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxInfo.CreateInf.UserName) _
                                    , String.Format("<ServerIndex>{0}</ServerIndex>", sServerIndex.ToString) _
                                    , oUserBoxInfo.BoxID)
                        Else
                            'サーバーインデックスがない
                            strReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" _
                                    + "<NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo>" _
                                    + "<BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                    m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxInfo.CreateInf.UserName) _
                                    , "" _
                                    , oUserBoxInfo.BoxID)
                        End If

                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", strReq)
                        strRes = m_Req.Request("AppReqChangeUserBoxOwner", MinTime, MaxTime, strReq)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", strRes)
                        m_Response = strRes

                        ' A rejection with CanContinueBoxChange set skips to the next box and
                        ' leaves bRes True. Without it, the loop stops and False is returned.
                        If Not CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate", False, oUserBoxInfo.BoxID, oUserBoxInfo.CreateInf.UserName)
                            If Me.CanContinueBoxChange Then
                                Continue For
                            End If
                            bRes = False
                            Exit For
                        End If

                        Me.log("ChangeBoxTypeToPrivate", True, oUserBoxInfo.BoxID, oUserBoxInfo.CreateInf.UserName)
                    End If
                Next
            Catch ex As Exception
                bRes = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return bRes
        End Function

        ''' <summary>
        ''' For each box whose attribute is "Group", the owner is set to a Track-type user whose
        ''' UserName and TrackID are both the box's TrackID, with ServerIndex fixed at 1. The
        ''' TrackID is inserted without escaping. Rejections follow the same continue-or-stop rule
        ''' through CanContinueBoxChange, and any exception yields False.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim strRes As String
            Dim strReq As String
            Dim MinTime As Integer = 0
            Dim MaxTime As Integer = 1000
            Dim oUserBoxInfo As CBoxInfo
            Dim bRes As Boolean = True

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    oUserBoxInfo = oUserBoxList.Item(i)

                    If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        strReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" _
                                + "<NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex>" _
                                + "<TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                m_AuthKey, m_LockKey, oUserBoxInfo.TrackID, oUserBoxInfo.TrackID, oUserBoxInfo.BoxID)

                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", strReq)
                        strRes = m_Req.Request("AppReqChangeUserBoxOwner", MinTime, MaxTime, strReq)
                        myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", strRes)
                        m_Response = strRes

                        ' Log entries for this method use the tag "ChangeBoxTypeToPrivate_Group",
                        ' with the TrackID in place of a user name.
                        If Not CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate_Group", False, oUserBoxInfo.BoxID, oUserBoxInfo.TrackID)
                            If Me.CanContinueBoxChange Then
                                Continue For
                            End If
                            bRes = False
                            Exit For
                        End If

                        Me.log("ChangeBoxTypeToPrivate_Group", True, oUserBoxInfo.BoxID, oUserBoxInfo.TrackID)
                    End If
                Next
            Catch ex As Exception
                bRes = False
                Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
            Return bRes
        End Function

        ''' <summary>
        ''' Both accessors go through Copy, so the caller's object and the one Execute changes are
        ''' kept apart. Changes made by Execute are seen only by reading Device again. Setting
        ''' Nothing throws.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice Implements IComExecutable.Device
            Get
                Return Me.m_targetDevice.Copy
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice)
                Me.m_targetDevice = Value.Copy
            End Set
        End Property

        ''' <summary>
        ''' Copied in both directions like Device. Execute may replace m_DeviceManagementInfo with
        ''' what a dialog returns, and reading this property afterwards gives that updated info.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo.Copy()
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value.Copy()
            End Set
        End Property

        ''' <summary>
        ''' Runs on a worker thread separate from the parent form: every dialog goes through
        ''' m_Parent.Invoke, which blocks here until the dialog closes. Every exit path, including
        ''' cancels and early returns, passes through the Finally block.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' print start
            RaiseEvent OnProgress(10)
            RaiseEvent NextProgress(10)

            '旧データ、新データ設定（ログ出力だけに利用）
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB01.Copy()
            Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy()
            Me.m_targetDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy()
            Me.m_BeforeDeviceDataVLAN = Me.m_targetDevice.DeviceDataB01VLAN.Copy()
            Me.m_AfterDeviceDataVLAN = Me.m_targetDevice.DeviceDataVLAN.Copy()
            Me.m_targetDevice.DeviceDataVLAN = Me.m_targetDevice.DeviceDataB02VLAN.Copy()

            ' Reset so that the Finally block can tell success from failure by comparing against
            ' NO_ERROR.
            Me.LastError = ESDKLIBERROR.NO_ERROR

            Try
                '1. log header作成
                myLogger.LogHeader(bt.psa.v4.SdkLibV74.Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))

                '管理者パスワードが保存されていないときには、管理者認証を行う必要がある。       
                If Not Me.m_DeviceManagementInfo.AdminInfo.SavePassword Then
                    ' A new dialog instance is created for every prompt. It receives the current
                    ' info and hands back the edited info through its DeviceManagementInfo
                    ' property.
                    Me.frmAdminPasswordInputView = New AdminPasswordInputView

                    'ダイアログの初期化
                    Me.myDialogResult = DialogResult.None

                    Me.frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo

                    ' Pauses progress and disables the parent form. The Invoke then runs
                    ' ShowDialog on the UI thread, and myDialogResult is read only after it
                    ' returns.
                    Me.progressSuspend()
                    ' show message in parent UI thread. 
                    Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                    If Me.myDialogResult = DialogResult.Cancel Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    Else
                        Me.m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    Me.progressResume()

                End If
                '2. connect
                If Me.Connect(Me.m_DeviceManagementInfo) Then
                    ' OK なにもしない
                ElseIf COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then

                    Me.frmCommunicationSetting = New FCommunicationSetting

                    'ダイアログの初期化
                    Me.myDialogResult = DialogResult.None

                    Me.frmCommunicationSetting.DeviceManagementInfoData = Me.m_DeviceManagementInfo

                    Me.progressSuspend()
                    ' show message in parent UI thread. 
                    Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.ShowCommunicationSettingDialog))
                    If Me.myDialogResult = DialogResult.Cancel Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return
                    End If
                    Me.progressResume()
                    Me.m_DeviceManagementInfo = Me.frmCommunicationSetting.DeviceManagementInfoData
                    If Not Me.Connect(Me.m_DeviceManagementInfo) Then

                        ' When the OpenApi credentials are not set to be saved, they are cleared
                        ' from the info after use. This happens whether the retry failed or
                        ' succeeded.
                        If Not Me.m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword() Then
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                        End If
                        Me.LastError = ESDKLIBERROR.CONNECT
                        Return
                    End If
                    If Not Me.m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword() Then
                        Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                        Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                    End If
                Else
                    ' Sets the backing field directly, which LastErrorInfo also reads.
                    Me.m_LastError = ESDKLIBERROR.CONNECT
                    Return
                End If

                '3. login
                If Me.Login Then
                Else
                    ' A failed first login prompts for the admin password and retries once. A
                    ' second failure ends the run with LOGIN.
                    Me.frmAdminPasswordInputView = New AdminPasswordInputView

                    'ダイアログの初期化
                    Me.myDialogResult = DialogResult.None

                    Me.frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo

                    Me.progressSuspend()
                    ' show message in parent UI thread. 
                    Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                    If Me.myDialogResult = DialogResult.Cancel Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    Else
                        Me.m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    Me.progressResume()
                    If Me.Login Then
                    Else
                        Me.LastError = ESDKLIBERROR.LOGIN
                        Me.m_result = False
                        Exit Sub
                    End If
                End If

                ' Optional pause between device operations, applied again after unlock and logout
                ' in the Finally block. Thread.Sleep takes the value in milliseconds.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                '4. get device information (OpenApi)
                If Me.GetDeviceInfo_SupportFunction() Then

                Else
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Me.m_result = False
                    Exit Sub
                End If

                '4-1. set lock (OpenApi)
                If Me.EnterDeviceLock Then
                Else
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Me.m_result = False
                    Return
                End If

                '4-2. ログ状況取得
                '4-2-1  機器ロック取得後
                '4-2-2　ログ量取得
                Dim AuditStatus As EAuditLogStatus
                ' A failed status read is reported with the same GET_SUPPORTFUNCTION code as the
                ' support-function step.
                If Me.GetAuditLogStatus(AuditStatus) Then
                Else
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Me.m_result = False
                    Return
                End If
                '4-2-3　ログ状況チェック
                '　　　　ログFull、NearFull,Normalの細分化
                If AuditStatus = EAuditLogStatus.Full Then
                    Dim myMessageBox As New CMessageBox
                    Me.progressResume()
                    CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")

                    '" 警告メッセージが表示されたので、処理は中断される。"
                    Me.LastError = ESDKLIBERROR.UNKNOWN
                    Me.m_result = False
                    Return
                ElseIf AuditStatus = EAuditLogStatus.NearFull Then
                    Dim myMessageBox As New CMessageBox
                    Dim results As DialogResult
                    Me.progressSuspend()
                    results = CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL")

                    '警告メッセージが表示されたので、ユーザーOKの場合には、続行、ユーザーNGの場合には処理を中断する。
                    If results = Windows.Forms.DialogResult.No Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Me.m_result = False
                        Return
                    End If
                    Me.progressResume()
                End If

                '5. write data
                If Not Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.AuthSetting) Then
                Else
                    '認証情報入り出力が有効な場合、Authデータ書き込みプロセスが実行される。

                    ' print progress
                    RaiseEvent OnProgress(20)

                    '1.2 全てのデータを上書きする。
                    If Not Me.WriteAuthDataforSuperRestore(Me.m_targetDevice) Then
                        Me.m_result = False
                        Return
                    End If

                    RaiseEvent OnProgress(95)

                    '認証設定を行った場合には、set、getタスクを終了してから、各コレクションのセットを行う必要がある。

                    '6. get data(User, Track, ManagedService)
                    If Not Me.GetAuthData Then
                        Me.m_result = False
                        Return
                    End If

                    If Not Me.GetAuthDataVLAN Then
                        Me.m_result = False
                        Return
                    End If
                End If

                '11.  return success.
                Me.m_result = True
            Catch ex As Exception
                ' LastError becomes UNKNOWN, while m_result keeps whatever value it had before the
                ' exception.
                Me.LastError = ESDKLIBERROR.UNKNOWN
            Finally

                Try
                    ' The last OpenApi error is fetched only when a step failed, so that the error
                    ' properties describe that failure.
                    If Not Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        Me.GetLastOpenApiError()
                    End If

                    ' The cleanup order is unlock, wait, status read, logout, wait. It runs even
                    ' when the device was never connected or locked. An exception anywhere here is
                    ' swallowed by the enclosing Catch.
                    Me.ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Me.GetDeviceStatus()
                    Me.Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The footer message follows LastError alone, so a run that ended early
                    ' without setting an error code still logs success.
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(bt.psa.v4.SdkLibV74.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(bt.psa.v4.SdkLibV74.Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    Try
                        Me.myLogger.Close()
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                Finally
                    ' Raised in the innermost Finally, so the host is notified that the run ended
                    ' even when cleanup throws.
                    RaiseEvent TakEnd()
                End Try

            End Try
        End Sub


#End Region

#Region "--- Progress Dialog controll ----"

        'シーケンス中継 Backupから複製
        ''' <summary>
        ''' Progressがキャンセルされた時のイベント
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Pauses progress and then disables the parent form. ParentEnable touches the form, so
            ' it goes through Invoke to run on the form's own thread.
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), False)
        End Sub

        ''' <summary>
        ''' Progressが再開された時のイベント
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            ' The reverse of progressSuspend: the parent form is re-enabled first, then the
            ' progress is restarted.
            m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' True only after a run in which every step succeeded, as set at the end of Execute.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_result
            End Get
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is stored as a string. A code that is not numeric makes CType
                ' throw, and an unset m_Fault throws on access.
                Return CType(Me.m_Fault.faultcode, Integer)
            End Get
            Set(ByVal value As Integer)
                Me.m_Fault.faultcode = CStr(value)
            End Set
        End Property
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns the fault string of the last rejected request or OpenApi error kept in
                ' m_Fault.
                Return Me.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        '''   ログファイル名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Fine-grained progress as a percentage. The write methods raise it at 20 through 90, and
        ''' Execute raises it once at 10.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal value As Form)
                Me.m_Parent = value
            End Set
        End Property
        ''' <summary>
        ''' Raised with False when a dialog pauses the run and with True when the run continues.
        ''' </summary>
        Public Event PauseProgress(ByVal restart As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' Must run on the parent form's thread, so it is only called through m_Parent.Invoke with
        ''' a RestoreDelegate.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            Me.m_Parent.Enabled = IsEnable
        End Sub

        'Dialogをシーケンスから呼び出す
        Private myDialogResult As DialogResult
        Private frmAdminPasswordInputView As AdminPasswordInputView

        Public Delegate Sub showMessageDelegate()
        Private Sub showAdminPasswordInputView()
            ' Shown modally, owned by the parent form, and run on its thread through Invoke.
            Me.myDialogResult = Me.frmAdminPasswordInputView.ShowDialog(Me.m_Parent)
        End Sub
        'Dialogをシーケンスから呼び出す
        Private frmCommunicationSetting As FCommunicationSetting
        Private Sub ShowCommunicationSettingDialog()
            ' Same modal pattern as the admin password dialog. Its result goes into the shared
            ' myDialogResult.
            Me.myDialogResult = Me.frmCommunicationSetting.ShowDialog(Me.m_Parent)
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        '2010/10/08 0011578: [機能追加] リストア時にボックス削除オプションを追加‏ ---------->>>>>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' Holds the chosen box deletion option, which is E_Public until a caller sets this
        ''' property.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property
        '2010/10/08 0011578: [機能追加] リストア時にボックス削除オプションを追加‏ ----------<<<<

#End Region

    End Class
End Namespace
