' Restores saved authentication data onto a device in one guarded run. Execute copies the saved
' target data into the working device data, asks for the admin password if needed, connects, logs
' in, locks the device and checks the audit log. It then calls WriteAuthDataforSuperRestore, which
' writes the auth settings, tracks, users, their counters and box owners in a fixed order. It
' finishes by releasing the lock, reading the device status, logging out and raising TaskEnd.
' Modal dialogs run on the thread of the Parent form through Invoke and hand their result back
' through myDialogResult, so Parent, Device and DeviceManagementInfo are assigned before Execute.
Namespace SdkLibV345.ComSequence

    Public Class CSuperRestoreSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Read by ExecuteResult. It becomes True only when Execute reaches its last step, and
        ''' several early exits set it to False explicitly.
        ''' </summary>
        Private m_result As Boolean

        ''' <summary>
        ''' Owner form for every dialog and message box, and the target of Invoke calls that run UI
        ''' work on its thread. It is disabled while a dialog is open.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        '######################################################
        '# í ímèÛãµì` Delegate
        '######################################################
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Set by showAdminPasswordInputView or ShowCommunicationSettingDialog on the UI thread and
        ''' read by Execute once Invoke returns. Execute resets it to None before each dialog, so a
        ''' Cancel left over from an earlier dialog is not read again.
        ''' </summary>
        Private myDialogResult As DialogResult

        ''' <summary>
        ''' A new instance is created for each prompt. Execute reads its DeviceManagementInfo back
        ''' after the dialog closes.
        ''' </summary>
        Private frmAdminPasswordInputView As Gui.AdminPasswordInputView

        ''' <summary>
        ''' Created only when Connect fails with a password mismatch. After the dialog, its
        ''' DeviceManagementInfoData replaces the sequence's connection settings.
        ''' </summary>
        Private frmCommunicationSetting As Gui.FCommunicationSetting

        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
            MyBase.New(_LogFolder, _DataFolder)
            ' The base constructor already set up a logger from _LogFolder. It is closed here and
            ' replaced by one that writes to _LogFileName, and LogFileName then reports that file.
            myLogger.Close()
            myLogger = Nothing
            myLogger = New Logger.CFileLogger(_LogFolder, _LogFileName)
        End Sub

        '<Summary>ÉpÉXÉèÅ[ÉhÉTÉCÉYä»í£ëŒâû</Summary>
        Protected Overloads Function WriteAuthDataforSuperRestore(ByVal _Device As DataObjectV345.CDevice) As Boolean
            ' Writes the restore data in dependency order: auth settings, then the public user,
            ' then tracks (delete, register, counters, group box owners), then users (delete,
            ' register, counters, optional auth data, private box owners). The on/off checks read
            ' the _Device argument while the written data comes from m_targetDevice. Execute
            ' passes m_targetDevice, so both refer to the same device. The first failing step sets
            ' its own LastError code and returns False, and the steps after it are not run.
            Dim b As Boolean

            Dim userInfoListBase As DataObjectV345.Device.UserAuth.CUserInfoCollection
            ' The users, public user and tracks all come from DeviceDataB02, the copy that Execute
            ' made the working DeviceData before this call.
            userInfoListBase = Converter.CAuthDataUtility.GetRegisteredData(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection)
            Dim adminInfoBase As DataObjectV345.Device.UserAuth.CUserInfo
            adminInfoBase = Converter.CAuthDataUtility.GetPublicUserSetting(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
            Dim trackInfoListBase As DataObjectV345.Device.UserAuth.CTrackInfoCollection
            trackInfoListBase = Converter.CAuthDataUtility.GetRegisteredData(Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

            ' ãyB01 
            ' ç∂Ç≈çsÇ§ÇÃÇÕWriteAuthenticationà»äOÇÕé¿çsÇÕ1å¬Ç¸Ç¬ÅuÇ±Ç±Ç≈ì≈çûÇÕÉRÉ}ÉìÉhâû(WarmUp)ÇçsÇµÅAÇ±ÇÃÇ†Ç∆é¿çsÇ∑ÇÈÅB
            ' íTíºÇËÇ∑ÇÈÇ™å„ÇÎÇ…ÉRÉçÉìÇ™ëÂó ÇÕÇ¢Ç¡ÇƒÇƒÇ¨ÇÃÇ≈é¿çsíPà ñàÇ…ÉSÉ~ÇUåèò_óùä¥ãvÇÕÇ†ÇÈÅB
            ' ãyB02 
            ' åÚäOÇ‡è≠Ç»ÇﬂÇ…Ç∑ÇÈÇ©ÅH 
            If WriteAuthentication() = False Then '2ïbëÂÇ´Ç¢
                ' A failed auth-setting write stops everything that follows, because tracks and
                ' users are not written onto an unknown auth mode.
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            ' ãyB03 
            If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                ' Runs only when isPublicOn reports the public user as enabled in the saved auth
                ' settings. Its failure shares the SET_AUTHSETTING code with the step above.
                If WritePublicUser() = False Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            b = True
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                b = False
            End If

            ' NextProgress runs 30, 40, 60, 80 and 90 through this method. Steps in a disabled
            ' branch simply never raise their values.
            RaiseEvent NextProgress(30)

            ' In the track branch, every existing track is deleted before the saved list is
            ' registered. Counters are then set from the same trackInfoListBase, and group boxes
            ' are moved to their tracks last.
            If isTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                ' ãyB04 
                If DeleteTrackAll() = False Then
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                ' 3ÉäÉNÉGÉXÉgÇÃëåèáÇï€èÿÇ∑ÇÈÇ©1ÅíÜÇ‚Ç¡ÇƒÇ›ÇÈÅH
                ' 476msÇ©Ç©ÇÈÅEæ(476Å~3÷95=15) 15ïbíxÇ≠ÇªÇ¡Ç§
                ' ãyB05 
                If RegistTrackSetting(trackInfoListBase) = False Then
                    ' Register and counter failures both report SET_TRACK, so LastError alone
                    ' cannot tell these two track steps apart.
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                RaiseEvent NextProgress(40)

                ' ãyB06 
                If SetTrackCounter(trackInfoListBase) = False Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                ' ãyB07 

                b = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                ' Group boxes are reassigned only after their tracks have been registered. A
                ' failure here reports BOX_CHANGE_OWNER.
                If b = False Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If


            ' The user branch follows the same delete, register and counter pattern as the track
            ' branch, using userInfoListBase.
            If isUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
                ' ãyB08 
                If DeleteUserAll() = False Then
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If


                ' 3ÉäÉNÉGÉXÉgÇÃëåèáÇï€èÿÇ∑ÇÈÇ©1ÅíÜÇ‚Ç¡ÇƒÇ›ÇÈÅH
                ' ãyB09 
                RaiseEvent NextProgress(60)

                ' 476msÇ©Ç©ÇÈÅEæ(476Å~3÷95=15) 15ïbíxÇ≠ÇªÇ¡Ç§
                ' ãyB10 
                If RegistUserAuthSetting(userInfoListBase) = False Then
                    ' Registration uses the list built at the top of the method, not _Device, so
                    ' the users written match what SetUserCounter receives next.
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                RaiseEvent NextProgress(80)

                ' ãyB11 
                If SetUserCounter(userInfoListBase) = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' Equals is an exact, case-sensitive string match. Only the methods
                ' "BiometricAuth" and "CardAuth" cause WriteUserAuthData to run; any other value
                ' skips it.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    b = WriteUserAuthData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                    If (b = False) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(90)

                ' Private boxes go back to their owning users last, after those users have been
                ' registered.
                b = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                If b = False Then
                    Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            ' Also reached when neither track management nor user auth is on, in which case only
            ' the auth settings and the optional public user were written.
            Return True

        End Function

        ''' <summary>ÉrÉmÉLÉÅÉâÉ{ÉbÉNÉXÉ^ÉCÉvÇbe3ÇpÇèÓïÒìoò^é“å†ó òAìæé[ìôÇÃãñâ¬É^ÉCÉvFrom untrackÇ÷ïœä∑</summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV345.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection) As Boolean
            ' For each box whose attribute is exactly "Private", sends AppReqChangeUserBoxOwner.
            ' The request sets UserType User, the XML-escaped UserName from
            ' box.CreateInf.UserName, and fixed ServerIndex 1 and TrackID 1. It uses the m_AuthKey
            ' and m_LockKey held by the sequence, so it runs only after login and the device lock.
            ' An empty list or one with no private boxes returns True.
            Dim timeoutMax As Integer = 1000
            Dim i_timeout As Integer = 0
            Dim result As Boolean = True
            Dim request As String
            Dim response As String
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim box As DataObjectV345.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                    If box.ComInf.BoxAttribute.Attribute = "Private" Then
                        'AppReqChangeUserBoxOwner
                        'typeÉAÉgÉäÉrÉÖÅ[ÉgÇgrack
                        'trackidÇÕÉgÉâÉbÉNID
                        request = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                       Me.m_AuthKey, Me.m_LockKey, System.Security.SecurityElement.Escape(box.CreateInf.UserName), box.BoxID)

                        'SDKóYãÅââÇ Ç±Ç±Ç©ÇÁ⁄
                        '' XMLÅÉSDKóYãÅ
                        Me.myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", request)
                        'ÉÅÉbÉZÅ[ÉWëóêM
                        response = Me.m_Req.Request("AppReqChangeUserBoxOwner", i_timeout, timeoutMax, request)
                        '' XMLÅÉSDKóYãÅ
                        Me.myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", response)
                        ' The last response is kept in m_Response and overwritten by each box, so
                        ' after a failure it holds the rejected reply.
                        Me.m_Response = response
                        '' ê¨å˜î€èÿÇƒÇ´ÇΩÇÁÉZÉbÉg
                        If Not Utility.CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                            ' The parsed fault goes into m_Fault, where LastOpenAPIErrorDetail and
                            ' LastSdkErrorInfo later read it.
                            Me.m_Fault = Utility.CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                            result = False
                            ' Exit For stops at the first rejected box, so any boxes after it keep
                            ' their current owner while earlier ones have already been changed.
                            log("ChangeBoxTypeToPrivate", False, New Object() {box.BoxID, box.CreateInf.UserName})
                            'boxstackÉAÉ|É~É`èàóùÇ¢ÇÍÇƒè¢èÿÇÃÍÊçáÇÕÇ¢Ç¡ÇΩÇÒÉããAÇµÇƒÇ‡Ç±ÇÃçsà»ç~ÇÕèàóùÇÕìÀîjÇµÇƒÇ©ÇÁÉRÉ}ÉìÉhÇéÊìæ
                            Exit For
                        End If
                        log("ChangeBoxTypeToPrivate", True, New Object() {box.BoxID, box.CreateInf.UserName})
                    End If
                Next
            Catch ex As Exception
                ' Any exception during the loop also returns False. The log line carries the
                ' placeholder "Exception" for both values because the failing box is not known
                ' here.
                result = False
                log("ChangeBoxTypeToPrivate", False, New Object() {"Exception", "Exception"})
            End Try

            ' True only when every private box was acknowledged.
            Return result
        End Function

        ''' <summary>
        ''' trackÇâêÑë@ì`ÇhÇ¸Ç‡
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV345.Device.Box.CUserBoxList) As Boolean
            ' Same loop as ChangeBoxTypeToPrivate, but for boxes whose attribute is exactly
            ' "Group". The new owner is a Track, with box.TrackID placed in both UserName and
            ' TrackID, unescaped. For example, a box with TrackID 12 and BoxID 5 yields UserName
            ' 12, TrackID 12 and BoxID 5.
            Dim timeoutMax As Integer = 1000
            Dim i_timeout As Integer = 0
            Dim result As Boolean = True
            Dim request As String
            Dim response As String

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim box As DataObjectV345.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                    If box.ComInf.BoxAttribute.Attribute = "Group" Then
                        'AppReqChangeUserBoxOwner
                        'typeÉAÉgÉäÉrÉÖÅ[ÉgÇgrack
                        'trackidÇÕÉgÉâÉbÉNID
                        request = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                       Me.m_AuthKey, Me.m_LockKey, box.TrackID, box.TrackID, box.BoxID)

                        'SDKóYãÅ
                        '' XMLÅÉSDKóYãÅ
                        Me.myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", request)
                        'ÉÅÉbÉZÅ[ÉWëóêM
                        response = Me.m_Req.Request("AppReqChangeUserBoxOwner", i_timeout, timeoutMax, request)
                        '' XMLÅÉSDKóYãÅ
                        Me.myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", response)
                        ' As in the private case, m_Response keeps only the reply for the latest
                        ' box sent.
                        Me.m_Response = response
                        '' ê¨å˜î€èÿÇƒÇ´ÇΩÇÁÉZÉbÉg
                        If Not Utility.CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                            Me.m_Fault = Utility.CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                            result = False
                            ' The log key reads "ChangeBoxTypeToPrivate_Group" in this method as
                            ' well, so log searches for group changes use that string.
                            log("ChangeBoxTypeToPrivate_Group", False, New Object() {box.BoxID, box.TrackID})
                            'boxstackÉAÉ|É~É`èàóùÇ¢ÇÍÇƒè¢èÿÇÃÍÊçáÇÕÇ¢Ç¡ÇΩÇÒÉããAÇµÇƒÇ‡Ç±ÇÃçsà»ç~ÇÕèàóùÇÕìÀîjÇµÇƒÇ©ÇÁÉRÉ}ÉìÉhÇéÊìæ
                            Exit For
                        End If
                        log("ChangeBoxTypeToPrivate_Group", True, New Object() {box.BoxID, box.TrackID})
                    End If
                Next
            Catch ex As Exception
                result = False
                log("ChangeBoxTypeToPrivate_Group", False, New Object() {"Exception", "Exception"})
            End Try
            ' True when the list had no rejected group box and no exception occurred.
            Return result
        End Function

        ''' <summary>
        ''' Both get and set pass through Copy(), so the caller never holds the m_targetDevice
        ''' reference itself.
        ''' </summary>
        Public Property Device() As DataObjectV345.CDevice Implements IComExecutable.Device
            Get
                'DBÉoÅ[ÉWÉáÉìÉAÉbÉvÇ…ï˙Ç¶Ç»ÇÁÉRÉsÅ[ï‘Ç∑
                Return m_targetDevice.Copy()
            End Get
            Set(ByVal value As DataObjectV345.CDevice)
                'Ç±Ç±Ç≈ÉRÉsÅ[
                Me.m_targetDevice = value.Copy()
            End Set
        End Property

        Public Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                'DBÉoÅ[ÉWÉáÉìÉAÉbÉvÇ…ï˙Ç¶Ç»ÇÁÉRÉsÅ[ï‘Ç∑
                Return Me.m_DeviceManagementInfo.Copy()
            End Get
            Set(ByVal value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                ' Stored through Copy(). Execute later replaces m_DeviceManagementInfo with the
                ' instances returned by its dialogs.
                Me.m_DeviceManagementInfo = value.Copy()
            End Set
        End Property

        '######################################################
        '# ÇfÇsÇaÇlÅAÉçÅ[ÉhÉRÉ}ÉìÉh_ÉGÉNÉXÉPÅ[Éhî≈ 
        '######################################################
        Public Sub Execute() Implements IComExecutable.Execute

            ' Each failure path sets LastError (and usually m_result) and leaves with Exit Sub.
            ' Because Exit Sub is inside Try, the Finally cleanup still releases the lock, logs
            ' out and raises TaskEnd on every path.
            RaiseEvent OnProgress(10)
            ' 0üÖ
            RaiseEvent NextProgress(10)

            m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB01.Copy 'ëÄçÏëOÇÃì`éOèÓïÒ
            ' Both snapshots are taken before DeviceData is overwritten with DeviceDataB02. Taking
            ' them afterwards would make m_AfterDeviceData the restore data instead of the prior
            ' state.
            m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy     'ëÄçÏå„ÇÃì`éOèÓïÒ

            ' ëŒè€ÇÃä≤ñ îzêMÉQÅ[Édèëä∑Ç¶
            Me.m_targetDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy 'ëÄçÏëŒè€ÇÃì`éOèÓïÒÇ≈è„èëÇ´

            ' ÉGÉâÅ[èÛë‘ ä˙íïï⁄≤
            LastError = ESDKLIBERROR.NO_ERROR

            Try
                ' The header opens the log section that the Finally block closes with a success or
                ' error footer.
                myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore")) '= "Ç∑Ç◊ÇƒÇÃÉäÉXÉgÉAìô"

                '===============================================================
                '= É^ÉXÉNÉJÉnÉ|
                '= Öƒ◊º»-º±Æ›
                '===============================================================

                ' ãy契B01 
                ' Ç±ÇÍÇÕÇ¢ÇÁÇ»Ç»ÇÍÇŒé¿çs
                If Not Me.m_DeviceManagementInfo.AdminInfo.SavePassword Then
                    ' :çsÇ»î Ç‰ÇçÞèäÉOÉäÉAäÆóπéû
                    Me.frmAdminPasswordInputView = New Gui.AdminPasswordInputView()

                    ' :ñ‚ëËè„çÏÇÁÇÍÇ‹ÇµÇ˚ÅOÅO
                    myDialogResult = DialogResult.None

                    '   : DeviceManagementInfo ÉvÉçÉpÉeÉBê›íËà⁄çs
                    Me.frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo

                    ' Disables the parent and pauses progress before the modal prompt, and every
                    ' branch after the dialog calls progressResume to undo both.
                    Me.progressSuspend()

                    ' :Ç±Ç±Ç≈ÉÅÉbÉZÅ[ÉWï\é¶ÉÅÉ\ÉbÉhÇåƒÇ—èoÇ∑
                    Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))

                    ' Cancel stops with USER_CANCEL. Any other result adopts the settings that the
                    ' dialog returned.
                    If myDialogResult = DialogResult.Cancel Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    Else
                        '   : DeviceManagementInfo ÉvÉçÉpÉeÉBéÊìæ
                        Me.m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                    End If

                    ' :ÉLÉÉÉìÉZÉãÉ{É^ÉìèàóùÇ»ÇÁ
                    ' :ÇªÇÃÇ‹Ç‹ÇèIóπÅ®òŸŒ€≥¿◊ÿÀ¥ŸÇ™ÇΩÇÒÇßÇ‹ÇΩÅ®ÉÅÉCÉìÇÊÇËï‘ÇµÅÅ
                    ' :ñ‚ëËñ≥Ç¢èÍçá
                    Me.progressResume()
                End If 'Not Me.m_DeviceManagementInfo.AdminInfo.SavePassword

                '===============================================================
                '= ââÅ®ÇmÇ‘Åº
                '= Öƒ◊º»-º±Æ›
                '===============================================================
                'ÉçÉOÉCÉì
                If Not Me.Connect(m_DeviceManagementInfo) Then
                    ' Only a PasswordMismatch fault leads to the settings dialog and one reconnect
                    ' attempt. Any other connect fault stops at once with CONNECT.
                    If COapError.PasswordMismatch.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then
                        Me.frmCommunicationSetting = New Gui.FCommunicationSetting()
                        myDialogResult = DialogResult.None
                        Me.frmCommunicationSetting.DeviceManagementInfoData = Me.m_DeviceManagementInfo
                        Me.progressSuspend()

                        Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.ShowCommunicationSettingDialog))

                        If myDialogResult = DialogResult.Cancel Then
                            Me.progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            Exit Sub
                        End If
                        Me.progressResume()

                        Me.m_DeviceManagementInfo = Me.frmCommunicationSetting.DeviceManagementInfoData

                        If Not Me.Connect(m_DeviceManagementInfo) Then
                            ' If saving the OpenAPI user and password was not requested, both are
                            ' blanked on the failure path here and on the success path below. The
                            ' entered values therefore do not stay in m_DeviceManagementInfo after
                            ' the connection attempt.
                            If Not Me.m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                            End If
                            Me.LastError = ESDKLIBERROR.CONNECT
                            Exit Sub
                        End If

                        '' OpenApiUserNameÇ∆OpenApiPasswordÇ∆SaveOpenApiUserPasswordÇÕ
                        '' DBÇ™äÆëSî€ï€Ç™ÇnÇjÇ»ÇÃÇ≈ì¸ÇÍÇ…çsÇÌÇ»Ç¢
                        If Not Me.m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword Then
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                        End If


                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Exit Sub
                    End If
                End If

                'ÉçÉOÉCÉì
                If Not Me.Login() Then
                    'C20ëOíÒÇœÉÇÅ[ÉhÇ‚ìÆçÏÇÃáåÇµÇøÇáÇ§Ç∆
                    Me.frmAdminPasswordInputView = New Gui.AdminPasswordInputView()

                    ' :ñ‚ëËè„çÏÇÁÇÍÇ‹ÇµÇ˚ÅOÅO
                    myDialogResult = DialogResult.None

                    ' A failed login re-prompts for the admin password once, and a second failure
                    ' ends with LOGIN.
                    Me.frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo

                    Me.progressSuspend()

                    ' :Ç±Ç±Ç≈ÉÅÉbÉZÅ[ÉWï\é¶ÉÅÉ\ÉbÉhÇåƒÇ—èoÇ∑
                    Me.m_Parent.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))

                    If myDialogResult = DialogResult.Cancel Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    Else
                        '   : DeviceManagementInfo ÉvÉçÉpÉeÉBéÊìæ
                        Me.m_DeviceManagementInfo = Me.frmAdminPasswordInputView.DeviceManagementInfo
                    End If
                    Me.progressResume()

                    ''åJÇËï‘ÇµÇ≈ÉçÉOÉCÉìéûé¿çs
                    If Not Me.Login() Then
                        Me.LastError = ESDKLIBERROR.LOGIN
                        m_result = False
                        Exit Sub
                    End If
                End If

                ' AFTER_LOGIN_WAIT is a millisecond delay for Thread.Sleep, and zero skips it. The
                ' same wait follows the lock release and the logout in Finally.
                If Not (AFTER_LOGIN_WAIT = 0) Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                'ÉTÉ|Å[ÉgÇ∑ÇÈã@î\ÇÃéÊìæ
                If GetDeviceInfo_SupportFunction() = False Then
                    ' The supported-function query runs before the device lock, so a failure here
                    ' ends the run with no lock taken.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Exit Sub
                End If

                '======================================================================
                '= ÉfÉoÉCÉXÉçÉbÉNé¿çs
                '= Öƒ◊º»-º±Åªlock
                '======================================================================
                'ÉçÉ[ÉJÉãtã@ÉçÉbÉNé¿çs
                If Not Me.EnterDeviceLock() Then
                    ' From here on the device is locked. The ExitDeviceLock call in Finally is
                    ' what releases it on every exit.
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    m_result = False
                    Exit Sub
                End If


                '==================================================================================
                '= ÉçÉOÇÃíÉéaÇ‚ ÉÅÉÇÉäÇ∑Ç›ÇÒ~Çë i˜ˇªÿ
                '= Öƒ◊º»-º±(ÇTÉIÉvÉVÉáÉì*4)
                '===================================================================================
                '' Audit Logê⁄ë±æîºÅ®ÃÅ±¿ÕÇÈ¨ƒ∞ Logê⁄ë±®ê⁄ë±æä˙æŸÇÈ
                '' ë ŒÇ±Ç±Ç¡ÇƒÇ«Ç§Ç±Ç†Ç¡ÇΩÅH
                Dim auditlognot As CSdkSequence.EAuditLogStatus

                ' A failed status query is reported as GET_SUPPORTFUNCTION rather than as a
                ' separate audit-log code.
                If Not Me.GetAuditLogStatus(auditlognot) Then
                    ' ÉçÉOîsê≥èÌÇÃÇTÉAÉJÉEÉìÉgÇ™é¿çsÅ©
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_result = False
                    Exit Sub

                Else

                    '' â°ÇªÇ◊ÇÁ ÉGÉâÅ[®ÇmÇoÇÙÇ∆àá(×π◊≤ƒ)
                    '' Ç±ÇÃèÍçáÅAÅ=Ø­ÿàµÇ¢Ç≈ÅAÇ±Ç±íÜífÅÇo«ü◊ÿÀ¥ŸÇïÇç∑ÇµÇƒÇ©ÇÁÇÕ©¶ÇÊÇ≠ÇÀÇ˚å¿ÇËÇO«b≈Ø∂Ûæ
                    '' ä˙Ç…ë ç∑ÇµÇƒÇµÇ‹Ç¡ÇΩÇÃÇ≈ÅA ÉGÉâÅ[âÒîÇú‰˛æ˙ÇπÇÈÇΩÇﬂãæÇﬂãÇﬂÇ≠ÇπÇÈ Ç∆ÇµÇƒíÜíf
                    '' ÇofÇÕÇbÇ´í(ª¥)ämîFçœÅ®ÉOÉçÅ[ÉoÉãïœêîÇ÷
                    If auditlognot = CSdkSequence.EAuditLogStatus.Full Then
                        Dim msg As New Gui.Utility.CMessageBox
                        progressResume()
                        ' When the audit log is full, the run stops with USER_CANCEL after the
                        ' error box.
                        Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        m_result = False
                        Exit Sub

                    ElseIf auditlognot = CSdkSequence.EAuditLogStatus.NearFull Then

                        '' @@ÇøÇ‚Ç‚Ç±Ç∂ÇÒÅÖÇºî€Åô@@

                        Dim nearfullanser As DialogResult

                        Dim msg As New Gui.Utility.CMessageBox

                        progressSuspend()
                        ' When the log is nearly full, the user chooses. No stops with
                        ' USER_CANCEL, and Yes continues with the restore.
                        nearfullanser = Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")

                        '' no Ç‡ÇµÇ≠ÇÕÉLÉÉÉìÉZÉãÇµÉ^Åî
                        If DialogResult.No = nearfullanser Then
                            progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            m_result = False
                            Exit Sub
                        End If
                        progressResume()
                    End If

                    '================================================================
                    '= ÉåÉWÉXÉgÉäÉäÉXÉgÅǬïÒéÊìæ
                    '================================================================
                    ' ãyB12 
                    If Me.m_DeviceManagementInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AuthInfo) = True Then
                        ' The write and read-back run only when the AuthInfo function is selected
                        ' for loading. Otherwise the run succeeds without writing anything.
                        RaiseEvent OnProgress(20)
                        ' WriteAuthDataforSuperRestore sets its own LastError, so only m_result is
                        ' set here.
                        If Me.WriteAuthDataforSuperRestore(m_targetDevice) = False Then
                            m_result = False
                            Exit Sub
                        End If
                        RaiseEvent OnProgress(95)
                        ' Reads the auth data back from the device after writing it. A failure
                        ' here still marks the run unsuccessful.
                        If Me.GetAuthData() = False Then
                            m_result = False
                            Exit Sub
                        End If
                    End If


                    ' Reached only after every earlier check passed, and it is the only place
                    ' m_result becomes True.
                    m_result = True

                End If

            Catch ex As Exception
                ' An unexpected exception is reported as UNKNOWN, and cleanup still runs in
                ' Finally.
                Me.LastError = ESDKLIBERROR.UNKNOWN

            Finally
                ' Cleanup has its own Try so that a failure in any step still lets TaskEnd fire
                ' from the innermost Finally.
                Try

                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' The OpenAPI error details are fetched only after a failure, while the
                        ' session is still open.
                        Me.GetLastOpenApiError()
                    End If

                    '============ÉçÉbÉNâìÄ==================================================
                    'É^ÉOç⁄ë±®ê⁄ë±æä˙æª∑-º±Ç∑Ç‚ ÅĿ·Éãó¿Ç÷
                    Me.ExitDeviceLock()
                    '' Å®«Ïæ∑‘ÿÃæ‚àΩæßΩé‚ÇÈåÎÕˆ‚ãÇÒΩÈÉã◊ÿÀ¥ŸãÇﬂÇƒè‰é«êÆëÞÇ∑ÇÈ
                    If Not (AFTER_LOGIN_WAIT = 0) Then
                        ' Waits between releasing the lock and reading the device status.
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    'çÌèúé∏îs
                    ' äÆó ÇQÇÊÇËëOÇÃÉçÉOÉCÉìÉèÅ[ÉhìíÉë∑ÇÒàl~ÇÕÇŒÇ√ÇÒ∂ÂäÆëSç⁄ë±æîºÇ∑é‚ãéÇΩÇ∂ÅÒÇ∑ÇÈÇÁÇŸãø›≤√˛“ê⁄ë±
                    ' ∆ÃºÕõ“Ø∂ßœÅüîÀ“€≤ìÇﬂÇªÇ»ÇÌÇŸí⁄ë±®ÇÕ±◊ÿÀ¥ŸÇﬂÇƒÇﬂÇæÇΩÇﬂãæÇﬂãÇﬂÇæÇΩÇ‡ÇÀÇ˚ê⁄ë±æà€Ç‡¨è‡Ç»Ç¢ãÇﬂÇ¡ÇƒÇÈ ÅïÁÏÕÕÇªÇ»ÇÍÇÇ·ÇÊÑÇÒÒÕÕÇ’ÇªÇÊ˘ÈÒÛÕÕ
                    Me.GetDeviceStatus()

                    'ÉçÉOÉAÉEÉg
                    Me.Logout()

                    '' Å®«Ïæ∑‘ÿÃæ‚àΩæßΩé‚ÇÈåÎÕˆ‚ãÇÒΩÈÉã◊ÿÀ¥ŸãÇﬂÇƒè‰é«êÆëÞÇ∑ÇÈ
                    '' logoutÇÕéÊÇËïwÇ¶Ç∏Ç†ÇÈ<æ ˇ∑≥
                    If Not (AFTER_LOGIN_WAIT = 0) Then
                        ' Waits after logout before the log footer is written.
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    'É°ÉCÉìéÊìæïY∞æ–∏æ⁄ë±æ≠¿≥
                    'ÉçÉOÉçÅ[ÉJÉãÉeÉLÉXÉgÉ}ÉbÉNÉXéÊìïöÍ‚òÇ÷º∏ã¬◊∏
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        ' The footer depends only on LastError, not on m_result.
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success")) '= "ê≥èÌèIóπ"
                    Else
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error")) '= "à´≥‡"
                    End If

                    Try
                        ' A failure while closing the logger is swallowed so that it cannot stop
                        ' TaskEnd.
                        myLogger.Close()
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                Finally
                    'RestoreÉçÉOÉCÉìéûÇ… UserAuthÅAHDDï€ë∂Éfå⁄ë±æ≈¯Çê›íËÇ≥ÇÍÇƒÇ¢ÇÈÇ©ÇÇttÇ∑èúÇΩÇˆÇﬂÇ‘ÇΩç⁄ë±æˇΩÃÇﬂÅAÇ≠âﬂÇ´åªèê›íËÇçƒí≤ê∏ã¬◊∏
                    RaiseEvent TaskEnd()
                End Try
            End Try
        End Sub

        '#######################################################
        '# êiìxÉoÅ[èàóù ﬂ∞±◊Æ›
        '#######################################################
        ''êiìxÉoÅ[ÉKèëä∑è¿Ö¿ﬂΩÈ
        Private Sub progressSuspend()
            '' êiìxÉoÅ[ÉKì“Ç»ÇÃÇ°Ç‡ÇÕÇ∑ÇÈÅÅ Äﬂœ€≤ÉÅÅ[³èëä∑èàóù” ﬂ∞±◊Ø¿ìÀÔºØ–ÅÒÒÕÇ”äDŒTDÇ»ÇÃÇä∫ÇÎÇ§Ç∑ÇÈ
            RaiseEvent PauseProgress(False)

            ' Pauses progress first, then disables the parent through Invoke, so the form state
            ' changes on its own thread. progressResume reverses the steps in the opposite order.
            Me.m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), New Object() {False})

        End Sub

        '' êiìxÉoÅ[ÉKÇŒÇÁï\é¶ 
        Private Sub progressResume()
            ' Re-enables the parent, then lets progress continue.
            Me.m_Parent.Invoke(New RestoreDelegate(AddressOf Me.ParentEnable), New Object() {True})

            RaiseEvent PauseProgress(True)
            '' êiìxÉoÅ[ÉKîÚÇŒÇ∑ÅÙÇ±ÇÁÇÀÇƒ äˆÒ≤ˆ¯
        End Sub

        '#######################################################
        '# ìYÇ◊®‘æè¿ÇÖäœÇ∑ ê≠Åª ÕÕÇ¢Ç¡ÇƒÇÏÇﬂ ∑≥ÇÜÕ
        '#######################################################
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            '-------------------------------------------------------------------------------
            '	Property	: ExecuteResult
            '	Summary		: êÆèÌé¿çsä˙íïï⁄≤
            '-------------------------------------------------------------------------------
            Get
                ' Meaningful only after Execute returns; it reflects m_result.
                Return m_result
            End Get
        End Property

        '»OÕÕÇ¢Ç¡ÇƒÇ≠ÇÍÇƒÇ»Ç¢É{É}Å[ Ö∆ ∂ ±⁄ƒà‰é´ÇóçúãÍμyÇﬁÉãÅ[ÉãÅ˚ÇªÇÍÇªÇÍisnö‘åJÇﬂÇƒÇ»Ç¢

        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get

                ' CInt converts the fault code string held in m_Fault, and a non-numeric code
                ' raises InvalidCastException.
                Return CInt(Me.m_Fault.faultcode)

            End Get
            Set(value As Integer)

                ' Stored back as a string, the form GetFault produced.
                Me.m_Fault.faultcode = CStr(value)

            End Set
        End Property


        ' êÆèÌé¿ìYÇ◊®‘æÉöﬂÈåã≥Ç∏íÜï™óﬁ
        ' åºå„óÁᵆ¥èïf ±⁄ƒÉ≈∞ ¿Ñˆ⁄ÃÈ 
        '   ôﬂÃß‚ÇΩÇs›ÃLastErrorÇ¿Ñˆ⁄ÃˇŸ„ôLastErrorInfo
        '   âºå„Ã‚âªÇÕ句^åª!
        '   ?performer? ÆäLastErrorëúÕóﬂΩÈëö∞ÕÔºHÆäñæÇÁÇ©Ç…Ç¡ÇΩÇÁå›ä∑ê›åvë„ÇÌÇËÇ…ïœçXÇ”
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            '-------------------------------------------------------------------------------
            '	Property	: LastErrorInfo
            '	Summary		: ç≈å„Ç…î≠ê∂ÇµÇΩÉGÉâÅ[èÓïÒÇÃÉtÉâÉOïúãA
            '-------------------------------------------------------------------------------
            Get
                ' The same m_LastError field that Execute also writes directly after a
                ' non-password connect failure.
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            '-------------------------------------------------------------------------------
            '	Property	: LastOpenAPIErrorDetai
            '	Return		: OpenAPIÇ∆ÇÃí ím∑—çÉGÉâÅ[èÓïÒ
            '-------------------------------------------------------------------------------
            Get
                ' The fault string from the last parsed fault, set by a box-owner request or by
                ' the OpenAPI error fetch.
                Return Me.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        ' ãyÉöﬂìYÇ◊22èëä∑ 
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                ' Must be set before Execute runs, since the dialogs, the message boxes and
                ' progressSuspend/progressResume all go through this form.
                Me.m_Parent = Value
            End Set
        End Property

        ' ãyÉöﬂÈÇœÉèÉM(3)èëä∑ 
        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' Implements the interface event TakEnd. Execute raises it once, as the last action of its
        ''' cleanup.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd

        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            ' Runs on the parent's thread through Invoke from progressSuspend and progressResume.
            Me.m_Parent.Enabled = IsEnable
        End Sub

        '////////////////////////////////////////////////////////////////////

        Private Sub showAdminPasswordInputView()        '' ÅõÅÙ
            ' Modal dialog owned by the parent. Since Invoke waits for it, Execute reads
            ' myDialogResult only after the dialog has closed.
            myDialogResult = Me.frmAdminPasswordInputView.ShowDialog(Me.m_Parent)
        End Sub

        Private Sub ShowCommunicationSettingDialog()
            ' Same pattern as showAdminPasswordInputView, used for the communication settings
            ' after a password mismatch.
            myDialogResult = Me.frmCommunicationSetting.ShowDialog(Me.m_Parent)
        End Sub

        ''' <summary>
        ''' Signature used to marshal ParentEnable through Invoke with its one Boolean argument.
        ''' </summary>
        Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' Parameterless signature for the two dialog methods called through Invoke.
        ''' </summary>
        Public Delegate Sub showMessageDelegate()

    End Class
End Namespace
