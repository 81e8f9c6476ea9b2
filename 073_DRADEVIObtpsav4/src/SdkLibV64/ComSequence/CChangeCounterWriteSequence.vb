' Carries out a counter-change write to one device and reports the outcome through the
' IComExecutable members. Execute snapshots the target device's DeviceDataB02 and DeviceData, runs
' WriteDeviceInfo, and on success builds the result device from the snapshots plus data read back
' afterwards. WriteDeviceInfo connects, logs in, takes the device lock and checks the audit log.
' It then reads the device's current data, rejects conflicting data and saves an encrypted backup.
' Next it rewrites boxes, tracks, users and counters in a fixed order and re-reads the device. Its
' Finally block always releases the lock and logs out, and on error it points the super-restore
' info at the backup file.
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.BackupV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.SdkLibV64.Logger
Namespace SdkLibV64.ComSequence
    ''' <summary>
    ''' One instance drives one run; DeviceManagementInfo and Parent must be assigned before
    ''' Execute, because Connect, the dialogs and the form-enabling calls read them.
    ''' </summary>
    Public Class CChangeCounterWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Matches ParentEnable so that the form's Enabled flag can be changed through
        ''' Control.Invoke on the form's own thread.
        ''' </summary>
        Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' The copy handed back through the Device property; Execute creates it from the target
        ''' device before writing, so it exists even when the write fails.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key used only to encrypt the backup file written before the device is changed.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Stays False until Execute finishes a successful WriteDeviceInfo; also False when no
        ''' target device was given.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' The folders go to the base sequence; the target device is kept in the inherited
        ''' m_targetDevice, which every step below reads and edits.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
        End Sub
        ''' <summary>
        ''' Raises TakEnd exactly once on each path out, so a caller can wait for that event and
        ''' then read ExecuteResult, Device and the error properties.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages run before the long, blocking device sequence starts.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' With no target there is nothing to snapshot; the run ends False and m_ResultDevice
            ' keeps whatever the Device setter last gave it.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            m_ResultDevice = m_targetDevice.Copy()
            m_LastError = ESDKLIBERROR.NO_ERROR
            ' m_BeforeDeviceData holds the device-side data as it was before this run, and
            ' m_AfterDeviceData holds the data to be written; WriteDeviceInfo compares against the
            ' first and restores DeviceData from the second.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            m_ExecuteResult = WriteDeviceInfo()
            RaiseEvent NextProgress(100)
            If m_ExecuteResult Then
                ' DeviceData and DeviceDataB01 start from the pre-run snapshot, then
                ' authentication, address and admin settings are replaced by what DeviceDataB02
                ' holds after the re-read in WriteDeviceInfo.
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                ' Replaces DeviceDataB02 as a whole, so the result's DeviceData and DeviceDataB02
                ' end up with equal content.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
            End If

            RaiseEvent TakEnd()
        End Sub
        ''' <summary>
        ''' Returns True only when every step succeeds; otherwise LastError names the failing step.
        ''' Failures before the Try block close the logger themselves, because the Finally cleanup
        ''' below does not cover them.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim cipherdata As String = ""
            Me.LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)

            Me.myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))

            ' Connect uses the current DeviceManagementInfo; a failed connection has no session,
            ' so it neither logs out nor releases a lock.
            If Connect(Me.m_DeviceManagementInfo) = False Then
                Me.LastError = ESDKLIBERROR.CONNECT
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                Me.myLogger.Close()
                WriteDeviceInfo = False
                Exit Function
            End If
            RaiseEvent NextProgress(30)

            ' A failed login likewise skips Logout, since no session was opened.
            If Me.Login() = False Then
                Me.LastError = ESDKLIBERROR.LOGIN
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                Me.myLogger.Close()
                WriteDeviceInfo = False
                Exit Function
            End If
            ' Thread.Sleep takes milliseconds, so a non-zero AFTER_LOGIN_WAIT pauses the sequence
            ' that long after login.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If
            ' From here on a session exists, so this failure logs out before closing the logger.
            If Me.GetDeviceInfo_SupportFunction() = False Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Me.Logout()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                Me.myLogger.Close()
                WriteDeviceInfo = False
                Exit Function
            End If

            Try

                ' Inside the Try, every later Return False still passes through the Finally block,
                ' which exits the lock and logs out.
                If Me.EnterDeviceLock() = False Then
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                Dim oAuditLogStatus As CSdkSequence.EAuditLogStatus
                ' A Full audit log stops the run after an error dialog. NearFull asks the user,
                ' and answering No stops with USER_CANCEL. Each dialog is wrapped in
                ' progressSuspend and progressResume, so m_Parent must be set whenever the log is
                ' not in its normal state.
                If GetAuditLogStatus(oAuditLogStatus) = False Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                Else
                    If oAuditLogStatus = CSdkSequence.EAuditLogStatus.Full Then
                        Dim dlg As New Gui.Utility.CMessageBox
                        progressSuspend()
                        Gui.Utility.CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                        Return False
                    ElseIf oAuditLogStatus = CSdkSequence.EAuditLogStatus.NearFull Then
                        Dim dlg As New Gui.Utility.CMessageBox
                        progressSuspend()
                        If Gui.Utility.CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                            Me.progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        Me.progressResume()
                    End If
                End If

                RaiseEvent NextProgress(40)


                ' These two calls return False without setting LastError here, so the value the
                ' Finally block acts on is whatever they left behind.
                If Me.GetAdminDataCommon() = False Then
                    Return False
                End If

                If Me.GetAuthData() = False Then
                    Return False
                End If
                ' The number of user boxes to read comes from the user box limit in
                ' DeviceDataB02's box configuration, converted to Int32.
                If Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    Me.LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
                ' The authentication now in DeviceDataB02 is checked against the snapshot taken in
                ' Execute; any difference stops the run before the backup is written or anything
                ' is changed.
                If (Not m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication)) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
                ' The security setting and the market area must match between the device-side data
                ' (DeviceDataB02) and the data to be written (DeviceData); a mismatch gives its
                ' own CONFLICT error, and the Finally block logs it as ConflictData.
                If (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security)) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If
                If (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals( _
                                                        m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea)) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If
                RaiseEvent NextProgress(50)
                ' Colons in the host address are replaced because Windows file names cannot hold
                ' them; for example, host "fe80::1" contributes "fe80__1" to the backup file name.
                ' Once this path is set, any later error makes the Finally block enable super
                ' restore for it.
                cipherdata = Me.m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.CounterChange)

                Dim oBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer( _
                                                                        CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), _
                                                                        Me.m_targetDevice, _
                                                                        CBackupConst.EFunctionType.CounterChange)
                ' The backup holds the converted management info and the whole target device,
                ' encrypted with m_CryptoKey; the run does not touch the device if it cannot be
                ' saved.
                Dim Result As Boolean = CBackupDataFactory.SaveWithCryptoTo(oBackupContainer, cipherdata, m_CryptoKey)
                If Result = False Then
                    Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' Resets DeviceData to the copy taken in Execute, so the write steps below start
                ' from the intended data whatever the reads above may have left in it.
                Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy()

                RaiseEvent NextProgress(60)

                Dim oBoxOwnerCounterHash As System.Collections.Hashtable

                Dim oPublicBoxOnly As Boolean
                oPublicBoxOnly = True
                If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    oPublicBoxOnly = False

                End If
                ' Every Private and Group box is first handed to the Public owner so that its
                ' ownership can be reassigned later; ChangeBoxTypeToPrivate and
                ' ChangeBoxTypeToGroup later give them owners again from the same DeviceDataB02
                ' box list.
                Result = Me.ChangeBoxTypeToPublic(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                If Not Result Then
                    Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                '------------------------------------------------------------------------
                '0.認証情報設定
                '------------------------------------------------------------------------
                Result = Me.WriteAuthentication()
                ' Authentication settings are written first; the delete and register steps below
                ' depend on the mode checks that read the same AuthSetting.
                If Result = False Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                '------------------------------------------------------------------------
                '1.認証情報の削除
                '------------------------------------------------------------------------
                If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '認証オンの場合のみ削除実行
                    Result = Me.DeleteUserAll(False)
                    ' Deleting is skipped when user authentication is off, so the register step
                    ' that follows adds to an empty user list only when it is on.
                    If Result = False Then
                        Me.LastError = ESDKLIBERROR.DELETE_USER
                        Return False

                    End If
                End If

                ' Tracks are cleared only when track management is on, before the renumbered
                ' tracks are registered.
                If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    'カウンター管理オンの場合、トラック削除実行
                    Result = Me.DeleteTrackAll(False)
                    If Result = False Then
                        Me.LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                'トラック情報の再採番
                oBoxOwnerCounterHash = New System.Collections.Hashtable
                ' Tracks become 1..n in collection order, and the table records old ID to new ID.
                ' For example, tracks "5", "9", "12" become "1", "2", "3" with the table {5→1,
                ' 9→2, 12→3}; updateLinkTrackID later uses it to relink users.
                Me.renumberTrackID(Me.m_targetDevice.DeviceData.Authentication.TrackCollection, oBoxOwnerCounterHash)

                '------------------------------------------------------------------------
                '2. トラック情報の登録
                '------------------------------------------------------------------------
                Result = Me.RegistTrackSetting(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Result = False Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If


                '------------------------------------------------------------------------
                '2.5 トラック情報のカウンター設定
                '------------------------------------------------------------------------
                RaiseEvent NextProgress(70)
                ' Track counters are written only after the tracks exist, using the IDs just
                ' assigned.
                Result = Me.SetTrackCounter(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Result = False Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                '認証情報のトラック情報を更新（再採番結果による）
                Me.updateLinkTrackID(Me.m_targetDevice.DeviceData.Authentication.UserCollection, oBoxOwnerCounterHash)

                '認証情報の再採番
                Me.renumberAuthNo(Me.m_targetDevice.DeviceData.Authentication.UserCollection)


                '------------------------------------------------------------------------
                '3.認証情報の登録
                '------------------------------------------------------------------------
                RaiseEvent NextProgress(90)
                ' Users are registered with the authentication mode from DeviceData, then their
                ' counters follow in the next step.
                Result = Me.RegistUserAuthSetting(Me.m_targetDevice.DeviceData.Authentication.UserCollection, Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                If Result = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                '------------------------------------------------------------------------
                '3.5 認証情報のカウンター設定
                '------------------------------------------------------------------------
                Result = Me.SetUserCounter(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                If Result = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' The method is matched with exact, case-sensitive String.Equals. CardAuth writes
                ' auth data for every user in DeviceData, BiometricAuth writes only the list built
                ' from both user collections, and any other value writes no extra auth data.
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    '認証モード がカード認証の場合
                    Result = WriteUserAuthData(Me.m_targetDevice.DeviceData.Authentication.UserCollection, False)
                    If Result = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                ElseIf Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    '認証モード が生体認証の場合
                    '-------------------------------
                    '3-2 ユーザー生体認証情報
                    '-------------------------------
                    Dim oRegistUserList As CUserInfoCollection = Converter.CAuthDataUtility.CreateRegistUserList(Me.m_targetDevice)
                    Dim oBiometricRegisterList As CUserInfoCollection = Nothing

                    oBiometricRegisterList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)

                    Result = WriteUserAuthData(oBiometricRegisterList, False)

                    If Result = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If


                '------------------------------------------------------------------------
                '4.Boxオーナー変更
                '------------------------------------------------------------------------
                Result = Me.ChangeBoxTypeToPrivate(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, Me.m_targetDevice.DeviceData.Authentication.UserCollection, _
                                                   Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                If Result = False Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

                ' Group boxes are re-owned by their track only when a simple track mode is set;
                ' otherwise they keep the Public owner given earlier.
                If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.NONE Then
                    Result = Me.ChangeBoxTypeToGroup(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If Result = False Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                '------------------------------------------------------------------------
                '5.Publicユーザーの設定
                '------------------------------------------------------------------------
                Result = Me.WritePublicUser()
                If Result = False Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                RaiseEvent NextProgress(100)
                ' The backup is removed only after every write step has succeeded; on any earlier
                ' failure it stays on disk and the Finally block records its name for super
                ' restore.
                System.IO.File.Delete(cipherdata)
                ' -----------------------------------------------------------------------
                '       認証・アドレス帳・管理帳の取得（スーパーロールバック用）
                ' -----------------------------------------------------------------------
                Result = Me.GetAuthData()
                If Result = False Then
                    Return False
                End If
                Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()

                ' Address data is re-read only when the address function is loaded; box names in
                ' the abbreviation and program-key entries are then refreshed from the box list
                ' before the copy.
                If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then
                    Result = Me.GetAddressData()
                    If Result = False Then
                        Return False
                    End If

                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
                End If
                If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Administrator) Then
                    '管理帳 
                    Result = Me.GetAdminData()
                    If Result = False Then
                        Return False
                    End If
                End If

                ' The Finally block still runs after this return, releasing the lock, logging out
                ' and writing the Success footer.
                Return True

            Catch exp As Exception
            Finally
                ' This inner Try absorbs any exception from cleanup, so a failing logout or footer
                ' cannot replace the method's result.
                Try
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' Only the file name, not the folder, goes into SuperRestoreInfo; for
                        ' example, a path ending in "\\x.dat" stores "x.dat".
                        If (cipherdata.Equals("") = False) Then

                            Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim oFileInfo As New System.IO.FileInfo(cipherdata)
                            Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = oFileInfo.Name
                        End If

                        ' Each of the four conflict errors writes the same ConflictData log entry;
                        ' other errors add no entry here.
                        Select Case Me.LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                Me.log("ConflictData", False)

                        End Select
                    End If

                    ' The lock is released before the status read and logout, with the same
                    ' post-login wait placed around the logout.
                    Me.ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Me.GetDeviceStatus()
                    Me.Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    Me.myLogger.Close()
                Catch exp As Exception

                End Try
            End Try
        End Function
        ''' <summary>
        ''' Sends one AppReqChangeUserBoxOwner request per Private box, in list order. The result is
        ''' True when every request is acknowledged, or when each failure is allowed to continue by
        ''' CanContinueBoxChange. On the first failure that may not continue, it stops and returns
        ''' False, and the remaining boxes keep the Public owner they were given earlier.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

            Dim i As Integer
            Dim cnt As Integer = 0
            Dim timeout As Integer = 1000
            Dim result As Boolean = True
            Try
                ' Maps server name to index for entered servers only; a repeated name keeps the
                ' last index seen.
                Dim oHash = New System.Collections.Hashtable
                If (Not IsNothing(oAuthenticationServerInfoList)) Then
                    For Each loginserver As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If loginserver.IsEntry Then
                            oHash(loginserver.ServerName) = Convert.ToInt16(loginserver.Index)
                        End If
                    Next
                End If

                Dim oServerIndex As Int16

                For i = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim strRequest As String
                        ' A box whose server name matches an entered server gets a ServerIndex
                        ' element; any other box is sent without one. A Nothing server name makes
                        ' Hashtable.Contains throw, which the Catch below turns into False.
                        If oHash.Contains(oBoxInfo.ServerName) Then
                            oServerIndex = Convert.ToInt16(oHash(oBoxInfo.ServerName))
                            ' SecurityElement.Escape keeps the user name valid inside the XML, for
                            ' example turning "A&B" into "A&amp;B".
                            strRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                          "<OperatorInfo>" & _
                                                              "<AuthKey>{0}</AuthKey>" & _
                                                              "</OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "<NewOwnerInfo>" & _
                                                              "<UserType>User</UserType>" & _
                                                              "<UserName>{2}</UserName>" & _
                                                              "{3}" & _
                                                           "</NewOwnerInfo>" & _
                                                          "<BoxInfo>" & _
                                                              "<BoxID>{4}</BoxID>" & _
                                                          "</BoxInfo>" & _
                                                      "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                                                                     String.Format("<ServerIndex>{0}</ServerIndex>", oServerIndex.ToString), oBoxInfo.BoxID)
                        Else
                            strRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                          "<OperatorInfo>" & _
                                                              "<AuthKey>{0}</AuthKey>" & _
                                                              "</OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "<NewOwnerInfo>" & _
                                                              "<UserType>User</UserType>" & _
                                                              "<UserName>{2}</UserName>" & _
                                                              "{3}" & _
                                                           "</NewOwnerInfo>" & _
                                                          "<BoxInfo>" & _
                                                              "<BoxID>{4}</BoxID>" & _
                                                          "</BoxInfo>" & _
                                                      "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                                                                     "", oBoxInfo.BoxID)

                        End If


                        ' Only the request is masked before logging, since it carries the AuthKey.
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", MaskAuthKey(strRequest))

                        ' The count and timeout values are passed to the request object unchanged
                        ' on every call.
                        Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", cnt, timeout, strRequest)

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", response)
                        ' m_Response and m_Fault keep the last exchange, so after a failure the
                        ' error properties describe the box that failed.
                        m_Response = response

                        If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            ' When continuing is allowed, a refused box is skipped and result
                            ' stays True.
                            If Me.CanContinueBoxChange Then
                                Continue For
                            End If
                            result = False
                            Exit For
                        Else
                            log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                        End If
                    End If
                Next
            Catch exp As Exception
                result = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")

            Finally
            End Try
            Return result
        End Function
        ''' <summary>
        ''' Works like ChangeBoxTypeToPrivate, but only for Group boxes. It makes each box's TrackID
        ''' both the owner name and the track, with server index 1, and stops or continues on a
        ''' refusal by the same CanContinueBoxChange rule.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim i As Integer
            Dim cnt As Integer = 0
            Dim timeout As Integer = 1000
            Dim result As Boolean = True
            Try

                For i = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then


                        Dim strRequest As String

                        strRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                      "<OperatorInfo>" & _
                                                          "<AuthKey>{0}</AuthKey>" & _
                                                          "</OperatorInfo>" & _
                                                      "<LockKey>{1}</LockKey>" & _
                                                      "<NewOwnerInfo>" & _
                                                          "<UserType>Track</UserType>" & _
                                                          "<UserName>{2}</UserName>" & _
                                                          "<ServerIndex>1</ServerIndex>" & _
                                                          "<TrackID>{3}</TrackID>" & _
                                                       "</NewOwnerInfo>" & _
                                                      "<BoxInfo>" & _
                                                          "<BoxID>{4}</BoxID>" & _
                                                      "</BoxInfo>" & _
                                                  "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oBoxInfo.TrackID, _
                                                                                 oBoxInfo.TrackID, oBoxInfo.BoxID)


                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", MaskAuthKey(strRequest))

                        Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", cnt, timeout, strRequest)

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", response)
                        m_Response = response

                        If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)
                            If Me.CanContinueBoxChange Then
                                Continue For
                            End If
                            result = False
                            Exit For
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)
                        End If
                    End If
                Next
            Catch exp As Exception
                result = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")

            Finally
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Hands each Private or Group box to the Public owner; any other box type is left alone.
        ''' Private boxes are sent with track "1", and Group boxes keep their own TrackID.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim i As Integer
            Dim cnt As Integer = 0
            Dim timeout As Integer = 1000
            Dim result As Boolean = True
            Try

                For i = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim oTrackID As String

                        If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            oTrackID = "1"
                        Else
                            oTrackID = oBoxInfo.TrackID
                        End If
                        Dim strRequest As String

                        strRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                      "<OperatorInfo>" & _
                                                          "<AuthKey>{0}</AuthKey>" & _
                                                          "</OperatorInfo>" & _
                                                      "<LockKey>{1}</LockKey>" & _
                                                      "<NewOwnerInfo>" & _
                                                          "<UserType>Public</UserType>" & _
                                                          "<UserName>Public</UserName>" & _
                                                          "<ServerIndex>1</ServerIndex>" & _
                                                          "<TrackID>{2}</TrackID>" & _
                                                       "</NewOwnerInfo>" & _
                                                      "<BoxInfo>" & _
                                                          "<BoxID>{3}</BoxID>" & _
                                                      "</BoxInfo>" & _
                                                  "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oTrackID, _
                                                                                 oBoxInfo.BoxID)


                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", MaskAuthKey(strRequest))

                        Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", cnt, timeout, strRequest)

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", response)
                        m_Response = response

                        If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            If Me.CanContinueBoxChange Then
                                Continue For
                            End If
                            result = False
                            Exit For
                        Else
                            log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                        End If
                    End If
                Next
            Catch exp As Exception
                ' Any exception, including one from a box with missing attribute data, ends the
                ' loop with False.
                result = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")

            Finally
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Lazy matching masks each AuthKey element on its own; for example,
        ''' "&lt;AuthKey&gt;abc&lt;/AuthKey&gt;&lt;LockKey&gt;k&lt;/LockKey&gt;" becomes
        ''' "&lt;AuthKey&gt;********&lt;/AuthKey&gt;&lt;LockKey&gt;k&lt;/LockKey&gt;" and leaves the
        ''' rest intact.
        ''' </summary>
        Private Function MaskAuthKey(ByVal strRequest As String) As String
            Return Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>********</AuthKey>")
        End Function


        ''' <summary>
        ''' Writes the new ID into both the track setting and the track counter so that they stay
        ''' paired, and marks each track Modified. An empty collection leaves the table empty, and a
        ''' repeated old ID keeps the last mapping.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            Dim oCurTrackID As String

            Dim i As Integer

            For i = 0 To oTrackInfoCollection.Count - 1
                oCurTrackID = oTrackInfoCollection(i).TrackSetting.TrackID

                Dim strTrackID As String = (i + 1).ToString
                oTrackInfoCollection(i).TrackSetting.TrackID = strTrackID
                oTrackInfoCollection(i).TrackCounter.TrackID = strTrackID

                oTrackInfoCollection(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                oTrackIDLinkTable(oCurTrackID) = strTrackID
            Next
        End Sub
        ''' <summary>
        ''' Users with no track, an empty track, or a track missing from the table keep their value.
        ''' Hashtable returns Object, hence Convert.ToString.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)

            Dim i As Integer
            Dim oTrackID As String

            For i = 0 To oUserInfoCollection.Count - 1
                oTrackID = oUserInfoCollection(i).AuthUserSetting.TrackID

                If Not oTrackID Is Nothing AndAlso Not oTrackID.Equals("") AndAlso oLinkHash.ContainsKey(oTrackID) Then
                    oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(oTrackID))
                End If
            Next
        End Sub
        ''' <summary>
        ''' AuthUserSetting and AuthCounter get the same number so that the counter stays linked to
        ''' its user; every user is marked Modified.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)

            Dim i As Integer
            Dim strAuthNo As String

            For i = 0 To oUserInfoCollection.Count - 1
                strAuthNo = (i + 1).ToString
                oUserInfoCollection(i).AuthUserSetting.AuthNo = strAuthNo
                oUserInfoCollection(i).AuthCounter.AuthNo = strAuthNo

                oUserInfoCollection(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified

            Next
        End Sub
        ''' <summary>
        ''' Execute replaces the value at its start, so a value set here survives only when Execute
        ''' finds no target device.
        ''' </summary>
        Public Property Device As DRADEVIO.bt.psa.v4.DataObjectV64.CDevice Implements IComExecutable.Device
            Set(value As CDevice)
                m_ResultDevice = value
            End Set
            Get
                Return m_ResultDevice
            End Get
        End Property


        Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Private m_Parent As System.Windows.Forms.Form
        ''' <summary>
        ''' Backs the dialog owner and the Invoke target in progressSuspend and progressResume; it
        ''' must be a live form while those run.
        ''' </summary>
        Public Property Parent As System.Windows.Forms.Form Implements IComExecutable.Parent
            Set
                m_Parent = Value
            End Set
            Get
                Return m_Parent
            End Get
        End Property

        Public Event PauseProgress(ByVal [Resume] As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        Public Property DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' The fault code is stored as text on m_Fault, so "1234" reads as 1234. Unlike
        ''' LastOpenAPIErrorDetail's getter, these accessors need m_Fault to exist.
        ''' </summary>
        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(Me.m_Fault.faultcode)
            End Get
            Set(value As Integer)
                Me.m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastErrorInfo As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string before any fault has been recorded.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If Me.m_Fault Is Nothing Then
                    Return ""
                End If
                Return Me.m_Fault.faultstring
            End Get
            Set(value As String)
                Me.m_Fault.faultstring = value
            End Set
        End Property

        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True when any of the administrator, authentication or address functions is set to load
        ''' from the device; the checks stop at the first match.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.Administrator) Then
                Return True
            End If

            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.Authentication) Then
                Return True
            End If

            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.Address) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' A function counts only when loading is enabled and its load option is DEVICE.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _
                                          ByVal _Function As EFunction) As Boolean

            Dim oLoadConfig As DeviceManagement.CLoadConfig
            oLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If oLoadConfig.DoLoad AndAlso oLoadConfig.LoadOption = CEnumDefine.ELoadOption.DEVICE Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Progress is paused before the form is disabled, and progressResume undoes the two steps
        ''' in reverse order; Invoke waits until the form's thread has applied the change.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        Private Sub progressResume()
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub
        ''' <summary>
        ''' Returns an empty string when no logger exists.
        ''' </summary>
        Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice


        Public WriteOnly Property BoxDeleteOption As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property

        ''' <summary>
        ''' E_Public applies until BoxDeleteOption is set.
        ''' </summary>
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

    End Class
End Namespace
